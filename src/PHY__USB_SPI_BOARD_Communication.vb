' Wraps one shared USB-to-SPI driver instance: initialization creates it on first use and connects
' with 16-bit frames, low clock polarity and rising-edge phase, and the other functions reuse that
' same instance to reconnect at a new frequency, fill transmit buffers, run a transfer and read
' received words. Initialization must run before the frequency, buffer and transfer calls, since
' they use the instance without a Nothing check.
Option Explicit On


Module PHY__USB_SPI_BOARD_Communication

    Public USB_SPI_Interface As DRV__USB_SPI_INTERFACE_ECUSIM_MKII_500_v1

#Region "USB_SPI CONNECTION INITIALIZATION"

    Function PHY__USB_SPI_Comm_Init(ByVal SPI_Frequency_kHz) As Byte

        If IsNothing(USB_SPI_Interface) = True Then
            USB_SPI_Interface = New DRV__USB_SPI_INTERFACE_ECUSIM_MKII_500_v1
        End If

        ' Same connection settings as the frequency change below except the final flag, which is
        ' False here.
        Return USB_SPI_Interface.SPI_Driver_Connect(0, SPI_Frequency_kHz, DRV__USB_SPI_INTERFACE_ECUSIM_MKII_500_v1.DRV_SPI_DataSize_Type.frame_16_bit, DRV__USB_SPI_INTERFACE_ECUSIM_MKII_500_v1.DRV_SPI_clock_polarity_Type.spi_clk_polarity_low, DRV__USB_SPI_INTERFACE_ECUSIM_MKII_500_v1.DRV_SPI_clock_phase_Type.spi_clk_phase_rising, False)


    End Function

#End Region

#Region "USB_SPI CONNECTION TERMINATION"
    Function PHY__USB_SPI_Comm_Close() As Byte

        ' Returns 0 without touching the driver when initialization never ran.
        If IsNothing(USB_SPI_Interface) = True Then Return 0

        Return USB_SPI_Interface.SPI_Driver_Close()

    End Function
#End Region

#Region "DEVICE RESPONSE CAPTURE"

    Function PHY__USB_SPI_Comm_Frequency_Change(ByVal SPI_Frequency_kHz As Integer)

        Return USB_SPI_Interface.SPI_Driver_Connect(0, SPI_Frequency_kHz, DRV__USB_SPI_INTERFACE_ECUSIM_MKII_500_v1.DRV_SPI_DataSize_Type.frame_16_bit, DRV__USB_SPI_INTERFACE_ECUSIM_MKII_500_v1.DRV_SPI_clock_polarity_Type.spi_clk_polarity_low, DRV__USB_SPI_INTERFACE_ECUSIM_MKII_500_v1.DRV_SPI_clock_phase_Type.spi_clk_phase_rising, True)

    End Function

#End Region

#Region "DATA TRANSFER"

    ''' <summary>
    ''' Transmit buffers are filled first with the setup call below, and received words are read
    ''' back afterwards from the receive array.
    ''' </summary>
    Function PHY__USB_SPI_Transfer_Data(Optional ByVal NullTransferOption As Boolean = False) As Byte

        Return USB_SPI_Interface.SPI_TRANSFER_DATA(NullTransferOption, 0, 0)

    End Function

    Function PHY__USB_SPI_BufferSetup_Tx(ByVal BufferIdx As Integer, ByVal DataToFill As Integer)
        Return USB_SPI_Interface.SPI_SETUP_BUFFER_FOR_TX(BufferIdx, DataToFill, False)
    End Function

    Function PHY__USB_SPI_BufferRead_Rx(ByVal BufferIdx As Integer, ByRef DataRead_16bit As Integer, Optional ByRef DataRead_high_byte As Byte = Nothing, Optional ByRef DataRead_low_byte As Byte = Nothing) As Byte

        Dim Local_Var As Integer
        DataRead_16bit = USB_SPI_Interface.DRV_USBtoSPI_Interface.Buffer.Rx_Array_16bit(BufferIdx)
        If Not IsNothing(DataRead_low_byte) Then
            ' The low byte is bits 0 to 7 and the high byte is bits 8 to 15 shifted down. Example:
            ' a received &H1234 gives high &H12 and low &H34.
            Local_Var = USB_SPI_Interface.DRV_USBtoSPI_Interface.Buffer.Rx_Array_16bit(BufferIdx) And &HFF
            DataRead_low_byte = CByte(Local_Var)
        End If
        If Not IsNothing(DataRead_high_byte) Then
            Local_Var = USB_SPI_Interface.DRV_USBtoSPI_Interface.Buffer.Rx_Array_16bit(BufferIdx) And &HFF00
            Local_Var = CInt(Local_Var / 256)
            DataRead_high_byte = CByte(Local_Var)
        End If

        Return 0

    End Function

#End Region


End Module
