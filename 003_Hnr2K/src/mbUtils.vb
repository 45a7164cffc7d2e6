' Converts between a caller-supplied byte buffer of Modbus register data and .NET values:
' Shift_JIS text, strings of '0' and '1' digits, signed and unsigned 16- and 32-bit integers,
' single register bytes and a six-byte timestamp. The functions share no state and can be called
' in any order. Each reader and writer pair agrees only on the byte layout in the buffer. Buffers
' are never resized, so the caller must allocate enough bytes past the offset. Only RegToDateTime
' traps an index that runs past the end.
Option Explicit On

Imports System.Text  '文字列処理関連を使用する場合に必要(UnicodeEncoding用)

''' <summary>
''' Modbus通信に関する各種ユーティリティーを提供するモジュールです。
''' </summary>
''' <summary>
''' Every offset parameter counts registers, not bytes, and each function doubles it to get the byte
''' index. Multi-byte values are stored high byte first.
''' </summary>
Public Module mbUtils

    ''' <summary>
    ''' レジスタデータの内容を返します。
    ''' </summary>
    ''' <param name="bytData">レジスタデータ。</param>
    ''' <param name="Num">レジスタ数。</param>
    ''' <param name="offset">配列offset。</param>
    ''' <returns>レジスタデータの内容。</returns>
    ''' <remarks></remarks>
    Public Function RegToString(ByRef bytData() As Byte, ByVal Num As Integer, Optional ByVal offset As Integer = 0) As String
        Dim bytChar(0) As Byte
        offset = offset * 2
        Dim i As Integer
        Dim strData As String = ""

        ' Reads up to 2*Num bytes and decodes each byte on its own with Shift_JIS, stopping at the
        ' first zero byte. With Num=2 and bytes 41 42 00 43 (hex), the result is "AB" and the byte
        ' after the zero is never read. A Num of 0 or less returns an empty string.
        For i = 0 To 2 * Num - 1
            bytChar(0) = bytData(offset + i)
            If bytChar(0) = 0 Then Exit For
            strData &= System.Text.Encoding.GetEncoding("Shift_JIS").GetString(bytChar)
        Next
        RegToString = strData
    End Function

    ''' <summary>
    ''' 文字列をレジスタデータに変換します。
    ''' </summary>
    ''' <param name="strData">文字列データ。</param>
    ''' <param name="bytData">レジスタデータ内容への参照。</param>
    ''' <param name="offset">配列offset。</param>
    ''' <returns>変換後のレジスタデータ数。</returns>
    ''' <remarks></remarks>
    Public Function StringToReg(ByRef strData As String, ByRef bytData() As Byte, Optional ByVal offset As Integer = 0) As Integer
        ' Each character is encoded separately and only the first byte of its Shift_JIS encoding
        ' is stored, so each character takes exactly one byte. The register count rounds up: "ABC"
        ' fills bytes 0-2, gets a zero pad byte at 3, and returns 2. An empty string writes
        ' nothing and returns 0.
        offset = offset * 2
        'ASCII文字１バイトとみなして文字列長を渡す
        Dim iStrLen As Integer = Len(strData)
        'レジスタ数
        Dim iRegNum As Integer = Int((iStrLen + 1) / 2)
        Dim bytChar() As Byte
        Dim i As Integer
        For i = 0 To iStrLen - 1
            bytChar = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Mid(strData, 1 + i, 1))
            bytData(offset + i) = bytChar(0)
        Next i
        '文字列長が奇数（半端なバイトは0とする。）
        If iStrLen Mod 2 = 1 Then
            ' After the loop, i equals the string length, so this writes the pad byte directly
            ' after the last character.
            bytData(offset + i) = 0
        End If
        StringToReg = iRegNum
    End Function

    ''' <summary>
    ''' レジスタデータの内容をビット列に変換し返します。
    ''' </summary>
    ''' <param name="bytData">レジスタデータ。</param>
    ''' <param name="Num">レジスタ数。</param>
    ''' <param name="offset">配列offset。</param>
    ''' <returns>ビット列。</returns>
    ''' <remarks></remarks>
    Public Function RegToBitString(ByRef bytData() As Byte, ByVal Num As Integer, Optional ByVal offset As Integer = 0) As String
        Dim bytChar(0) As Byte
        Dim strBinary As String
        Dim i As Integer
        offset = offset * 2
        Dim strData As String = ""

        ' The output has 16 characters per register, with the high byte's bits first and the most
        ' significant bit leftmost.
        For i = 0 To 2 * Num - 1
            bytChar(0) = bytData(offset + i)
            ' Convert.ToString gives the binary digits without leading zeros, so eight zeros are
            ' prepended and the rightmost eight are kept. Byte 5 gives "101", which becomes
            ' "00000101".
            strBinary = Right(New String("0", 8) & Convert.ToString(bytChar(0), 2), 8)
            strData &= strBinary
        Next
        RegToBitString = strData
    End Function

    ''' <summary>
    ''' ビット文字列をレジスタデータに変換します。
    ''' </summary>
    ''' <param name="strData">ビット文字列。</param>
    ''' <param name="bytData">レジスタデータ内容への参照。</param>
    ''' <param name="offset">配列offset。</param>
    ''' <returns>変換後のレジスタデータ数。</returns>
    ''' <remarks></remarks>
    Public Function BitStringToReg(ByRef strData As String, ByRef bytData() As Byte, Optional ByVal offset As Integer = 0) As Integer
        offset = offset * 2
        ' Only whole 16-character groups count. A 20-character string gives one register and its
        ' last 4 characters are ignored. Fewer than 16 characters writes nothing and returns 0.
        Dim iStrLen As Integer = Len(strData)
        'レジスタ数
        Dim iRegNum As Integer = Int(iStrLen / 16)
        Dim i As Integer
        Dim bytChar As Byte
        For i = 0 To iRegNum * 2 - 1
            ' Each 8-character slice is parsed as base 2, so any character other than '0' or '1'
            ' makes Convert.ToByte throw.
            bytChar = Convert.ToByte(strData.Substring(i * 8, 8), 2)
            bytData(offset + i) = bytChar
        Next i
        BitStringToReg = iRegNum
    End Function

    ''' <summary>
    ''' レジスタの内容をInt16型データに変換します(High・Low→Int16)。常にoffset=0。
    ''' </summary>
    ''' <param name="bytData">レジスタデータ。</param>
    ''' <param name="offset">配列offset。</param>
    ''' <returns>変換後のInt16型データ。</returns>
    ''' <remarks></remarks>
    Public Function RegToInt16(ByRef bytData() As Byte, Optional ByVal offset As Integer = 0) As Int16
        offset = offset * 2
        Dim lngData As Long
        ' With the sign bit set, the magnitude is built from the inverted bytes (Not on a Byte
        ' gives 255 minus it), then negated and decremented, which yields the two's-complement
        ' value. FF FE: the inverted high byte masks to 0 and the inverted low byte is 1, giving
        ' 1, then -1, then -2. 80 00 gives 32767 and then -32768.
        If (bytData(offset) And &H80) > 0 Then
            lngData = CLng(Not bytData(offset) And &H7F) * &H100
            lngData += CLng(Not bytData(offset + 1))
            lngData *= -1
            lngData -= 1
        Else
            ' For a clear sign bit the value is high*256+low, so 01 02 gives 258.
            lngData = CLng(bytData(offset) And &H7F) * &H100
            lngData += bytData(offset + 1)
        End If
        RegToInt16 = CShort(lngData)
    End Function

    ''' <summary>
    ''' レジスタの内容をUInt16型データに変換します(High・Low→UInt16)。符号フラグを省略し、上位ビットをデータ部にシフトしています。
    ''' 常にoffset=0。[F.IIS 用関数]
    ''' </summary>
    ''' <param name="bytData">レジスタデータ。</param>
    ''' <param name="offset">配列offset。</param>
    ''' <returns>変換後のUInt16型データ。</returns>
    ''' <remarks></remarks>
    Public Function RegToUInt16(ByRef bytData() As Byte, Optional ByVal offset As Integer = 0) As UShort
        offset = offset * 2
        Dim lngData As Long
        ' Reads the same two bytes with no sign, so FF FE gives 65534 where RegToInt16 gives -2.
        lngData = CLng(bytData(offset)) * &H100
        lngData += bytData(offset + 1)
        RegToUInt16 = CUShort(lngData)
    End Function

    ''' <summary>
    ''' Int16型データをレジスタデータに変換します(Int16→High・Low)。
    ''' </summary>
    ''' <param name="bytData">レジスタデータ内容への参照。</param>
    ''' <param name="varData">変換するInt16型変数。</param>
    ''' <param name="offset">配列offset。</param>
    ''' <returns>常に1。</returns>
    ''' <remarks></remarks>
    Public Function Int16ToReg(ByRef bytData() As Byte, ByVal varData As Object, Optional ByVal offset As Integer = 0) As Int16
        ' CInt converts the Object argument, so a value that cannot be converted throws before
        ' anything is written.
        Dim intData As Integer = CInt(varData)
        offset = offset * 2
        Int16ToReg = 1
        ' Negative values store the inverted bytes of (-value-1) with bit 15 forced on. For -2:
        ' adding 1 and negating gives 1, whose inverted bytes are FF FE.
        If intData < 0 Then
            intData += 1
            intData *= -1
            bytData(offset) = CByte(Not CByte((intData And &H7F00) / &H100))
            bytData(offset + 1) = CByte(Not CByte(intData And &HFF))
            bytData(offset) = CByte(bytData(offset) Or &H80)
        Else
            ' Non-negative input keeps only bits 0-14, so 40000 (9C40 hex) is stored as 1C 40. The
            ' division yields a Double, but it is exact because the low byte was masked off.
            bytData(offset) = CByte((intData And &H7F00) / &H100)
            bytData(offset + 1) = CByte(intData And &HFF)
        End If
    End Function

    ''' <summary>
    ''' Int16型データをレジスタデータに変換します(Int16→High・Low)。F.IIS用。
    ''' </summary>
    ''' <param name="bytData">レジスタデータ内容への参照。</param>
    ''' <param name="varData">変換するInt16型変数。</param>
    ''' <param name="offset">配列offset。</param>
    ''' <returns>常に1。</returns>
    ''' <remarks>符号フラグを省略し、上位ビットをデータ部にシフトした。[F.IIS 用関数]</remarks>
    Public Function UInt16ToReg(ByRef bytData() As Byte, ByVal varData As Object, Optional ByVal offset As Integer = 0) As UShort
        Dim intData As Integer = CInt(varData)
        offset = offset * 2
        UInt16ToReg = 1
        ' All 16 low bits are stored with no sign handling, so both -1 and 65535 become FF FF.
        ' Bits above 15 are masked away.
        bytData(offset) = CByte((intData And &HFF00) / &H100)
        bytData(offset + 1) = CByte(intData And &HFF)
    End Function

    ''' <summary>
    ''' レジスタの内容をInt32型データに変換します(High・Low Raw→Int32)。常にoffset=0です。
    ''' </summary>
    ''' <param name="bytData">レジスタデータ。</param>
    ''' <param name="offset">配列offset。</param>
    ''' <returns>変換後のInt32型データ。</returns>
    ''' <remarks></remarks>
    Public Function RegHiLoToInt32(ByRef bytData() As Byte, Optional ByVal offset As Integer = 0) As Integer
        offset = offset * 2
        Dim lngData As Long
        ' Uses the same inverted-byte scheme as RegToInt16, spread over four bytes with the high
        ' byte first. FF FF FF FF gives -1 and 80 00 00 00 gives -2147483648.
        If (bytData(offset) And &H80) > 0 Then
            lngData = CLng(Not bytData(offset) And &H7F) * &H1000000
            lngData += (CLng(Not bytData(offset + 1)) And &HFF) * &H10000
            lngData += (CLng(Not bytData(offset + 2)) And &HFF) * &H100
            lngData += (CLng(Not bytData(offset + 3)) And &HFF)
            lngData *= -1
            lngData -= 1
        Else
            lngData = CLng(bytData(offset) And &H7F) * &H1000000
            lngData += (bytData(offset + 1) And &HFF) * &H10000
            lngData += (bytData(offset + 2) And &HFF) * &H100
            lngData += (bytData(offset + 3) And &HFF)
        End If
        RegHiLoToInt32 = CInt(lngData)
    End Function

    ''' <summary>
    ''' レジスタの内容をUInt32型データに変換します(High・Low Raw→UInt32)。常にoffset=0。
    ''' </summary>
    ''' <param name="bytData">レジスタデータ。</param>
    ''' <param name="offset">配列offset</param>
    ''' <returns>変換後のUInt32型データ。</returns>
    ''' <remarks></remarks>
    Public Function RegHiLoToUInt32(ByRef bytData() As Byte, Optional ByVal offset As Integer = 0) As UInteger
        offset = offset * 2
        Dim lngData As Long
        ' A plain unsigned combination of four bytes: 12 34 56 78 (hex) gives 305419896.
        lngData = CLng(bytData(offset) And &HFF) * &H1000000
        lngData += (bytData(offset + 1) And &HFF) * &H10000
        lngData += (bytData(offset + 2) And &HFF) * &H100
        lngData += (bytData(offset + 3) And &HFF)
        RegHiLoToUInt32 = CUInt(lngData)
    End Function

    ''' <summary>
    ''' UInt32型データをレジスタデータに変換します(UInt32→High・Low Raw)。
    ''' </summary>
    ''' <param name="bytData">レジスタデータ内容への参照。</param>
    ''' <param name="lngData">変換するUInt32型変数。</param>
    ''' <param name="offset">配列offset。</param>
    ''' <returns>常に2。</returns>
    ''' <remarks></remarks>
    Public Function UInt32ToRegHiLo(ByRef bytData() As Byte, ByVal lngData As UInteger, Optional ByVal offset As Integer = 0) As Integer
        offset = offset * 2
        UInt32ToRegHiLo = 2
        ' Each byte is masked and divided down; the Double division is exact. The return value 2
        ' is the number of registers covered by the four bytes.
        bytData(offset) = CByte((lngData And &HFF000000UI) / &H1000000)
        bytData(offset + 1) = CByte((lngData And &HFF0000UI) / &H10000)
        bytData(offset + 2) = CByte((lngData And &HFF00UI) / &H100)
        bytData(offset + 3) = CByte(lngData And &HFFUI)
    End Function

    ''' <summary>
    ''' レジスタデータをUInt16型データに変換します(High→UInt16)。
    ''' </summary>
    ''' <param name="bytData">レジスタデータ。</param>
    ''' <param name="offset">配列offset。</param>
    ''' <returns>変換後のレジスタデータ内容。</returns>
    ''' <remarks></remarks>
    Public Function RegHiToUInt16(ByRef bytData() As Byte, Optional ByVal offset As Integer = 0) As UShort
        offset = offset * 2
        ' Returns only the register's high byte, so the result is always 0-255.
        RegHiToUInt16 = bytData(offset)
    End Function

    ''' <summary>
    ''' UShort16型データをレジスタデータに変換します(UInt16→High(末位のみ))。
    ''' </summary>
    ''' <param name="intDataHi">変換するUInt16型変数。</param>
    ''' <param name="bytData">レジスタデータ内容への参照。</param>
    ''' <param name="offset">配列offset。</param>
    ''' <returns>常に0。</returns>
    ''' <remarks></remarks>
    Public Function UInt16ToRegHi(ByRef intDataHi As UShort, ByRef bytData() As Byte, Optional ByVal offset As Integer = 0) As Integer
        offset = offset * 2
        ' Only the low 8 bits of the value land in the high byte, so 300 stores 44. The register's
        ' low byte is left untouched. The result is never assigned, so the function returns 0.
        bytData(offset) = CByte(intDataHi And &HFFUS)
    End Function

    ''' <summary>
    ''' レジスタデータをUShort16型データに変換します(Low→UInt16)。
    ''' </summary>
    ''' <param name="bytData">レジスタデータ。</param>
    ''' <param name="offset">配列offset。</param>
    ''' <returns>変換後のレジスタデータ内容。</returns>
    ''' <remarks></remarks>
    Public Function RegLoToUInt16(ByRef bytData() As Byte, Optional ByVal offset As Integer = 0) As UShort
        offset = offset * 2
        ' Returns only the register's low byte, so the result is always 0-255.
        RegLoToUInt16 = bytData(offset + 1)
    End Function

    ''' <summary>
    ''' UShort16型データをレジスタデータに変換します(UInt16→Low)。
    ''' </summary>
    ''' <param name="intDataLo">変換するUInt16型変数。</param>
    ''' <param name="bytData">レジスタデータ内容への参照。</param>
    ''' <param name="offset">配列offset。</param>
    ''' <returns>常に0。</returns>
    ''' <remarks></remarks>
    Public Function UInt16ToRegLo(ByRef intDataLo As UShort, ByRef bytData() As Byte, Optional ByVal offset As Integer = 0) As Integer
        offset = offset * 2
        ' Mirrors UInt16ToRegHi, writing the value's low 8 bits into the low byte and leaving the
        ' high byte as it is.
        bytData(offset + 1) = CByte(intDataLo And &HFFUS)
    End Function

    ''' <summary>
    ''' レジスタデータをDateTime型データに変換します(バイト配列→DateTime)。
    ''' </summary>
    ''' <param name="bytData">レジスタデータ。</param>
    ''' <param name="offset">配列offset。</param>
    ''' <returns>変換後のレジスタデータ内容。</returns>
    ''' <remarks></remarks>
    Public Function RegToDateTime(ByRef bytData() As Byte, Optional ByVal offset As Integer = 0) As DateTime
        Dim lngSum As Long
        ' Any runtime error jumps to L0 and yields the default DateTime (DateTime.MinValue)
        ' instead of throwing. Examples are an index past the buffer end, or a field that is not a
        ' valid date such as month 0 or 13.
        On Error GoTo L0
        offset = offset * 2

        'データが正常に存在するか確認
        For i As Integer = 0 To 6
            ' Seven bytes are summed although only six are decoded. An all-zero block skips
            ' decoding, and the seventh byte must exist even though it is never used as a field.
            lngSum += bytData(offset + i)
        Next
        If lngSum <> 0 Then
            ' The byte layout is year, month, day, hour, minute, second. The year byte is added to
            ' 2000, giving years 2000-2255.
            Dim Year As Integer = bytData(offset) + 2000
            Dim Month As Integer = bytData(offset + 1)
            Dim Day As Integer = bytData(offset + 2)
            Dim Hour As Integer = bytData(offset + 3)
            Dim Minutes As Integer = bytData(offset + 4)
            Dim Seconds As Integer = bytData(offset + 5)
            RegToDateTime = New DateTime(Year, Month, Day, Hour, Minutes, Seconds)
            Exit Function
        End If
L0:
        ' Reached both for an all-zero block and through the error handler, so callers cannot tell
        ' the two cases apart.
        RegToDateTime = New DateTime
        Exit Function
    End Function

End Module
