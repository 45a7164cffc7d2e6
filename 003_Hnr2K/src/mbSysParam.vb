Imports Modbus
''' <summary>
''' Reads, writes and resets the system parameters of one controller. pSysParam and pID are set
''' together, and only by a fully successful ReadSysParam. WriteSysParam and WriteExpandAreaBody
''' send to that pID rather than taking a station number.
''' </summary>
Public Class mbSysParam
    Inherits Hnr2K.mbStsCheck
    ''' <summary>
    ''' The entity built by the last successful ReadSysParam and handed out by Item. SetRegister
    ''' serialises it back into pData before each WriteSysParam transfer, so any change made to the
    ''' object Item returned is what goes out next. It is Nothing until a read succeeds, and the pID
    ''' check in WriteSysParam keeps SetRegister from being called on Nothing.
    ''' </summary>
    Private pSysParam As SysParamEntity
    ''' <summary>
    ''' Stays -1 until the first successful ReadSysParam. While it is -1, WriteSysParam returns -3
    ''' and WriteExpandAreaBody returns 0. A later failed read keeps the earlier value.
    ''' </summary>
    Private pID As Integer = -1
    ''' <summary>
    ''' Holds the text of the most recent failure. Nothing here clears it on success, and some
    ''' failure paths return without setting it, so judge a call by its return value.
    ''' </summary>
    Public LogMessage As String = ""
    ''' <summary>
    ''' The methods below take a station number of their own or use pID from the last read.
    ''' </summary>
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        ' The id given here goes only to the base constructor. pID is not set from it and stays
        ' -1, so WriteSysParam still returns -3 until ReadSysParam succeeds, whatever id the
        ' object was built with.
        MyBase.New(mbHnr, id)
    End Sub
    ''' <summary>
    ''' Holds one copy of the system parameters as plain fields, one per register, with IdPosition
    ''' and WirelessChannel kept as bit strings. Only the twelve address, mask and gateway setters
    ''' check their input. Every other setter stores the value as given.
    ''' </summary>
    Public Class SysParamEntity
        ''' <summary>
        ''' mCodeAddr through mScanerSelect map to register indices 0 to 13, one field each, in the
        ''' order declared. All of them sit inside the first block of 0..114, which every controller
        ''' type reads and which every write path sends at least in part.
        ''' </summary>
        Private mCodeAddr As Integer
        Private mUnit As Integer
        Private mExGearSelect As Integer
        Private mExGearRatio As Integer
        Private mSystemSpan As Integer
        Private mSpanSelect As Integer
        Private mSystemAngSpan As Integer
        Private mAngSpanSelect As Integer
        Private mRvsTrqLimit As Integer
        Private mPreCalCheck As Integer
        Private mSafetyLevel As Integer
        Private mSafetyTime As Integer
        Private mChContSelect As Integer
        Private mScanerSelect As Integer
        ''' <summary>
        ''' Holds the BitStrings of registers 14 and 15 joined together. If the constructor's copy
        ''' stops before it reaches index 14, this stays Nothing. SetRegister then throws at
        ''' Substring and returns False, so such an entity can never be written back until
        ''' IdPosition is assigned a long enough string.
        ''' </summary>
        Private mIdPosition As String
        ''' <summary>
        ''' Register index 63. Its value lies past the 63-record block (indices 0..62) that Ver 2
        ''' controllers are sent.
        ''' </summary>
        Private mIdLock As Integer
        ''' <summary>
        ''' mCounter through mToolSwSelect map to indices 16 to 62 with no gaps. Index 15 is the
        ''' second half of IdPosition, which is why this run starts at 16.
        ''' </summary>
        Private mCounter As Integer
        Private mTrcSample As Integer
        Private mTrcStartPoint As Integer
        Private mTrcOver As Integer
        Private mTrqRampGain As Integer
        Private mToolCycleMonitor As Integer
        Private mSTgOffDl As Integer
        Private mPlcDataLen As Integer
        Private mPlcStopBit As Integer
        Private mPc2Select As Integer
        Private mPc2Baudrate As Integer
        Private mPc2Parity As Integer
        Private mPc2DataLen As Integer
        Private mPc2StopBit As Integer
        Private mPc2DataOut As Integer
        Private mPc1Select As Integer
        Private mPc1Baudrate As Integer
        Private mPc1Parity As Integer
        Private mPc1DataLen As Integer
        Private mPc1StopBit As Integer
        Private mTcpIpAddr1 As Integer
        Private mTcpIpAddr2 As Integer
        Private mTcpIpAddr3 As Integer
        Private mTcpIpAddr4 As Integer
        Private mTcpIpMask1 As Integer
        Private mTcpIpMask2 As Integer
        Private mTcpIpMask3 As Integer
        Private mTcpIpMask4 As Integer
        Private mTcpIpGateway1 As Integer
        Private mTcpIpGateway2 As Integer
        Private mTcpIpGateway3 As Integer
        Private mTcpIpGateway4 As Integer
        Private mTcpIpAliveTime As Integer
        Private mFieldType As Integer
        Private mFieldByteOrder As Integer
        Private mFieldInByteLen As Integer
        Private mFieldOutByteLen As Integer
        Private mStatictics As Integer
        Private mMultispindle As Integer
        Private mJudgeOutTime As Integer
        Private mBuzzerSelect As Integer
        Private mToolRotationSwSelect As Integer
        Private mMltSyncTightning As Integer
        Private mMltSyncLoosening As Integer
        Private mMltSyncContinue As Integer
        Private mMltSyncTime As Integer
        Private mToolSwSelect As Integer
        ''' <summary>
        ''' mTableSelect through mArmType map to 64..68, and mXLead through mLengthY map to 70..77.
        ''' None of these is sent on the Ver 3 or lower path, which stops at index 63.
        ''' </summary>
        Private mTableSelect As Integer
        Private mLength1 As Integer
        Private mLength2 As Integer
        Private mLength2Offset As Integer
        Private mArmType As Integer
        Private mXLead As Integer
        Private mYLead As Integer
        Private mZLead As Integer
        Private mXPuls As Integer
        Private mYPuls As Integer
        Private mZPuls As Integer
        Private mLengthX As Integer
        Private mLengthY As Integer
        ''' <summary>
        ''' The LED fields mToolCWLed through mPosInvalidLed map to indices 78..96. These are the
        ''' last fields inside the first 115-record block.
        ''' </summary>
        Private mToolCWLed As Integer
        Private mToolCCWLed As Integer
        Private mSysErrorLed As Integer
        Private mResetLed As Integer
        Private mOKLed As Integer
        Private mHighNGLed As Integer
        Private mLowNGLed As Integer
        Private mJobOKLed As Integer
        Private mJobNGLed As Integer
        Private mNxOKLed As Integer
        Private mNxNGLed As Integer
        Private mLockLed As Integer
        Private mToolLockLed As Integer
        Private mChInvalidLed As Integer
        Private mJobInvalidLed As Integer
        Private mIdInvalidLed As Integer
        Private mTightenInvalidLed As Integer
        Private mRevInvalidLed As Integer
        Private mPosInvalidLed As Integer
        ''' <summary>
        ''' The fieldbus fields map to the scattered indices 128, 129, 132, 136, 137 and 140. They
        ''' are read and sent only by the 16-record block at 128 on the Lite and CordLess paths. For
        ''' other types the constructor still copies these indices out of pData, but the read for
        ''' that type has not refreshed them.
        ''' </summary>
        Private mDvicenetMacID As Integer
        Private mDvicenetBaudrate As Integer
        Private mProfibusNodeAddress As Integer
        Private mCCLinkStationNumber As Integer
        Private mCCLinkBaudRate As Integer
        Private mEthernetIPIPAddress As Integer
        ''' <summary>
        ''' mToolLight is at index 116, and mDisplayOffTime through mBatteryErrorLevel are at
        ''' 112..115. Of these, only 112..114 fall inside the first block. The values at 115 and 116
        ''' are fetched and sent only on the CordLess path.
        ''' </summary>
        Private mToolLight As Integer
        Private mDisplayOffTime As Integer
        Private mPowerOffTime As Integer
        Private mBatteryAlarmLevel As Integer
        Private mBatteryErrorLevel As Integer
        ''' <summary>
        ''' The CordLess LED fields here map to indices 120..124 in the 8-record block at 120.
        ''' Indices 125..127 of that block have no field.
        ''' </summary>
        Private mWirelessNotConnectLed As Integer
        Private mBatteryEmptyLed As Integer
        Private mSendingResultDataLed As Integer
        Private mBatteryAlarmLed As Integer
        Private mUpdatingParamLed As Integer
        ''' <summary>
        ''' Copied from the BitString of register 224, not from its Value. The setter stores any
        ''' string, and SetRegister assigns it back as a BitString without checking its length.
        ''' </summary>
        Private mWirelessChannel As String
        ''' <summary>
        ''' mWirelessTxPower maps to 225 and mWirelessCommErrSel maps to 226. Both are in the
        ''' CordLess-only 4-record block at 224, whose last index, 227, has no field.
        ''' </summary>
        Private mWirelessTxPower As Integer
        Private mWirelessCommErrSel As Integer
        ''' <summary>
        ''' Maps to &amp;HD018 in the extended area, not to the system block. Its value is refreshed
        ''' only when the read flag for Emf01D018 is True. Otherwise the entity copies whatever
        ''' pData held at that index.
        ''' </summary>
        Private mSocketTrayNotReadyLed As Integer
#Region "プロパティ"
        ''' <summary>
        ''' This setter, like every setter here without the 255 cap, stores any Integer it is given.
        ''' A value below 0 or above 65535 is accepted at this point and only fails later, when
        ''' SetRegister narrows it to UInt16.
        ''' </summary>
        Public Property CodeAddr() As Integer
            Get
                Return mCodeAddr
            End Get
            Set(ByVal value As Integer)
                mCodeAddr = value
            End Set
        End Property
        Public Property Unit() As Integer
            Get
                Return mUnit
            End Get
            Set(ByVal value As Integer)
                mUnit = value
            End Set
        End Property
        Public Property ExGearSelect() As Integer
            Get
                Return mExGearSelect
            End Get
            Set(ByVal value As Integer)
                mExGearSelect = value
            End Set
        End Property
        Public Property ExGearRatio() As Integer
            Get
                Return mExGearRatio
            End Get
            Set(ByVal value As Integer)
                mExGearRatio = value
            End Set
        End Property
        Public Property SystemSpan() As Integer
            Get
                Return mSystemSpan
            End Get
            Set(ByVal value As Integer)
                mSystemSpan = value
            End Set
        End Property
        Public Property SpanSelect() As Integer
            Get
                Return mSpanSelect
            End Get
            Set(ByVal value As Integer)
                mSpanSelect = value
            End Set
        End Property
        Public Property SystemAngSpan() As Integer
            Get
                Return mSystemAngSpan
            End Get
            Set(ByVal value As Integer)
                mSystemAngSpan = value
            End Set
        End Property
        Public Property AngSpanSelect() As Integer
            Get
                Return mAngSpanSelect
            End Get
            Set(ByVal value As Integer)
                mAngSpanSelect = value
            End Set
        End Property
        Public Property RvsTrqLimit() As Integer
            Get
                Return mRvsTrqLimit
            End Get
            Set(ByVal value As Integer)
                mRvsTrqLimit = value
            End Set
        End Property
        Public Property PreCalCheck() As Integer
            Get
                Return mPreCalCheck
            End Get
            Set(ByVal value As Integer)
                mPreCalCheck = value
            End Set
        End Property
        Public Property SafetyLevel() As Integer
            Get
                Return mSafetyLevel
            End Get
            Set(ByVal value As Integer)
                mSafetyLevel = value
            End Set
        End Property
        Public Property SafetyTime() As Integer
            Get
                Return mSafetyTime
            End Get
            Set(ByVal value As Integer)
                mSafetyTime = value
            End Set
        End Property
        Public Property ChContSelect() As Integer
            Get
                Return mChContSelect
            End Get
            Set(ByVal value As Integer)
                mChContSelect = value
            End Set
        End Property
        Public Property ScanerSelect() As Integer
            Get
                Return mScanerSelect
            End Get
            Set(ByVal value As Integer)
                mScanerSelect = value
            End Set
        End Property
        ''' <summary>
        ''' Any string is accepted, including Nothing or one shorter than 32 characters. The length
        ''' matters only when SetRegister cuts it into two 16-character pieces. For example, a
        ''' 20-character string passes here but makes the next WriteSysParam end with 0.
        ''' </summary>
        Public Property IdPosition() As String
            Get
                Return mIdPosition
            End Get
            Set(ByVal value As String)
                mIdPosition = value
            End Set
        End Property
        Public Property IdLock() As Integer
            Get
                Return mIdLock
            End Get
            Set(ByVal value As Integer)
                mIdLock = value
            End Set
        End Property
        Public Property Counter() As Integer
            Get
                Return mCounter
            End Get
            Set(ByVal value As Integer)
                mCounter = value
            End Set
        End Property
        Public Property TrcSample() As Integer
            Get
                Return mTrcSample
            End Get
            Set(ByVal value As Integer)
                mTrcSample = value
            End Set
        End Property
        Public Property TrcStartPoint() As Integer
            Get
                Return mTrcStartPoint
            End Get
            Set(ByVal value As Integer)
                mTrcStartPoint = value
            End Set
        End Property
        Public Property TrcOver() As Integer
            Get
                Return mTrcOver
            End Get
            Set(ByVal value As Integer)
                mTrcOver = value
            End Set
        End Property
        Public Property TrqRampGain() As Integer
            Get
                Return mTrqRampGain
            End Get
            Set(ByVal value As Integer)
                mTrqRampGain = value
            End Set
        End Property
        Public Property ToolCycleMonitor() As Integer
            Get
                Return mToolCycleMonitor
            End Get
            Set(ByVal value As Integer)
                mToolCycleMonitor = value
            End Set
        End Property
        Public Property STgOffDl() As Integer
            Get
                Return mSTgOffDl
            End Get
            Set(ByVal value As Integer)
                mSTgOffDl = value
            End Set
        End Property
        Public Property PlcDataLen() As Integer
            Get
                Return mPlcDataLen
            End Get
            Set(ByVal value As Integer)
                mPlcDataLen = value
            End Set
        End Property
        Public Property PlcStopBit() As Integer
            Get
                Return mPlcStopBit
            End Get
            Set(ByVal value As Integer)
                mPlcStopBit = value
            End Set
        End Property
        Public Property Pc2Select() As Integer
            Get
                Return mPc2Select
            End Get
            Set(ByVal value As Integer)
                mPc2Select = value
            End Set
        End Property
        Public Property Pc2Baudrate() As Integer
            Get
                Return mPc2Baudrate
            End Get
            Set(ByVal value As Integer)
                mPc2Baudrate = value
            End Set
        End Property
        Public Property Pc2Parity() As Integer
            Get
                Return mPc2Parity
            End Get
            Set(ByVal value As Integer)
                mPc2Parity = value
            End Set
        End Property
        Public Property Pc2DataLen() As Integer
            Get
                Return mPc2DataLen
            End Get
            Set(ByVal value As Integer)
                mPc2DataLen = value
            End Set
        End Property
        Public Property Pc2StopBit() As Integer
            Get
                Return mPc2StopBit
            End Get
            Set(ByVal value As Integer)
                mPc2StopBit = value
            End Set
        End Property
        Public Property Pc2DataOut() As Integer
            Get
                Return mPc2DataOut
            End Get
            Set(ByVal value As Integer)
                mPc2DataOut = value
            End Set
        End Property
        Public Property Pc1Select() As Integer
            Get
                Return mPc1Select
            End Get
            Set(ByVal value As Integer)
                mPc1Select = value
            End Set
        End Property
        Public Property Pc1Baudrate() As Integer
            Get
                Return mPc1Baudrate
            End Get
            Set(ByVal value As Integer)
                mPc1Baudrate = value
            End Set
        End Property
        Public Property Pc1Parity() As Integer
            Get
                Return mPc1Parity
            End Get
            Set(ByVal value As Integer)
                mPc1Parity = value
            End Set
        End Property
        Public Property Pc1DataLen() As Integer
            Get
                Return mPc1DataLen
            End Get
            Set(ByVal value As Integer)
                mPc1DataLen = value
            End Set
        End Property
        Public Property Pc1StopBit() As Integer
            Get
                Return mPc1StopBit
            End Get
            Set(ByVal value As Integer)
                mPc1StopBit = value
            End Set
        End Property
        Public Property TcpIpAddr1() As Integer
            Get
                Return mTcpIpAddr1
            End Get
            Set(ByVal value As Integer)
                ' Each of the twelve address, mask and gateway setters caps values above 255 at
                ' 255, so 300 is stored as 255. Values below 0 pass through unchanged and later
                ' make SetRegister return False at the UInt16 conversion. The constructor assigns
                ' the fields directly and skips this cap.
                If value > 255 Then value = 255
                mTcpIpAddr1 = value
            End Set
        End Property
        Public Property TcpIpAddr2() As Integer
            Get
                Return mTcpIpAddr2
            End Get
            Set(ByVal value As Integer)
                If value > 255 Then value = 255
                mTcpIpAddr2 = value
            End Set
        End Property
        Public Property TcpIpAddr3() As Integer
            Get
                Return mTcpIpAddr3
            End Get
            Set(ByVal value As Integer)
                If value > 255 Then value = 255
                mTcpIpAddr3 = value
            End Set
        End Property
        Public Property TcpIpAddr4() As Integer
            Get
                Return mTcpIpAddr4
            End Get
            Set(ByVal value As Integer)
                If value > 255 Then value = 255
                mTcpIpAddr4 = value
            End Set
        End Property
        Public Property TcpIpMask1() As Integer
            Get
                Return mTcpIpMask1
            End Get
            Set(ByVal value As Integer)
                If value > 255 Then value = 255
                mTcpIpMask1 = value
            End Set
        End Property
        Public Property TcpIpMask2() As Integer
            Get
                Return mTcpIpMask2
            End Get
            Set(ByVal value As Integer)
                If value > 255 Then value = 255
                mTcpIpMask2 = value
            End Set
        End Property
        Public Property TcpIpMask3() As Integer
            Get
                Return mTcpIpMask3
            End Get
            Set(ByVal value As Integer)
                If value > 255 Then value = 255
                mTcpIpMask3 = value
            End Set
        End Property
        Public Property TcpIpMask4() As Integer
            Get
                Return mTcpIpMask4
            End Get
            Set(ByVal value As Integer)
                If value > 255 Then value = 255
                mTcpIpMask4 = value
            End Set
        End Property
        Public Property TcpIpGateway1() As Integer
            Get
                Return mTcpIpGateway1
            End Get
            Set(ByVal value As Integer)
                If value > 255 Then value = 255
                mTcpIpGateway1 = value
            End Set
        End Property
        Public Property TcpIpGateway2() As Integer
            Get
                Return mTcpIpGateway2
            End Get
            Set(ByVal value As Integer)
                If value > 255 Then value = 255
                mTcpIpGateway2 = value
            End Set
        End Property
        Public Property TcpIpGateway3() As Integer
            Get
                Return mTcpIpGateway3
            End Get
            Set(ByVal value As Integer)
                If value > 255 Then value = 255
                mTcpIpGateway3 = value
            End Set
        End Property
        Public Property TcpIpGateway4() As Integer
            Get
                Return mTcpIpGateway4
            End Get
            Set(ByVal value As Integer)
                If value > 255 Then value = 255
                mTcpIpGateway4 = value
            End Set
        End Property
        Public Property TcpIpAliveTime() As Integer
            Get
                Return mTcpIpAliveTime
            End Get
            Set(ByVal value As Integer)
                mTcpIpAliveTime = value
            End Set
        End Property
        Public Property FieldType() As Integer
            Get
                Return mFieldType
            End Get
            Set(ByVal value As Integer)
                mFieldType = value
            End Set
        End Property
        Public Property FieldByteOrder() As Integer
            Get
                Return mFieldByteOrder
            End Get
            Set(ByVal value As Integer)
                mFieldByteOrder = value
            End Set
        End Property
        Public Property FieldInByteLen() As Integer
            Get
                Return mFieldInByteLen
            End Get
            Set(ByVal value As Integer)
                mFieldInByteLen = value
            End Set
        End Property
        Public Property FieldOutByteLen() As Integer
            Get
                Return mFieldOutByteLen
            End Get
            Set(ByVal value As Integer)
                mFieldOutByteLen = value
            End Set
        End Property
        Public Property Statictics() As Integer
            Get
                Return mStatictics
            End Get
            Set(ByVal value As Integer)
                mStatictics = value
            End Set
        End Property
        Public Property Multispindle() As Integer
            Get
                Return mMultispindle
            End Get
            Set(ByVal value As Integer)
                mMultispindle = value
            End Set
        End Property
        Public Property JudgeOutTime() As Integer
            Get
                Return mJudgeOutTime
            End Get
            Set(ByVal value As Integer)
                mJudgeOutTime = value
            End Set
        End Property
        Public Property BuzzerSelect() As Integer
            Get
                Return mBuzzerSelect
            End Get
            Set(ByVal value As Integer)
                mBuzzerSelect = value
            End Set
        End Property
        Public Property ToolRotationSwSelect() As Integer
            Get
                Return mToolRotationSwSelect
            End Get
            Set(ByVal value As Integer)
                mToolRotationSwSelect = value
            End Set
        End Property
        Public Property MltSyncTightning() As Integer
            Get
                Return mMltSyncTightning
            End Get
            Set(ByVal value As Integer)
                mMltSyncTightning = value
            End Set
        End Property
        Public Property MltSyncLoosening() As Integer
            Get
                Return mMltSyncLoosening
            End Get
            Set(ByVal value As Integer)
                mMltSyncLoosening = value
            End Set
        End Property
        Public Property MltSyncContinue() As Integer
            Get
                Return mMltSyncContinue
            End Get
            Set(ByVal value As Integer)
                mMltSyncContinue = value
            End Set
        End Property
        Public Property MltSyncTime() As Integer
            Get
                Return mMltSyncTime
            End Get
            Set(ByVal value As Integer)
                mMltSyncTime = value
            End Set
        End Property
        Public Property ToolSwSelect() As Integer
            Get
                Return mToolSwSelect
            End Get
            Set(ByVal value As Integer)
                mToolSwSelect = value
            End Set
        End Property
        Public Property TableSelect() As Integer
            Get
                Return mTableSelect
            End Get
            Set(ByVal value As Integer)
                mTableSelect = value
            End Set
        End Property
        Public Property Length1() As Integer
            Get
                Return mLength1
            End Get
            Set(ByVal value As Integer)
                mLength1 = value
            End Set
        End Property
        Public Property Length2() As Integer
            Get
                Return mLength2
            End Get
            Set(ByVal value As Integer)
                mLength2 = value
            End Set
        End Property
        Public Property Length2Offset() As Integer
            Get
                Return mLength2Offset
            End Get
            Set(ByVal value As Integer)
                mLength2Offset = value
            End Set
        End Property
        Public Property ArmType() As Integer
            Get
                Return mArmType
            End Get
            Set(ByVal value As Integer)
                mArmType = value
            End Set
        End Property
        Public Property XLead() As Integer
            Get
                Return mXLead
            End Get
            Set(ByVal value As Integer)
                mXLead = value
            End Set
        End Property
        Public Property YLead() As Integer
            Get
                Return mYLead
            End Get
            Set(ByVal value As Integer)
                mYLead = value
            End Set
        End Property
        Public Property ZLead() As Integer
            Get
                Return mZLead
            End Get
            Set(ByVal value As Integer)
                mZLead = value
            End Set
        End Property
        Public Property XPuls() As Integer
            Get
                Return mXPuls
            End Get
            Set(ByVal value As Integer)
                mXPuls = value
            End Set
        End Property
        Public Property YPuls() As Integer
            Get
                Return mYPuls
            End Get
            Set(ByVal value As Integer)
                mYPuls = value
            End Set
        End Property
        Public Property ZPuls() As Integer
            Get
                Return mZPuls
            End Get
            Set(ByVal value As Integer)
                mZPuls = value
            End Set
        End Property
        Public Property LengthX() As Integer
            Get
                Return mLengthX
            End Get
            Set(ByVal value As Integer)
                mLengthX = value
            End Set
        End Property
        Public Property LengthY() As Integer
            Get
                Return mLengthY
            End Get
            Set(ByVal value As Integer)
                mLengthY = value
            End Set
        End Property
        Public Property ToolCWLed() As Integer
            Get
                Return mToolCWLed
            End Get
            Set(ByVal value As Integer)
                mToolCWLed = value
            End Set
        End Property
        Public Property ToolCCWLed() As Integer
            Get
                Return mToolCCWLed
            End Get
            Set(ByVal value As Integer)
                mToolCCWLed = value
            End Set
        End Property
        Public Property SysErrorLed() As Integer
            Get
                Return mSysErrorLed
            End Get
            Set(ByVal value As Integer)
                mSysErrorLed = value
            End Set
        End Property
        Public Property ResetLed() As Integer
            Get
                Return mResetLed
            End Get
            Set(ByVal value As Integer)
                mResetLed = value
            End Set
        End Property
        Public Property OKLed() As Integer
            Get
                Return mOKLed
            End Get
            Set(ByVal value As Integer)
                mOKLed = value
            End Set
        End Property
        Public Property HighNGLed() As Integer
            Get
                Return mHighNGLed
            End Get
            Set(ByVal value As Integer)
                mHighNGLed = value
            End Set
        End Property
        Public Property LowNGLed() As Integer
            Get
                Return mLowNGLed
            End Get
            Set(ByVal value As Integer)
                mLowNGLed = value
            End Set
        End Property
        Public Property JobOKLed() As Integer
            Get
                Return mJobOKLed
            End Get
            Set(ByVal value As Integer)
                mJobOKLed = value
            End Set
        End Property
        Public Property JobNGLed() As Integer
            Get
                Return mJobNGLed
            End Get
            Set(ByVal value As Integer)
                mJobNGLed = value
            End Set
        End Property
        Public Property NxOKLed() As Integer
            Get
                Return mNxOKLed
            End Get
            Set(ByVal value As Integer)
                mNxOKLed = value
            End Set
        End Property
        Public Property NxNGLed() As Integer
            Get
                Return mNxNGLed
            End Get
            Set(ByVal value As Integer)
                mNxNGLed = value
            End Set
        End Property
        Public Property LockLed() As Integer
            Get
                Return mLockLed
            End Get
            Set(ByVal value As Integer)
                mLockLed = value
            End Set
        End Property
        Public Property ToolLockLed() As Integer
            Get
                Return mToolLockLed
            End Get
            Set(ByVal value As Integer)
                mToolLockLed = value
            End Set
        End Property
        Public Property ChInvalidLed() As Integer
            Get
                Return mChInvalidLed
            End Get
            Set(ByVal value As Integer)
                mChInvalidLed = value
            End Set
        End Property
        Public Property JobInvalidLed() As Integer
            Get
                Return mJobInvalidLed
            End Get
            Set(ByVal value As Integer)
                mJobInvalidLed = value
            End Set
        End Property
        Public Property IdInvalidLed() As Integer
            Get
                Return mIdInvalidLed
            End Get
            Set(ByVal value As Integer)
                mIdInvalidLed = value
            End Set
        End Property
        Public Property TightenInvalidLed() As Integer
            Get
                Return mTightenInvalidLed
            End Get
            Set(ByVal value As Integer)
                mTightenInvalidLed = value
            End Set
        End Property
        Public Property RevInvalidLed() As Integer
            Get
                Return mRevInvalidLed
            End Get
            Set(ByVal value As Integer)
                mRevInvalidLed = value
            End Set
        End Property
        Public Property PosInvalidLed() As Integer
            Get
                Return mPosInvalidLed
            End Get
            Set(ByVal value As Integer)
                mPosInvalidLed = value
            End Set
        End Property
        Public Property DvicenetMacID() As Integer
            Get
                Return mDvicenetMacID
            End Get
            Set(ByVal value As Integer)
                mDvicenetMacID = value
            End Set
        End Property
        Public Property DvicenetBaudrate() As Integer
            Get
                Return mDvicenetBaudrate
            End Get
            Set(ByVal value As Integer)
                mDvicenetBaudrate = value
            End Set
        End Property
        Public Property ProfibusNodeAddress() As Integer
            Get
                Return mProfibusNodeAddress
            End Get
            Set(ByVal value As Integer)
                mProfibusNodeAddress = value
            End Set
        End Property
        Public Property CCLinkStationNumber() As Integer
            Get
                Return mCCLinkStationNumber
            End Get
            Set(ByVal value As Integer)
                mCCLinkStationNumber = value
            End Set
        End Property
        Public Property CCLinkBaudRate() As Integer
            Get
                Return mCCLinkBaudRate
            End Get
            Set(ByVal value As Integer)
                mCCLinkBaudRate = value
            End Set
        End Property
        ''' <summary>
        ''' This is one register (index 140) held as a single Integer, not four octets. It gets none
        ''' of the 255 cap the TcpIp setters apply, so 300 is stored and sent as 300.
        ''' </summary>
        Public Property EthernetIPIPAddress() As Integer
            Get
                Return mEthernetIPIPAddress
            End Get
            Set(ByVal value As Integer)
                mEthernetIPIPAddress = value
            End Set
        End Property
        Public Property ToolLight() As Integer
            Get
                Return mToolLight
            End Get
            Set(ByVal value As Integer)
                mToolLight = value
            End Set
        End Property
        Public Property DisplayOffTime() As Integer
            Get
                Return mDisplayOffTime
            End Get
            Set(ByVal value As Integer)
                mDisplayOffTime = value
            End Set
        End Property
        Public Property PowerOffTime() As Integer
            Get
                Return mPowerOffTime
            End Get
            Set(ByVal value As Integer)
                mPowerOffTime = value
            End Set
        End Property
        Public Property BatteryAlarmLevel() As Integer
            Get
                Return mBatteryAlarmLevel
            End Get
            Set(ByVal value As Integer)
                mBatteryAlarmLevel = value
            End Set
        End Property
        Public Property BatteryErrorLevel() As Integer
            Get
                Return mBatteryErrorLevel
            End Get
            Set(ByVal value As Integer)
                mBatteryErrorLevel = value
            End Set
        End Property
        Public Property WirelessNotConnectLed() As Integer
            Get
                Return mWirelessNotConnectLed
            End Get
            Set(ByVal value As Integer)
                mWirelessNotConnectLed = value
            End Set
        End Property
        Public Property BatteryEmptyLed() As Integer
            Get
                Return mBatteryEmptyLed
            End Get
            Set(ByVal value As Integer)
                mBatteryEmptyLed = value
            End Set
        End Property
        Public Property SendingResultDataLed() As Integer
            Get
                Return mSendingResultDataLed
            End Get
            Set(ByVal value As Integer)
                mSendingResultDataLed = value
            End Set
        End Property
        Public Property BatteryAlarmLed() As Integer
            Get
                Return mBatteryAlarmLed
            End Get
            Set(ByVal value As Integer)
                mBatteryAlarmLed = value
            End Set
        End Property
        Public Property UpdatingParamLed() As Integer
            Get
                Return mUpdatingParamLed
            End Get
            Set(ByVal value As Integer)
                mUpdatingParamLed = value
            End Set
        End Property
        ''' <summary>
        ''' Stored as given. Whatever string is here becomes the BitString of register 224 on the
        ''' next SetRegister, so its format has to match what that register's BitString accepts.
        ''' </summary>
        Public Property WirelessChannel() As String
            Get
                Return mWirelessChannel
            End Get
            Set(ByVal value As String)
                mWirelessChannel = value
            End Set
        End Property
        Public Property WirelessTxPower() As Integer
            Get
                Return mWirelessTxPower
            End Get
            Set(ByVal value As Integer)
                mWirelessTxPower = value
            End Set
        End Property
        Public Property WirelessCommErrSel() As Integer
            Get
                Return mWirelessCommErrSel
            End Get
            Set(ByVal value As Integer)
                mWirelessCommErrSel = value
            End Set
        End Property
        ''' <summary>
        ''' Written into pData at &amp;HD018 by every SetRegister. A change here reaches the
        ''' controller only on the Lite or CordLess path, and only when the Emf01D018 write flag is
        ''' True.
        ''' </summary>
        Public Property SocketTrayNotReadyLed() As Integer
            Get
                Return mSocketTrayNotReadyLed
            End Get
            Set(ByVal value As Integer)
                mSocketTrayNotReadyLed = value
            End Set
        End Property
#End Region
        ''' <summary>
        ''' The register values are copied out of reg once. Later edits to this entity reach the
        ''' controller only through SetRegister. Any exception ends the copy silently. Every later
        ''' field then keeps its default, 0 for the numbers and Nothing for the two strings, and
        ''' nothing tells such an entity apart from one that really holds zeros.
        ''' </summary>
        Public Sub New(ByVal reg As modMbRegister)
            ' i stays 0 and is the first argument of every ExMF call, so all fields are read from
            ' the ExMF(0, n) entries. SetRegister uses the same 0, which keeps the read and the
            ' write-back on the same set of registers.
            Dim i As Integer = 0
            Try
                ' Each line casts the ExMF element to AbstractRegisterEntity and takes its Value.
                ' If the element is of some other type, the cast throws InvalidCastException, and
                ' the empty Catch then leaves this field and every later one at its default.
                mCodeAddr = CType(reg.ExMF(i, 0), modMbRegister.AbstractRegisterEntity).Value
                mUnit = CType(reg.ExMF(i, 1), modMbRegister.AbstractRegisterEntity).Value
                mExGearSelect = CType(reg.ExMF(i, 2), modMbRegister.AbstractRegisterEntity).Value
                mExGearRatio = CType(reg.ExMF(i, 3), modMbRegister.AbstractRegisterEntity).Value
                mSystemSpan = CType(reg.ExMF(i, 4), modMbRegister.AbstractRegisterEntity).Value
                mSpanSelect = CType(reg.ExMF(i, 5), modMbRegister.AbstractRegisterEntity).Value
                mSystemAngSpan = CType(reg.ExMF(i, 6), modMbRegister.AbstractRegisterEntity).Value
                mAngSpanSelect = CType(reg.ExMF(i, 7), modMbRegister.AbstractRegisterEntity).Value
                mRvsTrqLimit = CType(reg.ExMF(i, 8), modMbRegister.AbstractRegisterEntity).Value
                mPreCalCheck = CType(reg.ExMF(i, 9), modMbRegister.AbstractRegisterEntity).Value
                mSafetyLevel = CType(reg.ExMF(i, 10), modMbRegister.AbstractRegisterEntity).Value
                mSafetyTime = CType(reg.ExMF(i, 11), modMbRegister.AbstractRegisterEntity).Value
                mChContSelect = CType(reg.ExMF(i, 12), modMbRegister.AbstractRegisterEntity).Value
                mScanerSelect = CType(reg.ExMF(i, 13), modMbRegister.AbstractRegisterEntity).Value
                ' Starting from an empty string lets the loop append to it. If the loop fails
                ' after index 14, the field keeps only the first half, for example 16 of the 32
                ' characters SetRegister needs.
                mIdPosition = ""
                ' IdPosition is the BitString of register 14 followed by that of register 15.
                ' SetRegister splits it back at character 16.
                For j As Integer = 0 To 1
                    ' When each BitString is 16 characters long, this yields 32: register 14's
                    ' characters in positions 0..15 and register 15's in 16..31. That is exactly
                    ' the split SetRegister makes.
                    mIdPosition &= CType(reg.ExMF(i, 14 + j), modMbRegister.AbstractRegisterEntity).BitString
                Next
                ' IdLock is at index 63 and is read here out of address order. The index, not the
                ' line's position, decides which register a field maps to.
                mIdLock = CType(reg.ExMF(i, 63), modMbRegister.AbstractRegisterEntity).Value
                ' The numeric run picks up again at 16, after the two registers given to
                ' IdPosition, and continues without gaps to 62.
                mCounter = CType(reg.ExMF(i, 16), modMbRegister.AbstractRegisterEntity).Value
                mTrcSample = CType(reg.ExMF(i, 17), modMbRegister.AbstractRegisterEntity).Value
                mTrcStartPoint = CType(reg.ExMF(i, 18), modMbRegister.AbstractRegisterEntity).Value
                mTrcOver = CType(reg.ExMF(i, 19), modMbRegister.AbstractRegisterEntity).Value
                mTrqRampGain = CType(reg.ExMF(i, 20), modMbRegister.AbstractRegisterEntity).Value
                mToolCycleMonitor = CType(reg.ExMF(i, 21), modMbRegister.AbstractRegisterEntity).Value
                mSTgOffDl = CType(reg.ExMF(i, 22), modMbRegister.AbstractRegisterEntity).Value
                mPlcDataLen = CType(reg.ExMF(i, 23), modMbRegister.AbstractRegisterEntity).Value
                mPlcStopBit = CType(reg.ExMF(i, 24), modMbRegister.AbstractRegisterEntity).Value
                mPc2Select = CType(reg.ExMF(i, 25), modMbRegister.AbstractRegisterEntity).Value
                mPc2Baudrate = CType(reg.ExMF(i, 26), modMbRegister.AbstractRegisterEntity).Value
                mPc2Parity = CType(reg.ExMF(i, 27), modMbRegister.AbstractRegisterEntity).Value
                mPc2DataLen = CType(reg.ExMF(i, 28), modMbRegister.AbstractRegisterEntity).Value
                mPc2StopBit = CType(reg.ExMF(i, 29), modMbRegister.AbstractRegisterEntity).Value
                mPc2DataOut = CType(reg.ExMF(i, 30), modMbRegister.AbstractRegisterEntity).Value
                mPc1Select = CType(reg.ExMF(i, 31), modMbRegister.AbstractRegisterEntity).Value
                mPc1Baudrate = CType(reg.ExMF(i, 32), modMbRegister.AbstractRegisterEntity).Value
                mPc1Parity = CType(reg.ExMF(i, 33), modMbRegister.AbstractRegisterEntity).Value
                mPc1DataLen = CType(reg.ExMF(i, 34), modMbRegister.AbstractRegisterEntity).Value
                mPc1StopBit = CType(reg.ExMF(i, 35), modMbRegister.AbstractRegisterEntity).Value
                mTcpIpAddr1 = CType(reg.ExMF(i, 36), modMbRegister.AbstractRegisterEntity).Value
                mTcpIpAddr2 = CType(reg.ExMF(i, 37), modMbRegister.AbstractRegisterEntity).Value
                mTcpIpAddr3 = CType(reg.ExMF(i, 38), modMbRegister.AbstractRegisterEntity).Value
                mTcpIpAddr4 = CType(reg.ExMF(i, 39), modMbRegister.AbstractRegisterEntity).Value
                mTcpIpMask1 = CType(reg.ExMF(i, 40), modMbRegister.AbstractRegisterEntity).Value
                mTcpIpMask2 = CType(reg.ExMF(i, 41), modMbRegister.AbstractRegisterEntity).Value
                mTcpIpMask3 = CType(reg.ExMF(i, 42), modMbRegister.AbstractRegisterEntity).Value
                mTcpIpMask4 = CType(reg.ExMF(i, 43), modMbRegister.AbstractRegisterEntity).Value
                mTcpIpGateway1 = CType(reg.ExMF(i, 44), modMbRegister.AbstractRegisterEntity).Value
                mTcpIpGateway2 = CType(reg.ExMF(i, 45), modMbRegister.AbstractRegisterEntity).Value
                mTcpIpGateway3 = CType(reg.ExMF(i, 46), modMbRegister.AbstractRegisterEntity).Value
                mTcpIpGateway4 = CType(reg.ExMF(i, 47), modMbRegister.AbstractRegisterEntity).Value
                mTcpIpAliveTime = CType(reg.ExMF(i, 48), modMbRegister.AbstractRegisterEntity).Value
                mFieldType = CType(reg.ExMF(i, 49), modMbRegister.AbstractRegisterEntity).Value
                mFieldByteOrder = CType(reg.ExMF(i, 50), modMbRegister.AbstractRegisterEntity).Value
                mFieldInByteLen = CType(reg.ExMF(i, 51), modMbRegister.AbstractRegisterEntity).Value
                mFieldOutByteLen = CType(reg.ExMF(i, 52), modMbRegister.AbstractRegisterEntity).Value
                mStatictics = CType(reg.ExMF(i, 53), modMbRegister.AbstractRegisterEntity).Value
                mMultispindle = CType(reg.ExMF(i, 54), modMbRegister.AbstractRegisterEntity).Value
                mJudgeOutTime = CType(reg.ExMF(i, 55), modMbRegister.AbstractRegisterEntity).Value
                mBuzzerSelect = CType(reg.ExMF(i, 56), modMbRegister.AbstractRegisterEntity).Value
                mToolRotationSwSelect = CType(reg.ExMF(i, 57), modMbRegister.AbstractRegisterEntity).Value
                mMltSyncTightning = CType(reg.ExMF(i, 58), modMbRegister.AbstractRegisterEntity).Value
                mMltSyncLoosening = CType(reg.ExMF(i, 59), modMbRegister.AbstractRegisterEntity).Value
                mMltSyncContinue = CType(reg.ExMF(i, 60), modMbRegister.AbstractRegisterEntity).Value
                mMltSyncTime = CType(reg.ExMF(i, 61), modMbRegister.AbstractRegisterEntity).Value
                mToolSwSelect = CType(reg.ExMF(i, 62), modMbRegister.AbstractRegisterEntity).Value
                ' Index 64 follows the 63 already read for IdLock, so 0..68 are all covered once
                ' this line and the four after it run.
                mTableSelect = CType(reg.ExMF(i, 64), modMbRegister.AbstractRegisterEntity).Value
                mLength1 = CType(reg.ExMF(i, 65), modMbRegister.AbstractRegisterEntity).Value
                mLength2 = CType(reg.ExMF(i, 66), modMbRegister.AbstractRegisterEntity).Value
                mLength2Offset = CType(reg.ExMF(i, 67), modMbRegister.AbstractRegisterEntity).Value
                mArmType = CType(reg.ExMF(i, 68), modMbRegister.AbstractRegisterEntity).Value
                ' The run goes from 68 straight to 70. Neither this constructor nor SetRegister
                ' touches index 69, but it lies inside the 115-record block and is still read and
                ' sent with that block.
                mXLead = CType(reg.ExMF(i, 70), modMbRegister.AbstractRegisterEntity).Value
                mYLead = CType(reg.ExMF(i, 71), modMbRegister.AbstractRegisterEntity).Value
                mZLead = CType(reg.ExMF(i, 72), modMbRegister.AbstractRegisterEntity).Value
                mXPuls = CType(reg.ExMF(i, 73), modMbRegister.AbstractRegisterEntity).Value
                mYPuls = CType(reg.ExMF(i, 74), modMbRegister.AbstractRegisterEntity).Value
                mZPuls = CType(reg.ExMF(i, 75), modMbRegister.AbstractRegisterEntity).Value
                mLengthX = CType(reg.ExMF(i, 76), modMbRegister.AbstractRegisterEntity).Value
                mLengthY = CType(reg.ExMF(i, 77), modMbRegister.AbstractRegisterEntity).Value
                ' Indices 78..96 are the last run inside the first block. Indices 97..111 are read
                ' and sent with that block but map to no field here.
                mToolCWLed = CType(reg.ExMF(i, 78), modMbRegister.AbstractRegisterEntity).Value
                mToolCCWLed = CType(reg.ExMF(i, 79), modMbRegister.AbstractRegisterEntity).Value
                mSysErrorLed = CType(reg.ExMF(i, 80), modMbRegister.AbstractRegisterEntity).Value
                mResetLed = CType(reg.ExMF(i, 81), modMbRegister.AbstractRegisterEntity).Value
                mOKLed = CType(reg.ExMF(i, 82), modMbRegister.AbstractRegisterEntity).Value
                mHighNGLed = CType(reg.ExMF(i, 83), modMbRegister.AbstractRegisterEntity).Value
                mLowNGLed = CType(reg.ExMF(i, 84), modMbRegister.AbstractRegisterEntity).Value
                mJobOKLed = CType(reg.ExMF(i, 85), modMbRegister.AbstractRegisterEntity).Value
                mJobNGLed = CType(reg.ExMF(i, 86), modMbRegister.AbstractRegisterEntity).Value
                mNxOKLed = CType(reg.ExMF(i, 87), modMbRegister.AbstractRegisterEntity).Value
                mNxNGLed = CType(reg.ExMF(i, 88), modMbRegister.AbstractRegisterEntity).Value
                mLockLed = CType(reg.ExMF(i, 89), modMbRegister.AbstractRegisterEntity).Value
                mToolLockLed = CType(reg.ExMF(i, 90), modMbRegister.AbstractRegisterEntity).Value
                mChInvalidLed = CType(reg.ExMF(i, 91), modMbRegister.AbstractRegisterEntity).Value
                mJobInvalidLed = CType(reg.ExMF(i, 92), modMbRegister.AbstractRegisterEntity).Value
                mIdInvalidLed = CType(reg.ExMF(i, 93), modMbRegister.AbstractRegisterEntity).Value
                mTightenInvalidLed = CType(reg.ExMF(i, 94), modMbRegister.AbstractRegisterEntity).Value
                mRevInvalidLed = CType(reg.ExMF(i, 95), modMbRegister.AbstractRegisterEntity).Value
                mPosInvalidLed = CType(reg.ExMF(i, 96), modMbRegister.AbstractRegisterEntity).Value
                ' &HD018 (53272) lies outside the system block. ReadSysParam fetches it only when
                ' element Emf01D018 of the flag array passed to ReadExpandArea is True.
                mSocketTrayNotReadyLed = CType(reg.ExMF(i, &HD018), modMbRegister.AbstractRegisterEntity).Value
                ' Indices 128..140 are fetched only for Handy2000Lite and Handy2000CordLess, by
                ' the 16-record read at 128 that covers 128..143.
                mDvicenetMacID = CType(reg.ExMF(i, 128), modMbRegister.AbstractRegisterEntity).Value
                ' Indices 130, 131, 133..135 and 138, 139, 141..143 are part of the 16-record
                ' block at 128 but map to no field. Whatever pData holds there is sent back
                ' unchanged on the Lite and CordLess paths.
                mDvicenetBaudrate = CType(reg.ExMF(i, 129), modMbRegister.AbstractRegisterEntity).Value
                mProfibusNodeAddress = CType(reg.ExMF(i, 132), modMbRegister.AbstractRegisterEntity).Value
                mCCLinkStationNumber = CType(reg.ExMF(i, 136), modMbRegister.AbstractRegisterEntity).Value
                mCCLinkBaudRate = CType(reg.ExMF(i, 137), modMbRegister.AbstractRegisterEntity).Value
                mEthernetIPIPAddress = CType(reg.ExMF(i, 140), modMbRegister.AbstractRegisterEntity).Value
                ' ReadSysParam fetches 115, 116 and 120..124 only for Handy2000CordLess. Indices
                ' 112..114 also fall inside the first 115-record block (0..114), which is read for
                ' every type.
                mDisplayOffTime = CType(reg.ExMF(i, 112), modMbRegister.AbstractRegisterEntity).Value
                ' 112..114 are filled by the first block for every type. For CordLess, the
                ' 6-record read at 112 fetches them again later, and the constructor sees only the
                ' result of that later read.
                mPowerOffTime = CType(reg.ExMF(i, 113), modMbRegister.AbstractRegisterEntity).Value
                mBatteryAlarmLevel = CType(reg.ExMF(i, 114), modMbRegister.AbstractRegisterEntity).Value
                ' 115 is just past the first block, so for types other than CordLess this field
                ' comes from pData unrefreshed by the read.
                mBatteryErrorLevel = CType(reg.ExMF(i, 115), modMbRegister.AbstractRegisterEntity).Value
                mToolLight = CType(reg.ExMF(i, 116), modMbRegister.AbstractRegisterEntity).Value
                ' 120..124 come only from the CordLess 8-record read at 120. For other types they
                ' hold whatever pData already had.
                mWirelessNotConnectLed = CType(reg.ExMF(i, 120), modMbRegister.AbstractRegisterEntity).Value
                mBatteryEmptyLed = CType(reg.ExMF(i, 121), modMbRegister.AbstractRegisterEntity).Value
                mSendingResultDataLed = CType(reg.ExMF(i, 122), modMbRegister.AbstractRegisterEntity).Value
                mBatteryAlarmLed = CType(reg.ExMF(i, 123), modMbRegister.AbstractRegisterEntity).Value
                mUpdatingParamLed = CType(reg.ExMF(i, 124), modMbRegister.AbstractRegisterEntity).Value
                ' WirelessChannel is kept as the register's BitString rather than its Value, and
                ' SetRegister writes it back the same way.
                mWirelessChannel = CType(reg.ExMF(i, 224), modMbRegister.AbstractRegisterEntity).BitString
                ' 225 and 226 are in the 224..227 block that only CordLess reads. An exception on
                ' one of these last lines leaves only the remaining fields at their defaults.
                mWirelessTxPower = CType(reg.ExMF(i, 225), modMbRegister.AbstractRegisterEntity).Value
                mWirelessCommErrSel = CType(reg.ExMF(i, 226), modMbRegister.AbstractRegisterEntity).Value
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' レジスタに値を書き込む
        ''' </summary>
        ''' <param name="reg">レジスタ</param>
        ''' <returns>書込み成否</returns>
        Friend Function SetRegister(ByVal reg As modMbRegister) As Boolean
            ' Each field goes back to the same index the constructor reads it from, so a field
            ' added to one list must be added to the other at the same index. Index 69, 97..111
            ' and the other indices with no field are not touched here and keep whatever reg
            ' holds.
            Dim i As Integer = 0
            ' Any exception ends the copy and returns False. The registers assigned before the
            ' failing line keep their new values, so reg is then a mix of new and old. A field
            ' below 0 or above 65535 fails this way, because CType to UInt16 throws under VB's
            ' default overflow checking.
            Try
                ' Every numeric field goes through the same narrowing to UInt16. For example,
                ' 65535 is stored, while 65536 or -1 throws OverflowException, and the Catch turns
                ' that into False.
                CType(reg.ExMF(i, 0), modMbRegister.AbstractRegisterEntity).Value = CType(mCodeAddr, UInt16)
                CType(reg.ExMF(i, 1), modMbRegister.AbstractRegisterEntity).Value = CType(mUnit, UInt16)
                CType(reg.ExMF(i, 2), modMbRegister.AbstractRegisterEntity).Value = CType(mExGearSelect, UInt16)
                CType(reg.ExMF(i, 3), modMbRegister.AbstractRegisterEntity).Value = CType(mExGearRatio, UInt16)
                CType(reg.ExMF(i, 4), modMbRegister.AbstractRegisterEntity).Value = CType(mSystemSpan, UInt16)
                CType(reg.ExMF(i, 5), modMbRegister.AbstractRegisterEntity).Value = CType(mSpanSelect, UInt16)
                CType(reg.ExMF(i, 6), modMbRegister.AbstractRegisterEntity).Value = CType(mSystemAngSpan, UInt16)
                CType(reg.ExMF(i, 7), modMbRegister.AbstractRegisterEntity).Value = CType(mAngSpanSelect, UInt16)
                CType(reg.ExMF(i, 8), modMbRegister.AbstractRegisterEntity).Value = CType(mRvsTrqLimit, UInt16)
                CType(reg.ExMF(i, 9), modMbRegister.AbstractRegisterEntity).Value = CType(mPreCalCheck, UInt16)
                CType(reg.ExMF(i, 10), modMbRegister.AbstractRegisterEntity).Value = CType(mSafetyLevel, UInt16)
                CType(reg.ExMF(i, 11), modMbRegister.AbstractRegisterEntity).Value = CType(mSafetyTime, UInt16)
                CType(reg.ExMF(i, 12), modMbRegister.AbstractRegisterEntity).Value = CType(mChContSelect, UInt16)
                ' mScanerSelect at 13 is the last register set before the IdPosition split. A
                ' short IdPosition therefore fails with 0..13 already updated and nothing from 14
                ' onward.
                CType(reg.ExMF(i, 13), modMbRegister.AbstractRegisterEntity).Value = CType(mScanerSelect, UInt16)
                For j As Integer = 0 To 1
                    ' The two 16-character halves of IdPosition go to registers 14 and 15, so
                    ' IdPosition must hold at least 32 characters. A shorter string makes
                    ' Substring throw. The Catch then returns False, and by that point registers
                    ' 0..13 in reg already hold the new values.
                    CType(reg.ExMF(i, 14 + j), modMbRegister.AbstractRegisterEntity).BitString = mIdPosition.Substring(j * 16, 16)
                Next
                ' IdLock is written at 63 in the same out-of-order place the constructor reads it.
                ' This keeps the two lists aligned field by field, though the order of assignment
                ' has no effect on which index receives which value.
                CType(reg.ExMF(i, 63), modMbRegister.AbstractRegisterEntity).Value = CType(mIdLock, UInt16)
                ' 16..62 follow in order, matching the constructor's run for the same fields.
                CType(reg.ExMF(i, 16), modMbRegister.AbstractRegisterEntity).Value = CType(mCounter, UInt16)
                CType(reg.ExMF(i, 17), modMbRegister.AbstractRegisterEntity).Value = CType(mTrcSample, UInt16)
                CType(reg.ExMF(i, 18), modMbRegister.AbstractRegisterEntity).Value = CType(mTrcStartPoint, UInt16)
                CType(reg.ExMF(i, 19), modMbRegister.AbstractRegisterEntity).Value = CType(mTrcOver, UInt16)
                CType(reg.ExMF(i, 20), modMbRegister.AbstractRegisterEntity).Value = CType(mTrqRampGain, UInt16)
                CType(reg.ExMF(i, 21), modMbRegister.AbstractRegisterEntity).Value = CType(mToolCycleMonitor, UInt16)
                CType(reg.ExMF(i, 22), modMbRegister.AbstractRegisterEntity).Value = CType(mSTgOffDl, UInt16)
                CType(reg.ExMF(i, 23), modMbRegister.AbstractRegisterEntity).Value = CType(mPlcDataLen, UInt16)
                CType(reg.ExMF(i, 24), modMbRegister.AbstractRegisterEntity).Value = CType(mPlcStopBit, UInt16)
                CType(reg.ExMF(i, 25), modMbRegister.AbstractRegisterEntity).Value = CType(mPc2Select, UInt16)
                CType(reg.ExMF(i, 26), modMbRegister.AbstractRegisterEntity).Value = CType(mPc2Baudrate, UInt16)
                CType(reg.ExMF(i, 27), modMbRegister.AbstractRegisterEntity).Value = CType(mPc2Parity, UInt16)
                CType(reg.ExMF(i, 28), modMbRegister.AbstractRegisterEntity).Value = CType(mPc2DataLen, UInt16)
                CType(reg.ExMF(i, 29), modMbRegister.AbstractRegisterEntity).Value = CType(mPc2StopBit, UInt16)
                CType(reg.ExMF(i, 30), modMbRegister.AbstractRegisterEntity).Value = CType(mPc2DataOut, UInt16)
                CType(reg.ExMF(i, 31), modMbRegister.AbstractRegisterEntity).Value = CType(mPc1Select, UInt16)
                CType(reg.ExMF(i, 32), modMbRegister.AbstractRegisterEntity).Value = CType(mPc1Baudrate, UInt16)
                CType(reg.ExMF(i, 33), modMbRegister.AbstractRegisterEntity).Value = CType(mPc1Parity, UInt16)
                CType(reg.ExMF(i, 34), modMbRegister.AbstractRegisterEntity).Value = CType(mPc1DataLen, UInt16)
                CType(reg.ExMF(i, 35), modMbRegister.AbstractRegisterEntity).Value = CType(mPc1StopBit, UInt16)
                CType(reg.ExMF(i, 36), modMbRegister.AbstractRegisterEntity).Value = CType(mTcpIpAddr1, UInt16)
                CType(reg.ExMF(i, 37), modMbRegister.AbstractRegisterEntity).Value = CType(mTcpIpAddr2, UInt16)
                CType(reg.ExMF(i, 38), modMbRegister.AbstractRegisterEntity).Value = CType(mTcpIpAddr3, UInt16)
                CType(reg.ExMF(i, 39), modMbRegister.AbstractRegisterEntity).Value = CType(mTcpIpAddr4, UInt16)
                CType(reg.ExMF(i, 40), modMbRegister.AbstractRegisterEntity).Value = CType(mTcpIpMask1, UInt16)
                CType(reg.ExMF(i, 41), modMbRegister.AbstractRegisterEntity).Value = CType(mTcpIpMask2, UInt16)
                CType(reg.ExMF(i, 42), modMbRegister.AbstractRegisterEntity).Value = CType(mTcpIpMask3, UInt16)
                CType(reg.ExMF(i, 43), modMbRegister.AbstractRegisterEntity).Value = CType(mTcpIpMask4, UInt16)
                CType(reg.ExMF(i, 44), modMbRegister.AbstractRegisterEntity).Value = CType(mTcpIpGateway1, UInt16)
                CType(reg.ExMF(i, 45), modMbRegister.AbstractRegisterEntity).Value = CType(mTcpIpGateway2, UInt16)
                CType(reg.ExMF(i, 46), modMbRegister.AbstractRegisterEntity).Value = CType(mTcpIpGateway3, UInt16)
                CType(reg.ExMF(i, 47), modMbRegister.AbstractRegisterEntity).Value = CType(mTcpIpGateway4, UInt16)
                CType(reg.ExMF(i, 48), modMbRegister.AbstractRegisterEntity).Value = CType(mTcpIpAliveTime, UInt16)
                CType(reg.ExMF(i, 49), modMbRegister.AbstractRegisterEntity).Value = CType(mFieldType, UInt16)
                CType(reg.ExMF(i, 50), modMbRegister.AbstractRegisterEntity).Value = CType(mFieldByteOrder, UInt16)
                CType(reg.ExMF(i, 51), modMbRegister.AbstractRegisterEntity).Value = CType(mFieldInByteLen, UInt16)
                CType(reg.ExMF(i, 52), modMbRegister.AbstractRegisterEntity).Value = CType(mFieldOutByteLen, UInt16)
                CType(reg.ExMF(i, 53), modMbRegister.AbstractRegisterEntity).Value = CType(mStatictics, UInt16)
                CType(reg.ExMF(i, 54), modMbRegister.AbstractRegisterEntity).Value = CType(mMultispindle, UInt16)
                CType(reg.ExMF(i, 55), modMbRegister.AbstractRegisterEntity).Value = CType(mJudgeOutTime, UInt16)
                CType(reg.ExMF(i, 56), modMbRegister.AbstractRegisterEntity).Value = CType(mBuzzerSelect, UInt16)
                CType(reg.ExMF(i, 57), modMbRegister.AbstractRegisterEntity).Value = CType(mToolRotationSwSelect, UInt16)
                CType(reg.ExMF(i, 58), modMbRegister.AbstractRegisterEntity).Value = CType(mMltSyncTightning, UInt16)
                CType(reg.ExMF(i, 59), modMbRegister.AbstractRegisterEntity).Value = CType(mMltSyncLoosening, UInt16)
                CType(reg.ExMF(i, 60), modMbRegister.AbstractRegisterEntity).Value = CType(mMltSyncContinue, UInt16)
                CType(reg.ExMF(i, 61), modMbRegister.AbstractRegisterEntity).Value = CType(mMltSyncTime, UInt16)
                CType(reg.ExMF(i, 62), modMbRegister.AbstractRegisterEntity).Value = CType(mToolSwSelect, UInt16)
                ' 64..68 and then 70..77. Index 69 is not assigned, so its old content in pData is
                ' what the 115-record write sends.
                CType(reg.ExMF(i, 64), modMbRegister.AbstractRegisterEntity).Value = CType(mTableSelect, UInt16)
                CType(reg.ExMF(i, 65), modMbRegister.AbstractRegisterEntity).Value = CType(mLength1, UInt16)
                CType(reg.ExMF(i, 66), modMbRegister.AbstractRegisterEntity).Value = CType(mLength2, UInt16)
                CType(reg.ExMF(i, 67), modMbRegister.AbstractRegisterEntity).Value = CType(mLength2Offset, UInt16)
                CType(reg.ExMF(i, 68), modMbRegister.AbstractRegisterEntity).Value = CType(mArmType, UInt16)
                CType(reg.ExMF(i, 70), modMbRegister.AbstractRegisterEntity).Value = CType(mXLead, UInt16)
                CType(reg.ExMF(i, 71), modMbRegister.AbstractRegisterEntity).Value = CType(mYLead, UInt16)
                CType(reg.ExMF(i, 72), modMbRegister.AbstractRegisterEntity).Value = CType(mZLead, UInt16)
                CType(reg.ExMF(i, 73), modMbRegister.AbstractRegisterEntity).Value = CType(mXPuls, UInt16)
                CType(reg.ExMF(i, 74), modMbRegister.AbstractRegisterEntity).Value = CType(mYPuls, UInt16)
                CType(reg.ExMF(i, 75), modMbRegister.AbstractRegisterEntity).Value = CType(mZPuls, UInt16)
                CType(reg.ExMF(i, 76), modMbRegister.AbstractRegisterEntity).Value = CType(mLengthX, UInt16)
                CType(reg.ExMF(i, 77), modMbRegister.AbstractRegisterEntity).Value = CType(mLengthY, UInt16)
                CType(reg.ExMF(i, 78), modMbRegister.AbstractRegisterEntity).Value = CType(mToolCWLed, UInt16)
                CType(reg.ExMF(i, 79), modMbRegister.AbstractRegisterEntity).Value = CType(mToolCCWLed, UInt16)
                CType(reg.ExMF(i, 80), modMbRegister.AbstractRegisterEntity).Value = CType(mSysErrorLed, UInt16)
                CType(reg.ExMF(i, 81), modMbRegister.AbstractRegisterEntity).Value = CType(mResetLed, UInt16)
                CType(reg.ExMF(i, 82), modMbRegister.AbstractRegisterEntity).Value = CType(mOKLed, UInt16)
                CType(reg.ExMF(i, 83), modMbRegister.AbstractRegisterEntity).Value = CType(mHighNGLed, UInt16)
                CType(reg.ExMF(i, 84), modMbRegister.AbstractRegisterEntity).Value = CType(mLowNGLed, UInt16)
                CType(reg.ExMF(i, 85), modMbRegister.AbstractRegisterEntity).Value = CType(mJobOKLed, UInt16)
                CType(reg.ExMF(i, 86), modMbRegister.AbstractRegisterEntity).Value = CType(mJobNGLed, UInt16)
                CType(reg.ExMF(i, 87), modMbRegister.AbstractRegisterEntity).Value = CType(mNxOKLed, UInt16)
                CType(reg.ExMF(i, 88), modMbRegister.AbstractRegisterEntity).Value = CType(mNxNGLed, UInt16)
                CType(reg.ExMF(i, 89), modMbRegister.AbstractRegisterEntity).Value = CType(mLockLed, UInt16)
                CType(reg.ExMF(i, 90), modMbRegister.AbstractRegisterEntity).Value = CType(mToolLockLed, UInt16)
                CType(reg.ExMF(i, 91), modMbRegister.AbstractRegisterEntity).Value = CType(mChInvalidLed, UInt16)
                CType(reg.ExMF(i, 92), modMbRegister.AbstractRegisterEntity).Value = CType(mJobInvalidLed, UInt16)
                CType(reg.ExMF(i, 93), modMbRegister.AbstractRegisterEntity).Value = CType(mIdInvalidLed, UInt16)
                CType(reg.ExMF(i, 94), modMbRegister.AbstractRegisterEntity).Value = CType(mTightenInvalidLed, UInt16)
                CType(reg.ExMF(i, 95), modMbRegister.AbstractRegisterEntity).Value = CType(mRevInvalidLed, UInt16)
                CType(reg.ExMF(i, 96), modMbRegister.AbstractRegisterEntity).Value = CType(mPosInvalidLed, UInt16)
                ' This fills &HD018 in reg for every controller type. WriteSysParam sends it only
                ' for Lite and CordLess, and only when the Emf01D018 write flag is True.
                CType(reg.ExMF(i, &HD018), modMbRegister.AbstractRegisterEntity).Value = CType(mSocketTrayNotReadyLed, UInt16)
                ' The fieldbus indices are filled in pData for every type. Only the Lite and
                ' CordLess paths then send the 16-record block at 128, so for other types these
                ' assignments never reach the controller.
                CType(reg.ExMF(i, 128), modMbRegister.AbstractRegisterEntity).Value = CType(mDvicenetMacID, UInt16)
                CType(reg.ExMF(i, 129), modMbRegister.AbstractRegisterEntity).Value = CType(mDvicenetBaudrate, UInt16)
                CType(reg.ExMF(i, 132), modMbRegister.AbstractRegisterEntity).Value = CType(mProfibusNodeAddress, UInt16)
                CType(reg.ExMF(i, 136), modMbRegister.AbstractRegisterEntity).Value = CType(mCCLinkStationNumber, UInt16)
                CType(reg.ExMF(i, 137), modMbRegister.AbstractRegisterEntity).Value = CType(mCCLinkBaudRate, UInt16)
                CType(reg.ExMF(i, 140), modMbRegister.AbstractRegisterEntity).Value = CType(mEthernetIPIPAddress, UInt16)
                ' 112..114 are inside the first block. They are sent on every path except Ver 3 or
                ' lower, which stops at index 63.
                CType(reg.ExMF(i, 112), modMbRegister.AbstractRegisterEntity).Value = CType(mDisplayOffTime, UInt16)
                CType(reg.ExMF(i, 113), modMbRegister.AbstractRegisterEntity).Value = CType(mPowerOffTime, UInt16)
                CType(reg.ExMF(i, 114), modMbRegister.AbstractRegisterEntity).Value = CType(mBatteryAlarmLevel, UInt16)
                ' 115 and 116 lie just past the first block, so only the CordLess 6-record write
                ' at 112 sends them. On the Lite and Ver 4 or higher paths they stay in pData.
                CType(reg.ExMF(i, 115), modMbRegister.AbstractRegisterEntity).Value = CType(mBatteryErrorLevel, UInt16)
                CType(reg.ExMF(i, 116), modMbRegister.AbstractRegisterEntity).Value = CType(mToolLight, UInt16)
                ' 120..124 are sent only by the CordLess 8-record write at 120.
                CType(reg.ExMF(i, 120), modMbRegister.AbstractRegisterEntity).Value = CType(mWirelessNotConnectLed, UInt16)
                CType(reg.ExMF(i, 121), modMbRegister.AbstractRegisterEntity).Value = CType(mBatteryEmptyLed, UInt16)
                CType(reg.ExMF(i, 122), modMbRegister.AbstractRegisterEntity).Value = CType(mSendingResultDataLed, UInt16)
                CType(reg.ExMF(i, 123), modMbRegister.AbstractRegisterEntity).Value = CType(mBatteryAlarmLed, UInt16)
                CType(reg.ExMF(i, 124), modMbRegister.AbstractRegisterEntity).Value = CType(mUpdatingParamLed, UInt16)
                ' The string is passed to the BitString setter as it is, so a Nothing or badly
                ' formed mWirelessChannel fails here or in that setter. Any exception still ends
                ' in False.
                CType(reg.ExMF(i, 224), modMbRegister.AbstractRegisterEntity).BitString = mWirelessChannel
                ' 225 and 226, like 224, go out only with the CordLess 4-record block.
                CType(reg.ExMF(i, 225), modMbRegister.AbstractRegisterEntity).Value = CType(mWirelessTxPower, UInt16)
                CType(reg.ExMF(i, 226), modMbRegister.AbstractRegisterEntity).Value = CType(mWirelessCommErrSel, UInt16)
                ' Reached only if every assignment above succeeded. The caller then decides which
                ' of these indices to send, based on the controller type and Ver.
                Return True
            Catch ex As Exception
                ' The exception is discarded, so the caller gets False with no hint of which field
                ' or index caused it.
                Return False
            End Try
        End Function
    End Class
    ''' <summary>
    ''' 拡張エリアアドレス
    ''' </summary>
    Public Enum enmExpandArea
        ''' <summary>
        ''' Used as the index into the bReadExpandArea and bWriteExpandArea arrays. Emf01D018 is
        ''' element 0 and selects the 8-record block &amp;HD018..&amp;HD01F in file 0.
        ''' </summary>
        Emf01D018
        ''' <summary>
        ''' Follows the last area, and nothing here indexes with it.
        ''' </summary>
        DefEnd
    End Enum
    ''' <summary>
    ''' システムパラメータ読み込み
    ''' </summary>
    ''' <param name="id">局番</param>
    ''' <returns>1:成功 0:失敗</returns>
    Public Function ReadSysParam(ByVal id As Integer, _
                                 ByVal ControllerType As Hnr2K.mbHnr2K.Enum_ControllerType, _
                                 Optional ByVal bReadExpandArea() As Boolean = Nothing) As Integer
        ' Returns 1 on success and 0 on any failure, because Exit Function leaves the function's
        ' own return value at 0. pSysParam and pID change only on the success path, so after a
        ' failure Item still returns the previous read.
        Dim iRet As Integer = 0
        ' Reused as the expected record count for each block in turn: 115, then 16, then 6, 8 and
        ' 4 as the type requires.
        Dim iRcdNum As Integer
        ' Receives the result of the coil wait. Only 1 lets the read continue.
        Dim iRet2 As Integer

        '書込み中なら待つ
        iRet2 = Me.WaitCoilFlagOff(id, 243)
        ' A wait that does not return 1 ends the read before any record is requested.
        If iRet2 <> 1 Then
            ' The text is the same as the one WriteSysParam uses for a busy coil 243, but this one
            ' adds the station number.
            LogMessage = "While writing from a different. : id=" & id.ToString
            Exit Function
        End If

        ' 115 records from file 0 at address 0 cover indices 0..114 for every controller type. No
        ' Ver is taken here, so older types are read as 115 records even when WriteSysParam sends
        ' them only 63 or 64.
        iRcdNum = 115
        ' The arguments are station, file number, start address and record count. This is the same
        ' order ReadExpandAreaBody passes them and WriteExtMemFileMulti takes them, and the
        ' returned count is compared with the request.
        Dim iNum As Integer = pMbHnr.ReadExtMemFileMulti(id, 0, 0, iRcdNum)
        ' A count short of the request counts as failure, and there is no retry.
        If iNum <> iRcdNum Then
            ' No pData block has been confirmed at this point, and pSysParam and pID keep the
            ' values from any earlier read.
            LogMessage = "Fails to System Parameter read. : id=" & id.ToString
            Exit Function
        End If

        ' The fieldbus block 128..143 (16 records) is read only for Lite and CordLess.
        If ControllerType = mbHnr2K.Enum_ControllerType.Handy2000Lite Or ControllerType = mbHnr2K.Enum_ControllerType.Handy2000CordLess Then
            iRcdNum = 16
            ' Reads 16 records starting at 128, that is 128..143, which covers all six fieldbus
            ' fields.
            iNum = pMbHnr.ReadExtMemFileMulti(id, 0, 128, iRcdNum)
            If iNum <> iRcdNum Then
                ' A failure here comes after the first block was read, so pData may already hold
                ' the new 0..114 values while the cached entity stays as before.
                LogMessage = "Fails to Handy2000Lite System Parameter read. : id=" & id.ToString
                Exit Function
            End If
        End If

        ' CordLess adds three blocks: 112..117 (6 records), 120..127 (8) and 224..227 (4).
        ' Registers 112..114 were already in the first block and are read twice.
        If ControllerType = mbHnr2K.Enum_ControllerType.Handy2000CordLess Then
            iRcdNum = 6
            ' The CordLess blocks are read in address order: 112, then 120, then 224. A failure at
            ' any of them ends the call with the blocks before it already read.
            iNum = pMbHnr.ReadExtMemFileMulti(id, 0, 112, iRcdNum)
            If iNum <> iRcdNum Then
                LogMessage = "Fails to Handy2000CordLess System Parameter read (1). : id=" & id.ToString
                Exit Function
            End If
            iRcdNum = 8
            ' 8 records from 120 cover 120..127, of which only 120..124 map to fields.
            iNum = pMbHnr.ReadExtMemFileMulti(id, 0, 120, iRcdNum)
            If iNum <> iRcdNum Then
                LogMessage = "Fails to Handy2000CordLess System Parameter read (2). : id=" & id.ToString
                Exit Function
            End If
            iRcdNum = 4
            ' 4 records from 224 cover 224..227. The entity uses 224, 225 and 226.
            iNum = pMbHnr.ReadExtMemFileMulti(id, 0, 224, iRcdNum)
            If iNum <> iRcdNum Then
                LogMessage = "Fails to Handy2000CordLess System Parameter read (3). : id=" & id.ToString
                Exit Function
            End If
        End If

        ' A Nothing array skips the extended area. When the area read fails, ReadExpandAreaBody
        ' has already set LogMessage.
        If Me.ReadExpandArea(id, bReadExpandArea) <> 1 Then
            ' A failed extended read aborts the whole call even when every system block succeeded,
            ' so nothing from this call is cached.
            Exit Function
        End If

        ' The entity copies the values out of pData at this point, so this line must follow every
        ' read above it.
        pSysParam = New SysParamEntity(pData)

        ' pID keeps the station this entity came from. Writes go to it until another read
        ' succeeds.
        pID = id
        ' The only place the result becomes 1. Every earlier exit leaves it at 0.
        iRet = 1
        Return iRet
    End Function
    ''' <summary>
    ''' 拡張エリア読み込み
    ''' </summary>
    ''' <param name="id">局番</param>
    ''' <returns>1:成功 0:失敗</returns>
    Public Function ReadExpandArea(ByVal id As Integer, _
                                 ByVal bReadExpandArea() As Boolean) As Integer
        ' A Nothing array means no extended area is wanted, and that counts as success. Otherwise
        ' the array needs an element at Emf01D018.
        If bReadExpandArea Is Nothing Then Return 1
        ' &HD018..&HD01F in file 0 is 8 records, and only &HD018 maps to a field of the entity.
        If Me.ReadExpandAreaBody(id, bReadExpandArea(enmExpandArea.Emf01D018), 0, &HD018, &HD01F) <> 1 Then
            ' Any result from ReadExpandAreaBody other than 1 collapses to 0. LogMessage was set
            ' there only when the transfer itself came back short.
            Return 0
        End If
        ' Also reached when the flag is False, because ReadExpandAreaBody returns 1 without
        ' reading.
        Return 1
    End Function
    ''' <summary>
    ''' 拡張エリア読み込み本体
    ''' </summary>
    ''' <param name="id">局番</param>
    ''' <returns>1:成功 0:失敗</returns>
    Public Function ReadExpandAreaBody(ByVal id As Integer, _
                                       ByVal bReadExpandArea As Boolean, _
                                       ByVal FileNo As Integer, _
                                       ByVal StartAddress As Integer, _
                                       ByVal EndAddress As Integer) As Integer
        ' A False flag skips the read and reports success.
        If bReadExpandArea = False Then Return 1
        ' The range is inclusive, so &HD01F - &HD018 + 1 = 8 records.
        Dim iRcdNum As Integer = EndAddress - StartAddress + 1
        ' This uses the id passed in, not pID. Unlike the write side, the extended area can be
        ' read before any ReadSysParam has succeeded.
        Dim iNum As Integer = pMbHnr.ReadExtMemFileMulti(id, FileNo, StartAddress, iRcdNum)
        ' A count short of the request counts as failure. For example, 7 of the expected 8 records
        ' returns 0.
        If iNum <> iRcdNum Then
            LogMessage = "Fails to Read System Parameter : id=" & id.ToString _
             & " FileNo:" & FileNo.ToString _
             & " StartAddress:" & StartAddress.ToString
            ' Only the station, file and start address go into the message, not the record count.
            Return 0
        End If
        Return 1
    End Function
    ''' <summary>
    ''' システムパラメータ取得
    ''' </summary>
    ''' <returns>読み込んだシステムパラメータ</returns>
    Public Function Item() As SysParamEntity
        ' Returns Nothing until the first successful ReadSysParam. It returns the cached entity
        ' itself, so edits made through it are what WriteSysParam later sends.
        Item = pSysParam
    End Function
    ''' <summary>
    ''' システムパラメータ書込み
    ''' </summary>
    ''' <param name="Ver">ハンドリバージョン</param>
    ''' <returns>1:成功 1以外:失敗</returns>
    Public Function WriteSysParam(ByVal Ver As Integer, _
                                  ByVal ControllerType As Hnr2K.mbHnr2K.Enum_ControllerType, _
                                  ByVal bWriteExpandArea() As Boolean, _
                                  Optional ByVal writeFlash As Boolean = True) As Integer

        ' Results are 1 for success, -3 when no read has been done, CheckFastenExecFlag's own code
        ' when that is not 1, and 0 for every other failure. Return False also yields 0 in this
        ' Integer function. If SetRegister returns False, nothing is sent and the result stays 0
        ' without a LogMessage.
        WriteSysParam = 0
        ' pID and pSysParam are set together, so passing this check also means pSysParam is not
        ' Nothing.
        If pID = -1 Then
            ' MakeLogMsg records the type name, the method signature and a tag. LogMessage is left
            ' unchanged on this path.
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "NOT_READ")
            ' -3 is the only negative code this method makes itself. It is returned before any
            ' coil or register is touched.
            Return -3
        End If
        Dim iRet As Integer

        ' Any result other than 1 is passed back unchanged, so the caller can tell this refusal
        ' apart from a transfer failure.
        iRet = Me.CheckFastenExecFlag(pID, False)
        ' This is checked against pID, the station of the last read, not a station passed by the
        ' caller.
        If iRet <> 1 Then
            ' The LogMessage text is the same for every non-1 code. The code itself appears only
            ' in the MakeLogMsg entry.
            LogMessage = "During the tightening error."
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & iRet.ToString)
            Return iRet
        End If
        ' WriteSysParam does not wait after setting coil 243 itself. This wait is what orders one
        ' write after the flash write of the last one.
        iRet = Me.WaitCoilFlagOff(pID, 243)
        ' No lock coil is set around this write, unlike InitSysParam, which sets COIL_LOCK before
        ' its requests.
        If iRet <> 1 Then
            LogMessage = "While writing from a different."
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_SYS_PARAM")
            ' pData has not been filled from the entity at this point, so nothing has been changed
            ' or sent.
            Return False
        End If
        ' Handy2000Lite sends 0..114, then 128..143, then the extended area, then sets the flash
        ' coil. Each step runs only if the one before it succeeded.
        If ControllerType = mbHnr2K.Enum_ControllerType.Handy2000Lite Then
            ' This uses And, not AndAlso, so SetRegister always runs and fills pData before the
            ' check is decided.
            If pID >= 0 And pSysParam.SetRegister(pData) Then
                Dim RcdNum As Integer
                Dim r As Boolean
                RcdNum = 115
                ' Sends indices 0..114 of pData from file 0 at address 0. The Lite path does not
                ' send 115, 116 or the 120, 224 blocks, so changes to those fields stay in pData.
                r = pMbHnr.WriteExtMemFileMulti(pID, 0, 0, RcdNum)
                If r = True Then
                    RcdNum = 16
                    ' The 16-record block at 128 carries the fieldbus fields. It is sent only
                    ' after the first block succeeded.
                    r = pMbHnr.WriteExtMemFileMulti(pID, 0, 128, RcdNum)
                    If r = True Then

                        '拡張エリア書込み処理
                        If Me.WriteExpandArea(bWriteExpandArea) = 1 Then
                            ' With writeFlash False the values are sent but coil 243 is not set,
                            ' and the result is still 1.
                            If writeFlash = True Then
                                ' Setting coil 243 requests the flash write. The method returns
                                ' without waiting for the coil to clear.
                                If Me.WriteCoilFlagOn(pID, 243) <> 1 Then
                                    ' The register blocks were already sent at this point. Only
                                    ' the flash request failed.
                                    LogMessage = "Fails to System Parameter coil write."
                                    Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_SYS_PARAM")
                                    Return 0
                                End If
                            End If
                            ' Setting the function name instead of using Return lets control fall
                            ' through to End Function with 1.
                            WriteSysParam = 1
                        Else
                            ' A failed extended-area write returns 0 after 0..114 and 128..143
                            ' were already sent, with no flash coil set.
                            Return False
                        End If

                    Else
                        ' The second block failed after the first one was sent. The extended area
                        ' and the flash coil are skipped.
                        LogMessage = "Fails to System Parameter write.(Handy2000Lite Fieldbus Area)"
                        Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF1_S_PRM_DVICENET_MACID")
                        Return False
                    End If

                Else
                    ' Nothing has been sent for this call. The result is 0, from Return False.
                    LogMessage = "Fails to System Parameter write.(Handy2000Lite)"
                    Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF1_S_PRM_00_CODE_ADDRESS")
                    Return False
                End If
            End If
        ElseIf ControllerType = mbHnr2K.Enum_ControllerType.Handy2000CordLess Then
            ' Handy2000CordLess sends five blocks in this order: 0..114 (115 records), 128..143
            ' (16), 112..117 (6), 120..127 (8) and 224..227 (4). The 6-record block sends 112..114
            ' a second time. A failure at any block returns 0 with the earlier blocks already sent
            ' and no flash coil set.
            If pID >= 0 And pSysParam.SetRegister(pData) Then
                Dim RcdNum As Integer
                Dim r As Boolean
                RcdNum = 115
                ' The CordLess checks use <> True with an early Return, so each block runs only
                ' after every earlier block succeeded, in the same order as on the Lite path.
                r = pMbHnr.WriteExtMemFileMulti(pID, 0, 0, RcdNum)
                If r <> True Then
                    LogMessage = "Fails to System Parameter write.(Handy2000CordLess)"
                    Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF1_S_PRM_00_CODE_ADDRESS")
                    Return False
                End If

                RcdNum = 16
                ' The same fieldbus block as on the Lite path: 128..143.
                r = pMbHnr.WriteExtMemFileMulti(pID, 0, 128, RcdNum)
                If r <> True Then
                    LogMessage = "Fails to System Parameter write.(Handy2000CordLess Fieldbus Area)"
                    Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF1_S_PRM_DVICENET_MACID")
                    Return False
                End If

                RcdNum = 6
                ' Sends 112..117. 117 has no field in the entity, so it goes out with whatever
                ' pData holds at that index.
                r = pMbHnr.WriteExtMemFileMulti(pID, 0, 112, RcdNum)
                If r <> True Then
                    LogMessage = "Fails to System Parameter write.(Handy2000CordLess DISPLAY_OFF_TIME Area)"
                    Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF1_S_PRM_DISPLAY_OFF_TIME")
                    Return False
                End If
                RcdNum = 8
                ' Sends 120..127. 125..127 have no field and are sent as they stand in pData.
                r = pMbHnr.WriteExtMemFileMulti(pID, 0, 120, RcdNum)
                If r <> True Then
                    LogMessage = "Fails to System Parameter write.(Handy2000CordLess WIRELESS_NOT_CONNECT_LED Area)"
                    Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF1_S_PRM_WIRELESS_NOT_CONNECT_LED")
                    Return False
                End If
                RcdNum = 4
                ' Sends 224..227. 227 has no field in the entity.
                r = pMbHnr.WriteExtMemFileMulti(pID, 0, 224, RcdNum)
                If r <> True Then
                    LogMessage = "Fails to System Parameter write.(Handy2000CordLess WIRELESS_CHANNEL Area)"
                    Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF1_S_PRM_WIRELESS_CHANNEL")
                    Return False
                End If

                '拡張エリア書込み処理
                If Me.WriteExpandArea(bWriteExpandArea) <> 1 Then
                    ' On a failed transfer WriteExpandAreaBody has set LogMessage, and the result
                    ' here is 0.
                    Return False
                End If

                ' On CordLess the flash coil is the last step, after all five blocks and the
                ' extended area have gone out.
                If writeFlash = True Then
                    If Me.WriteCoilFlagOn(pID, 243) <> 1 Then
                        LogMessage = "Fails to System Parameter coil write."
                        Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_SYS_PARAM")
                        Return 0
                    End If
                End If
                ' As on the Lite path, the result is 1 whether or not the flash coil was
                ' requested.
                WriteSysParam = 1
            End If
        Else
            ' Other types go by Ver. Ver 2 sends 63 records (0..62), so IdLock at 63 is not sent.
            ' Any other Ver up to 3 sends 64 records (0..63). Ver 4 or more sends 115 records
            ' (0..114). Registers from 64 up are never sent for Ver 3 or less. This branch ignores
            ' bWriteExpandArea, so &HD018 is not sent for these types.
            If Ver <= 3 Then
                ' Ver 0 or a negative Ver also falls into this branch and gets the 64-record
                ' count, because only Ver = 2 picks 63.
                If pID >= 0 And pSysParam.SetRegister(pData) Then
                    Dim RcdNum As Integer = 64
                    If Ver = 2 Then
                        ' 63 records cover indices 0..62, ending at mToolSwSelect.
                        RcdNum = 63
                    End If
                    ' A single block from address 0. Nothing from 64 upward is written, even
                    ' though SetRegister filled those indices in pData.
                    If pMbHnr.WriteExtMemFileMulti(pID, 0, 0, RcdNum) = True Then
                        If writeFlash = True Then
                            If Me.WriteCoilFlagOn(pID, 243) <> 1 Then
                                LogMessage = "Fails to System Parameter coil write."
                                Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_SYS_PARAM")
                                Return 0
                            End If
                        End If
                        ' Reached after one successful block and, when asked, a successful flash
                        ' request.
                        WriteSysParam = 1
                    Else
                        LogMessage = "Fails to System Parameter write.(Previously Handy2000 Type3)"
                        Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF1_S_PRM_00_CODE_ADDRESS")
                        ' Only the one block was attempted, so nothing was sent.
                        Return 0
                    End If
                End If
            Else
                ' Ver 4 and higher use the same first block as Lite and CordLess, but nothing
                ' beyond index 114.
                If pID >= 0 And pSysParam.SetRegister(pData) Then
                    Dim RcdNum As Integer
                    RcdNum = 115
                    ' The 128, 112, 120, 224 and &HD018 areas are not sent on this path, whatever
                    ' the entity holds for them.
                    If pMbHnr.WriteExtMemFileMulti(pID, 0, 0, RcdNum) = True Then
                        If writeFlash = True Then
                            If Me.WriteCoilFlagOn(pID, 243) <> 1 Then
                                LogMessage = "Fails to System Parameter coil write."
                                Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_SYS_PARAM")
                                Return 0
                            End If
                        End If
                        ' As in the other branches, 1 is returned even when writeFlash is False
                        ' and coil 243 was left alone.
                        WriteSysParam = 1
                    Else
                        LogMessage = "Fails to System Parameter write.(Since Handy2000 Type4)"
                        Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF1_S_PRM_00_CODE_ADDRESS")
                        ' No flash request is made when this block fails.
                        Return 0
                    End If
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' 拡張エリア書込み
    ''' </summary>
    ''' <returns>1:成功 0:失敗</returns>
    Public Function WriteExpandArea(ByVal bWriteExpandArea() As Boolean) As Integer
        ' bWriteExpandArea is indexed without a Nothing check, unlike in ReadExpandArea. Callers
        ' on the Lite and CordLess paths must pass an array with an element at Emf01D018.
        If Me.WriteExpandAreaBody(bWriteExpandArea(enmExpandArea.Emf01D018), 0, &HD018, &HD01F) <> 1 Then
            ' Other results from WriteExpandAreaBody collapse to 0. LogMessage was set only if the
            ' transfer itself failed, not on the pID = -1 path.
            Return 0
        End If
        Return 1
    End Function
    ''' <summary>
    ''' 拡張エリア書込み本体
    ''' </summary>
    ''' <returns>1:成功 0:失敗</returns>
    Public Function WriteExpandAreaBody(ByVal bWriteExpandArea As Boolean, _
                                        ByVal FileNo As Integer, _
                                        ByVal StartAddress As Integer, _
                                        ByVal EndAddress As Integer) As Integer
        ' A False flag skips the area and reports success.
        If bWriteExpandArea = False Then Return 1
        ' No ReadSysParam has succeeded yet. This returns 0 without setting LogMessage.
        If pID = -1 Then Return 0
        ' The range is inclusive: &HD01F - &HD018 + 1 = 8 records.
        Dim iRcdNum As Integer = EndAddress - StartAddress + 1
        ' Sends pData's 8 records &HD018..&HD01F to pID. Only &HD018 maps to an entity field, so
        ' &HD019..&HD01F go out as whatever pData holds. The flag is checked before pID, so a
        ' False flag returns 1 even before any read.
        If pMbHnr.WriteExtMemFileMulti(pID, FileNo, StartAddress, iRcdNum) = False Then
            ' FileNo and StartAddress are joined with no separator, so file 0 at &HD018 shows as
            ' 053272.
            LogMessage = "Fails to System Parameter " & FileNo.ToString & StartAddress.ToString & "write."
            ' The tag joins file number and address the same way the LogMessage above does.
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:" & FileNo.ToString & StartAddress.ToString)
            ' Returning 0 here makes the Lite and CordLess paths of WriteSysParam return 0 without
            ' setting coil 243.
            Return 0
        End If
        Return 1
    End Function
    ''' <summary>
    ''' システムパラメータ初期化
    ''' </summary>
    ''' <param name="id">局番</param>
    ''' <returns>1:成功 1以外:失敗</returns>
    Public Function InitSysParam(ByVal id As Integer) As Integer
        ' Steps run in this order: check, lock (coil 83), wait for coil 243, request the reset
        ' (coil 240), wait for 240 to clear, request flash (243), wait for 243 to clear, unlock.
        ' The result is CheckFastenExecFlag's own code when that is not 1, 1 on success, and 0
        ' otherwise. LogMessage is never set here. pSysParam is not touched, so Item keeps the
        ' values from before the reset until the next ReadSysParam.
        Dim iRet As Integer

        ' The check comes before the lock is set, so a refusal here leaves coil 83 untouched.
        iRet = Me.CheckFastenExecFlag(id, False)
        ' Uses the id passed in, not pID. A reset can therefore target a station that was never
        ' read.
        If iRet <> 1 Then
            ' The code is passed back unchanged, as in WriteSysParam.
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & iRet.ToString)
            Return iRet
        End If
        'ロックに設定し、要求可能にする
        iRet = Me.WriteCoilFlagOn(id, COIL_LOCK)
        ' If the lock cannot be set, nothing else has been requested, so no unlock is attempted.
        If iRet <> 1 Then
            ' COIL_LOCK is not declared in this class. The method relies on its value being the
            ' lock coil that the later unlock clears.
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_LOCK")
            Return 0
        End If
        '書込み中なら待つ
        iRet = Me.WaitCoilFlagOff(id, 243)
        If iRet <> 1 Then
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_WRITE_SYS_PARAM")
            ' The result of this unlock is ignored on this and every later failure path. The
            ' method returns 0 whether or not the lock was released.
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If
        '初期化要求
        iRet = Me.WriteCoilFlagOn(id, 240)
        ' The reset request follows the wait on 243, so it is not issued while a flash write is
        ' still running.
        If iRet <> 1 Then
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_INIT_SYS_PARAM")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If
        '初期化完了待ち
        iRet = Me.WaitCoilFlagOff(id, 240)
        ' The flash request must wait until coil 240 clears, which marks the end of the reset.
        If iRet <> 1 Then
            ' The reset may still be in progress or stuck when this path returns. Only the lock is
            ' released.
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_INIT_SYS_PARAM")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If
        'フラッシュROMに書き込む
        iRet = Me.WriteCoilFlagOn(id, 243)
        ' The flash request comes after the reset finished. Reversing these two steps would store
        ' the parameters as they were before the reset.
        If iRet <> 1 Then
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_SYS_PARAM")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If
        '書込み完了待ち
        iRet = Me.WaitCoilFlagOff(id, 243)
        ' Waiting here means InitSysParam returns only after the flash write has finished, unlike
        ' WriteSysParam, which returns right after setting coil 243.
        If iRet <> 1 Then
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_WRITE_SYS_PARAM")
            ' By now the reset and the flash request were both made. Only their completion could
            ' not be confirmed.
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If
        'アンロック
        iRet = Me.WriteCoilFlagOff(id, COIL_LOCK)
        ' A failed unlock returns 0 even though the reset and the flash write both completed.
        If iRet <> 1 Then
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_LOCK")
            Return 0
        End If
        ' Item still returns the values from before the reset. Calling ReadSysParam again
        ' refreshes the cached entity.
        Return 1
    End Function
End Class
