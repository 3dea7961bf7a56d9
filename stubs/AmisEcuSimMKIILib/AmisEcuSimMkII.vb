' Stand-in for the USB-to-SPI adapter's library (AmisEcuSimMKIILib), which no registry serves
' and whose device this machine lacks. It answers every connect with 0, and a configuration or
' transfer with 0 while connected and with 1 (nothing transferred) while not. Behind the SPI bus
' it keeps a plain register file of 16 bytes: each 16-bit frame writes its data byte (bits 0-7)
' into the register of bits 12-15 when that is not 0, and names in bits 8-11 the register it
' reads. A frame's answer comes back with the next frame: the register it wrote, else the
' register it read.

Public Enum SPI_IdleClockStatus
    SPI_Low
    SPI_High
End Enum

Public Enum SPI_ActiveEdge
    SPI_First
    SPI_Second
End Enum

Public Enum SPI_WordLength
    SPI_08
    SPI_16
End Enum

Public Class AmisEcuSimMkII

    Private ReadOnly Registers(15) As Byte
    Private NextAnswer As Integer
    Private Connected As Boolean

    Public Sub EcuSim_Connect(ByRef Result As Byte)
        Connected = True
        Result = 0
    End Sub

    Public Sub EcuSim_Disconnect(ByRef Result As Byte)
        Connected = False
        Result = 0
    End Sub

    Public Sub EcuSim_Spi_Config(ByVal BaudRate As Integer, ByVal WordLength As SPI_WordLength, ByVal ActiveEdge As SPI_ActiveEdge,
                                 ByVal IdleClock As SPI_IdleClockStatus, ByRef Result As Byte)
        Result = If(Connected, 0, 1)
    End Sub

    Public Sub EcuSim_Master_Request_Word_Transfer(ByVal TxWords As Integer(), ByRef RxWords As Integer(), ByRef Result As Byte)
        Result = If(Connected, 0, 1)
        If Not Connected Then Return
        For Idx As Integer = 0 To TxWords.Length - 1
            RxWords(Idx) = Transfer_Frame(TxWords(Idx))
        Next
    End Sub

    ''' <summary>
    ''' Each pair of bytes is one frame, low byte first.
    ''' </summary>
    Public Sub EcuSim_Master_Request_Byte_Transfer(ByVal TxBytes As Byte(), ByRef RxBytes As Byte(), ByRef Result As Byte)
        Result = If(Connected, 0, 1)
        If Not Connected Then Return
        For Idx As Integer = 0 To TxBytes.Length - 2 Step 2
            Dim Answer As Integer = Transfer_Frame(TxBytes(Idx) + TxBytes(Idx + 1) * 256)
            RxBytes(Idx) = CByte(Answer And &HFF)
            RxBytes(Idx + 1) = CByte(Answer >> 8)
        Next
    End Sub

    Private Function Transfer_Frame(ByVal Frame As Integer) As Integer
        Dim WriteReg As Integer = (Frame >> 12) And &HF
        Dim ReadReg As Integer = (Frame >> 8) And &HF
        Transfer_Frame = NextAnswer
        If WriteReg <> 0 Then
            Registers(WriteReg) = CByte(Frame And &HFF)
            NextAnswer = Registers(WriteReg)
        Else
            NextAnswer = Registers(ReadReg)
        End If
    End Function

End Class
