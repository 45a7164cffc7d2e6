' Reads the current trace position and the three J1 to J3 data pairs from input registers into
' read-only fields for the caller. ReadTraceInfo does both block reads before assigning anything,
' so a failure leaves every field at its previous value.
Option Explicit On

''' <summary>
''' トレース及びモニタ時リード処理
''' </summary>
Public Class mbTraceMonitor
    Inherits mbStsCheck


    '現在の座標(X:X軸方向,Y:Y軸方向のタレットの位置,Z:立上げないし基本プログラムにて入力した座標の距離)
    Private mPosX As Integer    'X
    Private mPosY As Integer    'Y
    ''' <summary>
    ''' PosZ is widened to Long, but it is filled from the same signed register value as X and Y.
    ''' </summary>
    Private mPosZ As Long       'Z

    Private mJ1NowData As Integer
    Private mJ2NowData As Integer
    Private mJ3NowData As Integer

    Private mJ1NowAngData As Integer
    Private mJ2NowAngData As Integer
    Private mJ3NowAngData As Integer

    Public ReadOnly Property PosX() As Integer
        Get
            Return mPosX
        End Get
    End Property
    Public ReadOnly Property PosY() As Integer
        Get
            Return mPosY
        End Get
    End Property
    Public ReadOnly Property PosZ() As Long
        Get
            Return mPosZ
        End Get
    End Property

    Public ReadOnly Property J1NowData() As Integer
        Get
            Return mJ1NowData
        End Get
    End Property
    Public ReadOnly Property J2NowData() As Integer
        Get
            Return mJ2NowData
        End Get
    End Property
    Public ReadOnly Property J3NowData() As Integer
        Get
            Return mJ3NowData
        End Get
    End Property

    Public ReadOnly Property J1NowAngData() As Integer
        Get
            Return mJ1NowAngData
        End Get
    End Property
    Public ReadOnly Property J2NowAngData() As Integer
        Get
            Return mJ2NowAngData
        End Get
    End Property
    Public ReadOnly Property J3NowAngData() As Integer
        Get
            Return mJ3NowAngData
        End Get
    End Property

    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
    End Sub

    ''' <summary>
    ''' トレースモニタ処理で受信している現在の座標
    ''' コントローラの座標系とは異なる値を読取ります
    ''' (座標変換は上位で行って下さい）
    ''' </summary>
    ''' <param name="id">スレーブアドレス(IPモジュラの場合1)</param>
    ''' <returns>True:実行 , False:実行できない</returns>
    Public Function ReadTraceInfo(ByVal id As Integer) As Boolean
        Dim ret As Integer
        Dim iCount As Integer

        ' The position registers 1680 to 1682 and the J data block 1712 to 1717 are not
        ' contiguous, so they are read as two blocks, and both must return their full counts.
        iCount = 3
        ret = pMbHnr.ReadInputRegMulti(id, 1680, iCount)
        If ret <> iCount Then Return False

        iCount = 6
        ret = pMbHnr.ReadInputRegMulti(id, 1712, iCount)
        If ret <> iCount Then Return False

        ' Every value is taken as signed. 1712 to 1714 fill the J NowData fields and 1715 to 1717
        ' the J NowAngData fields, in J1, J2, J3 order.
        mPosX = pData.IReg(1680).SValue
        mPosY = pData.IReg(1681).SValue
        mPosZ = pData.IReg(1682).SValue
        mJ1NowData = pData.IReg(1712).SValue
        mJ2NowData = pData.IReg(1713).SValue
        mJ3NowData = pData.IReg(1714).SValue
        mJ1NowAngData = pData.IReg(1715).SValue
        mJ2NowAngData = pData.IReg(1716).SValue
        mJ3NowAngData = pData.IReg(1717).SValue
        Return True

    End Function
End Class
