' Reads the panel's live state over Modbus in one call and exposes it through read-only
' properties. ReadPanelInfo reads 33 input registers starting at 19 and one input status at 166,
' returning False if either read comes back short. After both reads succeed, it copies torque,
' angle, judge, channel selection, channel, job, rundown angle, counter and the limit flag out of
' pData into private fields.
Imports Modbus.modMbRegister

Public Class mbPanelMonitor
    Inherits mbStsCheck

    Public ReadOnly Property Torque As Integer
        Get
            Return (mTorque)
        End Get
    End Property
    Private mTorque As Integer
    Public ReadOnly Property Angle As Integer
        Get
            Return (mAngle)
        End Get
    End Property
    Private mAngle As Integer
    Public ReadOnly Property Judge As Long
        Get
            Return (mJudge)
        End Get
    End Property
    Private mJudge As Long
    Public ReadOnly Property NowChSelect As Integer
        Get
            Return (mNowChSelect)
        End Get
    End Property
    Private mNowChSelect As Integer
    Public ReadOnly Property NowChannel As Integer
        Get
            Return (mNowChannel)
        End Get
    End Property
    Private mNowChannel As Integer
    Public ReadOnly Property NowJob As Integer
        Get
            Return (mNowJob)
        End Get
    End Property
    Private mNowJob As Integer
    Public ReadOnly Property RundownAng As Long
        Get
            Return (mRundownAng)
        End Get
    End Property
    Private mRundownAng As Long
    Public ReadOnly Property Counter As Integer
        Get
            Return (mCounter)
        End Get
    End Property
    Private mCounter As Integer
    Public ReadOnly Property CrrLimitOn As Integer
        Get
            Return (mCrrLimitOn)
        End Get
    End Property
    Private mCrrLimitOn As Integer


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="mbHnr"></param>
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
    End Sub

    ''' <summary>トルクや角度などのパネル状態を読み込む。</summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadPanelInfo(ByVal id As Integer) As Boolean
        Dim res As Integer

        Dim num As Integer = 33
        ' Both reads must succeed before any field is updated, so a failed call leaves every
        ' property at its previous value.
        res = pMbHnr.ReadInputRegMulti(id, 19, num)
        If res <> num Then
            Return False
        End If

        res = pMbHnr.ReadInputStsMulti(id, 166, 1)
        If res <> 1 Then
            Return False
        End If

        mTorque = DirectCast(pData.IReg(19), AbstractRegisterEntity).Value
        mAngle = DirectCast(pData.IReg(20), AbstractRegisterEntity).Value
        ' Judge and RundownAng come from ConvIRegToULong at registers 21 and 30 and are kept in
        ' Long fields. The other values come from single registers.
        mJudge = pMbHnr.ConvIRegToULong(id, 21)

        mTorque = DirectCast(pData.IReg(19), AbstractRegisterEntity).Value
        mNowChSelect = DirectCast(pData.IReg(27), AbstractRegisterEntity).Value
        mNowChannel = DirectCast(pData.IReg(28), AbstractRegisterEntity).Value
        mNowJob = DirectCast(pData.IReg(29), AbstractRegisterEntity).Value
        mRundownAng = pMbHnr.ConvIRegToULong(id, 30)

        mCounter = DirectCast(pData.IReg(32), AbstractRegisterEntity).Value
        ' CrrLimitOn is taken from the input status at 166, read separately from the register
        ' block.
        mCrrLimitOn = DirectCast(pData.ISts(166), AbstractStatusEntity).Value

        Return (True)
    End Function

End Class
