''' <summary>
''' Splits a value into its high and low bytes and joins two bytes back, high first: 4660 gives 18
''' and 52, and 18*256+52 gives 4660.
''' </summary>
Public Module modMbUtils

    ' Converting Long to ByteHigh/ByteLow
    Function LongToByteHi(ByVal lngData As Long) As Byte
        LongToByteHi = CByte((lngData And &HFF00) / 256)
    End Function
    Function LongToByteLo(ByVal lngData As Long) As Byte
        LongToByteLo = CByte(lngData And &HFF)
    End Function
    Function ByteHiLoToULong(ByVal bytHi As Byte, ByVal bytLo As Byte) As Long
        ByteHiLoToULong = CType(bytHi, Long) * 256 + bytLo
    End Function

End Module
