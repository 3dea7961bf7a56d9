Imports Xunit

''' <summary>
''' The rules the jobs rest on: frame layouts, conversions, the driver's clamping and its error
''' codes.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub FrameFormats_PutTheAddressAtBit12ToWriteAndBit8ToRead()
        Dim Device As New APP__DEVICE_NCV70501__CLASS
        ' Only the low data byte is kept, so 0x13A becomes 0x203A. A frame with bit 15 set comes
        ' back as a negative 16-bit value.
        Assert.Equal(&H203A, Device.NCV705x4_WRITE_REG_Format_Frame_16bit(2, &H13A))
        Assert.Equal(&HB0C5 - 65536, Device.NCV705x4_WRITE_REG_Format_Frame_16bit(11, &HC5))
        ' A read frame carries its address in bits 8-11, the layout AmisEcuSimMkII decodes.
        Assert.Equal(&H500, Device.NCV705x4_READ_REG_Format_Frame_16bit(5))
    End Sub

    <Fact>
    Public Sub TextToByte_DecBinHex()
        ' Only the rightmost digits a byte holds are kept: three decimal ("1234" gives 234), eight
        ' binary or two hex. Empty text and format 3 give 0.
        Assert.Equal(CByte(234), CONV_TxtToByte("1234", 0))
        Assert.Equal(CByte(0), CONV_TxtToByte("", 0))
        Assert.Equal(CByte(&HE1), CONV_TxtToByte("111100001", 1))
        Assert.Equal(CByte(&H1F), CONV_TxtToByte("x1F", 2))
        Assert.Equal(CByte(0), CONV_TxtToByte("12", 3))
    End Sub

    <Fact>
    Public Sub NumberRepresentations_HexBinSignedAndParity()
        Assert.Equal("000A", CHex(10, 4))
        ' CHex pads to the width but does not cut.
        Assert.Equal("1234", CHex(&H1234, 2))
        Assert.Equal("00000101", CBin(5))
        Assert.Equal("", CBin(0, 0))
        ' Only the low 16 bits are kept, as a signed value: 40000 - 65536 = -25536.
        Assert.Equal(-25536, CInteger(40000))
        Assert.Equal(&H7FFF, CInteger(&H17FFF))
        ' True means an odd count of set bits among the low eight: 0x45 has three, 0x3F has six,
        ' and 0x1FF counts only its low eight bits.
        Assert.True(ParityCalcEven(&H45, 8))
        Assert.False(ParityCalcEven(&H3F, 8))
        Assert.False(ParityCalcEven(&H1FF, 8))
        Assert.True(ParityCalcEven(-3))

        Dim High As Integer, Low As Integer
        ' 300 = 1*256 + 44 splits into High 1 and Low 44. With 0 bits, everything stays in Low.
        Assert.Equal("00000001||00101100", CInt_To_HL_Words_Nbits(300, High, Low, 8))
        Assert.Equal(1, High)
        Assert.Equal(44, Low)
        CInt_To_HL_Words_Nbits(300, High, Low, 0)
        Assert.Equal(0, High)
        Assert.Equal(300, Low)
    End Sub

    <Fact>
    Public Sub Driver_ClampsTheBaudRateTo100()
        USB_SPI_Interface = Nothing
        Assert.Equal(0, PHY__USB_SPI_Comm_Init(50))
        Assert.Equal(100, USB_SPI_Interface.DRV_USBtoSPI_Interface.Status.BaudRate)
    End Sub

    <Fact>
    Public Sub Driver_ConnectsAgainAfterAFailedConnect()
        Dim Driver As New DRV__USB_SPI_INTERFACE_ECUSIM_MKII_500_v1
        ' The adapter object exists but is not connected, and connect must still succeed.
        Driver.ECUSIM = New AmisEcuSimMKIILib.AmisEcuSimMkII        'kept, not connected, as after a failed USB connect
        Assert.Equal(0, Driver.SPI_Driver_Connect(0, 300))
        Assert.True(Driver.DRV_USBtoSPI_Interface.Status.Driver_IsConnected)
    End Sub

    <Fact>
    Public Sub Driver_HandsBackTheLastAnswerAndClearsWholeFrames()
        Dim Words As New DRV__USB_SPI_INTERFACE_ECUSIM_MKII_500_v1
        Assert.Equal(0, Words.SPI_Driver_Connect(0, 300))
        Dim LastWord As Integer
        ' The write to register 3 is answered with the second transfer, so LastWord becomes 0x81.
        Words.SPI_SETUP_BUFFER_FOR_TX(0, &H3081)
        Words.SPI_TRANSFER_DATA(False, LastWord)
        Words.SPI_TRANSFER_DATA(True, LastWord)
        Assert.Equal(&H81, LastWord)

        Dim Bytes As New DRV__USB_SPI_INTERFACE_ECUSIM_MKII_500_v1
        Assert.Equal(0, Bytes.SPI_Driver_Connect(1, 300, DRV__USB_SPI_INTERFACE_ECUSIM_MKII_500_v1.DRV_SPI_DataSize_Type.frame_08_bit))
        Dim LastByte As Byte = &HFF
        ' The first answer, before any write, is 0 and overwrites the preset 0xFF.
        Bytes.SPI_SETUP_BUFFER_FOR_TX(2, &H3042)
        Bytes.SPI_TRANSFER_DATA(False, , LastByte)
        Assert.Equal(0, LastByte)
        ' True zeroes the other frame, so only 0x4055 remains, low byte first.
        Bytes.SPI_SETUP_BUFFER_FOR_TX(0, &H4055, True)
        Assert.Equal(New Byte() {&H55, &H40, 0, 0}, Bytes.DRV_USBtoSPI_Interface.Buffer.Tx_Array_08bit)
    End Sub

    <Fact>
    Public Sub NotConnected_EveryLayerAnswersWithItsErrorCode()
        USB_SPI_Interface = Nothing
        ' Closing a missing interface returns 0, while register access returns 255.
        Assert.Equal(0, PHY__USB_SPI_Comm_Close())
        Assert.Equal(255, NCV705x4_WRITE_REG(1, 1))
        Assert.Equal(255, NCV70501_READ_REG(1, 0))

        Dim Driver As New DRV__USB_SPI_INTERFACE_ECUSIM_MKII_500_v1
        ' Each entry point of a driver that never connected returns 0xFF.
        Assert.Equal(&HFF, Driver.SPI_Driver_Connect(0, 300, , , , True))
        Assert.Equal(&HFF, Driver.SPI_SETUP_BUFFER_FOR_TX(0, 1))
        Assert.Equal(&HFF, Driver.SPI_TRANSFER_DATA())
    End Sub

    <Fact>
    Public Sub WriteAndRead_AnswerOneFrameLater()
        Connect()
        Dim Echo As Integer
        ' The echo is the byte just written, and the read returns it split into high byte 0 and
        ' low byte 0x81.
        Assert.Equal(0, NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_04__CTRL_STTO, &H81, 0, 0, Echo))
        Assert.Equal(&H81, Echo)
        Dim Answer As Integer, High As Byte, Low As Byte
        Assert.Equal(0, NCV70501_READ_REG(NCV705x4_Memory_ADDR_04__CTRL_STTO, Answer, 0, High, Low))
        Assert.Equal(&H81, Answer)
        Assert.Equal(0, High)
        Assert.Equal(&H81, Low)
    End Sub

End Class
