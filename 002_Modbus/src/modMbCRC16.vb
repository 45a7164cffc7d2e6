' Computes and checks the two Modbus error checks, and converts between binary RTU frames and
' colon-prefixed hexadecimal ASCII frames. CRC16 runs a byte-wise table lookup over a shared
' 256-entry table, which it fills on first use through MakeCRCTable. LRC sums bytes into an 8-bit
' two's complement. RtuToAsc appends an LRC and hex-encodes the frame through toHexString, while
' AscToRtu decodes hex through fromHexString, verifies the LRC and replaces it with a CRC. Both
' check functions work in place on the caller's array, which must have room past intLen for the
' check bytes.
Option Strict Off
Option Explicit On
Module modMbCRC16
	
	
	'*******************************************************************************
	
	'File:   mbCRC16.bas
	
	'Description:
	'       Modbus CRC-16 calculation and RTU to ASCII conversion functions
	'*******************************************************************************
	
	Private Dim crcTable( 255 ) as long


''' <summary>
''' Runs the CRC over bytSource(0) to bytSource(intLen - 1), starting both bytes at &amp;HFF, then
''' compares the result with the two bytes at intLen and intLen + 1, low byte first. With blnAdd
''' True (the default) it writes the CRC there and returns True whatever the comparison gave, so a
''' pure check needs blnAdd False. The array must hold at least intLen + 2 elements.
''' </summary>
Public Function CRC16( ByRef bytSource() As Byte, ByVal intLen As Integer, Optional ByVal blnAdd As Boolean = True ) As Boolean
	
    Dim bytCRCLo As Byte, bytCRCHi As Byte
    Dim intIndex As Integer, intIndex2 As Integer
    Dim bytYIH As Byte
    CRC16 = False
    bytCRCLo = &HFF
    bytCRCHi = &HFF
    ' The table is filled lazily; entry 1 equals &HC0C1 (49345) only after MakeCRCTable has run,
    ' so this test detects an unfilled table.
    If crcTable(1) <> 49345 Then
        MakeCRCTable()
    End If
    For intIndex = 0 To intLen - 1
        ' Each step indexes the table with the low CRC byte XOR the data byte. Example: starting
        ' at &HFF/&HFF with data byte &H01 gives index &HFE, whose entry is &H8081.
        bytYIH = bytCRCLo Xor bytSource(intIndex)
        ' The new low byte is the old high byte XOR the entry's low byte; in VB, And binds tighter
        ' than Xor, so only the entry is masked. Continuing the example, &HFF Xor &H81 gives &H7E.
        intIndex2 = CInt(bytCRCHi Xor crcTable(bytYIH) And &HFF)
		If (intIndex2 < 0) Then intIndex2 = intIndex2 + 256
        bytCRCLo = CByte(intIndex2)
        ' The new high byte is simply the entry's high byte (&H80 in the example). The / operator
        ' divides as Double, but the masked value is a multiple of 256, so the quotient is exact
        ' before CInt.
        intIndex2 = CInt((crcTable(bytYIH) And &HFF00) / 256)
		If (intIndex2 < 0) Then intIndex2 = intIndex2 + 256
        bytCRCHi = CByte(intIndex2)
    Next intIndex
    ' This comparison alone decides the result when blnAdd is False.
    If bytSource(intLen) = bytCRCLo And bytSource(intLen + 1) = bytCRCHi Then
        CRC16 = True
    End If
    If blnAdd Then
        bytSource(intLen) = bytCRCLo
        bytSource(intLen + 1) = bytCRCHi
        CRC16 = True
    End If
End Function


''' <summary>
''' Fills the shared table that CRC16 reads, splitting each 16-bit entry into a low byte and a high
''' byte. CRC16 calls it only when entry 1 does not yet hold its value.
''' </summary>
Private Sub MakeCRCTable()
    crcTable(0) = 0
    crcTable(1) = &HC0C1
    crcTable(2) = &HC181
    crcTable(3) = &H140
    crcTable(4) = &HC301
    crcTable(5) = &H3C0
    crcTable(6) = &H280
    crcTable(7) = &HC241
    crcTable(8) = &HC601
    crcTable(9) = &H6C0
    crcTable(10) = &H780
    crcTable(11) = &HC741
    crcTable(12) = &H500
    crcTable(13) = &HC5C1
    crcTable(14) = &HC481
    crcTable(15) = &H440
    crcTable(16) = &HCC01
    crcTable(17) = &HCC0
    crcTable(18) = &HD80
    crcTable(19) = &HCD41
    crcTable(20) = &HF00
    crcTable(21) = &HCFC1
    crcTable(22) = &HCE81
    crcTable(23) = &HE40
    crcTable(24) = &HA00
    crcTable(25) = &HCAC1
    crcTable(26) = &HCB81
    crcTable(27) = &HB40
    crcTable(28) = &HC901
    crcTable(29) = &H9C0
    crcTable(30) = &H880
    crcTable(31) = &HC841
    crcTable(32) = &HD801
    crcTable(33) = &H18C0
    crcTable(34) = &H1980
    crcTable(35) = &HD941
    crcTable(36) = &H1B00
    crcTable(37) = &HDBC1
    crcTable(38) = &HDA81
    crcTable(39) = &H1A40
    crcTable(40) = &H1E00
    crcTable(41) = &HDEC1
    crcTable(42) = &HDF81
    crcTable(43) = &H1F40
    crcTable(44) = &HDD01
    crcTable(45) = &H1DC0
    crcTable(46) = &H1C80
    crcTable(47) = &HDC41
    crcTable(48) = &H1400
    crcTable(49) = &HD4C1
    crcTable(50) = &HD581
    crcTable(51) = &H1540
    crcTable(52) = &HD701
    crcTable(53) = &H17C0
    crcTable(54) = &H1680
    crcTable(55) = &HD641
    crcTable(56) = &HD201
    crcTable(57) = &H12C0
    crcTable(58) = &H1380
    crcTable(59) = &HD341
    crcTable(60) = &H1100
    crcTable(61) = &HD1C1
    crcTable(62) = &HD081
    crcTable(63) = &H1040
    crcTable(64) = &HF001
    crcTable(65) = &H30C0
    crcTable(66) = &H3180
    crcTable(67) = &HF141
    crcTable(68) = &H3300
    crcTable(69) = &HF3C1
    crcTable(70) = &HF281
    crcTable(71) = &H3240
    crcTable(72) = &H3600
    crcTable(73) = &HF6C1
    crcTable(74) = &HF781
    crcTable(75) = &H3740
    crcTable(76) = &HF501
    crcTable(77) = &H35C0
    crcTable(78) = &H3480
    crcTable(79) = &HF441
    crcTable(80) = &H3C00
    crcTable(81) = &HFCC1
    crcTable(82) = &HFD81
    crcTable(83) = &H3D40
    crcTable(84) = &HFF01
    crcTable(85) = &H3FC0
    crcTable(86) = &H3E80
    crcTable(87) = &HFE41
    crcTable(88) = &HFA01
    crcTable(89) = &H3AC0
    crcTable(90) = &H3B80
    crcTable(91) = &HFB41
    crcTable(92) = &H3900
    crcTable(93) = &HF9C1
    crcTable(94) = &HF881
    crcTable(95) = &H3840
    crcTable(96) = &H2800
    crcTable(97) = &HE8C1
    crcTable(98) = &HE981
    crcTable(99) = &H2940
    crcTable(100) = &HEB01
    crcTable(101) = &H2BC0
    crcTable(102) = &H2A80
    crcTable(103) = &HEA41
    crcTable(104) = &HEE01
    crcTable(105) = &H2EC0
    crcTable(106) = &H2F80
    crcTable(107) = &HEF41
    crcTable(108) = &H2D00
    crcTable(109) = &HEDC1
    crcTable(110) = &HEC81
    crcTable(111) = &H2C40
    crcTable(112) = &HE401
    crcTable(113) = &H24C0
    crcTable(114) = &H2580
    crcTable(115) = &HE541
    crcTable(116) = &H2700
    crcTable(117) = &HE7C1
    crcTable(118) = &HE681
    crcTable(119) = &H2640
    crcTable(120) = &H2200
    crcTable(121) = &HE2C1
    crcTable(122) = &HE381
    crcTable(123) = &H2340
    crcTable(124) = &HE101
    crcTable(125) = &H21C0
    crcTable(126) = &H2080
    crcTable(127) = &HE041
    crcTable(128) = &HA001
    crcTable(129) = &H60C0
    crcTable(130) = &H6180
    crcTable(131) = &HA141
    crcTable(132) = &H6300
    crcTable(133) = &HA3C1
    crcTable(134) = &HA281
    crcTable(135) = &H6240
    crcTable(136) = &H6600
    crcTable(137) = &HA6C1
    crcTable(138) = &HA781
    crcTable(139) = &H6740
    crcTable(140) = &HA501
    crcTable(141) = &H65C0
    crcTable(142) = &H6480
    crcTable(143) = &HA441
    crcTable(144) = &H6C00
    crcTable(145) = &HACC1
    crcTable(146) = &HAD81
    crcTable(147) = &H6D40
    crcTable(148) = &HAF01
    crcTable(149) = &H6FC0
    crcTable(150) = &H6E80
    crcTable(151) = &HAE41
    crcTable(152) = &HAA01
    crcTable(153) = &H6AC0
    crcTable(154) = &H6B80
    crcTable(155) = &HAB41
    crcTable(156) = &H6900
    crcTable(157) = &HA9C1
    crcTable(158) = &HA881
    crcTable(159) = &H6840
    crcTable(160) = &H7800
    crcTable(161) = &HB8C1
    crcTable(162) = &HB981
    crcTable(163) = &H7940
    crcTable(164) = &HBB01
    crcTable(165) = &H7BC0
    crcTable(166) = &H7A80
    crcTable(167) = &HBA41
    crcTable(168) = &HBE01
    crcTable(169) = &H7EC0
    crcTable(170) = &H7F80
    crcTable(171) = &HBF41
    crcTable(172) = &H7D00
    crcTable(173) = &HBDC1
    crcTable(174) = &HBC81
    crcTable(175) = &H7C40
    crcTable(176) = &HB401
    crcTable(177) = &H74C0
    crcTable(178) = &H7580
    crcTable(179) = &HB541
    crcTable(180) = &H7700
    crcTable(181) = &HB7C1
    crcTable(182) = &HB681
    crcTable(183) = &H7640
    crcTable(184) = &H7200
    crcTable(185) = &HB2C1
    crcTable(186) = &HB381
    crcTable(187) = &H7340
    crcTable(188) = &HB101
    crcTable(189) = &H71C0
    crcTable(190) = &H7080
    crcTable(191) = &HB041
    crcTable(192) = &H5000
    crcTable(193) = &H90C1
    crcTable(194) = &H9181
    crcTable(195) = &H5140
    crcTable(196) = &H9301
    crcTable(197) = &H53C0
    crcTable(198) = &H5280
    crcTable(199) = &H9241
    crcTable(200) = &H9601
    crcTable(201) = &H56C0
    crcTable(202) = &H5780
    crcTable(203) = &H9741
    crcTable(204) = &H5500
    crcTable(205) = &H95C1
    crcTable(206) = &H9481
    crcTable(207) = &H5440
    crcTable(208) = &H9C01
    crcTable(209) = &H5CC0
    crcTable(210) = &H5D80
    crcTable(211) = &H9D41
    crcTable(212) = &H5F00
    crcTable(213) = &H9FC1
    crcTable(214) = &H9E81
    crcTable(215) = &H5E40
    crcTable(216) = &H5A00
    crcTable(217) = &H9AC1
    crcTable(218) = &H9B81
    crcTable(219) = &H5B40
    crcTable(220) = &H9901
    crcTable(221) = &H59C0
    crcTable(222) = &H5880
    crcTable(223) = &H9841
    crcTable(224) = &H8801
    crcTable(225) = &H48C0
    crcTable(226) = &H4980
    crcTable(227) = &H8941
    crcTable(228) = &H4B00
    crcTable(229) = &H8BC1
    crcTable(230) = &H8A81
    crcTable(231) = &H4A40
    crcTable(232) = &H4E00
    crcTable(233) = &H8EC1
    crcTable(234) = &H8F81
    crcTable(235) = &H4F40
    crcTable(236) = &H8D01
    crcTable(237) = &H4DC0
    crcTable(238) = &H4C80
    crcTable(239) = &H8C41
    crcTable(240) = &H4400
    crcTable(241) = &H84C1
    crcTable(242) = &H8581
    crcTable(243) = &H4540
    crcTable(244) = &H8701
    crcTable(245) = &H47C0
    crcTable(246) = &H4680
    crcTable(247) = &H8641
    crcTable(248) = &H8201
    crcTable(249) = &H42C0
    crcTable(250) = &H4380
    crcTable(251) = &H8341
    crcTable(252) = &H4100
    crcTable(253) = &H81C1
    crcTable(254) = &H8081
    crcTable(255) = &H4040

End Sub


''' <summary>
''' Adds the first intLen bytes, keeps the low 8 bits and takes their two's complement, so the data
''' plus the LRC sum to zero modulo 256. Example: bytes &amp;H01 and &amp;H03 sum to 4, Not gives
''' &amp;HFB, and adding one gives &amp;HFC. When the sum is a multiple of 256 the result is
''' &amp;H100, which the &amp;HFF masks below turn into 0. As in CRC16, blnAdd True writes the byte
''' at intLen and forces a True result.
''' </summary>
Public Function LRC( ByRef bytSource() As Byte, ByVal intLen As Integer, Optional ByVal blnAdd As Boolean = True ) As Boolean
    Dim bytLRC As UInteger
    Dim intIndex As Integer
    LRC = False
    bytLRC = 0
    For intIndex = 0 To intLen - 1
        ' Summing into a UInteger rather than a Byte keeps the running total from overflowing
        ' 0-255; only its low byte is used afterwards.
        bytLRC = bytLRC + bytSource(intIndex)
    Next intIndex
    bytLRC = bytLRC And &HFF
    bytLRC = (Not bytLRC) And &HFF
    bytLRC = bytLRC + 1
    If bytSource(intLen) = (bytLRC And &HFF) Then
        LRC = True
    End If
    If blnAdd Then
        bytSource(intLen) = bytLRC And &HFF
        LRC = True
    End If
End Function


''' <summary>
''' Appends the LRC at index intLen and returns ":" plus the hex of intLen + 1 bytes plus CRLF.
''' Example: bytes &amp;H01, &amp;H03 with intLen 2 give ":0103FC" followed by CRLF.
''' </summary>
Public Function RtuToAsc( ByRef bytSource() As Byte, ByVal intLen As Integer ) As String
        Dim strTmp As String
        If bytSource.Length <= intLen + 2 Then
            ' The upper bound intLen + 2 gives intLen + 3 elements, and Preserve keeps the
            ' existing bytes. Because the array is passed ByRef, the caller sees the resized
            ' array.
            ReDim Preserve bytSource(intLen + 2)
        End If
        LRC(bytSource, intLen)
        strTmp = ":" + toHexString(bytSource, intLen + 1) + vbCrLf
        Return strTmp
End Function


''' <summary>
''' Strips trailing CR and LF characters, drops the first character without checking it, and decodes
''' the rest as hex; input that is not hex returns False. The last decoded byte is treated as the
''' LRC of the bytes before it. When it matches, CRC16 overwrites that byte with the CRC low byte
''' and writes the high byte after it, so Response needs at least one more element than the decoded
''' bytes. Example: ":0103FC" decodes to 01 03 FC, intLen is 2, and the CRC lands at indices 2 and
''' 3.
''' </summary>
Public Function AscToRtu( ByVal strSource As String, ByRef Response() As Byte ) As Boolean
    Dim bytSource() As Byte
    Dim intLen As Integer
    Dim strTmp As String

	    strSource = strSource.TrimEnd(vbCrLf.ToCharArray)
        strTmp = Right$(strSource, 2)
        strSource = strSource.Substring(1)
        bytSource = fromHexString(strSource, strSource.Length)
        If bytSource Is Nothing Then
            Return False
        End If
        Array.Copy(bytSource, Response, bytSource.Length)
        intLen = bytSource.Length - 1
        ' blnAdd False makes LRC only compare, leaving the received LRC byte untouched until CRC16
        ' replaces it.
        If LRC(Response, intLen, False) Then
            CRC16(Response, intLen)
            Return True
        Else
            Return False
        End If
End Function


''' <summary>
''' Writes each of the first intLen bytes as two uppercase hex digits, high nibble first, so leading
''' zeros are kept: &amp;H0A becomes "0A".
''' </summary>
Private Function toHexString( ByVal bytSource() As Byte, intLen As Integer ) As String
    Dim bytHigh As Byte
    Dim bytLow As Byte
    Dim intIndex As Integer
    Dim strReturn As String = ""
    For intIndex = 0 To intLen - 1
        bytHigh = CByte((bytSource(intIndex) And &HF0) / 16)
        bytLow = CByte(bytSource(intIndex) And &HF)
        strReturn = strReturn + Hex(bytHigh) + Hex(bytLow)
    Next intIndex
    Return strReturn
End Function


''' <summary>
''' Reads strSource two characters at a time from position 1, because Mid is 1-based, and stores the
''' pair at index (intIndex - 1) / 2. Any character that is not a hex digit makes CByte throw, and
''' the Catch returns Nothing instead of a partial array.
''' </summary>
Private Function fromHexString( ByVal strSource As String, ByVal intLen As Integer ) As Byte()
    Dim bytHigh As Byte
    Dim bytLow As Byte
    Dim intIndex As Integer
    Dim exc As Exception
    ' For an even length the upper bound intLen / 2 - 1 gives intLen / 2 elements, for example 6
    ' characters give 3 bytes.
    Dim bytReturn(CInt((intLen / 2 - 1))) As Byte
    For intIndex = 1 To intLen Step 2
        Try
            bytHigh = CByte("&H" + Mid(strSource, intIndex, 1))
            bytLow = CByte("&H" + Mid(strSource, intIndex + 1, 1))
            bytReturn(CInt(((intIndex - 1) / 2))) = bytHigh * 16 + bytLow
        Catch exc
            Return Nothing
        End Try
    Next intIndex
    Return bytReturn
End Function

End Module
