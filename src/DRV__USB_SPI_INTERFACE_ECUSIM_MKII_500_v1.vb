Imports AmisEcuSimMKIILib

Public Class DRV__USB_SPI_INTERFACE_ECUSIM_MKII_500_v1
    Const drv__usb_2_spi_name As String = "DRV NAME: ECUSIM MKII 500"
    Const drv__usb_2_spi_name_on_error As String = "USB to SPI CONNECTION FAILURE"

    Const spi_baud_rate_max_val As Integer = 1000                                               'SPI_BAUDRATE MAX LIMIT, other values get cut off
    Const spi_baud_rate_min_val As Integer = 100
    Const spi_baud_rate_default As Integer = 200


    ''' <summary>
    ''' Of these, only drv_no_error and drv_connection_error_at_USB_port are ever stored as
    ''' Status.Driver_ErrorCondition.
    ''' </summary>
    Public Enum DRV_Error_Type As Byte
        drv_no_error = &H0
        drv_connection_error_at_USB_port = &H1
        drv_connection_error_at_SPI_config = &H2
        drv_general_error = &HFF
    End Enum

    Public Enum DRV_SPI_DataSize_Type As Byte                                                   'CAN BE CHANGED TO WORD (16 BIT) OR BYTE(8 BIT). THIS WILL BE COERCED.
        no_frame_size_selected = &H0                                                            'during a buffer array SPI FRAME RX/TX will move both an 8/16 bit arrays
        frame_16_bit = &H1
        frame_08_bit = &H2
    End Enum

    Public Enum DRV_SPI_clock_phase_Type As Byte                                                'READS THE FALL/RISE TIME OF A CLK_CYCLE. BASICALLY EACH CYCLE HAS 2 phases. if 8 bit selected will be 8 periods
        spi_clk_phase_unspecified = &H0                                                         'one on the LOW to HIGH and other in the HIGH to LOW clocks
        spi_clk_phase_rising = &H1
        spi_clk_phase_falling = &H2
    End Enum

    Public Enum DRV_SPI_clock_polarity_Type As Byte
        spi_clk_polarity_unspecified = &H0                                                      'polarity in => CPOL = 0 => CLK expected low at the beggining of each TRANSFER
        spi_clk_polarity_low = &H1
        spi_clk_polarity_high = &H2

    End Enum

    Structure DRV_USBtoSPI_STATUS_Type
        Dim Driver_Name As String
        Dim Driver_IsConnected As Boolean
        Dim Driver_ErrorCondition As DRV_Error_Type
        Dim SPI_Frame_ArrayMaxIdx As Integer
        Dim BaudRate As Integer
        Dim SPI_DataSize As DRV_SPI_DataSize_Type
        Dim SPI_ClkPolarity As DRV_SPI_clock_polarity_Type
        Dim SPI_ClkPhase As DRV_SPI_clock_phase_Type

    End Structure


    ''' <summary>
    ''' The 8-bit arrays hold two bytes per 16-bit word, plus one spare at the end (see
    ''' SPI_Driver_Buffer_Init).
    ''' </summary>
    Structure DRV_SPI_FRAME_Type
        Dim DataLength As Integer                                                               'TOTAL DATA LENGTH
        Dim Tx_Array_16bit As Integer()                                                         'INTEGER VALUES used as 16bit words or two 8 bit BYTES
        Dim Tx_Array_08bit As Byte()
        Dim Rx_Array_16bit As Integer()
        Dim Rx_Array_08bit As Byte()
        Dim Tx_Last_16bit As Integer
        Dim Tx_Last_08bit As Byte
        Dim Rx_Last_16bit As Integer
        Dim Rx_Last_08bit As Byte
    End Structure


    Structure DRV_USBtoSPI_INTERFACE_type
        Dim Status As DRV_USBtoSPI_STATUS_Type
        Dim Buffer As DRV_SPI_FRAME_Type


    End Structure

    Public WithEvents ECUSIM As AmisEcuSimMkII

    Public DRV_USBtoSPI_Interface As DRV_USBtoSPI_INTERFACE_type

    Dim _ECUSIM_SPI_Driver_ConnectionStatus As Byte
    Dim _ECUSIM_SPI_Driver_BaudRate As Integer

    ReadOnly Property DRV__SPI_Driver_Name() As String
        Get
            Return "USB2SPI DRV: " & "ECUSIM MKII 500"
        End Get

    End Property

    ReadOnly Property DRV__SPI_Driver_ConnectionStatus() As Byte
        Get
            Return _ECUSIM_SPI_Driver_ConnectionStatus

        End Get
    End Property

    ''' <summary>
    ''' Returns 0 on success, &amp;HFF when nothing set it, 1 on USB connect failure, 2 on SPI
    ''' configuration failure, or the raw connect response. SPI_Frame_ArrayMaxIdx is the last word
    ''' index, so 0 gives a one-word frame.
    ''' </summary>
    Public Function SPI_Driver_Connect(Optional ByVal SPI_Frame_ArrayMaxIdx As Integer = 0,
                              Optional ByVal SPI_BaudRateSetting As Integer = spi_baud_rate_default,
                              Optional ByVal SPI_WordSize As DRV_SPI_DataSize_Type = DRV_SPI_DataSize_Type.frame_16_bit,
                              Optional ByVal SPI_ClockPolarity As DRV_SPI_clock_polarity_Type = DRV_SPI_clock_polarity_Type.spi_clk_polarity_low,
                              Optional ByVal SPI_ClkPhase As DRV_SPI_clock_phase_Type = DRV_SPI_clock_phase_Type.spi_clk_phase_rising,
                              Optional ByVal SPI_Change_Frequency_Only As Boolean = False) As Byte

        Dim ECUSIM_USB_tmp_result As Byte
        Dim _ECUSIM_CONFIG_RESPONSE_OUT As Byte                                                         'RESPONSE VARIABLES
        Dim _ECUSIM_USB_CONFIGURE_RESPONSE_OUT As Byte                                                  'from events
        '***********************************************************************************************

        Dim SPI_ConfigParam_Baudrate As Integer
        Dim SPI_ConfigParam_ClockPolarity As AmisEcuSimMKIILib.SPI_IdleClockStatus                      '***********************************************************************************************
        Dim SPI_ConfigParam_ClockPhase As AmisEcuSimMKIILib.SPI_ActiveEdge
        Dim SPI_ConfigParam_WordSize As AmisEcuSimMKIILib.SPI_WordLength
        '***********************************************************************************************

        SPI_Driver_Connect = DRV_Error_Type.drv_general_error                                           'DEFAULT VALUE ON ENTRY

        ' Only a full connect creates the ECUSIM object, or connects one kept from a failed
        ' attempt. A frequency-only change with no connection returns &HFF.
        If ECUSIM Is Nothing Or Not DRV_USBtoSPI_Interface.Status.Driver_IsConnected Then              'IF WE DON'T HAVE A VALID REFERENCE TO AN ECUSIM OBJECT
            If SPI_Change_Frequency_Only = True Then
                SPI_Driver_Connect = DRV_Error_Type.drv_general_error
                Exit Function                                                                           'WE TRY AND CONNECT TO USB ONCE IN WHILE
            ElseIf ECUSIM Is Nothing Then
                ECUSIM = New AmisEcuSimMkII                                                             'we have to open a channel in this instance

            End If
            ECUSIM.EcuSim_Connect(_ECUSIM_CONFIG_RESPONSE_OUT)                                          'SO WE DO ESTABLISH CONNECTION

            ' One retry only: the result of the second connect is what is used, whatever it is.
            If _ECUSIM_CONFIG_RESPONSE_OUT <> &H0 Then                                                  'just in case the usb connection is somehow linked to an existing handle
                ECUSIM.EcuSim_Disconnect(_ECUSIM_USB_CONFIGURE_RESPONSE_OUT)                            'then disconnect and reconnect.
                ECUSIM.EcuSim_Connect(_ECUSIM_CONFIG_RESPONSE_OUT)
            End If

            ECUSIM_USB_tmp_result = _ECUSIM_CONFIG_RESPONSE_OUT                                         'THIS VARIABLE HOLDS THE RESPONSE OF THE LAST INTENT TO ESTABLISH USB CONNECTION
            SPI_Driver_Connect = ECUSIM_USB_tmp_result
        End If

        If IsNothing(DRV_USBtoSPI_Interface) Then
            DRV_USBtoSPI_Interface = Nothing                                                            'IF A SPI_DRIVER ALREADY CONTAINS A RESERVED MEMORY SPACE FOOR A SPI INTERFACE 
        End If                                                                                          'WE CHECK THAT IT IS NOT BEING COULD BE OVERIGHT 
        ' Clamp to 100..1000, e.g. 50 becomes 100 and 5000 becomes 1000.
        If SPI_BaudRateSetting > spi_baud_rate_max_val Then
            SPI_BaudRateSetting = spi_baud_rate_max_val
        End If
        If SPI_BaudRateSetting < spi_baud_rate_min_val Then
            SPI_BaudRateSetting = spi_baud_rate_min_val
        End If
        SPI_ConfigParam_Baudrate = SPI_BaudRateSetting
        ' Status.SPI_DataSize later stores the caller's value, not this mapping. A connect with
        ' no_frame_size_selected sets the hardware to 16 bit, and SPI_TRANSFER_DATA then returns
        ' 3.
        If SPI_WordSize = DRV_SPI_DataSize_Type.frame_16_bit Or
           SPI_WordSize = DRV_SPI_DataSize_Type.no_frame_size_selected Then
            SPI_ConfigParam_WordSize = AmisEcuSimMKIILib.SPI_WordLength.SPI_16
        Else
            SPI_ConfigParam_WordSize = AmisEcuSimMKIILib.SPI_WordLength.SPI_08
        End If

        ' Unspecified polarity falls back to idle-low, the same as the parameter default.
        If SPI_ClockPolarity = DRV_SPI_clock_polarity_Type.spi_clk_polarity_unspecified Or
           SPI_ClockPolarity = DRV_SPI_clock_polarity_Type.spi_clk_polarity_low Then

            SPI_ConfigParam_ClockPolarity = AmisEcuSimMKIILib.SPI_IdleClockStatus.SPI_Low
        Else
            SPI_ConfigParam_ClockPolarity = AmisEcuSimMKIILib.SPI_IdleClockStatus.SPI_High
        End If

        ' Unspecified phase falls back to the first edge, the same as rising.
        If SPI_ClkPhase = DRV_SPI_clock_phase_Type.spi_clk_phase_unspecified Or
           SPI_ClkPhase = DRV_SPI_clock_phase_Type.spi_clk_phase_rising Then
            SPI_ConfigParam_ClockPhase = AmisEcuSimMKIILib.SPI_ActiveEdge.SPI_First
        Else
            SPI_ConfigParam_ClockPhase = AmisEcuSimMKIILib.SPI_ActiveEdge.SPI_Second
        End If

        ' When already connected without SPI_Change_Frequency_Only, this returns 0 and sends
        ' nothing to the device. The frequency path also leaves Status unchanged, so
        ' Status.BaudRate keeps the first connect's value.
        If DRV_USBtoSPI_Interface.Status.Driver_IsConnected = True Then                                 'assuming a buffer has been previously opened

            If SPI_Change_Frequency_Only = True Then                                                    'we're just trying to change the frequency
                ECUSIM.EcuSim_Spi_Config(SPI_ConfigParam_Baudrate,
                                         SPI_ConfigParam_WordSize,
                                         SPI_ConfigParam_ClockPhase,
                                         SPI_ConfigParam_ClockPolarity,
                                         _ECUSIM_USB_CONFIGURE_RESPONSE_OUT)

                If _ECUSIM_USB_CONFIGURE_RESPONSE_OUT = &H0 Then
                    SPI_Driver_Connect = DRV_Error_Type.drv_no_error
                End If
            Else
                SPI_Driver_Connect = DRV_Error_Type.drv_no_error                                        'on port, config spi interface
            End If

        Else    'If DRV_USBtoSPI_Interface.Status.Driver_IsConnected = True

            'we can try for one cycle and one cycle only (config and reconfig)
            Select Case ECUSIM_USB_tmp_result

                Case &H0                                                                                    'we open a new instance session. connection

                    ECUSIM.EcuSim_Spi_Config(SPI_ConfigParam_Baudrate,                                       'EstablishSPI COnfig
                                             SPI_ConfigParam_WordSize,
                                             SPI_ConfigParam_ClockPhase,
                                             SPI_ConfigParam_ClockPolarity,
                                             _ECUSIM_USB_CONFIGURE_RESPONSE_OUT)

                    If _ECUSIM_USB_CONFIGURE_RESPONSE_OUT <> &H0 Then                                       'if SPI config failed we attempt to disconnect then reconfig

                        ECUSIM.EcuSim_Disconnect(_ECUSIM_USB_CONFIGURE_RESPONSE_OUT)
                        ECUSIM.EcuSim_Connect(_ECUSIM_CONFIG_RESPONSE_OUT)

                        ECUSIM.EcuSim_Spi_Config(SPI_ConfigParam_Baudrate,
                                                 SPI_ConfigParam_WordSize,
                                                 SPI_ConfigParam_ClockPhase,
                                                 SPI_ConfigParam_ClockPolarity,
                                                 _ECUSIM_USB_CONFIGURE_RESPONSE_OUT)


                    End If

                    ' Success is kept only in Status. The result stays the connect response, 0.
                    If _ECUSIM_USB_CONFIGURE_RESPONSE_OUT = &H0 Then
                        With DRV_USBtoSPI_Interface.Status
                            .Driver_IsConnected = True
                            .Driver_Name = drv__usb_2_spi_name
                            .Driver_ErrorCondition = DRV_Error_Type.drv_no_error
                            .BaudRate = SPI_ConfigParam_Baudrate
                            .SPI_Frame_ArrayMaxIdx = SPI_Frame_ArrayMaxIdx
                            .SPI_DataSize = SPI_WordSize
                            .SPI_ClkPhase = SPI_ClkPhase
                            .SPI_ClkPolarity = SPI_ClockPolarity

                        End With
                        ' Status must be filled first, because SPI_Driver_Buffer_Clear loops up to
                        ' Status.SPI_Frame_ArrayMaxIdx.
                        SPI_Driver_Buffer_Init(SPI_Frame_ArrayMaxIdx)                                 'now we can span the Tx/Rx array

                    Else

                        With DRV_USBtoSPI_Interface.Status
                            .Driver_IsConnected = False
                            .Driver_Name = drv__usb_2_spi_name_on_error
                            .Driver_ErrorCondition = DRV_Error_Type.drv_connection_error_at_USB_port
                        End With
                        SPI_Driver_Connect = DRV_Error_Type.drv_connection_error_at_SPI_config

                    End If

                Case Else                                                                                   'USB connect failed, return with error code
                    With DRV_USBtoSPI_Interface.Status
                        .Driver_IsConnected = False
                        .Driver_Name = drv__usb_2_spi_name_on_error
                        .Driver_ErrorCondition = DRV_Error_Type.drv_connection_error_at_USB_port

                    End With
                    ' Status is marked as a USB port error before returning, so later transfers
                    ' return &HFF.
                    Return DRV_Error_Type.drv_connection_error_at_USB_port
            End Select

        End If

    End Function

    ''' <summary>
    ''' Returns 0 when no ECUSIM object exists, otherwise the disconnect response.
    ''' </summary>
    Public Function SPI_Driver_Close() As Byte
        Dim ECUSIM_USB_tmp_result As Byte

        If IsNothing(DRV_USBtoSPI_Interface) Then
            Return 0                                                                                    'not even a defined driver
        End If

        If IsNothing(ECUSIM) Then                                                                       'Driver has never been opened
            Return 0
        Else
            ECUSIM.EcuSim_Disconnect(ECUSIM_USB_tmp_result)

            If ECUSIM_USB_tmp_result = &H0 Then
                DRV_USBtoSPI_Interface.Status.Driver_IsConnected = False

                ' The object is released only after a clean disconnect, so a failed close keeps it
                ' for another attempt.
                ECUSIM = Nothing                                                                        'de-instance reference object
            End If

            Return ECUSIM_USB_tmp_result
        End If

    End Function

    ''' <summary>
    ''' Sizes from the last index, e.g. 3 gives 16-bit arrays of 4 entries (0..3) and 8-bit arrays
    ''' of 8 entries (0..7). A negative index is taken as 0.
    ''' </summary>
    Sub SPI_Driver_Buffer_Init(ByVal ArrayMaxIdx As Integer)
        If ArrayMaxIdx < 0 Then ArrayMaxIdx = 0

        With Me.DRV_USBtoSPI_Interface.Buffer

            ' DataLength holds the last index, not a count: 3 for four words.
            .DataLength = ArrayMaxIdx
            .Rx_Last_08bit = 0
            .Rx_Last_16bit = 0
            .Tx_Last_08bit = 0
            .Tx_Last_16bit = 0

            ReDim .Rx_Array_08bit(((ArrayMaxIdx * 2) + 1))                                              'always double the word array size allocation as default undex shall default at 0
            ReDim .Tx_Array_08bit(((ArrayMaxIdx * 2) + 1))
            ReDim .Rx_Array_16bit((ArrayMaxIdx))
            ReDim .Tx_Array_16bit((ArrayMaxIdx))

        End With

        SPI_Driver_Buffer_Clear()

    End Sub

    ''' <summary>
    ''' Needs the arrays allocated by SPI_Driver_Buffer_Init. Each word index also zeroes its two
    ''' bytes, so with a last index of 3, bytes 0..7 of the 8-bit arrays are zeroed.
    ''' </summary>
    Sub SPI_Driver_Buffer_Clear()

        For iINDEX = 0 To Me.DRV_USBtoSPI_Interface.Status.SPI_Frame_ArrayMaxIdx Step 1            'clear the buffer array

            Me.DRV_USBtoSPI_Interface.Buffer.Rx_Array_16bit(iINDEX) = 0
            Me.DRV_USBtoSPI_Interface.Buffer.Tx_Array_16bit(iINDEX) = 0
            Me.DRV_USBtoSPI_Interface.Buffer.Rx_Array_08bit(iINDEX * 2) = 0
            Me.DRV_USBtoSPI_Interface.Buffer.Tx_Array_08bit(iINDEX * 2) = 0
            Me.DRV_USBtoSPI_Interface.Buffer.Rx_Array_08bit((iINDEX * 2) + 1) = 0
            Me.DRV_USBtoSPI_Interface.Buffer.Tx_Array_08bit((iINDEX * 2) + 1) = 0

        Next
    End Sub

    ''' <summary>
    ''' Returns &amp;HFF when disconnected, 3 when no frame size is set, and otherwise the device's
    ''' InterfaceError, 0 on success.
    ''' </summary>
    Function SPI_TRANSFER_DATA(Optional ByVal NullTransferOption As Boolean = False,
                               Optional ByRef RxLastWord As Integer = 0,
                               Optional ByRef RxLastByte As Byte = Nothing) As Byte
        Dim InterfaceError As Byte
        Dim NUL_16bit_Array As Integer()                                                                'create a (dynamic) array that contains only 0's
        Dim NUL_08bit_Array As Byte()

        If Not DRV_USBtoSPI_Interface.Status.Driver_IsConnected Then                                    'RETURN CONTROL FLOW AND SIGNAL ERROR

            Return &HFF                                                                                 'driver is disconnected

        End If

        ' The zero arrays match the buffer sizes, so a null transfer clocks the same number of
        ' frames as a normal one.
        ReDim NUL_16bit_Array(0 To Me.DRV_USBtoSPI_Interface.Status.SPI_Frame_ArrayMaxIdx)              'ZERO ARRAYS ARE CREATED BEFORE DATA ARRAYS ARE TRIED
        ReDim NUL_08bit_Array(0 To ((Me.DRV_USBtoSPI_Interface.Status.SPI_Frame_ArrayMaxIdx * 2) + 1))

        Select Case Me.DRV_USBtoSPI_Interface.Status.SPI_DataSize

            Case DRV_SPI_DataSize_Type.frame_16_bit

                If NullTransferOption = False Then                                                      'NORMAL TX/RX MODE (TRANSFER W/LAST BYTE RO ZeRO)

                    ECUSIM.EcuSim_Master_Request_Word_Transfer(
                                                                Me.DRV_USBtoSPI_Interface.Buffer.Tx_Array_16bit,
                                                                Me.DRV_USBtoSPI_Interface.Buffer.Rx_Array_16bit,
                                                                InterfaceError)

                Else                                                                                    'NULL TRANSFER MODE (TRANSFER ZERO W/LAST BYTE RETENTION)
                    ' Zeros are sent, but the reply still overwrites Rx_Array_16bit.
                    ECUSIM.EcuSim_Master_Request_Word_Transfer(
                                                                NUL_16bit_Array,
                                                                Me.DRV_USBtoSPI_Interface.Buffer.Rx_Array_16bit,
                                                                InterfaceError)                         'we call the function using a null vector as
                End If                                                                                  'first parameter and shall receive the response word array of equal size as second parameter

                If Not IsNothing(RxLastWord) Then                                                       'the Rx Latch preserves the last data value in case it needs to be reinjected onto a chain
                    RxLastWord = Me.DRV_USBtoSPI_Interface.Buffer.Rx_Array_16bit(Me.DRV_USBtoSPI_Interface.Status.SPI_Frame_ArrayMaxIdx)
                End If

            Case DRV_SPI_DataSize_Type.frame_08_bit

                If NullTransferOption = False Then
                    ECUSIM.EcuSim_Master_Request_Byte_Transfer(
                                                                Me.DRV_USBtoSPI_Interface.Buffer.Tx_Array_08bit,
                                                                Me.DRV_USBtoSPI_Interface.Buffer.Rx_Array_08bit,
                                                                InterfaceError)
                Else
                    ECUSIM.EcuSim_Master_Request_Byte_Transfer(NUL_08bit_Array,
                                                                Me.DRV_USBtoSPI_Interface.Buffer.Rx_Array_08bit,
                                                                InterfaceError)
                End If

                ' The last byte sits at index (last index * 2) + 1, e.g. 7 for a last index of 3.
                If Not IsNothing(RxLastByte) Then RxLastByte = Me.DRV_USBtoSPI_Interface.Buffer.Rx_Array_08bit((Me.DRV_USBtoSPI_Interface.Status.SPI_Frame_ArrayMaxIdx * 2) + 1)

            Case DRV_SPI_DataSize_Type.no_frame_size_selected
                Return 3                                                                                'parameter 0 is invalid

            ' Any other size value transfers nothing and still returns 0.
            Case Else
                'do nothing parameter is out of bounds

        End Select
        Return InterfaceError

    End Function        'unsure if there is side effect due to odd to even value

    ''' <summary>
    ''' Returns &amp;HFF when disconnected, otherwise 0. An index outside the arrays throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Function SPI_SETUP_BUFFER_FOR_TX(ByVal BufferWordIdx As Integer,
                ByVal Data_16bit As Integer,
                Optional ByVal ClearOtherBufferFields As Boolean = False) As Byte

        If Not DRV_USBtoSPI_Interface.Status.Driver_IsConnected Then                                    'RETURN CONTROL FLOW AND SIGNAL ERROR

            Return &HFF                                                                                 'driver is disconnected

        End If

        ' Clearing here wipes every word set by earlier calls, so pass True only with the first
        ' word of a frame.
        If ClearOtherBufferFields = True Then SPI_Driver_Buffer_Clear()                                  'if we are changing the buffer configuration from initial values we reset

        Select Case Me.DRV_USBtoSPI_Interface.Status.SPI_DataSize                                       'we can either put a full word in a 16bit buffer or a byte field in a 8 bit buffer

            Case DRV_SPI_DataSize_Type.frame_16_bit                                                     '1

                Me.DRV_USBtoSPI_Interface.Buffer.Tx_Array_16bit(BufferWordIdx) = Data_16bit

            Case DRV_SPI_DataSize_Type.frame_08_bit                                                     'it happens to be 2 8 bit values as two 8 bit words added sequentially.

                ' In 8-bit mode BufferWordIdx is a byte index. Low byte goes first, e.g. &H1234 at
                ' index 2 gives Tx(2)=&H34 and Tx(3)=&H12. Step the index by 2 per word so words
                ' don't overlap.
                Me.DRV_USBtoSPI_Interface.Buffer.Tx_Array_08bit(BufferWordIdx) = Data_16bit And &HFF
                ' Values above &HFFFF or below 0 give a high part outside 0..255, and the Byte
                ' assignment then throws OverflowException.
                Me.DRV_USBtoSPI_Interface.Buffer.Tx_Array_08bit(BufferWordIdx + 1) = (Data_16bit And &HFFFFFF00) / 256

        End Select
        Return &H0

    End Function

End Class
