Option Explicit On


''' <summary>
''' Reads the latest torque, angle, voltage monitor and the tolerance value.
''' </summary>
Public Class mbTrqAndAng
    Inherits mbStsCheck

    '現在のトルク値
    Private mCurrTrq As Integer
    Public ReadOnly Property Torque() As Integer
        Get
            Return mCurrTrq
        End Get
    End Property

    '最終角度
    Private mCurrAng As Long
    Public ReadOnly Property Angle() As Long
        Get
            Return mCurrAng
        End Get
    End Property
    '電圧監視
    Private mVolMon As Integer
    Public ReadOnly Property VolMon() As Long
        Get
            Return mVolMon
        End Get
    End Property
    '許容値データ
    Private mCheckValue As Long
    Public ReadOnly Property CheckValue() As Long
        Get
            Return mCheckValue
        End Get
    End Property
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
    End Sub
    ''' <summary>
    ''' 最新のトルク値と角度のリード処理
    ''' </summary>
    ''' <param name="id">スレーブアドレス(IPモジュラの場合1)</param>
    ''' <returns>True : データあり , False : データなし</returns>
    Public Function ReadTrqAndAng(ByVal id As Integer) As Integer
        Dim ret As Integer = 0
        Dim iCount As Integer

        iCount = 6
        ' Six registers from 390, covering 390 to 395, so torque, angle and voltage come from one
        ' read. Fields change only when all six arrive.
        ret = pMbHnr.ReadInputRegMulti(id, 390, iCount)
        If ret = iCount Then
            mCurrTrq = pData.IReg(390).Value
            mCurrAng = pMbHnr.ConvIRegToSLong(id, 391)
            mVolMon = pData.IReg(395).SValue
            Return OK
        Else
            Return 0
        End If

    End Function
    ''' <summary>
    ''' 許容値データのリード処理
    ''' </summary>
    ''' <param name="id">スレーブアドレス(IPモジュラの場合1)</param>
    Public Function ReadCheckValue(ByVal id As Integer) As Integer
        Dim ret As Integer = 0
        Dim iCount As Integer
        Dim bit64 As Long

        iCount = 2
        ret = pMbHnr.ReadHoldingRegMulti(id, 171, iCount)
        If ret <> iCount Then Return 0

        ' Register 171 is the low word and 172 the high word. For example, high 1 and low 5 give
        ' 65541. When the high word is negative, the two words are read as a 32-bit two's
        ' complement value. For example, high FFFE and low 3 give -131069.
        If pData.HReg(172).SValue < 0 Then
            bit64 = (pData.HReg(172).Value And &HFFFF&) * &H10000L
            bit64 = bit64 + (pData.HReg(171).Value And &HFFFF&)
            bit64 = bit64 - &H100000000L
        Else
            bit64 = (pData.HReg(172).Value And &HFFFF&) * &H10000L
            bit64 = bit64 + (pData.HReg(171).Value And &HFFFF&)
        End If
        mCheckValue = bit64
        Return OK

    End Function
End Class
