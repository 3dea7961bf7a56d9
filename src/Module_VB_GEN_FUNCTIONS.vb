Module Module_VB_GEN_FUNCTIONS


#Region "CONVERSION between Different DataTypes"

#Region "INTEGER CONVERSION"

    ''' <summary>
    ''' Keeps the low 16 bits and reads them as a signed 16-bit value. Example: 40000 becomes
    ''' -25536, and &amp;H1FFFF becomes -1.
    ''' </summary>
    Function CInteger(ByVal InVar As Integer) As Integer
        '################################################################################
        '# Conversion of VB FullText BIT.BIT.BIT.BIT.BIT.BIT.BIT.BIT
        '#Numerals to 16bit integer Format
        '################################################################################

        InVar = InVar And &HFFFF
        ' Values 32768 to 65535 map to their two's complement negatives, so the result always lies
        ' in -32768 to 32767.
        If InVar > 32767 Then InVar = InVar - 65536


        CInteger = InVar
    End Function

    ''' <summary>
    ''' MS_Byte goes to bits 12-15 and LS_Byte to bits 0-7. With Write_Verify set, MS_Byte is also
    ''' copied into bits 8-11. Example: MS=3, LS=&amp;H45 gives &amp;H3045, or &amp;H3345 with
    ''' Write_Verify. MS_Byte above 15 pushes the sum past 16 bits, and the Integer assignment then
    ''' overflows.
    ''' </summary>
    Function CONV_Bytes_To_NCV78663_Write_Format(ByVal MS_Byte As Byte, ByVal LS_Byte As Byte, ByVal Write_Verify As Boolean) As Integer
        '################################################################################
        '# Conversion of 1 Bytes to 16bits in NCV78663 Format (see DRV_Module_NCV78663 Help
        '#File)
        '################################################################################
        Dim Local_var As Long
        Local_var = MS_Byte
        If Write_Verify = False Then
            Local_var = Local_var * 4096 + LS_Byte

        Else
            Local_var = Local_var * 4096 + Local_var * 256 + LS_Byte
        End If

        ' Folds the unsigned 16-bit pattern into the signed Integer range. Example: &HF000 becomes
        ' -4096.
        If Local_var > &H7FFFL Then Local_var = Local_var - &H10000L

        CONV_Bytes_To_NCV78663_Write_Format = Local_var

    End Function

    ''' <summary>
    ''' Packs REG_To_Write into bits 12-15, REG_To_Read into bits 8-11 and Data_To_Write into bits
    ''' 0-7. Example: 2, 5, &amp;H10 gives &amp;H2510 = 9488.
    ''' </summary>
    Function CONV_Bytes_To_NCV78663_Write_plus_Read(ByVal REG_To_Write As Byte, ByVal REG_To_Read As Byte, ByVal Data_To_Write As Byte) As Integer
        '################################################################################
        '# Conversion of 1 Bytes to 16bits in NCV78663 Format (see DRV_Module_NCV78663 Help
        '#File)
        '################################################################################
        Dim Local_var As Long

        Local_var = REG_To_Write
        Local_var = Local_var * 4096 + REG_To_Read * 256 + Data_To_Write

        If Local_var > &H7FFFL Then Local_var = Local_var - &H10000L

        CONV_Bytes_To_NCV78663_Write_plus_Read = Local_var

    End Function

    ''' <summary>
    ''' The byte becomes the high byte and the low byte is zero. Example: &amp;H81 gives &amp;H8100,
    ''' returned as -32512.
    ''' </summary>
    Function CONV_Bytes_To_Read_Format(ByVal LS_Byte As Byte) As Integer
        '################################################################################
        '# Conversion of 1 Bytes to 16bits in NCV78663 Format (see DRV_Module_NCV78663 Help
        '#File)
        '################################################################################
        Dim Local_var As Long

        Local_var = LS_Byte
        Local_var = Local_var * 256

        If Local_var > &H7FFFL Then Local_var = Local_var - &H10000L

        CONV_Bytes_To_Read_Format = Local_var

    End Function

#End Region

#Region "BYTES CONVERSION"

    ''' <summary>
    ''' SelConvIdx 0 is decimal, 1 is binary and 2 is hex; any other index returns 0. Empty text
    ''' counts as "0". Invalid input shows a message box and also returns 0, so the caller cannot
    ''' tell it from a real zero.
    ''' </summary>
    Function CONV_TxtToByte(ByVal InTxt As String, ByVal SelConvIdx As Integer)
        Dim IdxLen As Integer
        Dim HexTxt As String
        Dim DecTxt As String
        Dim BinTxt As String


        Dim OutByte As Byte = 0
        If InTxt = "" Then
            InTxt = "0"
        End If
        Select Case SelConvIdx
            Case 0 :
                DecTxt = InTxt
                ' Only the last 3 characters are kept. Example: "1234" is read as "234".
                If Len(DecTxt) > 3 Then
                    DecTxt = Microsoft.VisualBasic.Right(DecTxt, 3)
                End If

                ' CByte fails on non-numeric text or values above 255, and that failure lands on
                ' DecError.
                On Error GoTo DecError
                OutByte = CByte(DecTxt)
                Exit Select
DecError:
                MsgBox("Invalid Decimal  Number To write")
                GoTo BytError

            Case 1 : 'BIN Conversion

                BinTxt = InTxt
                ' Only the rightmost 8 digits count, so longer strings keep just their low byte.
                If Len(BinTxt) > (8) Then
                    BinTxt = Microsoft.VisualBasic.Right(BinTxt, 8)
                End If

                For IdxLen = Microsoft.VisualBasic.Len(BinTxt) To 1 Step -1

                    ' Accepts only "0" (48) and "1" (49).
                    If Microsoft.VisualBasic.Asc(Microsoft.VisualBasic.Mid(BinTxt, IdxLen, 1)) < 48 Or Asc(Microsoft.VisualBasic.Mid(BinTxt, IdxLen, 1)) > 49 Then
                        MsgBox("Invalid Binary Number To write")
                        GoTo BytError
                    End If

                    If Microsoft.VisualBasic.Mid(BinTxt, IdxLen, 1) And &H1 Then
                        ' The digit at position IdxLen has weight 2^(Len-IdxLen). Example: "101"
                        ' gives 4+0+1 = 5.
                        OutByte = OutByte + 2 ^ (Len(BinTxt) - IdxLen)
                    End If

                Next IdxLen


            Case 2 :
                HexTxt = InTxt

                If Microsoft.VisualBasic.Len(InTxt) > (2) Then
                    HexTxt = Microsoft.VisualBasic.Right(InTxt, 2)
                End If

                If ((Asc(Microsoft.VisualBasic.Left(HexTxt, 1)) >= Asc("A") And Asc(Microsoft.VisualBasic.Left(HexTxt, 1)) <= Asc("F")) Or _
                    (Asc(Microsoft.VisualBasic.Left(HexTxt, 1)) >= 48 And Asc(Microsoft.VisualBasic.Left(HexTxt, 1)) <= 57)) And _
               ((Asc(Microsoft.VisualBasic.Right(HexTxt, 1)) >= Asc("A") And Asc(Microsoft.VisualBasic.Right(HexTxt, 1)) <= Asc("F")) Or _
               (Asc(Microsoft.VisualBasic.Right(HexTxt, 1)) >= 48 And Asc(Microsoft.VisualBasic.Right(HexTxt, 1)) <= 57)) Then

                    ' The "&H" prefix makes CByte parse the text as hex. Example: "1F" gives 31.
                    OutByte = CByte("&H" & HexTxt)
                Else
                    MsgBox("Invalid HEXADECIMAL Number To write")
                    GoTo BytError
                End If


        End Select

        CONV_TxtToByte = OutByte
        Exit Function

BytError:
        ' Clears the handler set for the decimal case before returning 0.
        On Error GoTo 0
        CONV_TxtToByte = 0

    End Function

#End Region

#End Region

#Region "NUMBERS REPRESENTATION CONVERSION"

#Region "BINARY REPRESENTATION"
    ''' <summary>
    ''' Builds the digits least significant first, then left-pads with zeros to Precision. It never
    ''' truncates a longer result. Example: 5 gives "00000101". InNum 0 with Precision 0 gives "".
    ''' </summary>
    Function CBin(ByVal InNum As Long, Optional ByVal Precision As Integer = 8) As String
        Dim i As Integer = 0
        CBin = ""

        Do Until InNum = 0
            CBin = (InNum Mod 2) & CBin
            InNum = InNum \ 2
            i += 1
        Loop

        Do Until i >= Precision
            CBin = "0" & CBin
            i += 1
        Loop

    End Function

#End Region

#Region "HEXADECIMAL REPRESENTATION"

    ''' <summary>
    ''' Pads to HexDigits but never truncates. Example: 10 with 4 digits gives "000A". Hex of a
    ''' negative Long returns 16 digits of its 64-bit two's complement.
    ''' </summary>
    Function CHex(ByVal InVal As Long, Optional ByVal HexDigits As Integer = 2) As String
        '#######################################################################################
        '#
        '#  Notes : VB VERY CONFUSING CONCEPT : as all THE FUCKN VB FUNCTIONS FOR DEALING
        '#                    WITH HEX MASKING OR HEX REPRESSENTATIONS IGNORE THE NEGATIVE
        '#          NOTATION ....
        '#######################################################################################

        Dim Idx As Integer = 0
        Dim HexMask As String
        Dim WhileIdx As Integer

        HexMask = Hex(InVal)
        WhileIdx = Len(HexMask)

        Do Until WhileIdx >= HexDigits
            HexMask = "0" + HexMask
            WhileIdx = Len(HexMask)
        Loop

        Return HexMask

    End Function

#End Region

#End Region

#Region "PARITY CELL COMPUTATION"
    ''' <summary>
    ''' Counts the ones in the low Bits bits. True means the count is odd, so a parity bit set to
    ''' True makes the total even. Example: &amp;B1011 has three ones and returns True. Bits = 0
    ''' returns False.
    ''' </summary>
    Function ParityCalcEven(ByVal InNum As Long, Optional ByVal Bits As Byte = 16) As Boolean
        '#######################################################################################
        '# Procedure Name : PARITY_COMPUTATION
        '# Date : 4/15/2010
        '# Arguments : The integer of integer type to compute the parity of.
        '# Returns : The Parity decision (boolean form) : if true means parity bit should be 1.or TRUE .
        '# Comments : parity bit is computed on the NCV78663 scheme of even parity (this way a uncorrelated
        '#            message with bits stuck at a certain value is detected .
        '########################################################################################

        Dim InNum_bit As Long
        Dim ParityBit As Boolean = False

        While Bits <> 0

            ' Tests the low bit, then InNum is shifted right by one bit.
            InNum_bit = InNum And &H1
            If InNum_bit = 1 Then ParityBit = Not ParityBit

            'Rotating the Parity cell to the next BIT LOW to HIGH rotation
            InNum = InNum >> 1

            Bits -= 1
        End While

        If ParityBit = True Then
            Return True        'ODD BIT NUMBER Bits set TO 1
        Else
            Return False      'EVEN BIT NUMBER BITS set TO 1
        End If

    End Function

#End Region

#Region "GENERIC SUBROUTINES"


    Function BinToDec(ByVal BinNum As String) As String
        '################################################################################
        '# Conversion of Input Binary Number to DECIMAL Format
        '# Works for 32/16/8/4/2 bits UNSIGNED WORD
        '# NOTE : IF THE NUMBER TRYING TO CONVERT IS LARGER THAN THE PRECISION ALLOWED by
        '#     the input binary string > returns an error
        '################################################################################

        Dim CIdx As Integer

        Dim DecNumber As Long

        ' An invalid character or an overflow of Long jumps to the handler, which exits with the
        ' return value never assigned, so the result is Nothing rather than a number.
        On Error GoTo BinToDec_Error

        For CIdx = Microsoft.VisualBasic.Len(BinNum) To 1 Step -1

            'Invalid character in text
            If Microsoft.VisualBasic.Asc(Microsoft.VisualBasic.Mid(BinNum, CIdx, 1)) < 48 Or Asc(Microsoft.VisualBasic.Mid(BinNum, CIdx, 1)) > 49 Then
                DecNumber = ""
                Err.Raise(1002, "BinToDec", "Invalid Input")
            End If

            'Binary/Decimal Bits Checking 16 to 0
            If Microsoft.VisualBasic.Mid(BinNum, CIdx, 1) And &H1 Then
                DecNumber = DecNumber + 2 ^ (Len(BinNum) - CIdx)
            End If

        Next CIdx

        BinToDec = CStr(DecNumber)

        Exit Function

BinToDec_Error:
        Exit Function

    End Function

    ''' <summary>
    ''' Reads a signed 16-bit value as unsigned. Example: -1 gives 65535 and -32768 gives 32768.
    ''' </summary>
    Function CIntegerToUnsigned(ByVal Value As Integer) As Long

        If (Value < 0) Then
            CIntegerToUnsigned = Value + 65536
        Else
            CIntegerToUnsigned = Value
        End If

    End Function

    ''' <summary>
    ''' Negative inputs are first mapped to 0-65535. Example: -2 becomes 65534, with high byte 255
    ''' and low byte 254, returning "11111111||11111110".
    ''' </summary>
    Function CInt_To_HL_Bytes(ByVal InputInteger As Integer, ByRef HByteOut As Byte, ByRef LByteOut As Byte) As String

        Dim UnsignedInputValue As Long

        If (InputInteger < 0) Then

            UnsignedInputValue = InputInteger + 65536

        Else

            UnsignedInputValue = InputInteger

        End If

        ''''''''''''''''''''''''''''''''''''
        '''''''' SPLIT INTEGER IN TWO BYTES

        'HIGH Byte (2^8 to 2^15 unsigned )
        Dim HighByte As Long
        HighByte = UnsignedInputValue \ 256
        HByteOut = HighByte

        'LOW BYTE (2^0 to 2^7 unsigned )
        Dim LowByte As Long
        LowByte = UnsignedInputValue Mod 256
        LByteOut = LowByte

        Return (CBin(HByteOut) & "||" & CBin(LByteOut))

    End Function

    Function CInt_To_HL_Words_Nbits(ByVal InputInteger As Integer, ByRef HWordNOut As Integer, ByRef LWordNOut As Integer, ByVal NBitSplit As Integer) As String

        Dim UnsignedInputValue As Long

        ' Splits larger than 16 are clamped to 16.
        If NBitSplit > 16 Then NBitSplit = 16
        If NBitSplit = 0 Then
            LWordNOut = InputInteger
            HWordNOut = 0
            Return (CBin(HWordNOut, 16) & "||" & CBin(LWordNOut, 0))
        End If

        If (InputInteger < 0) Then

            UnsignedInputValue = InputInteger + 65536

        Else

            UnsignedInputValue = InputInteger

        End If

        '''''''''''''''''''''''''''''''''''
        'HIGH Bits Order (2^(N) to 2^(15)) )
        Dim HighBits As Long
        ' The divisor is 2^NBitSplit. Example: NBitSplit 8 splits 300 into 300 \ 256 = 1 and
        ' 300 Mod 256 = 44.
        HighBits = UnsignedInputValue \ (2 ^ NBitSplit)
        HWordNOut = HighBits

        'LOW Bits Order (2^0 to 2^(N-1) ) ;
        Dim LowBits As Long
        LowBits = UnsignedInputValue Mod (2 ^ NBitSplit)
        LWordNOut = LowBits

        Return (CBin(HWordNOut, 16 - NBitSplit) & "||" & CBin(LWordNOut, NBitSplit))

    End Function

    ''' <summary>
    ''' Example: &amp;HFF, &amp;HFE gives 65534, returned as -2. The text uses " || " with spaces,
    ''' unlike CInt_To_HL_Bytes.
    ''' </summary>
    Function CHL_Bytes_To_Int(ByVal InputHByte As Byte, ByVal InputLByte As Byte, ByRef OutputInteger As Integer) As String

        Dim InputInt As Long

        InputInt = InputHByte
        InputInt = InputInt * 256
        InputInt = InputInt + InputLByte

        If InputInt > &H7FFFL Then
            InputInt = InputInt - &H10000L
        End If

        OutputInteger = InputInt

        Return (CBin(InputHByte) & " || " & CBin(InputLByte))

    End Function
#End Region

End Module
