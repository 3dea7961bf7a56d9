' Models the NCV70501 SPI register map as a set of structures. Each register type records its
' index, address, bank and display name, the masks that split its byte into bits and fields, and
' cached raw and decoded values. A memory-map structure holds one instance of each register, and
' the interface structure in the public field adds device-identity constants, chain IDs and that
' map. Two functions build 16-bit SPI frames: a read frame puts the address in the upper byte with
' zero data, and a write frame adds a data byte to a shifted address.
Option Explicit On

Public Class APP__DEVICE_NCV70501__CLASS

    ''' <summary>
    ''' Groups the per-device settings: the expected name and version strings, a parity-sense flag,
    ''' the chain addressing IDs and the complete cached register map.
    ''' </summary>
    Structure NCV70501_INTERFACE_TYPE

        Const device_name_expected As String = "NCV70501"
        Const ver_expected As String = "N1A"
        Const SPI_Status_ParityBit_ODD As Boolean = False

        Dim DeviceMaxID As Byte
        Dim SPI_DaisyChainID As Byte
        Dim SPI_StarChainID As Byte

        ''' <summary>
        ''' Holds one cached copy of every register, so each member is only as current as its last
        ''' update.
        ''' </summary>
        Dim MEMORY_MAP As NCV70501_MEMORY_MAP_R01__TYPE

    End Structure

    ''' <summary>
    ''' Holds the one interface instance through which the register cache is reached; as a structure
    ''' field it is stored by value inside each class instance.
    ''' </summary>
    Public NCV705x4_INTERFACE As NCV70501_INTERFACE_TYPE

    Friend Shared NCV705x4_SPI_REG_07__CTRL_BANK_BEMFSET_UVx_INT__TYPE As Object

    ''' <summary>
    ''' The members run from register 0 to 11 in declaration order, matching each type's REG_IDX and
    ''' REG_ADDR constants, so a register can be addressed by its constant rather than its position.
    ''' </summary>
    Structure NCV70501_MEMORY_MAP_R01__TYPE
        Dim SPI_REG_00__NOP As NCV70501_SPI_REG_00__NOP__TYPE
        Dim SPI_REG_01__CTRL_DIR_MOT_STALL As NCV70501_SPI_REG_01__CTRL_DIR_MOT_STALL__TYPE
        Dim SPI_REG_02__CTRL_CURSET As NCV70501_SPI_REG_02__CTRL_CURSET__TYPE
        Dim SPI_REG_03__CTRL_EMC_SM As NCV70501_SPI_REG_03__CTRL_EMC_SM__TYPE
        Dim SPI_REG_04__CTRL_STTO As NCV70501_SPI_REG_04__CTRL_STTO__TYPE
        Dim SPI_REG_05__STATUS_GENERAL_ERRORS As NCV70501_SPI_REG_05__STATUS_GENERAL_ERRORS__TYPE
        Dim SPI_REG_06__STATUS_RHBpin_MICRO_STEP_POSITION As NCV70501_SPI_REG_06__STATUS_RHBpin_MICRO_STEP_POSITION__TYPE
        Dim SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE As NCV70501_SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE__TYPE
        Dim SPI_REG_08__STATUS_PWM_X As NCV70501_SPI_REG_08__STATUS_PWM_X__TYPE
        Dim SPI_REG_09__STATUS_PWM_Y As NCV70501_SPI_REG_09__STATUS_PWM_Y__TYPE
        Dim SPI_REG_10__STATUS_OPEN_SHORTS_X As NCV70501_SPI_REG_10__STATUS_OPEN_SHORTS_X__TYPE
        Dim SPI_REG_11__STATUS_OPEN_SHORTS_Y As NCV70501_SPI_REG_11__STATUS_OPEN_SHORTS_Y__TYPE

    End Structure

    ''' <summary>
    ''' Register 0 carries only a raw DATA value and defines no masks.
    ''' </summary>
    Structure NCV70501_SPI_REG_00__NOP__TYPE
        Const REG_IDX As Integer = &H0
        Const REG_ADDR As Integer = &H0
        Const REG_BANK As Integer = &H0
        Const REG_NAME As String = "NOP"
        Dim DATA As Integer
    End Structure

    ''' <summary>
    ''' REG_Val holds the raw byte, and the BitVal and FldVal members hold its decoded parts, so
    ''' both sides must be kept in step when either changes. STTHR is the 4-bit field in bits 3..0
    ''' and takes 16 values. For example, &amp;H9C decodes to DIRP set (&amp;H80), RHBP and NXTP
    ''' clear, MOTEN set (&amp;H10) and STTHR = &amp;HC = 12.
    ''' </summary>
    Structure NCV70501_SPI_REG_01__CTRL_DIR_MOT_STALL__TYPE
        Const REG_IDX As Integer = 1
        Const REG_ADDR As Integer = 1
        Const REG_BANK As Integer = 0
        Const REG_NAME As String = "CTRL 01: DIR MOT STALL"
        Const REG_mask As Integer = &HFF

        Dim REG_Val As Integer

        Const bitmask_DIRP As Integer = &H80
        Const bitmask_RHBP As Integer = &H40
        Const bitmask_NXTP As Integer = &H20
        Const bitmask_MOTEN As Integer = &H10
        Const fldmask_STTHR As Integer = &HF

        Dim DIRP_BitVal As Boolean
        Dim RHBP_BitVal As Boolean
        Dim NXTP_BitVal As Boolean
        Dim MOTEN_BitVal As Boolean
        Dim STTHR_FldVal As Integer

    End Structure

    ''' <summary>
    ''' IHOLD sits in the upper nibble, so its value is (REG_Val And &amp;HF0) divided by 16, while
    ''' IRUN is the lower nibble as it stands. For example, &amp;H5A gives IHOLD 5 and IRUN 10.
    ''' </summary>
    Structure NCV70501_SPI_REG_02__CTRL_CURSET__TYPE
        Const REG_IDX As Integer = 2
        Const REG_ADDR As Integer = 2
        Const REG_BANK As Integer = 0
        Const REG_NAME As String = "CTRL 02: CURSET"
        Const REG_mask As Integer = &HFF

        Dim REG_Val As Integer

        Const IHOLD_fld_mask As Integer = &HF0
        Const IRUN_fld_mask As Integer = &HF

        Dim IHOLD_FldVal As Integer
        Dim IRUN_FldVal As Integer

    End Structure

    ''' <summary>
    ''' Maps each hold-current index to a current in mA; it has twelve members, and index 00 maps to
    ''' 0 mA.
    ''' </summary>
    Public Enum NCV70501_IHOLD_mA__TYPE
        NCV70501_IHOLD_IDX_00_mA = 0
        NCV70501_IHOLD_IDX_01_mA = 15
        NCV70501_IHOLD_IDX_02_mA = 27
        NCV70501_IHOLD_IDX_03_mA = 48
        NCV70501_IHOLD_IDX_04_mA = 87
        NCV70501_IHOLD_IDX_05_mA = 100
        NCV70501_IHOLD_IDX_06_mA = 115
        NCV70501_IHOLD_IDX_07_mA = 132
        NCV70501_IHOLD_IDX_08_mA = 152
        NCV70501_IHOLD_IDX_09_mA = 174
        NCV70501_IHOLD_IDX_10_mA = 200
        NCV70501_IHOLD_IDX_11_mA = 230
    End Enum
    ''' <summary>
    ''' Follows the hold table shifted by one index, starting at 15 mA for index 00 and adding a top
    ''' step of 300 mA at index 11.
    ''' </summary>
    Public Enum NCV70501_IRUN_mA__TYPE
        NCV70501_IRUN_IDX_00_mA = 15
        NCV70501_IRUN_IDX_01_mA = 27
        NCV70501_IRUN_IDX_02_mA = 48
        NCV70501_IRUN_IDX_03_mA = 87
        NCV70501_IRUN_IDX_04_mA = 100
        NCV70501_IRUN_IDX_05_mA = 115
        NCV70501_IRUN_IDX_06_mA = 132
        NCV70501_IRUN_IDX_07_mA = 152
        NCV70501_IRUN_IDX_08_mA = 174
        NCV70501_IRUN_IDX_09_mA = 200
        NCV70501_IRUN_IDX_10_mA = 230
        NCV70501_IRUN_IDX_11_mA = 300
    End Enum


    ''' <summary>
    ''' Lists sixteen threshold voltages, as many as the 4-bit STTHR field can index. Steps are
    ''' 0.125 V up to index 06 (0.75 V), then 0.25 V from index 07 (1.0 V) to index 15 (3.0 V).
    ''' </summary>
    Structure NCV70501_STALL_THRESHOLD_SETTINGS__TYPE
        Const NCV70501_STALL_THRES_BEMF_GAIN_00_IDX_00_V As Single = 0.0 'X.X V
        Const NCV70501_STALL_THRES_BEMF_GAIN_00_IDX_01_V As Single = 0.125 'X.X V
        Const NCV70501_STALL_THRES_BEMF_GAIN_00_IDX_02_V As Single = 0.25 'X.X V
        Const NCV70501_STALL_THRES_BEMF_GAIN_00_IDX_03_V As Single = 0.375 'X.X V
        Const NCV70501_STALL_THRES_BEMF_GAIN_00_IDX_04_V As Single = 0.5 'X.X V
        Const NCV70501_STALL_THRES_BEMF_GAIN_00_IDX_05_V As Single = 0.625 'X.X V
        Const NCV70501_STALL_THRES_BEMF_GAIN_00_IDX_06_V As Single = 0.75 'X.X V
        Const NCV70501_STALL_THRES_BEMF_GAIN_00_IDX_07_V As Single = 1.0 'X.X V
        Const NCV70501_STALL_THRES_BEMF_GAIN_00_IDX_08_V As Single = 1.25 'X.X V
        Const NCV70501_STALL_THRES_BEMF_GAIN_00_IDX_09_V As Single = 1.5 'X.X V
        Const NCV70501_STALL_THRES_BEMF_GAIN_00_IDX_10_V As Single = 1.75 'X.X V
        Const NCV70501_STALL_THRES_BEMF_GAIN_00_IDX_11_V As Single = 2.0 'X.X V
        Const NCV70501_STALL_THRES_BEMF_GAIN_00_IDX_12_V As Single = 2.25 'X.X V
        Const NCV70501_STALL_THRES_BEMF_GAIN_00_IDX_13_V As Single = 2.5 'X.X V
        Const NCV70501_STALL_THRES_BEMF_GAIN_00_IDX_14_V As Single = 2.75 'X.X V
        Const NCV70501_STALL_THRES_BEMF_GAIN_00_IDX_15_V As Single = 3.0 'X.X V

    End Structure

    ''' <summary>
    ''' Bit 7 is reserved. EMC is the 2-bit field in bits 5..4 (values 0..3, read as (REG_Val And
    ''' &amp;H30) / 16), SLP is bit 3, and SM is the 3-bit field in bits 2..0 (values 0..7).
    ''' </summary>
    Structure NCV70501_SPI_REG_03__CTRL_EMC_SM__TYPE
        Const REG_IDX As Integer = 3
        Const REG_ADDR As Integer = 3
        Const REG_BANK As Integer = 0
        Const REG_NAME As String = "CTRL 03: EMC - SM"
        Const REG_mask As Integer = &HFF

        Dim REG_Val As Integer

        Const bitmask_RESERVED As Integer = &H80
        Const bitmask_DIAGEN As Integer = &H40
        Const fldmask_EMC As Integer = &H30
        Const bitmask_SLP As Integer = &H8
        Const fldmask_SM As Integer = &H7

        Dim DIAGEN_BitVal As Boolean
        Dim EMC_FldVal As Integer
        Dim MOTEN_BitVal As Boolean
        Dim SM_FldVal As Integer

    End Structure

    ''' <summary>
    ''' Has no sub-fields, so the whole byte is the value.
    ''' </summary>
    Structure NCV70501_SPI_REG_04__CTRL_STTO__TYPE
        Const REG_IDX As Integer = 4
        Const REG_ADDR As Integer = 4
        Const REG_BANK As Integer = 0
        Const REG_NAME As String = "CTRL 04: STALL TIMEOUT"
        Const REG_mask As Integer = &HFF

        Dim REG_Val As Integer

    End Structure


    ''' <summary>
    ''' Assigns one flag per bit across the whole byte, from PARITY at bit 7 down to HR at bit 0. No
    ''' decoded members are kept, so flags are tested by And-ing REG_Val with a mask; for example,
    ''' &amp;H22 has SHORT and STALL set.
    ''' </summary>
    Structure NCV70501_SPI_REG_05__STATUS_GENERAL_ERRORS__TYPE
        Const REG_IDX As Integer = 5
        Const REG_ADDR As Integer = 5
        Const REG_BANK As Integer = 0
        Const REG_NAME As String = "STATUS 01: GENERAL ERRORS"
        Const REG_mask As Integer = &HFF

        Dim REG_Val As Integer

        Const bitmask_PARITY As Integer = &H80
        Const bitmask_SPIERR As Integer = &H40
        Const bitmask_SHORT As Integer = &H20
        Const bitmask_OPEN As Integer = &H10
        Const bitmask_TSD As Integer = &H8
        Const bitmask_TW As Integer = &H4
        Const bitmask_STALL As Integer = &H2
        Const bitmask_HR As Integer = &H1

    End Structure
    ''' <summary>
    ''' MSP is the 6-bit field in bits 5..0 and takes values 0..63. For example, &amp;H6A gives
    ''' RHBpin set and MSP = &amp;H2A = 42.
    ''' </summary>
    Structure NCV70501_SPI_REG_06__STATUS_RHBpin_MICRO_STEP_POSITION__TYPE
        Const REG_IDX As Integer = 6
        Const REG_ADDR As Integer = 6
        Const REG_BANK As Integer = 0
        Const REG_NAME As String = "STATUS 02: RHpin & MICRO STEP POSITION"
        Const REG_mask As Integer = &HFF

        Dim REG_Val As Integer

        Const bitmask_PARITY As Integer = &H80
        Const bitmask_RHBpin As Integer = &H40
        Const fldmask_MSP As Integer = &H3F

        Dim MSP_FldVal As Integer
        Dim RHBpin_Bit As Boolean

    End Structure
    ''' <summary>
    ''' The BEMF magnitude is the 5-bit field in bits 4..0 (0..31) and its sign is bit 5, so a
    ''' reading needs both. For example, &amp;H35 gives the negative-sign bit set, DIRpin clear and
    ''' BEMF = &amp;H15 = 21. BEMF_FldVal_REAL_V holds a voltage form of the field, but no scaling
    ''' is defined here.
    ''' </summary>
    Structure NCV70501_SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE__TYPE
        Const REG_IDX As Integer = 7
        Const REG_ADDR As Integer = 7
        Const REG_BANK As Integer = 0
        Const REG_NAME As String = "STATUS 03: BACK ELECTROMOTIVE FORCE"
        Const REG_mask As Integer = &HFF

        Dim REG_Val As Integer

        Const bitmask_PARITY As Integer = &H80
        Const bitmask_DIRpin As Integer = &H40
        Const bitmask_BEMFSIGN_NEG As Integer = &H20

        Dim BEMFSIGN_NEG_BitVal As Boolean

        Const fldmask_BEMF As Integer = &H1F

        Dim BEMF_FldVal As Integer
        Dim BEMF_FldVal_REAL_V As Single

        Dim DIRpin_Bit As Boolean

    End Structure

    ''' <summary>
    ''' Bit 7 is parity, bit 6 is top/bottom, bit 5 is sign and bits 4..0 are the 5-bit PWM
    ''' magnitude.
    ''' </summary>
    Structure NCV70501_SPI_REG_08__STATUS_PWM_X__TYPE
        Const REG_IDX As Integer = 8
        Const REG_ADDR As Integer = 8
        Const REG_BANK As Integer = 0
        Const REG_NAME As String = "STATUS 04: PWM X"
        Const REG_mask As Integer = &HFF

        Dim REG_Val As Integer

        Const bitmask_PARITY As Integer = &H80
        Const bitmask_TOP_BOTTOM_REG_X As Integer = &H40
        Const bitmask_SIGN_X As Integer = &H20

        Dim TOP_BOTTOM_REG_X_BitVal As Boolean
        Dim SIGN_X_BitVal As Boolean

        Const fldmask_PWM_X As Integer = &H1F

        Dim PWM_X_FldVal As Integer

    End Structure

    ''' <summary>
    ''' Uses the same layout as the X register, with Y names.
    ''' </summary>
    Structure NCV70501_SPI_REG_09__STATUS_PWM_Y__TYPE
        Const REG_IDX As Integer = 9
        Const REG_ADDR As Integer = 9
        Const REG_BANK As Integer = 0
        Const REG_NAME As String = "STATUS 05: PWM Y"
        Const REG_mask As Integer = &HFF

        Dim REG_Val As Integer

        Const bitmask_PARITY As Integer = &H80
        Const bitmask_TOP_BOTTOM_REG_Y As Integer = &H40
        Const bitmask_SIGN_Y As Integer = &H20

        Dim TOP_BOTTOM_REG_Y_BitVal As Boolean
        Dim SIGN_Y_BitVal As Boolean

        Const fldmask_PWM_Y As Integer = &H1F

        Dim PWM_Y_FldVal As Integer

    End Structure
    ''' <summary>
    ''' Bits 5 and 4 are reserved and the low nibble holds the four short flags, so any short shows
    ''' as (REG_Val And &amp;HF) &lt;&gt; 0.
    ''' </summary>
    Structure NCV70501_SPI_REG_10__STATUS_OPEN_SHORTS_X__TYPE
        Const REG_IDX As Integer = 10
        Const REG_ADDR As Integer = 10
        Const REG_BANK As Integer = 0
        Const REG_NAME As String = "STATUS 06: OPEN & SHORTS X"
        Const REG_mask As Integer = &HFF

        Dim REG_Val As Integer

        Const bitmask_PARITY As Integer = &H80
        Const bitmask_OPEN_X As Integer = &H40
        Const bitmask_RESERVED_00 As Integer = &H20
        Const bitmask_RESERVED_01 As Integer = &H10

        Const bitmask_SHORT_XP_BOT As Integer = &H8
        Const bitmask_SHORT_XN_BOT As Integer = &H4
        Const bitmask_SHORT_XP_TOP As Integer = &H2
        Const bitmask_SHORT_XN_TOP As Integer = &H1

    End Structure
    ''' <summary>
    ''' Mirrors the X register bit for bit.
    ''' </summary>
    Structure NCV70501_SPI_REG_11__STATUS_OPEN_SHORTS_Y__TYPE
        Const REG_IDX As Integer = 11
        Const REG_ADDR As Integer = 11
        Const REG_BANK As Integer = 0
        Const REG_NAME As String = "STATUS 07: OPEN & SHORTS Y"
        Const REG_mask As Integer = &HFF

        Dim REG_Val As Integer

        Const bitmask_PARITY As Integer = &H80
        Const bitmask_OPEN_Y As Integer = &H40
        Const bitmask_RESERVED_00 As Integer = &H20
        Const bitmask_RESERVED_01 As Integer = &H10

        Const bitmask_SHORT_YP_BOT As Integer = &H8
        Const bitmask_SHORT_YN_BOT As Integer = &H4
        Const bitmask_SHORT_YP_TOP As Integer = &H2
        Const bitmask_SHORT_YN_TOP As Integer = &H1

    End Structure

    ''' <summary>
    ''' Masks the address to its low byte and multiplies it by 256, which moves it into bits 15..8
    ''' and leaves the data byte 0. For example, address 5 gives &amp;H0500, and address &amp;H1FF
    ''' is cut to &amp;HFF and gives &amp;HFF00. 2 ^ 8 is a Double, and the product is converted
    ''' back to Integer on assignment, which is exact at these sizes.
    ''' </summary>
    Public Function NCV705x4_READ_REG_Format_Frame_16bit(REG_Addr As Integer) As Integer

        Dim RESULT As Integer

        RESULT = REG_Addr And &HFF 'READ operations must have Data==0   

        RESULT *= 2 ^ (16 - 8) 'shift out LSB 

        NCV705x4_READ_REG_Format_Frame_16bit = RESULT

    End Function
    ''' <summary>
    ''' Masks the address to a byte and multiplies it by 4096 (2 ^ 12), so it starts at bit 12; the
    ''' data byte is then added into bits 7..0. For example, address 2 with data &amp;H3A gives
    ''' &amp;H2000 + &amp;H3A = &amp;H203A. Bits 11..8 stay zero, and only addresses up to &amp;HF
    ''' keep the result within 16 bits.
    ''' </summary>
    Public Function NCV705x4_WRITE_REG_Format_Frame_16bit(REG_Addr As Integer, REG_Data As Integer) As Integer

        Dim RESULT As Integer

        RESULT = REG_Addr And &HFF

        'now shift out LSB 
        RESULT *= 2 ^ (16 - 4)
        ' Masking the data to its low byte keeps it inside bits 7..0 so it cannot change the
        ' shifted address bits; for example, &H13A becomes &H3A.
        REG_Data = REG_Data And &HFF

        'sum it up 
        RESULT = RESULT + REG_Data

        RESULT = CInteger(RESULT)

        NCV705x4_WRITE_REG_Format_Frame_16bit = RESULT

    End Function

End Class
