Option Explicit On

Imports System
Imports System.Windows.Forms
Imports System.ComponentModel
''' <summary>
''' Module-level state and commands for the driver chips. Every command indexes NCV705x4 by DeviceID
''' with no range check, so DeviceID must be below the number of objects created by
''' NCV705x4_DEVICE_INTERFACE_Create.
''' </summary>
Module APP__ACTIONS_NCV70501

#Region "Definitions__NCV70501"
    ''' <summary>
    ''' Starts as one empty slot. NCV705x4_DEVICE_INTERFACE_Create replaces it on first use, and
    ''' later calls reuse whatever objects exist.
    ''' </summary>
    Public NCV705x4(0 To 0) As APP__DEVICE_NCV70501__CLASS              'Array of classes (see APP__DEVICE_NCV70501__CLASS file)
    Public NCV70501_STALL_THRESHOLD_SETTINGS_Array(,) As Single         'Global vector to format the stall threshold values for many NCV705x4_SAx devices under test

    'Vector to calculate the current value for NCV70501
    Public NCV70501_IRUN_mA__Array() As Integer
    ''' <summary>
    ''' Both current tables are filled by NCV705x4_DEVICE_CREATE_VECTORS and stay Nothing until it
    ''' runs.
    ''' </summary>
    Public NCV70501_IHOLD_mA__Array() As Integer

    'Register addresses (see the REG_ADDR of each register structure in APP__DEVICE_NCV70501__CLASS)
    Public Const NCV705x4_Memory_ADDR_01__CTRL_DIR_MOT_STALL As Byte = APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_01__CTRL_DIR_MOT_STALL__TYPE.REG_ADDR
    Public Const NCV705x4_Memory_ADDR_02__CTRL_CURSET As Byte = APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_02__CTRL_CURSET__TYPE.REG_ADDR
    Public Const NCV705x4_Memory_ADDR_03__CTRL_EMC_SM As Byte = APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_03__CTRL_EMC_SM__TYPE.REG_ADDR
    Public Const NCV705x4_Memory_ADDR_04__CTRL_STTO As Byte = APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_04__CTRL_STTO__TYPE.REG_ADDR
    Public Const NCV705x4_Memory_ADDR_05__STATUS_GENERAL_ERRORS As Byte = APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_05__STATUS_GENERAL_ERRORS__TYPE.REG_ADDR
    Public Const NCV705x4_Memory_ADDR_06__STATUS_RHBpin_MICRO_STEP_POSITION As Byte = APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_06__STATUS_RHBpin_MICRO_STEP_POSITION__TYPE.REG_ADDR
    Public Const NCV705x4_Memory_ADDR_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE As Byte = APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE__TYPE.REG_ADDR
    Public Const NCV705x4_Memory_ADDR_08__STATUS_PWM_X As Byte = APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_08__STATUS_PWM_X__TYPE.REG_ADDR
    Public Const NCV705x4_Memory_ADDR_09__STATUS_PWM_Y As Byte = APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_09__STATUS_PWM_Y__TYPE.REG_ADDR
    Public Const NCV705x4_Memory_ADDR_10__STATUS_OPEN_SHORTS_X As Byte = APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_10__STATUS_OPEN_SHORTS_X__TYPE.REG_ADDR
    Public Const NCV705x4_Memory_ADDR_11__STATUS_OPEN_SHORTS_Y As Byte = APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_11__STATUS_OPEN_SHORTS_Y__TYPE.REG_ADDR

    Public Const APP_CORE__ERR_CODE_SUCCESS As Byte = &H0                 'Success error code
    Public ParityEN As Boolean = APP__DEVICE_NCV70501__CLASS.NCV70501_INTERFACE_TYPE.SPI_Status_ParityBit_ODD   'Status parity polarity (False = even parity accepted)

#End Region


#Region "Actions__ACTIONS__NCV70501"
    '****************************************************************************************************************************************************
    '* Description:                                                                                                                                    
    '* *************************************************************************************************************************************************
    '* The function executes:
    '* <<Creates the NCV705x4 device objects (at least one)>>
    '* <<Sets the interface type>>
    '* 
    '* :
    '* <<DevicesNum>>      : Number of devices on the SPI bus
    '* <<SPIDaisyType>>    : - = 0 if we select the SPI Star Chain type
    '*                       - = 1 if we select the SPI Daisy Chain type
    '* 
    '* 
    '* The function returns:
    '* <<0x00>> :  Error code                        
    '****************************************************************************************************************************************************
    Public Function NCV705x4_DEVICE_INTERFACE_Create(ByVal DevicesNum As Byte, Optional ByVal SPIDaisyType As Boolean = False _
                                            ) As Byte
    Dim ThisDevIdx As Byte

    'CREATE DEVICES
    If DevicesNum < 1 Then DevicesNum = 1   'Enforce 1 device minimum
    ' Objects are allocated only while slot 0 is still empty. A later call reconfigures the
    ' existing objects, so its DevicesNum must not exceed the count created the first time.
    If (IsNothing(NCV705x4(0)) = True) Then
        ' ReDim without Preserve drops the initial single empty slot before the objects are built.
        ReDim NCV705x4(0 To DevicesNum - 1)
        For ThisDevIdx = 0 To DevicesNum - 1 Step 1
            NCV705x4(ThisDevIdx) = New APP__DEVICE_NCV70501__CLASS()
        Next
    End If

    'CONIFGURE NUMBER OF DEVICES AND STAR/DAISY CHAIN ID FOR each IC
    For ThisDevIdx = 0 To DevicesNum - 1 Step 1
        With NCV705x4(ThisDevIdx)
            'Interface Data
            .NCV705x4_INTERFACE.DeviceMaxID = DevicesNum - 1
            ' Only one addressing scheme is active. Its ID is the device index, and the other ID
            ' is forced to 0, so a device never carries both.
            If SPIDaisyType Then
                'Daisy Chain SPI Type
                .NCV705x4_INTERFACE.SPI_DaisyChainID = ThisDevIdx
                .NCV705x4_INTERFACE.SPI_StarChainID = 0
            Else
                'Star Chain SPI Type
                .NCV705x4_INTERFACE.SPI_StarChainID = ThisDevIdx
                .NCV705x4_INTERFACE.SPI_DaisyChainID = 0
            End If
        End With
    Next

    'EXIT WITH NO ERRORS
    NCV705x4_DEVICE_INTERFACE_Create = APP_CORE__ERR_CODE_SUCCESS
    End Function

    '****************************************************************************************************************************************************
    '* Description:                                                                                                                                    
    '* *************************************************************************************************************************************************
    '* The register's write action:
    '* 
    '* 
    '* :
    '* <<NCV705x4_REG_Addr_Idx>>    : Register's address (see NCV705x4 device data-sheet)                                           
    '* <<NCV705x4_REG_Data>>        : Input data word to write on to the SPI (see NCV705x4 device data-sheet)
    '* <<DeviceID>>                  : Targeted device identification                  
    '* <<ReadBackCounter>>           : Defines the read back counter which describes how many frames have to be captured from the SPI
    '* <<DeviceAns_16bit>>           : The ANSWER only !!! not the READ WHICH IS DONE IN THE NEXT TRANSFER
    '* 
    '* The function returns(Functiom Call result):
    '* <<0x00>> : : All bytes have been captured from the SPI port, but the content stored inside these bytes can be "WRONG"
    '*             in case DeviceAnswer had wrong CRC, or truncacted data
    '****************************************************************************************************************************************************
    Public Function NCV705x4_WRITE_REG(ByVal NCV705x4_REG_Addr_Idx As Byte, ByVal NCV705x4_REG_Data As Byte, _
                                       Optional ByVal DeviceID As Byte = 0, Optional ByVal ReadBackCounter As Byte = 0, Optional ByRef DeviceAns_16bit As Integer = 0 _
                                      ) As Byte
    Dim SPI_TX_16bits As Integer
    ' Error bits accumulate: 1 = TX setup, 2 = transfer, 4 = receive read, 8 = RX buffer read. 255
    ' means not ready. The later steps still run after an earlier one fails, so the caller sees
    ' every stage that failed.
    Dim TMP_ERR_CODE As Byte = 0
    Dim TMP_VAR_2 As Integer
    'VERIFY INIT DONE
    If (IsNothing(NCV705x4) = True) Or (IsNothing(USB_SPI_Interface) = True) Then
        Return 255
    End If
    If (USB_SPI_Interface.DRV_USBtoSPI_Interface.Status.Driver_IsConnected = False) Then
        Return 255
    End If

    'FORMAT SPI_TX_16bits from ICs internal parameters (REG_Addr, REG_Data)
    SPI_TX_16bits = NCV705x4(DeviceID).NCV705x4_WRITE_REG_Format_Frame_16bit(NCV705x4_REG_Addr_Idx, NCV705x4_REG_Data)

    'FILL THE TX BUFFER(SetBit_0=1 if we cannot read the Device Maxx ID (TX transfer not prepared on the SPI TX buffer))
    If (PHY__USB_SPI_BufferSetup_Tx(DeviceID, SPI_TX_16bits) <> 0) Then TMP_ERR_CODE = TMP_ERR_CODE Or 1

    'TRANSFER SPI Data
    TMP_VAR_2 = PHY__USB_SPI_Transfer_Data(False)                   'Setbit_1 = 1 if no SPI transfer done 
    ' No early exit: the read step runs even when this transfer failed, and both bits can end up
    ' set.
    If (TMP_VAR_2 <> 0) Then TMP_ERR_CODE = TMP_ERR_CODE Or 2

    'READ SPI DATA
    TMP_VAR_2 = PHY__USB_SPI_Transfer_Data(True)                       'Setbit_2 = 1 if we read the receive SPI_DATA_Buffer (very fast)
    ' The second transfer call (True) fetches what the adapter received during the first one.
    If (TMP_VAR_2 <> 0) Then TMP_ERR_CODE = TMP_ERR_CODE Or 4

    'READ RX BUFFER AND FILL BYTES (for a 32 bit data read mode)
    If (IsNothing(DeviceAns_16bit) = False) Then
        ' Per the header, this is the answer clocked back during this frame, not the reply to the
        ' register just written.
        TMP_VAR_2 = PHY__USB_SPI_BufferRead_Rx(DeviceID, DeviceAns_16bit, 0, 0)       'Optional parameters look for the LSB and MSB of the 32 bit SPI TX and RX buffers
        If (TMP_VAR_2 <> 0) Then TMP_ERR_CODE = TMP_ERR_CODE Or 8       'Setbit_4 = 1 if we cannot read the Register value (RX transfer not done on the SPI RX buffer)
    End If

    'RETURN ERROR CODE
    NCV705x4_WRITE_REG = TMP_ERR_CODE
    End Function

    '****************************************************************************************************************************************************
    '* Description:                                                                                                                                    
    '* *************************************************************************************************************************************************
    '* The register's read action:
    '*              Semantic: Prepare the target address of the register to read just BEFORE.
    '*                        We have only one transfer possible
    '*                        Read back the anwser of the register sent back one frame later.
    '*                        Please note that we need to have two transfers
    '* 
    '* :
    '* <<NCV705x4_REGAddr_Idx>>    : Register's address (see NCV705x4 device data-sheet)                                           
    '* <<DeviceID>>                  : Targeted device identification                  
    '* <<DeviceAns_16bit>>           : The ANSWER only !!! not the READ WHICH IS DONE IN THE NEXT TRANSFER
    '* 
    '* The function returns(Functiom Call result):
    '* <<0x00>> : : All bytes have been captured from the SPI port, but the content stored inside these bytes can be "WRONG"
    '*             in case DeviceAnswer had wrong CRC, or truncacted data
    '****************************************************************************************************************************************************
    Public Function NCV70501_READ_REG(ByVal NCV70501_REG_Addr_Idx As Byte, ByRef DeviceAns_16bit As Integer, _
                                      Optional ByVal DeviceID As Byte = 0, _
                                      Optional ByRef DeviceAns_HighByte As Byte = 0, Optional ByRef DeviceAns_LowByte As Byte = 0 _
                                      ) As Byte
    Dim SPI_TX_16bits As Integer
    ' Starts at 0 (Byte default), so only the stage bits Or'ed in below can make the result
    ' non-zero.
    Dim TMP_ERR_CODE As Byte
    Dim TMP_VAR_2 As Integer
    'VERIFY INIT DONE
    If (IsNothing(NCV705x4) = True) Or (IsNothing(USB_SPI_Interface) = True) Then
        Return 255
    End If
    If (USB_SPI_Interface.DRV_USBtoSPI_Interface.Status.Driver_IsConnected = False) Then
        Return 255
    End If

    'FILL THE TX BUFFER
    ' The address alone is passed on. The device object builds the read frame, so the frame layout
    ' is kept in one place per device.
    SPI_TX_16bits = NCV705x4(DeviceID).NCV705x4_READ_REG_Format_Frame_16bit(NCV70501_REG_Addr_Idx)                  'Format the 16 bit SPI data
    If (PHY__USB_SPI_BufferSetup_Tx(DeviceID, SPI_TX_16bits) <> 0) Then TMP_ERR_CODE = TMP_ERR_CODE Or 1     'Setbit_0 = 1 if we cannot read the Device Maxx ID (TX transfer not prepared on the SPI TX buffer)

    'TRANSFER SPI DATA
    TMP_VAR_2 = PHY__USB_SPI_Transfer_Data(False)                           'Setbit_1 = 1 if no SPI transfer done 
    If (TMP_VAR_2 <> 0) Then TMP_ERR_CODE = TMP_ERR_CODE Or 2

    'READ SPI DATA
    TMP_VAR_2 = PHY__USB_SPI_Transfer_Data(True)                        'Setbit_2 = 1 if we read the receive SPI_DATA_Buffer (very fast)
    If (TMP_VAR_2 <> 0) Then TMP_ERR_CODE = TMP_ERR_CODE Or 4

    'READ RX BUFFER AND FILL BYTES (for a 32 bit data read mode)
    TMP_VAR_2 = PHY__USB_SPI_BufferRead_Rx(DeviceID, DeviceAns_16bit, 0, 0)       'Optional parameters look for the LSB and MSB of the 32 bit SPI TX and RX buffers
    If (TMP_VAR_2 <> 0) Then TMP_ERR_CODE = TMP_ERR_CODE Or 8       'Setbit_4 = 1 if we cannot read the Register value (RX transfer not done on the SPI RX buffer)

    'RETURN BYTE LSB and MSM
    DeviceAns_LowByte = CByte(DeviceAns_16bit And &HFFI)                                    'LSB
    DeviceAns_HighByte = CByte((DeviceAns_16bit And &HFF00I) >> 8I)                         'MSB

    'RETURN ERROR CODE
    NCV70501_READ_REG = TMP_ERR_CODE
    End Function

#Region "REGISTERS CONFIGURATION ACTIONS"

    ' **************************************************************************************************************************************************
    ' * Description:                                                                                                                                    
    ' * *************************************************************************************************************************************************
    ' * The register's read MSP and status action:
    ' *              Technical notes: 
    ' *              1) Most significant bit of the DATA out = parity bit (better control if error occurs).
    ' *              2) Microstep position index is coded over 6 bit (63 values) referenced to the alllowed electrical angles.  
    ' * 
    ' * 
    ' * 
    ' * 
    ' * 
    ' * :
    ' * <<MSP_Value>> : Return the electrical angle (defined by the MOTOR DRIVER Current Vector is regulated)                                           
    ' * <<RHBpin>>    : The status of the RHB bit on the DIAG_STATUS register                                 
    ' * <<ParityError>>    : if True indicates that 1) a communication error occurred;
    ' *                                             2) the decoded BEMF has wrong value
    ' * <<ParityBitHigh>>  : Parity bit value found in the read data field 
    ' * <<DeviceID>>    : Addressed device on the SPI bus
    ' * 
    ' * The function returns:
    ' * <<0x00>> : Read Done, no error code returned on the SPI Port
    ' * <<0x80>> : Device SPI ERROR flag, triggered after receiving a SPI frame with communication error or invalid register address 
    ' * 
    ' * Address examples
    ' * Address 0:  (MSP Value = 0) 
    ' **************************************************************************************************************************************************
    Public Function NCV70501_APP_CMD__READ_MSP_POSITION_RHBpin(ByRef MSP_Value As Integer, ByRef RHBpin As Boolean, _
        Optional ByRef ParityError As Boolean = False, Optional ByRef ParityBitHigh As Boolean = False, _
        Optional ByVal DeviceID As Byte = 0 _
                                                  ) As Byte
        Dim TMP_ERR_CODE As Byte
        Dim DeviceAns_16bit As Integer
        Dim TMP_VAR_1 As Integer
        Dim NewParity As Boolean
        'EXECUTE DIAG READ COMMAND AND RETURN IF error
        TMP_ERR_CODE = NCV70501_READ_REG(NCV705x4_Memory_ADDR_06__STATUS_RHBpin_MICRO_STEP_POSITION, DeviceAns_16bit, DeviceID)
        ' On an SPI error the stage bits go back unchanged and the cached register fields are left
        ' untouched.
        If TMP_ERR_CODE <> APP_CORE__ERR_CODE_SUCCESS Then Return TMP_ERR_CODE

        'RETRIEVE PARITY BIT (from MSB) AND COMPARE TO THE CALC PARITY ON 7 DATA FIELD BIT
        If (DeviceAns_16bit And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_06__STATUS_RHBpin_MICRO_STEP_POSITION__TYPE.bitmask_PARITY) = APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_06__STATUS_RHBpin_MICRO_STEP_POSITION__TYPE.bitmask_PARITY Then ParityBitHigh = True
        ' Bit 7 is the parity bit. Bits 6..0 are the data covered by the parity check.
        TMP_VAR_1 = DeviceAns_16bit And &H7FI
        NewParity = ParityCalcEven(TMP_VAR_1, 8)
        ' VB gives Not higher precedence than And, and And higher than Or, so this reads (ParityEN
        ' And same) Or (Not ParityEN And different). With ParityEN set, a received bit equal to
        ' the calculated even parity counts as an error; with it cleared, a differing bit does.
        ' ParityEN therefore flips which polarity is accepted.
        If (ParityEN And (NewParity = ParityBitHigh)) Or Not (ParityEN) And (NewParity <> ParityBitHigh) Then
            ' ParityBitHigh is only ever set to True in this function, never cleared, so callers
            ' must pass it in as False.
            ParityError = True
            Return &H80
        End If

        'RETRIEVE DATA       
        MSP_Value = (TMP_VAR_1 And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_06__STATUS_RHBpin_MICRO_STEP_POSITION__TYPE.fldmask_MSP)                                                  'MSP Position code
        RHBpin = False
        If (TMP_VAR_1 And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_06__STATUS_RHBpin_MICRO_STEP_POSITION__TYPE.bitmask_RHBpin) <> 0 Then RHBpin = True                                         'decode RHBpin on DIAG BUS

        'UPDATE CLASS FIELDS 
        NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_06__STATUS_RHBpin_MICRO_STEP_POSITION.REG_Val = DeviceAns_16bit And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_06__STATUS_RHBpin_MICRO_STEP_POSITION__TYPE.REG_mask
        NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_06__STATUS_RHBpin_MICRO_STEP_POSITION.MSP_FldVal = TMP_VAR_1
        NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_06__STATUS_RHBpin_MICRO_STEP_POSITION.RHBpin_Bit = RHBpin
        Return APP_CORE__ERR_CODE_SUCCESS
    End Function

    ' **************************************************************************************************************************************************
    ' * Description:                                                                                                                                    
    ' * *************************************************************************************************************************************************
    ' * The register's write action:
    ' *              Technical notes: The write current equation is a "step function depends on the electrical angle 
    ' *                              after the digital unit block 
    ' *              
    ' * 
    ' * 
    ' * 
    ' * 
    ' * 
    ' * :
    ' * <<IholdIdx>>      : Hold current index (upper 4 bits of the CURSET register)
    ' * <<IrunIdx>>       : Run current index (lower 4 bits of the CURSET register)
    ' * <<DeviceID>>      : Addressed device on the SPI bus
    ' **************************************************************************************************************************************************
    Public Function NCV705x4_APP_CMD__WRITE_IHOLD_IRUN(ByVal IholdIdx As Byte, ByVal IrunIdx As Byte, _
                                                        Optional ByVal DeviceID As Byte = 0) As Byte
        Dim TMP_VAR_1 As Integer
        Dim TMP_ERR_CODE As Byte
        ' Hold index goes in the upper nibble and run index in the lower one, e.g. Ihold=3, Irun=9
        ' gives &H39. Both must be 0..15. Hold bits above the nibble are shifted out of the Byte.
        ' A run index above 15 carries into the hold field, and a sum above 255 overflows the Byte
        ' addition.
        TMP_VAR_1 = (IholdIdx << 4) + IrunIdx
        TMP_ERR_CODE = NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_02__CTRL_CURSET, TMP_VAR_1, DeviceID)
        ' The cache is written only after a successful transfer, so it mirrors the last write that
        ' went out without adapter errors.
        If TMP_ERR_CODE = APP_CORE__ERR_CODE_SUCCESS Then NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_02__CTRL_CURSET.REG_Val = TMP_VAR_1
        Return TMP_ERR_CODE
    End Function

    ' **************************************************************************************************************************************************
    ' * Description:                                                                                                                                    
    ' * *************************************************************************************************************************************************
    ' * The register's write action:
    ' *              Technical notes: 
    ' * 
    ' * 
    ' * 
    ' * 
    ' * 
    ' * :
    ' * <<StallTimeout>>  : Stall timeout value to write
    ' * <<DeviceID>>      : Addressed device on the SPI bus
    ' **************************************************************************************************************************************************
    Public Function NCV705x4_APP_CMD__WRITE_STALL_TIMEOUT(ByVal StallTimeout As Byte, _
                                                           Optional ByVal DeviceID As Byte = 0) As Byte

        Dim TMP_ERR_CODE As Byte
        TMP_ERR_CODE = NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_04__CTRL_STTO, StallTimeout, DeviceID)
        ' The timeout byte is written as is, with no field packing. The cache is updated only on
        ' success.
        If TMP_ERR_CODE = APP_CORE__ERR_CODE_SUCCESS Then NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_04__CTRL_STTO.REG_Val = StallTimeout
        Return TMP_ERR_CODE
    End Function

    ' **************************************************************************************************************************************************
    ' * Description:                                                                                                                                    
    ' * *************************************************************************************************************************************************
    ' * The register's write action:
    ' *              Technical notes: Emc_Slope bits in EMC_SM register are calculated by taking 9V/us/4.60V/us-1
    ' *                               Note: 9ns(-15%)/4.60 x 10^9-1= 13 is not used (slope = 9.00/(x+1), where x is 4 bit),
    ' *                               as the PCB measurement doesn't return the required 9ns with -15% tolerance
    ' * 
    ' * 
    ' * 
    ' * 
    ' * :
    ' * <<StepMode>>      : Sets the programmed step set.                                    
    ' * <<EMC_Slope>>     : Sets the EMI Slope.                                          
    ' * <<SleepOption>>   : defines if there is IC sleep or not;  
    ' * <<DiagEN>>        : Sets the diagnostics read request.
    ' * <<DeviceID>>      : Sets the addressed device on the SPI produced.                 
    ' * 
    ' * The function returns:
    ' * <<0x00>> : Read Done, no error code returned on the SPI Port
    ' * <<0x80>> : Device SPI ERROR flag, triggered after receiving a SPI frame with communication error or invalid register address 
    ' **************************************************************************************************************************************************
    Public Function NCV70501_APP_CMD__WRITE_MODES(ByVal StepMode As Byte, ByVal EMC_Slope As Byte, _
                                                  ByVal SleepOption As Boolean, ByVal DiagEN As Boolean, _
                                                  Optional ByVal DeviceID As Byte = 0 _
                                                  ) As Byte
        Dim TMP_ERR_CODE As Byte
        Dim LOCAL_DATA As Integer = 0

        'INSERT BITS CLUSTER
        LOCAL_DATA = StepMode
        ' Layout is StepMode in bits 0..2, sleep in bit 3 (&H8), EMC slope from bit 4 and DiagEN
        ' in bit 6 (&H40). Example: StepMode=2, slope=1, sleep, diag gives &H02+&H10 Or &H08 Or
        ' &H40 = &H5A. StepMode is added, not masked, so values above 7 reach the sleep bit. Slope
        ' values of 4 and up reach bit 6, the bit DiagEN sets. A total above 255 fails the CByte
        ' below.
        LOCAL_DATA = LOCAL_DATA + (EMC_Slope << 4)
        If (SleepOption = True) Then LOCAL_DATA = LOCAL_DATA Or APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_03__CTRL_EMC_SM__TYPE.bitmask_SLP
        If (DiagEN = True) Then LOCAL_DATA = LOCAL_DATA Or APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_03__CTRL_EMC_SM__TYPE.bitmask_DIAGEN

        'CALL THE COMMAND
        TMP_ERR_CODE = NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_03__CTRL_EMC_SM, LOCAL_DATA, DeviceID)
        ' Cached as the packed Integer, only after a successful write.
        If (TMP_ERR_CODE = APP_CORE__ERR_CODE_SUCCESS) Then NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_03__CTRL_EMC_SM.REG_Val = LOCAL_DATA 'REGISTER IS OK --> NO ERROR

        Return TMP_ERR_CODE
    End Function

    ' **************************************************************************************************************************************************
    ' * Description:                                                                                                                                    
    ' * *************************************************************************************************************************************************
    ' * The register's write action:
    ' * ----------------------------------------------
    ' * <<DIRPolarity>>        : Sets the polarity of the DIR output (0= IN phase with Diag Bus; 1= OPPOSITE PHASE with Diag Bus)             
    ' * <<RHBPolarity>>        : Sets the polarity of the Diag Bus, depending on the position of the Current Vector.                                  
    ' * <<NXTP>>               : This bit enables the NXTP function. If set to 1, the Microstep Position index is moved to the next position, with RisingEdge on the next input of MUX derived signals                        
    ' * <<MOTEN>>              : Enables motor.                                          
    ' * <<StallThresIdx>>      : Sets Stall threshold. Please note that at 0% BEMF signal becomes '1' on the RHBpin											
    ' * <<DeviceID>>          : The targeted device ID on the SPI port                                               
    ' * 
    ' * The function returns:
    ' * <<0> : USB to SPI  ERROR variable 
    ' * <SetBit_0 = 1; SetBit_1 = 2; SetBit_2 = 4; SetBit_4 = 8;
    ' **************************************************************************************************************************************************
    Public Function NCV70501_APP_CMD__WRITE_MOTOR_PARAMS(ByVal DIRPolarity As Boolean, ByVal RHBPolarity As Boolean, _
                                                         ByVal NXTP As Boolean, ByVal MOTEN As Boolean, ByVal StallThresIdx As Byte, Optional ByVal DeviceID As Byte = 0 _
                                                         ) As Byte
        Dim TMP_ERR_CODE As Byte
        Dim LOCAL_DATA As Integer = 0

        'INSERT BITS CLUSTER in LOCAL_DATA Variable
        LOCAL_DATA = LOCAL_DATA + StallThresIdx                                       'Stall threshold index
        If (DIRPolarity = True) Then LOCAL_DATA = LOCAL_DATA Or APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_01__CTRL_DIR_MOT_STALL__TYPE.bitmask_DIRP
        If (RHBPolarity = True) Then LOCAL_DATA = LOCAL_DATA Or APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_01__CTRL_DIR_MOT_STALL__TYPE.bitmask_RHBP
        If (NXTP = True) Then LOCAL_DATA = LOCAL_DATA Or APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_01__CTRL_DIR_MOT_STALL__TYPE.bitmask_NXTP
        If (MOTEN = True) Then LOCAL_DATA = LOCAL_DATA Or APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_01__CTRL_DIR_MOT_STALL__TYPE.bitmask_MOTEN

        'CALL IC REGISTERS 
        TMP_ERR_CODE = NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_01__CTRL_DIR_MOT_STALL, LOCAL_DATA, DeviceID)
        If TMP_ERR_CODE = APP_CORE__ERR_CODE_SUCCESS Then
            ' REG_Val holds the full packed byte as written, only on success.
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_01__CTRL_DIR_MOT_STALL.REG_Val = LOCAL_DATA

            'UPDATE FIELDS
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_01__CTRL_DIR_MOT_STALL.NXTP_BitVal = False          'NXTP <=0
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_01__CTRL_DIR_MOT_STALL.DIRP_BitVal = True            'DIRP <=1
            If (NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_01__CTRL_DIR_MOT_STALL.REG_Val And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_01__CTRL_DIR_MOT_STALL__TYPE.bitmask_DIRP) = 0 Then NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_01__CTRL_DIR_MOT_STALL.DIRP_BitVal = False
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_01__CTRL_DIR_MOT_STALL.RHBP_BitVal = True          'RHBP <=1
            If (NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_01__CTRL_DIR_MOT_STALL.REG_Val And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_01__CTRL_DIR_MOT_STALL__TYPE.bitmask_RHBP) = 0 Then NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_01__CTRL_DIR_MOT_STALL.RHBP_BitVal = False
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_01__CTRL_DIR_MOT_STALL.MOTEN_BitVal = True         'MOTEN <=1
            If (NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_01__CTRL_DIR_MOT_STALL.REG_Val And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_01__CTRL_DIR_MOT_STALL__TYPE.bitmask_MOTEN) = 0 Then NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_01__CTRL_DIR_MOT_STALL.MOTEN_BitVal = False
        End If

        Return TMP_ERR_CODE
    End Function


#End Region

#Region "DIAGNOSTIC ACTIONS and UTILITY FUNCTIONS"

    '****************************************************************************************************************************************************
    '* Description:                                                                                                                                    
    '* *************************************************************************************************************************************************
    '* Diagnostic registers' read action (OPEN_SHORTS_Y, OPEN_SHORTS_X, GENERAL_ERRORS):
    '* 
    '* :
    '* <<DeviceID>>      : Sets the addressed device on the SPI produced.                 
    '* 
    '* The function returns:
    '* <<0>> : : All bytes have been captured from the SPI port, but the content stored inside these bytes can be "WRONG"
    '*             in case DeviceAnswer had wrong CRC, or truncacted data
    '****************************************************************************************************************************************************
    Public Function NCV70501_APP_CMD__DIAGNOSTICS_READ_ALL(Optional ByVal DeviceID As Byte = 0 _
                                  ) As Byte
        ' Or-accumulates the three reads, so the result is the union of their error bits. One
        ' failing read does not stop the others.
        Dim TMP_ERR_CODE As Byte
        Dim RD_ERR_CODE As Byte
        Dim RD_INTEGER As Integer
        Dim RD_LOW_BYTE As Byte
        'EXECUTE DIAG READ COMMANDS AND COLLECT THE ERRORS
        RD_ERR_CODE = NCV70501_READ_REG(NCV705x4_Memory_ADDR_11__STATUS_OPEN_SHORTS_Y, RD_INTEGER, DeviceID, , RD_LOW_BYTE)
        TMP_ERR_CODE = TMP_ERR_CODE Or RD_ERR_CODE
        ' A failed read leaves the previously cached value in place. Only successful reads refresh
        ' each register.
        If RD_ERR_CODE = APP_CORE__ERR_CODE_SUCCESS Then NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_11__STATUS_OPEN_SHORTS_Y.REG_Val = RD_LOW_BYTE
        RD_ERR_CODE = NCV70501_READ_REG(NCV705x4_Memory_ADDR_10__STATUS_OPEN_SHORTS_X, RD_INTEGER, DeviceID, , RD_LOW_BYTE)
        TMP_ERR_CODE = TMP_ERR_CODE Or RD_ERR_CODE
        If RD_ERR_CODE = APP_CORE__ERR_CODE_SUCCESS Then NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_10__STATUS_OPEN_SHORTS_X.REG_Val = RD_LOW_BYTE
        RD_ERR_CODE = NCV70501_READ_REG(NCV705x4_Memory_ADDR_05__STATUS_GENERAL_ERRORS, RD_INTEGER, DeviceID, , RD_LOW_BYTE)
        TMP_ERR_CODE = TMP_ERR_CODE Or RD_ERR_CODE
        If RD_ERR_CODE = APP_CORE__ERR_CODE_SUCCESS Then NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_05__STATUS_GENERAL_ERRORS.REG_Val = RD_LOW_BYTE
        Return TMP_ERR_CODE
    End Function

    '****************************************************************************************************************************************************
    '* Description:                                                                                                                                    
    '* *************************************************************************************************************************************************
    '* STATUS_GENERAL_ERRORS register's read action (default configuration):
    '* 
    '* :
    '* <<DeviceID>>                  : Sets the addressed device on the SPI produced.                 
    '* <<DeviceAns_16bit>>           : The ANSWER only !!! not the READ WHICH IS DONE IN THE NEXT TRANSFER
    '* <<DeviceAns_8bit>>            : Optional parameter of the IC that is used to return the low byte of the DeviceAnswer_16bit variable. Word = Q15..08 | Q7..00.
    '*                               DeviceAnswer_8bit = Q7..Q0 (<255)
    '* 
    '* The function returns:
    '* <<0>> : : All bytes have been captured from the SPI port, but the content stored inside these bytes can be "WRONG"
    '*             in case DeviceAnswer had wrong CRC, or truncacted data
    '****************************************************************************************************************************************************
    Public Function NCV705x4_APP_CMD__DIAGNOSTICS_READ_DIAG_01(ByRef DeviceAns_16bit As Integer, ByRef DeviceAns_8bit_Low As Byte, _
                                            Optional ByVal DeviceID As Byte = 0 _
                                  ) As Byte
        Dim TMP_ERR_CODE As Byte
        TMP_ERR_CODE = NCV70501_READ_REG(NCV705x4_Memory_ADDR_05__STATUS_GENERAL_ERRORS, DeviceAns_16bit, DeviceID, , DeviceAns_8bit_Low)
        If TMP_ERR_CODE = APP_CORE__ERR_CODE_SUCCESS Then
            ' Only the low byte is cached. The full 16-bit answer is still handed back to the
            ' caller.
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_05__STATUS_GENERAL_ERRORS.REG_Val = DeviceAns_8bit_Low
        End If
        Return TMP_ERR_CODE
    End Function

    '****************************************************************************************************************************************************
    '* Description:                                                                                                                                    
    '* *************************************************************************************************************************************************
    '* OPEN_SHORTS_X register's read action (default configuration):
    '* 
    '* :
    '* <<DeviceID>>                  : Sets the addressed device on the SPI produced.                 
    '* <<DeviceAns_16bit>>           : The ANSWER only !!! not the READ WHICH IS DONE IN THE NEXT TRANSFER
    '* <<DeviceAns_8bit>>            : Optional parameter of the IC that is used to return the low byte of the DeviceAnswer_16bit variable. Word = Q15..08 | Q7..00.
    '*                               DeviceAnswer_8bit = Q7..Q0 (<255)
    '* 
    '* The function returns:
    '* <<0>> : USB to SPI  ERROR variable 
    '****************************************************************************************************************************************************
    Public Function NCV705x4_APP_CMD__DIAGNOSTICS_READ_DIAG_03(ByRef DeviceAns_16bit As Integer, ByRef DeviceAns_8bit_Low As Byte, _
                                            Optional ByVal DeviceID As Byte = 0 _
                                  ) As Byte
        Dim TMP_ERR_CODE As Byte
        TMP_ERR_CODE = NCV70501_READ_REG(NCV705x4_Memory_ADDR_10__STATUS_OPEN_SHORTS_X, DeviceAns_16bit, DeviceID, , DeviceAns_8bit_Low)
        If TMP_ERR_CODE = APP_CORE__ERR_CODE_SUCCESS Then
            ' Only the low byte is cached, and only on a successful read.
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_10__STATUS_OPEN_SHORTS_X.REG_Val = DeviceAns_8bit_Low
        End If
        Return TMP_ERR_CODE
    End Function

    '****************************************************************************************************************************************************
    '* Description:                                                                                                                                    
    '* *************************************************************************************************************************************************
    '* OPEN_SHORTS_Y register's read action (default configuration):
    '* 
    '* :
    '* <<DeviceID>>                  : Sets the addressed device on the SPI produced.                 
    '* <<DeviceAns_16bit>>           : The ANSWER only !!! not the READ WHICH IS DONE IN THE NEXT TRANSFER
    '* <<DeviceAns_8bit>>            : Optional parameter of the IC that is used to return the low byte of the DeviceAnswer_16bit variable. Word = Q15..08 | Q7..00.
    '*                               DeviceAnswer_8bit = Q7..Q0 (<255)
    '* 
    '* The function returns:
    '* <<0>> :  ERROR variable 
    '****************************************************************************************************************************************************
    Public Function NCV705x4_APP_CMD__DIAGNOSTICS_READ_DIAG_04(ByRef DeviceAns_16bit As Integer, ByRef DeviceAns_8bit_Low As Byte, _
                                            Optional ByVal DeviceID As Byte = 0 _
                                  ) As Byte
        Dim TMP_ERR_CODE As Byte
        TMP_ERR_CODE = NCV70501_READ_REG(NCV705x4_Memory_ADDR_11__STATUS_OPEN_SHORTS_Y, DeviceAns_16bit, DeviceID, , DeviceAns_8bit_Low)
        If TMP_ERR_CODE = APP_CORE__ERR_CODE_SUCCESS Then
            ' Only the low byte is cached, and only on a successful read.
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_11__STATUS_OPEN_SHORTS_Y.REG_Val = DeviceAns_8bit_Low
        End If
        Return TMP_ERR_CODE
    End Function

    '****************************************************************************************************************************************************
    '* Description:                                                                                                                                    
    '* *************************************************************************************************************************************************
    '* PWM_X register's read action
    '* 
    '* 
    '* 
    '* :
    '* <<DeviceID>>                  : The source of the data on the SPI (MCU)                  
    '* <<DeviceAns_16bit>>           : The ANSWER only !!! not the READ WHICH IS DONE IN THE NEXT TRANSFER
    '* <<DeviceAns_8bit>>            : Optional parameter of the IC that is used to return the low byte of the DeviceAnswer_16bit variable. Word = Q15..08 | Q7..00.
    '*                               DeviceAnswer_8bit = Q7..Q0 (<255)
    '*               <<DecodedStr>>      : Is the decoding of REG value as a DONW-UP pattern structure of 16 bit
    '* 
    '* The function returns:
    '* <<0x00>> : Write Done, no error code returned on the SPI Port
    '****************************************************************************************************************************************************
    Public Function NCV705x4_APP_CMD__READ_PWM_X_VALUE(Optional ByRef DeviceAns_16bit As Integer = 0, Optional ByRef DeviceAns_8bit_Low As Byte = 0, _
                                                      Optional ByRef DecodedStr As String = "", Optional ByVal DeviceID As Byte = 0 _
                               ) As Byte
        Dim TMP_ERR_CODE As Byte
        TMP_ERR_CODE = NCV70501_READ_REG(NCV705x4_Memory_ADDR_08__STATUS_PWM_X, DeviceAns_16bit, DeviceID, , DeviceAns_8bit_Low)
        ' DecodedStr is appended to, not reset, so any text the caller passes in stays as a
        ' prefix.
        If TMP_ERR_CODE = APP_CORE__ERR_CODE_SUCCESS Then
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_08__STATUS_PWM_X.TOP_BOTTOM_REG_X_BitVal = True       ''Top transistor
            If (DeviceAns_16bit And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_08__STATUS_PWM_X__TYPE.bitmask_TOP_BOTTOM_REG_X) <> 0 Then
                NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_08__STATUS_PWM_X.TOP_BOTTOM_REG_X_BitVal = False      'bottom transistor
                DecodedStr = DecodedStr & "TOPX "
            End If
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_08__STATUS_PWM_X.SIGN_X_BitVal = True       'positive phase depends on the electric position of the motor
            If (DeviceAns_16bit And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_08__STATUS_PWM_X__TYPE.bitmask_SIGN_X) <> 0 Then
                NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_08__STATUS_PWM_X.SIGN_X_BitVal = False      'negative phase depends on the electric position of the motor
                DecodedStr = DecodedStr & "SIGNX "
            End If
            ' REG_Val keeps the low byte. The PWM field is the 5-bit value 0..31.
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_08__STATUS_PWM_X.REG_Val = (DeviceAns_16bit And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_08__STATUS_PWM_X__TYPE.REG_mask)
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_08__STATUS_PWM_X.PWM_X_FldVal = (DeviceAns_16bit And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_08__STATUS_PWM_X__TYPE.fldmask_PWM_X)
            ' VB's / is floating-point division, so the duty is not truncated, e.g. 20 gives 64.5
            ' %. Str adds a leading space for non-negative numbers.
            DecodedStr = DecodedStr & Str(NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_08__STATUS_PWM_X.PWM_X_FldVal) & " (dec)  = " & Str(Math.Round(((NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_08__STATUS_PWM_X.PWM_X_FldVal / 31) * 100), 1)) & " (%)"
        End If
        Return TMP_ERR_CODE
    End Function

    '****************************************************************************************************************************************************
    '* Description:                                                                                                                                    
    '* *************************************************************************************************************************************************
    '* PWM_Y register's read action
    '* 
    '* 
    '* 
    '* :
    '* <<DeviceID>>                  : The source of the data on the SPI (MCU)                  
    '* <<DeviceAns_16bit>>           : The ANSWER only !!! not the READ WHICH IS DONE IN THE NEXT TRANSFER
    '* <<DeviceAns_8bit>>            : Optional parameter of the IC that is used to return the low byte of the DeviceAnswer_16bit variable. Word = Q15..08 | Q7..00.
    '*                               DeviceAnswer_8bit = Q7..Q0 (<255)
    '*              <<DecodedStr>>   : Is the decoding of REG value as a DONW-UP pattern structure of 16 bit
    '* 
    '* The function returns:
    '* <<0x00>> : Write Done, no error code returned on the SPI Port
    '****************************************************************************************************************************************************
    Public Function NCV705x4_APP_CMD__READ_PWM_Y_VALUE(Optional ByRef DeviceAns_16bit As Integer = 0, Optional ByRef DeviceAns_8bit_Low As Byte = 0, _
                                                       Optional ByRef DecodedStr As String = "", Optional ByVal DeviceID As Byte = 0 _
                               ) As Byte
        Dim TMP_ERR_CODE As Byte
        TMP_ERR_CODE = NCV70501_READ_REG(NCV705x4_Memory_ADDR_09__STATUS_PWM_Y, DeviceAns_16bit, DeviceID, , DeviceAns_8bit_Low)
        ' DecodedStr is appended to, not reset, so any text the caller passes in stays as a
        ' prefix.
        If TMP_ERR_CODE = APP_CORE__ERR_CODE_SUCCESS Then
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_09__STATUS_PWM_Y.TOP_BOTTOM_REG_Y_BitVal = True       ''Top transistor
            If (DeviceAns_16bit And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_09__STATUS_PWM_Y__TYPE.bitmask_TOP_BOTTOM_REG_Y) <> 0 Then
                NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_09__STATUS_PWM_Y.TOP_BOTTOM_REG_Y_BitVal = False      'bottom transistor
                DecodedStr = DecodedStr & "TOPY "
            End If
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_09__STATUS_PWM_Y.SIGN_Y_BitVal = True       'positive phase depends on the electric position of the motor
            If (DeviceAns_16bit And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_09__STATUS_PWM_Y__TYPE.bitmask_SIGN_Y) <> 0 Then
                NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_09__STATUS_PWM_Y.SIGN_Y_BitVal = False      'negative phase depends on the electric position of the motor
                DecodedStr = DecodedStr & "SIGNY "
            End If
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_09__STATUS_PWM_Y.REG_Val = (DeviceAns_16bit And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_09__STATUS_PWM_Y__TYPE.REG_mask)
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_09__STATUS_PWM_Y.PWM_Y_FldVal = (DeviceAns_16bit And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_09__STATUS_PWM_Y__TYPE.fldmask_PWM_Y)
            ' Same scaling as PWM_X: field 0..31 over 31 gives the percentage, e.g. 31 gives 100
            ' %.
            DecodedStr = DecodedStr & Str(NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_09__STATUS_PWM_Y.PWM_Y_FldVal) & " (dec)  = " & Str(Math.Round(((NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_09__STATUS_PWM_Y.PWM_Y_FldVal / 31) * 100), 1)) & " (%)"
        End If
        Return TMP_ERR_CODE
    End Function

    '****************************************************************************************************************************************************
    '* Description:                                                                                                                                    
    '* *************************************************************************************************************************************************
    '* BEMF_DIRPin register's read action (REG_07):
    '*              Technical notes: Transient mode:    VrrB_max = 4.0400V = (1023*4)/1100 = 3.72363636363636V (dec BEMF_TRANS =1023/max[5 bit]) 
    '*                               Steady State mode: VrrB_max = 2.4285V = ((31*4*2.41)/160)= 2.3986 (dec BEMF_SS = 31/max[5 bit]);                       
    '* 
    '* 
    '* 
    '* 
    '* 
    '*              <<DeviceID>>                  : The source of the data on the SPI (MCU)
    '*              <<DeviceAns_16bit>>           : The ANSWER only !!! not the READ WHICH IS DONE IN THE NEXT TRANSFER
    '*              <<DeviceAns_08bit>>           : Optional parameter of the IC that is used to return the low byte of the DeviceAnswer_16bit variable. Word = Q15..08 | Q7..00.
    '*                                                           DeviceAnswer_8bit = Q7..Q0 (<255)
    '*              <<ReadGainOption>>            : Gain selection option
    '*              <<DecodedStr>>                : Is the decoding of REG value as a DONW-UP pattern structure of 8 BIT
    '*                                               Q4..Q0 - BEMF Value Q4=MSB
    '*                                               Q5 - Signal 1= NEGATIVE SIGN BEMF 
    '*                                               Q6 - DIRpin ON DIAG BUS
    '* 
    '*              <<ParityBit>>     : Top Bit of the register = Parity bit value calculated by the code on the transmit codeword.
    '*               Parity error register manage:
    '*                              Parity Error = TRUE    <--- then look for Error CODE = 0;
    '*                              Parity Error = FALSE   <--- The major of the register is correct
    '*               
    '* 
    '* The function returns:
    '* <<0>>    : All bytes have been captured from the SPI port, but the content stored inside these bytes can be "WRONG"
    '*             in case DeviceAnswer had wrong CRC, or truncacted data
    '* <<0x80>> : Device SPI ERROR flag, triggered after receiving a SPI frame with communication error or invalid register address; 
    '*             Note: BEMF and DIAGBus DIRpin trying to invalid parity
    '****************************************************************************************************************************************************
    Public Function NCV705x4_APP_CMD__READ_BEMF_DIRpin(Optional ByRef DeviceAns_16Bit As Integer = 0, Optional ByRef DeviceAns_08bit_Low As Byte = 0, _
                                                       Optional ByVal ReadGainOption As Boolean = False, Optional ByRef DecodedStr As String = "", _
                                                       Optional ByRef ParityBitHigh As Boolean = False, Optional ByVal DeviceID As Byte = 0 _
                               ) As Byte
        Dim TMP_ERR_CODE As Byte = 0
        Dim LOCAL_DATA As Integer
        Dim ERROR_CODE_DET, NewParity As Boolean


        'EXECUTE DIAG READ COMMAND AND RETURN IF error
        TMP_ERR_CODE = NCV70501_READ_REG(NCV705x4_Memory_ADDR_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE, DeviceAns_16Bit, DeviceID, , DeviceAns_08bit_Low)
        ' On success the raw 16-bit answer goes into REG_Val before the parity check. A parity
        ' failure still updates REG_Val, but the DIRpin and BEMF fields keep their previous
        ' values.
        If (TMP_ERR_CODE = APP_CORE__ERR_CODE_SUCCESS) Then
            'STORE DATA STATUS
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE.REG_Val = DeviceAns_16Bit

            'RETRIEVE PARITY BIT (from MSB) AND COMPARE TO THE CALC PARITY ON 7 DATA FIELD BIT
            If (DeviceAns_16Bit And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE__TYPE.bitmask_PARITY) = APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE__TYPE.bitmask_PARITY Then ParityBitHigh = True
            ' Bits 6..0 are the data covered by parity. Bit 7 is the parity bit itself.
            LOCAL_DATA = DeviceAns_16Bit And &H7FI                          '7 data field bits
            NewParity = ParityCalcEven(LOCAL_DATA, 8)
            ' Same parity rule as the MSP read: ParityEN set flags equality with the calculated
            ' even parity, ParityEN cleared flags a difference.
            ERROR_CODE_DET = (ParityEN And (NewParity = ParityBitHigh)) Or Not (ParityEN) And (NewParity <> ParityBitHigh)
            If (ERROR_CODE_DET = True) Then
                ' On a parity error the string is replaced, not appended, and no bit fields are
                ' updated.
                DecodedStr = "Parity error"
                Return &H80
            End If

            'SEARCH FOR DIRP PIN STATUS ON DIAGNOSTIC BUS
            If (DeviceAns_16Bit And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE__TYPE.bitmask_DIRpin) <> 0 Then
                DecodedStr = DecodedStr & "DIRpin=1"
                NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE.DIRpin_Bit = True
            Else
                DecodedStr = DecodedStr & "DIRpin=0"
                NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE.DIRpin_Bit = False
            End If

            'BEMF VALUE AND SIGN
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE.BEMF_FldVal = (DeviceAns_16Bit And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE__TYPE.fldmask_BEMF)            'BEMF VALUE
            ' Volts = code * 2.41 / 40, e.g. code 10 gives 0.6025 V and code 31 gives about 1.868
            ' V.
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE.BEMF_FldVal_REAL_V = NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE.BEMF_FldVal * 2.41 / 40
            NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE.BEMFSIGN_NEG_BitVal = True      'Negative SIGN BEMF
            ' Bit 5 set means negative BEMF. The flag defaults to True and is cleared only when
            ' the bit is 0.
            If (DeviceAns_16Bit And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE__TYPE.bitmask_BEMFSIGN_NEG) = 0 Then NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE.BEMFSIGN_NEG_BitVal = False            'Q5=0 Positive SIGN BEMF
            ' Str adds a leading space for non-negative values, so the text reads "BEMF=
            ' 10(dec)".
            DecodedStr = DecodedStr & "; BEMF= " & Str(NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE.BEMF_FldVal) & "(dec)"
            DecodedStr = DecodedStr & " = " & Str(Math.Round(NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE.BEMF_FldVal_REAL_V, 3)) & " [V]"
            If NCV705x4(DeviceID).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE.BEMFSIGN_NEG_BitVal = False Then
                DecodedStr = DecodedStr & " /SIGN(+)"
            Else : DecodedStr = DecodedStr & " /SIGN(-)"
            End If
        End If

        'RETURN ERROR CODE
        Return TMP_ERR_CODE
    End Function


    '****************************************************************************************************************************************************
    '* Description:                                                                                                                                    
    '* *************************************************************************************************************************************************
    '* Decodes the diagnostic register content into a readable string.
    '* 
    '* :
    '* <<REGVal>>      : register's value                                        
    '* <<REGIdx>>      : Register's index (see NCV705x4 device data-sheet)
    '* <<SiliconVersion>> : devices silicon version (PHY__USB_SPI__BOARD definition is silicon version depedent)
    '* <<DeviceID>>    : Targeted device identification                 
    '* 
    '* The function returns(Function Call result):
    '* <<DecodedStr>>  : Decoded string                     
    '****************************************************************************************************************************************************
    Public Function NCV705x4_APP_CMD__DIAGNOSTICS_REGISTER_DECODE(ByVal REGVal As Integer, ByVal REGIdx As Byte, _
                                    Optional ByVal SiliconVersion As Byte = 0, _
                                    Optional ByVal DeviceID As Byte = 0 _
                                            ) As String
        ' Registers not listed below return just this single space. Every flag appended adds two
        ' leading spaces.
        Const DECODED_STR_DEFAULT As String = " "                                               'Default decoded register string
        Dim DecodedStr As String = DECODED_STR_DEFAULT
        Dim TMP_VAR_I As Integer
        Dim DAC_LSB As Single

        'DECODE THE REGISTERS BITs BY INTERPRETING THEM
        Select Case (REGIdx)
            ' Bit 7 is reported as the parity flag in each register handled here. Bits 5 and 4 are
            ' not decoded for the open/short registers.
            Case NCV705x4_Memory_ADDR_11__STATUS_OPEN_SHORTS_Y
                'DIFFERENT DECODE PER REGISTER (per name)
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_11__STATUS_OPEN_SHORTS_Y__TYPE.bitmask_PARITY) <> 0 Then DecodedStr = DecodedStr & "  PAR_0x1F"
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_11__STATUS_OPEN_SHORTS_Y__TYPE.bitmask_OPEN_Y) <> 0 Then DecodedStr = DecodedStr & "  OPEN Y"
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_11__STATUS_OPEN_SHORTS_Y__TYPE.bitmask_SHORT_YP_BOT) <> 0 Then DecodedStr = DecodedStr & "  SHORT_YP_BOT"
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_11__STATUS_OPEN_SHORTS_Y__TYPE.bitmask_SHORT_YP_TOP) <> 0 Then DecodedStr = DecodedStr & "  SHORT_YP_TOP"
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_11__STATUS_OPEN_SHORTS_Y__TYPE.bitmask_SHORT_YN_BOT) <> 0 Then DecodedStr = DecodedStr & "  SHORT_YN_BOT"
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_11__STATUS_OPEN_SHORTS_Y__TYPE.bitmask_SHORT_YN_TOP) <> 0 Then DecodedStr = DecodedStr & "  SHORT_YN_TOP"

            Case NCV705x4_Memory_ADDR_10__STATUS_OPEN_SHORTS_X
                'DIFFERENT DECODE PER REGISTER (per name)
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_10__STATUS_OPEN_SHORTS_X__TYPE.bitmask_PARITY) <> 0 Then DecodedStr = DecodedStr & "  PAR_0x1E"
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_10__STATUS_OPEN_SHORTS_X__TYPE.bitmask_OPEN_X) <> 0 Then DecodedStr = DecodedStr & "  OPEN X"
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_10__STATUS_OPEN_SHORTS_X__TYPE.bitmask_SHORT_XP_BOT) <> 0 Then DecodedStr = DecodedStr & "  SHORT_XP_BOT"
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_10__STATUS_OPEN_SHORTS_X__TYPE.bitmask_SHORT_XP_TOP) <> 0 Then DecodedStr = DecodedStr & "  SHORT_XP_TOP"
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_10__STATUS_OPEN_SHORTS_X__TYPE.bitmask_SHORT_XN_BOT) <> 0 Then DecodedStr = DecodedStr & "  SHORT_XN_BOT"
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_10__STATUS_OPEN_SHORTS_X__TYPE.bitmask_SHORT_XN_TOP) <> 0 Then DecodedStr = DecodedStr & "  SHORT_XN_TOP"

            Case NCV705x4_Memory_ADDR_05__STATUS_GENERAL_ERRORS
                'DIFFERENT DECODE PER REGISTER (per name)
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_05__STATUS_GENERAL_ERRORS__TYPE.bitmask_PARITY) <> 0 Then DecodedStr = DecodedStr & "  PAR_0x08"
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_05__STATUS_GENERAL_ERRORS__TYPE.bitmask_SPIERR) <> 0 Then DecodedStr = DecodedStr & "  SPIErr"
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_05__STATUS_GENERAL_ERRORS__TYPE.bitmask_SHORT) <> 0 Then DecodedStr = DecodedStr & "  SHORT"           'Datasheet get wrong, SHORT AND OPEN are reversed
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_05__STATUS_GENERAL_ERRORS__TYPE.bitmask_OPEN) <> 0 Then DecodedStr = DecodedStr & "  OPEN"            'Datasheet get wrong, SHORT AND OPEN are reversed
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_05__STATUS_GENERAL_ERRORS__TYPE.bitmask_TSD) <> 0 Then DecodedStr = DecodedStr & "  TSD"
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_05__STATUS_GENERAL_ERRORS__TYPE.bitmask_TW) <> 0 Then DecodedStr = DecodedStr & "  TW"
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_05__STATUS_GENERAL_ERRORS__TYPE.bitmask_STALL) <> 0 Then DecodedStr = DecodedStr & "  STALL"
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_05__STATUS_GENERAL_ERRORS__TYPE.bitmask_HR) <> 0 Then DecodedStr = DecodedStr & "  HR"

            Case NCV705x4_Memory_ADDR_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE
                'DIFFERENT DECODE PER REGISTER (per name)
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE__TYPE.bitmask_PARITY) <> 0 Then DecodedStr = DecodedStr & "  PAR_0x0B"
                ' Bit 5 is the BEMF sign, matching the sign handling in
                ' NCV705x4_APP_CMD__READ_BEMF_DIRpin.
                If (REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE__TYPE.bitmask_BEMFSIGN_NEG) <> 0 Then DecodedStr = DecodedStr & "  BEMF_NegSign"
                DAC_LSB = 0.5
                TMP_VAR_I = REGVal And APP__DEVICE_NCV70501__CLASS.NCV70501_SPI_REG_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE__TYPE.fldmask_BEMF
                DAC_LSB = DAC_LSB * (4 * TMP_VAR_I * 2.41) / 160
                DecodedStr = DecodedStr & "BEMF [V] = " & Str(Math.Round(DAC_LSB, 3)) & " (dec)"

            ' Any other register index falls through and returns the default string.
            Case Else
                ''NOP COMMAND
        End Select

        'RETURN STR
        Return DecodedStr
    End Function

#End Region

        '****************************************************************************************************************************************************
        '* Description:                                                                                                                                    
        '* *************************************************************************************************************************************************
        '* Ensures the Vector creation used in the software.
        '* :
        '* NONE (vector are global, no one can access to a reference)
        '* 
        '* The function returns:
        '* NONE 
        '****************************************************************************************************************************************************
        Public Sub NCV705x4_DEVICE_CREATE_VECTORS()

        'TWO Dimension Vectors
        ReDim NCV70501_STALL_THRESHOLD_SETTINGS_Array(0 To 15, 0 To 0)             'Array created vector
        ' Indices 0..6 step the code by 1 and indices 7..15 step it by 2 (8..24). Each code is
        ' scaled by 0.5/4 = 0.125, e.g. index 6 gives 0.75, index 7 gives 1.0 and index 15 gives
        ' 3.0. The 16 rows match the 4-bit stall threshold index.
        NCV70501_STALL_THRESHOLD_SETTINGS_Array(0, 0) = CSng((0 * 0.50 / 4))
        NCV70501_STALL_THRESHOLD_SETTINGS_Array(1, 0) = CSng((1 * 0.50 / 4))
        NCV70501_STALL_THRESHOLD_SETTINGS_Array(2, 0) = CSng((2 * 0.50 / 4))
        NCV70501_STALL_THRESHOLD_SETTINGS_Array(3, 0) = CSng((3 * 0.50 / 4))
        NCV70501_STALL_THRESHOLD_SETTINGS_Array(4, 0) = CSng((4 * 0.50 / 4))
        NCV70501_STALL_THRESHOLD_SETTINGS_Array(5, 0) = CSng((5 * 0.50 / 4))
        NCV70501_STALL_THRESHOLD_SETTINGS_Array(6, 0) = CSng((6 * 0.50 / 4))
        NCV70501_STALL_THRESHOLD_SETTINGS_Array(7, 0) = CSng((8 * 0.50 / 4))
        NCV70501_STALL_THRESHOLD_SETTINGS_Array(8, 0) = CSng((10 * 0.50 / 4))
        NCV70501_STALL_THRESHOLD_SETTINGS_Array(9, 0) = CSng((12 * 0.50 / 4))
        NCV70501_STALL_THRESHOLD_SETTINGS_Array(10, 0) = CSng((14 * 0.50 / 4))
        NCV70501_STALL_THRESHOLD_SETTINGS_Array(11, 0) = CSng((16 * 0.50 / 4))
        NCV70501_STALL_THRESHOLD_SETTINGS_Array(12, 0) = CSng((18 * 0.50 / 4))
        NCV70501_STALL_THRESHOLD_SETTINGS_Array(13, 0) = CSng((20 * 0.50 / 4))
        NCV70501_STALL_THRESHOLD_SETTINGS_Array(14, 0) = CSng((22 * 0.50 / 4))
        NCV70501_STALL_THRESHOLD_SETTINGS_Array(15, 0) = CSng((24 * 0.50 / 4))

        'One Dimension Vectors
        ReDim NCV70501_IRUN_mA__Array(0 To 11)                   'Run current values [mA] per index
        ' Only indices 0..11 exist, although a 4-bit current nibble can hold 0..15. Lookups with
        ' 12..15 would fall outside the array.
        NCV70501_IRUN_mA__Array(0) = 15
        NCV70501_IRUN_mA__Array(1) = 27
        NCV70501_IRUN_mA__Array(2) = 48
        NCV70501_IRUN_mA__Array(3) = 87
        NCV70501_IRUN_mA__Array(4) = 100
        NCV70501_IRUN_mA__Array(5) = 115
        NCV70501_IRUN_mA__Array(6) = 132
        NCV70501_IRUN_mA__Array(7) = 152
        NCV70501_IRUN_mA__Array(8) = 174
        NCV70501_IRUN_mA__Array(9) = 200
        NCV70501_IRUN_mA__Array(10) = 230
        NCV70501_IRUN_mA__Array(11) = 300
        ReDim NCV70501_IHOLD_mA__Array(0 To 11)                  'Hold current values [mA] per index
        ' The hold table is the run table shifted by one with 0 mA at index 0, so hold index n
        ' equals run index n-1 (e.g. hold 5 = run 4 = 100 mA). Run index 11 (300 mA) has no hold
        ' counterpart.
        NCV70501_IHOLD_mA__Array(0) = 0
        NCV70501_IHOLD_mA__Array(1) = 15
        NCV70501_IHOLD_mA__Array(2) = 27
        NCV70501_IHOLD_mA__Array(3) = 48
        NCV70501_IHOLD_mA__Array(4) = 87
        NCV70501_IHOLD_mA__Array(5) = 100
        NCV70501_IHOLD_mA__Array(6) = 115
        NCV70501_IHOLD_mA__Array(7) = 132
        NCV70501_IHOLD_mA__Array(8) = 152
        NCV70501_IHOLD_mA__Array(9) = 174
        NCV70501_IHOLD_mA__Array(10) = 200
        NCV70501_IHOLD_mA__Array(11) = 230

    End Sub
#End Region

End Module
