' Keeps an in-memory copy of a Modbus device's virtual I/O: Out holds writable coil values and Inp
' holds read-only input-status values, each stored as an Integer. ReadCoil fetches two coil blocks
' from a device through pMbHnr, then Out.GetRegister copies the pData image into Out's fields, and
' the device id is recorded in pID. Callers change Out's properties and call WriteCoil, which
' copies them back into pData with SetRegister and sends the same two blocks to that recorded id;
' WriteCoil2 sends without that copy. ReadInput fetches three input-status blocks and then has
' Inp.GetRegister copy them into Inp. The public calls return 1 on success, 0 when a transfer
' fails, and the write calls return -3 before any successful ReadCoil.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Modbus
''' <summary>
''' Builds on mbStsCheck: the constructor hands the device link and id to it, and the methods here
''' do their transfers through pMbHnr and read or fill the pData register image.
''' </summary>
Public Class mbVirtualIO
    Inherits mbStsCheck

    ''' <summary>
    ''' Writable coil mirror, created in the constructor; its fields change only through its
    ''' property setters and through GetRegister (run by ReadCoil), and SetRegister (run by
    ''' WriteCoil) pushes them out.
    ''' </summary>
    Public Out As VirtualOutEntity
    ''' <summary>
    ''' Read-only input mirror: its fields change only inside Inp.GetRegister, which ReadInput calls
    ''' after all three input reads succeed, so between reads the properties keep the last
    ''' successful snapshot, all zero before the first.
    ''' </summary>
    Public Inp As VirtualInpEntity
    ''' <summary>
    ''' Device id of the last successful ReadCoil, or -1 until one succeeds; WriteCoil and
    ''' WriteCoil2 refuse to send while it is -1 and always target this id rather than one passed by
    ''' the caller. ReadInput never updates it.
    ''' </summary>
    Private pID As Integer

    ''' <summary>
    ''' Holds one Integer per mapped coil. Properties are plain get/set storage with no device
    ''' traffic; values reach the device only when WriteCoil runs SetRegister and then sends the
    ''' blocks. Because SetRegister converts each value with CByte, every value must lie in 0 to 255
    ''' or the write throws OverflowException.
    ''' </summary>
    Public Class VirtualOutEntity
        ''' <summary>
        ''' Mapped to coils 80 through 87 in declaration order, from mStart at 80 to mDataOut at 87.
        ''' </summary>
        Private mStart As Integer
        Private mReverse As Integer
        Private mRun As Integer
        Private mLock As Integer
        Private mReject As Integer
        Private mReset As Integer
        Private mJobStart As Integer
        Private mDataOut As Integer
        ''' <summary>
        ''' mChSelect1 through mChSelect64 take consecutive coils 88 to 94.
        ''' </summary>
        Private mChSelect1 As Integer
        Private mChSelect2 As Integer
        Private mChSelect4 As Integer
        Private mChSelect8 As Integer
        Private mChSelect16 As Integer
        Private mChSelect32 As Integer
        Private mChSelect64 As Integer
        ''' <summary>
        ''' mJobSelect1 through mJobSelect64 map to coils 736 to 742, apart from the channel selects
        ''' at 88 to 94.
        ''' </summary>
        Private mJobSelect1 As Integer
        Private mJobSelect2 As Integer
        Private mJobSelect4 As Integer
        Private mJobSelect8 As Integer
        Private mJobSelect16 As Integer
        Private mJobSelect32 As Integer
        Private mJobSelect64 As Integer
        ''' <summary>
        ''' mIoStop, mS_Start and mCounterReset take coils 102, 103 and 104.
        ''' </summary>
        Private mIoStop As Integer
        Private mS_Start As Integer
        Private mCounterReset As Integer
        ''' <summary>
        ''' 32 slots, indices 0 to 31, backing coils 105 to 136; reached through the one-based SetCh
        ''' property.
        ''' </summary>
        Private mSetCh(31) As Integer
        ''' <summary>
        ''' 99 slots, indices 0 to 98, backing coils 768 to 866; reached through the one-based
        ''' UserCoil property.
        ''' </summary>
        Private mUserCoil(98) As Integer
        ''' <summary>
        ''' mLockNC and mToolTighteningDisable use coils 137 and 138, directly after the SetCh
        ''' block, while mToolLoosingDisable sits at 147.
        ''' </summary>
        Private mLockNC As Integer
        Private mToolTighteningDisable As Integer
        Private mToolLoosingDisable As Integer
        ''' <summary>
        ''' These six fields occupy coils 163 to 168 in declaration order.
        ''' </summary>
        Private mChIntSelect As Integer
        Private mChExtSelect As Integer
        Private mJobIntSelect As Integer
        Private mJobExtSelect As Integer
        Private mIdSelect As Integer
        Private mPFCSVinRequest As Integer
        ''' <summary>
        ''' mStartPulse through mVinStrobe occupy coils 139 to 146; with the three fields at 137,
        ''' 138 and 147 they fill 137 to 147 without a gap, and 148 to 162 have no field.
        ''' </summary>
        Private mStartPulse As Integer
        Private mCountIncrement As Integer
        Private mCountDecrement As Integer
        Private mRestartJob As Integer
        Private mBypassChannel As Integer
        Private mAbortJob As Integer
        Private mJobOff As Integer
        Private mVinStrobe As Integer
        ''' <summary>
        ''' mTeachingAll through mZeroReset map to coils 720 to 724; coils 725 to 727 have no field.
        ''' </summary>
        Private mTeachingAll As Integer
        Private mTeachingPoint As Integer
        Private mPositionSet As Integer
        Private mPositionWrite As Integer
        Private mZeroReset As Integer
        ''' <summary>
        ''' mPositionSelect1 through mPositionSelect32 map to coils 728 to 733, six fields with no
        ''' 64 member.
        ''' </summary>
        Private mPositionSelect1 As Integer
        Private mPositionSelect2 As Integer
        Private mPositionSelect4 As Integer
        Private mPositionSelect8 As Integer
        Private mPositionSelect16 As Integer
        Private mPositionSelect32 As Integer

        ''' <summary>
        ''' Start and every scalar property after it store and return the field unchanged, with no
        ''' range check; the field-to-coil map lives only in GetRegister and SetRegister.
        ''' </summary>
        Public Property Start() As Integer
            Get
                Start = mStart
            End Get
            Set(ByVal Value As Integer)
                mStart = Value
            End Set
        End Property
        Public Property Reverse() As Integer
            Get
                Reverse = mReverse
            End Get
            Set(ByVal Value As Integer)
                mReverse = Value
            End Set
        End Property

        Public Property Run() As Integer
            Get
                Run = mRun
            End Get
            Set(ByVal Value As Integer)
                mRun = Value
            End Set
        End Property

        Public Property Lock() As Integer
            Get
                Lock = mLock
            End Get
            Set(ByVal Value As Integer)
                mLock = Value
            End Set
        End Property

        Public Property Reject() As Integer
            Get
                Reject = mReject
            End Get
            Set(ByVal Value As Integer)
                mReject = Value
            End Set
        End Property

        Public Property Reset() As Integer
            Get
                Reset = mReset
            End Get
            Set(ByVal Value As Integer)
                mReset = Value
            End Set
        End Property

        Public Property JobStart() As Integer
            Get
                JobStart = mJobStart
            End Get
            Set(ByVal Value As Integer)
                mJobStart = Value
            End Set
        End Property

        Public Property DataOut() As Integer
            Get
                DataOut = mDataOut
            End Get
            Set(ByVal Value As Integer)
                mDataOut = Value
            End Set
        End Property

        ''' <summary>
        ''' ChSelect1 through ChSelect64 are seven separate flags; this class does not combine them
        ''' into one number, so callers set each one on its own.
        ''' </summary>
        Public Property ChSelect1() As Integer
            Get
                ChSelect1 = mChSelect1
            End Get
            Set(ByVal Value As Integer)
                mChSelect1 = Value
            End Set
        End Property

        Public Property ChSelect2() As Integer
            Get
                ChSelect2 = mChSelect2
            End Get
            Set(ByVal Value As Integer)
                mChSelect2 = Value
            End Set
        End Property

        Public Property ChSelect4() As Integer
            Get
                ChSelect4 = mChSelect4
            End Get
            Set(ByVal Value As Integer)
                mChSelect4 = Value
            End Set
        End Property

        Public Property ChSelect8() As Integer
            Get
                ChSelect8 = mChSelect8
            End Get
            Set(ByVal Value As Integer)
                mChSelect8 = Value
            End Set
        End Property

        Public Property ChSelect16() As Integer
            Get
                ChSelect16 = mChSelect16
            End Get
            Set(ByVal Value As Integer)
                mChSelect16 = Value
            End Set
        End Property

        Public Property ChSelect32() As Integer
            Get
                ChSelect32 = mChSelect32
            End Get
            Set(ByVal Value As Integer)
                mChSelect32 = Value
            End Set
        End Property

        Public Property ChSelect64() As Integer
            Get
                ChSelect64 = mChSelect64
            End Get
            Set(ByVal Value As Integer)
                mChSelect64 = Value
            End Set
        End Property

        ''' <summary>
        ''' JobSelect1 through JobSelect64 are likewise separate flags, at coils 736 to 742, with no
        ''' combined value.
        ''' </summary>
        Public Property JobSelect1() As Integer
            Get
                JobSelect1 = mJobSelect1
            End Get
            Set(ByVal Value As Integer)
                mJobSelect1 = Value
            End Set
        End Property

        Public Property JobSelect2() As Integer
            Get
                JobSelect2 = mJobSelect2
            End Get
            Set(ByVal Value As Integer)
                mJobSelect2 = Value
            End Set
        End Property

        Public Property JobSelect4() As Integer
            Get
                JobSelect4 = mJobSelect4
            End Get
            Set(ByVal Value As Integer)
                mJobSelect4 = Value
            End Set
        End Property

        Public Property JobSelect8() As Integer
            Get
                JobSelect8 = mJobSelect8
            End Get
            Set(ByVal Value As Integer)
                mJobSelect8 = Value
            End Set
        End Property

        Public Property JobSelect16() As Integer
            Get
                JobSelect16 = mJobSelect16
            End Get
            Set(ByVal Value As Integer)
                mJobSelect16 = Value
            End Set
        End Property

        Public Property JobSelect32() As Integer
            Get
                JobSelect32 = mJobSelect32
            End Get
            Set(ByVal Value As Integer)
                mJobSelect32 = Value
            End Set
        End Property

        Public Property JobSelect64() As Integer
            Get
                JobSelect64 = mJobSelect64
            End Get
            Set(ByVal Value As Integer)
                mJobSelect64 = Value
            End Set
        End Property

        Public Property IoStop() As Integer
            Get
                IoStop = mIoStop
            End Get
            Set(ByVal Value As Integer)
                mIoStop = Value
            End Set
        End Property

        Public Property S_Start() As Integer
            Get
                S_Start = mS_Start
            End Get
            Set(ByVal Value As Integer)
                mS_Start = Value
            End Set
        End Property

        Public Property CounterReset() As Integer
            Get
                CounterReset = mCounterReset
            End Get
            Set(ByVal Value As Integer)
                mCounterReset = Value
            End Set
        End Property

        ''' <summary>
        ''' Default indexer, so Out(n) means Out.SetCh(n). The index is one-based: SetCh(1) is
        ''' mSetCh(0) and coil 105, SetCh(32) is mSetCh(31) and coil 136; an index of 0 or 33 throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Default Public Property SetCh(ByVal index As Integer) As Integer
            Get
                SetCh = mSetCh(index - 1)
            End Get
            Set(ByVal Value As Integer)
                mSetCh(index - 1) = Value
            End Set
        End Property

        ''' <summary>
        ''' One-based like SetCh: UserCoil(1) is mUserCoil(0) and coil 768, UserCoil(99) is
        ''' mUserCoil(98) and coil 866; indices outside 1 to 99 throw IndexOutOfRangeException.
        ''' </summary>
        Public Property UserCoil(ByVal index As Integer) As Integer
            Get
                UserCoil = mUserCoil(index - 1)
            End Get
            Set(ByVal Value As Integer)
                mUserCoil(index - 1) = Value
            End Set
        End Property

        Public Property LockNC() As Integer
            Get
                LockNC = mLockNC
            End Get
            Set(ByVal Value As Integer)
                mLockNC = Value
            End Set
        End Property

        Public Property ToolTighteningDisable() As Integer
            Get
                ToolTighteningDisable = mToolTighteningDisable
            End Get
            Set(ByVal Value As Integer)
                mToolTighteningDisable = Value
            End Set
        End Property

        Public Property ToolLoosingDisable() As Integer
            Get
                ToolLoosingDisable = mToolLoosingDisable
            End Get
            Set(ByVal Value As Integer)
                mToolLoosingDisable = Value
            End Set
        End Property

        Public Property ChIntSelect() As Integer
            Get
                ChIntSelect = mChIntSelect
            End Get
            Set(ByVal Value As Integer)
                mChIntSelect = Value
            End Set
        End Property

        Public Property ChExtSelect() As Integer
            Get
                ChExtSelect = mChExtSelect
            End Get
            Set(ByVal Value As Integer)
                mChExtSelect = Value
            End Set
        End Property

        Public Property JobIntSelect() As Integer
            Get
                JobIntSelect = mJobIntSelect
            End Get
            Set(ByVal Value As Integer)
                mJobIntSelect = Value
            End Set
        End Property

        Public Property JobExtSelect() As Integer
            Get
                JobExtSelect = mJobExtSelect
            End Get
            Set(ByVal Value As Integer)
                mJobExtSelect = Value
            End Set
        End Property

        Public Property IdSelect() As Integer
            Get
                IdSelect = mIdSelect
            End Get
            Set(ByVal Value As Integer)
                mIdSelect = Value
            End Set
        End Property

        Public Property PFCSVinRequest() As Integer
            Get
                PFCSVinRequest = mPFCSVinRequest
            End Get
            Set(ByVal Value As Integer)
                mPFCSVinRequest = Value
            End Set
        End Property

        Public Property StartPulse() As Integer
            Get
                StartPulse = mStartPulse
            End Get
            Set(ByVal Value As Integer)
                mStartPulse = Value
            End Set
        End Property

        Public Property CountIncrement() As Integer
            Get
                CountIncrement = mCountIncrement
            End Get
            Set(ByVal Value As Integer)
                mCountIncrement = Value
            End Set
        End Property

        Public Property CountDecrement() As Integer
            Get
                CountDecrement = mCountDecrement
            End Get
            Set(ByVal Value As Integer)
                mCountDecrement = Value
            End Set
        End Property

        Public Property RestartJob() As Integer
            Get
                RestartJob = mRestartJob
            End Get
            Set(ByVal Value As Integer)
                mRestartJob = Value
            End Set
        End Property

        Public Property BypassChannel() As Integer
            Get
                BypassChannel = mBypassChannel
            End Get
            Set(ByVal Value As Integer)
                mBypassChannel = Value
            End Set
        End Property

        Public Property AbortJob() As Integer
            Get
                AbortJob = mAbortJob
            End Get
            Set(ByVal Value As Integer)
                mAbortJob = Value
            End Set
        End Property

        Public Property JobOff() As Integer
            Get
                JobOff = mJobOff
            End Get
            Set(ByVal Value As Integer)
                mJobOff = Value
            End Set
        End Property

        Public Property VinStrobe() As Integer
            Get
                VinStrobe = mVinStrobe
            End Get
            Set(ByVal Value As Integer)
                mVinStrobe = Value
            End Set
        End Property

        Public Property TeachingAll() As Integer
            Get
                TeachingAll = mTeachingAll
            End Get
            Set(ByVal Value As Integer)
                mTeachingAll = Value
            End Set
        End Property

        Public Property TeachingPoint() As Integer
            Get
                TeachingPoint = mTeachingPoint
            End Get
            Set(ByVal Value As Integer)
                mTeachingPoint = Value
            End Set
        End Property

        Public Property PositionSet() As Integer
            Get
                PositionSet = mPositionSet
            End Get
            Set(ByVal Value As Integer)
                mPositionSet = Value
            End Set
        End Property

        Public Property PositionWrite() As Integer
            Get
                PositionWrite = mPositionWrite
            End Get
            Set(ByVal Value As Integer)
                mPositionWrite = Value
            End Set
        End Property

        Public Property ZeroReset() As Integer
            Get
                ZeroReset = mZeroReset
            End Get
            Set(ByVal Value As Integer)
                mZeroReset = Value
            End Set
        End Property

        ''' <summary>
        ''' PositionSelect1 through PositionSelect32 are six separate flags at coils 728 to 733.
        ''' </summary>
        Public Property PositionSelect1() As Integer
            Get
                PositionSelect1 = mPositionSelect1
            End Get
            Set(ByVal Value As Integer)
                mPositionSelect1 = Value
            End Set
        End Property

        Public Property PositionSelect2() As Integer
            Get
                PositionSelect2 = mPositionSelect2
            End Get
            Set(ByVal Value As Integer)
                mPositionSelect2 = Value
            End Set
        End Property

        Public Property PositionSelect4() As Integer
            Get
                PositionSelect4 = mPositionSelect4
            End Get
            Set(ByVal Value As Integer)
                mPositionSelect4 = Value
            End Set
        End Property

        Public Property PositionSelect8() As Integer
            Get
                PositionSelect8 = mPositionSelect8
            End Get
            Set(ByVal Value As Integer)
                mPositionSelect8 = Value
            End Set
        End Property

        Public Property PositionSelect16() As Integer
            Get
                PositionSelect16 = mPositionSelect16
            End Get
            Set(ByVal Value As Integer)
                mPositionSelect16 = Value
            End Set
        End Property

        Public Property PositionSelect32() As Integer
            Get
                PositionSelect32 = mPositionSelect32
            End Get
            Set(ByVal Value As Integer)
                mPositionSelect32 = Value
            End Set
        End Property

        ''' <summary>
        ''' Copies every mapped coil from the register image into the fields, overwriting any values
        ''' set through the properties since the last read. It is Friend, so only code in the same
        ''' assembly can refresh Out; ReadCoil calls it only after both coil reads report the full
        ''' count.
        ''' </summary>
        Friend Function GetRegister(ByVal reg As modMbRegister) As Boolean
            ' With Option Strict Off, each Value is converted into the Integer field at run time
            ' by implicit conversion.
            mStart = reg.Coil(80).Value
            mReverse = reg.Coil(81).Value
            mRun = reg.Coil(82).Value
            mLock = reg.Coil(83).Value
            mReject = reg.Coil(84).Value
            mReset = reg.Coil(85).Value
            mJobStart = reg.Coil(86).Value
            mDataOut = reg.Coil(87).Value
            mChSelect1 = reg.Coil(88).Value
            mChSelect2 = reg.Coil(89).Value
            mChSelect4 = reg.Coil(90).Value
            mChSelect8 = reg.Coil(91).Value
            mChSelect16 = reg.Coil(92).Value
            mChSelect32 = reg.Coil(93).Value
            mChSelect64 = reg.Coil(94).Value
            ' The job selects are read here, between the channel selects and IoStop in code order
            ' though far away in coil numbers.
            mJobSelect1 = reg.Coil(736).Value
            mJobSelect2 = reg.Coil(737).Value
            mJobSelect4 = reg.Coil(738).Value
            mJobSelect8 = reg.Coil(739).Value
            mJobSelect16 = reg.Coil(740).Value
            mJobSelect32 = reg.Coil(741).Value
            mJobSelect64 = reg.Coil(742).Value
            ' Coils 102 to 104 follow; coils 95 to 101, between the channel selects and IoStop,
            ' are not read into Out.
            mIoStop = reg.Coil(102).Value
            mS_Start = reg.Coil(103).Value
            mCounterReset = reg.Coil(104).Value

            ' n runs 0 to 31, so coil 105 + n covers 105 to 136; for n = 31 that is coil 136, the
            ' last before mLockNC at 137.
            For n As Integer = 0 To 31
                mSetCh(n) = reg.Coil(105 + n).Value
            Next
            ' n runs 0 to 98, covering coils 768 to 866, the same span ReadCoil requests as its
            ' second block of 99.
            For n As Integer = 0 To 98
                mUserCoil(n) = reg.Coil(768 + n).Value
            Next
            mLockNC = reg.Coil(137).Value
            mToolTighteningDisable = reg.Coil(138).Value
            mToolLoosingDisable = reg.Coil(147).Value
            mChIntSelect = reg.Coil(163).Value
            mChExtSelect = reg.Coil(164).Value
            mJobIntSelect = reg.Coil(165).Value
            mJobExtSelect = reg.Coil(166).Value
            mIdSelect = reg.Coil(167).Value
            mPFCSVinRequest = reg.Coil(168).Value
            ' Coils 139 to 146 are read after 163 to 168; each assignment stands alone, so only
            ' the numbers matter, not the order.
            mStartPulse = reg.Coil(139).Value
            mCountIncrement = reg.Coil(140).Value
            mCountDecrement = reg.Coil(141).Value
            mRestartJob = reg.Coil(142).Value
            mBypassChannel = reg.Coil(143).Value
            mAbortJob = reg.Coil(144).Value
            mJobOff = reg.Coil(145).Value
            mVinStrobe = reg.Coil(146).Value
            ' Teaching and position coils 720 to 733 follow, with 725 to 727 left out.
            mTeachingAll = reg.Coil(720).Value
            mTeachingPoint = reg.Coil(721).Value
            mPositionSet = reg.Coil(722).Value
            mPositionWrite = reg.Coil(723).Value
            mZeroReset = reg.Coil(724).Value
            mPositionSelect1 = reg.Coil(728).Value
            mPositionSelect2 = reg.Coil(729).Value
            mPositionSelect4 = reg.Coil(730).Value
            mPositionSelect8 = reg.Coil(731).Value
            mPositionSelect16 = reg.Coil(732).Value
            mPositionSelect32 = reg.Coil(733).Value

        End Function

        ''' <summary>
        ''' Reverse of GetRegister with the same coil numbers, so a value read and written back
        ''' unchanged returns to its own coil. Each value is narrowed with CByte, which throws
        ''' OverflowException for anything below 0 or above 255; for example Start = 256 fails at
        ''' coil 80 before any later coil is touched, while a bad UserCoil value fails after all
        ''' earlier coils were already updated in the image.
        ''' </summary>
        Friend Function SetRegister(ByVal reg As modMbRegister) As Boolean
            reg.Coil(80).Value = CByte(mStart)
            reg.Coil(81).Value = CByte(mReverse)
            reg.Coil(82).Value = CByte(mRun)
            reg.Coil(83).Value = CByte(mLock)
            reg.Coil(84).Value = CByte(mReject)
            reg.Coil(85).Value = CByte(mReset)
            reg.Coil(86).Value = CByte(mJobStart)
            reg.Coil(87).Value = CByte(mDataOut)
            reg.Coil(88).Value = CByte(mChSelect1)
            reg.Coil(89).Value = CByte(mChSelect2)
            reg.Coil(90).Value = CByte(mChSelect4)
            reg.Coil(91).Value = CByte(mChSelect8)
            reg.Coil(92).Value = CByte(mChSelect16)
            reg.Coil(93).Value = CByte(mChSelect32)
            reg.Coil(94).Value = CByte(mChSelect64)
            reg.Coil(736).Value = CByte(mJobSelect1)
            reg.Coil(737).Value = CByte(mJobSelect2)
            reg.Coil(738).Value = CByte(mJobSelect4)
            reg.Coil(739).Value = CByte(mJobSelect8)
            reg.Coil(740).Value = CByte(mJobSelect16)
            reg.Coil(741).Value = CByte(mJobSelect32)
            reg.Coil(742).Value = CByte(mJobSelect64)
            reg.Coil(102).Value = CByte(mIoStop)
            reg.Coil(103).Value = CByte(mS_Start)
            reg.Coil(104).Value = CByte(mCounterReset)

            ' Writes the SetCh slots back to coils 105 to 136, mirroring the read loop index for
            ' index.
            For n As Integer = 0 To 31
                reg.Coil(105 + n).Value = CByte(mSetCh(n))
            Next
            ' User coils 768 to 866; a value such as 2 passes CByte and is stored as 2, since no
            ' masking to a single bit is done here.
            For n As Integer = 0 To 98
                reg.Coil(768 + n).Value = CByte(mUserCoil(n))
            Next
            reg.Coil(137).Value = CByte(mLockNC)
            reg.Coil(138).Value = CByte(mToolTighteningDisable)
            reg.Coil(147).Value = CByte(mToolLoosingDisable)
            reg.Coil(163).Value = CByte(mChIntSelect)
            reg.Coil(164).Value = CByte(mChExtSelect)
            reg.Coil(165).Value = CByte(mJobIntSelect)
            reg.Coil(166).Value = CByte(mJobExtSelect)
            reg.Coil(167).Value = CByte(mIdSelect)
            reg.Coil(168).Value = CByte(mPFCSVinRequest)
            reg.Coil(139).Value = CByte(mStartPulse)
            reg.Coil(140).Value = CByte(mCountIncrement)
            reg.Coil(141).Value = CByte(mCountDecrement)
            reg.Coil(142).Value = CByte(mRestartJob)
            reg.Coil(143).Value = CByte(mBypassChannel)
            reg.Coil(144).Value = CByte(mAbortJob)
            reg.Coil(145).Value = CByte(mJobOff)
            reg.Coil(146).Value = CByte(mVinStrobe)
            reg.Coil(720).Value = CByte(mTeachingAll)
            reg.Coil(721).Value = CByte(mTeachingPoint)
            reg.Coil(722).Value = CByte(mPositionSet)
            reg.Coil(723).Value = CByte(mPositionWrite)
            reg.Coil(724).Value = CByte(mZeroReset)
            reg.Coil(728).Value = CByte(mPositionSelect1)
            reg.Coil(729).Value = CByte(mPositionSelect2)
            reg.Coil(730).Value = CByte(mPositionSelect4)
            reg.Coil(731).Value = CByte(mPositionSelect8)
            reg.Coil(732).Value = CByte(mPositionSelect16)
            reg.Coil(733).Value = CByte(mPositionSelect32)

        End Function

    End Class

    ''' <summary>
    ''' Read-only mirror of input statuses; it has no setters, so only GetRegister, called from
    ''' ReadInput, changes it. Unlike Out, nothing writes these values back to the device.
    ''' </summary>
    Public Class VirtualInpEntity

        ''' <summary>
        ''' mReady through mReceiveBarcode map one to one onto input statuses 80 to 142 in
        ''' declaration order, with no gaps.
        ''' </summary>
        Private mReady As Integer
        Private mBusy As Integer
        Private mSystemError As Integer
        Private mComp As Integer
        Private mOK As Integer
        Private mNG As Integer
        Private mNxOK As Integer
        Private mNxNG As Integer
        Private mSeat As Integer
        ''' <summary>
        ''' mChAns1 to mChAns64 are statuses 89 to 95, and mJobAns1 to mJobAns64 follow directly at
        ''' 96 to 102.
        ''' </summary>
        Private mChAns1 As Integer
        Private mChAns2 As Integer
        Private mChAns4 As Integer
        Private mChAns8 As Integer
        Private mChAns16 As Integer
        Private mChAns32 As Integer
        Private mChAns64 As Integer
        Private mJobAns1 As Integer
        Private mJobAns2 As Integer
        Private mJobAns4 As Integer
        Private mJobAns8 As Integer
        Private mJobAns16 As Integer
        Private mJobAns32 As Integer
        Private mJobAns64 As Integer
        ''' <summary>
        ''' The NG flags from mSeatTrqHighNG to mF_CurMonLowNG take statuses 103 to 123.
        ''' </summary>
        Private mSeatTrqHighNG As Integer
        Private mTrqHighNG As Integer
        Private mTrqLowNG As Integer
        Private mAngHighNG As Integer
        Private mAngLowNG As Integer
        Private mPreSeatTimeNG As Integer
        Private mFinalMinTimeNG As Integer
        Private mFinalMaxTimeNG As Integer
        Private mTotalTimeNG As Integer
        Private mMonitorHighNG As Integer
        Private mMonitorLowNG As Integer
        Private mTr1HighNG As Integer
        Private mTr1LowNG As Integer
        Private mTr2HighNG As Integer
        Private mTr2LowNG As Integer
        Private mBrHighNG As Integer
        Private mBrLowNG As Integer
        Private mS_CurMonHighNG As Integer
        Private mS_CurMonLowNG As Integer
        Private mF_CurMonHighNG As Integer
        Private mF_CurMonLowNG As Integer
        ''' <summary>
        ''' Statuses 124 and 125; the per-spindle flags live in the arrays below, at 143 to 162.
        ''' </summary>
        Private mMultiSpindleTotalOK As Integer
        Private mMultiSpindleTotalNG As Integer
        Private mReverseON As Integer
        Private mJobComp As Integer
        Private mStatsticsError As Integer
        Private mLockOn As Integer
        Private mBatteryEmpty As Integer
        Private mDataOutError As Integer
        Private mJobStepComp As Integer
        Private mPeakTrqHighNg As Integer
        Private mPeakTrqLowNg As Integer
        Private mRundownHighNg As Integer
        Private mRundownLowNg As Integer
        Private mJobRunning As Integer
        Private mJobAbort As Integer
        Private mJobOK As Integer
        Private mJobNG As Integer
        Private mToolLocked As Integer
        Private mReceiveBarcode As Integer
        ''' <summary>
        ''' Ten slots, indices 0 to 9, filled from statuses 143, 145 and so on up to 161.
        ''' </summary>
        Private mMultiSpindleOK(9) As Integer
        ''' <summary>
        ''' Ten slots paired with mMultiSpindleOK, filled from statuses 144, 146 and so on up to
        ''' 162.
        ''' </summary>
        Private mMultiSpindleNG(9) As Integer
        ''' <summary>
        ''' mSelfTapTrqHighNG through mChSelectID continue at statuses 163 to 174.
        ''' </summary>
        Private mSelfTapTrqHighNG As Integer
        Private mSelfTapTrqLowNG As Integer
        Private mStatAlarm As Integer
        Private mCurrentLimitOn As Integer
        Private mF_MonTrqHighNG As Integer
        Private mF_MonTrqLowNG As Integer
        Private mVinStrobeAnswer As Integer
        Private mChSelectInt As Integer
        Private mChSelectExt As Integer
        Private mChSelectJobInt As Integer
        Private mChSelectJobExt As Integer
        Private mChSelectID As Integer
        ''' <summary>
        ''' mCount1 to mCount64 take statuses 176 to 182; status 175 is not mapped to any field.
        ''' </summary>
        Private mCount1 As Integer
        Private mCount2 As Integer
        Private mCount4 As Integer
        Private mCount8 As Integer
        Private mCount16 As Integer
        Private mCount32 As Integer
        Private mCount64 As Integer
        ''' <summary>
        ''' Statuses 194 to 197, which ReadInput brings in with its second block.
        ''' </summary>
        Private mTeachingBusy As Integer
        Private mTeachingComp As Integer
        Private mTeachingStepComp As Integer
        Private mTcuReady As Integer
        ''' <summary>
        ''' 16 slots, indices 0 to 15, from statuses 256 to 271.
        ''' </summary>
        Private mPlcTime(15) As Integer

        ''' <summary>
        ''' Ready and every other scalar input property return the last value stored by GetRegister;
        ''' reading them causes no device traffic, and all are zero until the first successful
        ''' ReadInput.
        ''' </summary>
        Public ReadOnly Property Ready() As Integer
            Get
                Ready = mReady
            End Get
        End Property

        Public ReadOnly Property Busy() As Integer
            Get
                Busy = mBusy
            End Get
        End Property

        Public ReadOnly Property SystemError() As Integer
            Get
                SystemError = mSystemError
            End Get
        End Property

        Public ReadOnly Property Comp() As Integer
            Get
                Comp = mComp
            End Get
        End Property

        Public ReadOnly Property OK() As Integer
            Get
                OK = mOK
            End Get
        End Property

        Public ReadOnly Property NG() As Integer
            Get
                NG = mNG
            End Get
        End Property

        Public ReadOnly Property NxOK() As Integer
            Get
                NxOK = mNxOK
            End Get
        End Property

        Public ReadOnly Property NxNG() As Integer
            Get
                NxNG = mNxNG
            End Get
        End Property

        Public ReadOnly Property Seat() As Integer
            Get
                Seat = mSeat
            End Get
        End Property

        ''' <summary>
        ''' ChAns1 through ChAns64 come back as seven separate flags; this class does not assemble
        ''' them into one number.
        ''' </summary>
        Public ReadOnly Property ChAns1() As Integer
            Get
                ChAns1 = mChAns1
            End Get
        End Property

        Public ReadOnly Property ChAns2() As Integer
            Get
                ChAns2 = mChAns2
            End Get
        End Property

        Public ReadOnly Property ChAns4() As Integer
            Get
                ChAns4 = mChAns4
            End Get
        End Property

        Public ReadOnly Property ChAns8() As Integer
            Get
                ChAns8 = mChAns8
            End Get
        End Property

        Public ReadOnly Property ChAns16() As Integer
            Get
                ChAns16 = mChAns16
            End Get
        End Property

        Public ReadOnly Property ChAns32() As Integer
            Get
                ChAns32 = mChAns32
            End Get
        End Property

        Public ReadOnly Property ChAns64() As Integer
            Get
                ChAns64 = mChAns64
            End Get
        End Property

        Public ReadOnly Property JobAns1() As Integer
            Get
                JobAns1 = mJobAns1
            End Get
        End Property

        Public ReadOnly Property JobAns2() As Integer
            Get
                JobAns2 = mJobAns2
            End Get
        End Property

        Public ReadOnly Property JobAns4() As Integer
            Get
                JobAns4 = mJobAns4
            End Get
        End Property

        Public ReadOnly Property JobAns8() As Integer
            Get
                JobAns8 = mJobAns8
            End Get
        End Property

        Public ReadOnly Property JobAns16() As Integer
            Get
                JobAns16 = mJobAns16
            End Get
        End Property

        Public ReadOnly Property JobAns32() As Integer
            Get
                JobAns32 = mJobAns32
            End Get
        End Property

        Public ReadOnly Property JobAns64() As Integer
            Get
                JobAns64 = mJobAns64
            End Get
        End Property

        Public ReadOnly Property SeatTrqHighNG() As Integer
            Get
                SeatTrqHighNG = mSeatTrqHighNG
            End Get
        End Property

        Public ReadOnly Property TrqHighNG() As Integer
            Get
                TrqHighNG = mTrqHighNG
            End Get
        End Property

        Public ReadOnly Property TrqLowNG() As Integer
            Get
                TrqLowNG = mTrqLowNG
            End Get
        End Property

        Public ReadOnly Property AngHighNG() As Integer
            Get
                AngHighNG = mAngHighNG
            End Get
        End Property

        Public ReadOnly Property AngLowNG() As Integer
            Get
                AngLowNG = mAngLowNG
            End Get
        End Property

        Public ReadOnly Property PreSeatTimeNG() As Integer
            Get
                PreSeatTimeNG = mPreSeatTimeNG
            End Get
        End Property

        Public ReadOnly Property FinalMinTimeNG() As Integer
            Get
                FinalMinTimeNG = mFinalMinTimeNG
            End Get
        End Property

        Public ReadOnly Property FinalMaxTimeNG() As Integer
            Get
                FinalMaxTimeNG = mFinalMaxTimeNG
            End Get
        End Property

        Public ReadOnly Property TotalTimeNG() As Integer
            Get
                TotalTimeNG = mTotalTimeNG
            End Get
        End Property

        Public ReadOnly Property MonitorHighNG() As Integer
            Get
                MonitorHighNG = mMonitorHighNG
            End Get
        End Property

        Public ReadOnly Property MonitorLowNG() As Integer
            Get
                MonitorLowNG = mMonitorLowNG
            End Get
        End Property

        Public ReadOnly Property Tr1HighNG() As Integer
            Get
                Tr1HighNG = mTr1HighNG
            End Get
        End Property

        Public ReadOnly Property Tr1LowNG() As Integer
            Get
                Tr1LowNG = mTr1LowNG
            End Get
        End Property

        Public ReadOnly Property Tr2HighNG() As Integer
            Get
                Tr2HighNG = mTr2HighNG
            End Get
        End Property

        Public ReadOnly Property Tr2LowNG() As Integer
            Get
                Tr2LowNG = mTr2LowNG
            End Get
        End Property

        Public ReadOnly Property BrHighNG() As Integer
            Get
                BrHighNG = mBrHighNG
            End Get
        End Property

        Public ReadOnly Property BrLowNG() As Integer
            Get
                BrLowNG = mBrLowNG
            End Get
        End Property

        Public ReadOnly Property S_CurMonHighNG() As Integer
            Get
                S_CurMonHighNG = mS_CurMonHighNG
            End Get
        End Property

        Public ReadOnly Property S_CurMonLowNG() As Integer
            Get
                S_CurMonLowNG = mS_CurMonLowNG
            End Get
        End Property

        Public ReadOnly Property F_CurMonHighNG() As Integer
            Get
                F_CurMonHighNG = mF_CurMonHighNG
            End Get
        End Property

        Public ReadOnly Property F_CurMonLowNG() As Integer
            Get
                F_CurMonLowNG = mF_CurMonLowNG
            End Get
        End Property

        Public ReadOnly Property MultiSpindleTotalOK() As Integer
            Get
                MultiSpindleTotalOK = mMultiSpindleTotalOK
            End Get
        End Property

        Public ReadOnly Property MultiSpindleTotalNG() As Integer
            Get
                MultiSpindleTotalNG = mMultiSpindleTotalNG
            End Get
        End Property

        Public ReadOnly Property ReverseON() As Integer
            Get
                ReverseON = mReverseON
            End Get
        End Property

        Public ReadOnly Property JobComp() As Integer
            Get
                JobComp = mJobComp
            End Get
        End Property

        Public ReadOnly Property StatsticsError() As Integer
            Get
                StatsticsError = mStatsticsError
            End Get
        End Property

        Public ReadOnly Property LockOn() As Integer
            Get
                LockOn = mLockOn
            End Get
        End Property

        Public ReadOnly Property BatteryEmpty() As Integer
            Get
                BatteryEmpty = mBatteryEmpty
            End Get
        End Property

        Public ReadOnly Property DataOutError() As Integer
            Get
                DataOutError = mDataOutError
            End Get
        End Property

        Public ReadOnly Property JobStepComp() As Integer
            Get
                JobStepComp = mJobStepComp
            End Get
        End Property

        Public ReadOnly Property PeakTrqHighNg() As Integer
            Get
                PeakTrqHighNg = mPeakTrqHighNg
            End Get
        End Property

        Public ReadOnly Property PeakTrqLowNg() As Integer
            Get
                PeakTrqLowNg = mPeakTrqLowNg
            End Get
        End Property

        Public ReadOnly Property RundownHighNg() As Integer
            Get
                RundownHighNg = mRundownHighNg
            End Get
        End Property

        Public ReadOnly Property RundownLowNg() As Integer
            Get
                RundownLowNg = mRundownLowNg
            End Get
        End Property

        Public ReadOnly Property JobRunning() As Integer
            Get
                JobRunning = mJobRunning
            End Get
        End Property

        Public ReadOnly Property JobAbort() As Integer
            Get
                JobAbort = mJobAbort
            End Get
        End Property

        Public ReadOnly Property JobOK() As Integer
            Get
                JobOK = mJobOK
            End Get
        End Property

        Public ReadOnly Property JobNG() As Integer
            Get
                JobNG = mJobNG
            End Get
        End Property

        Public ReadOnly Property ToolLocked() As Integer
            Get
                ToolLocked = mToolLocked
            End Get
        End Property

        Public ReadOnly Property ReceiveBarcode() As Integer
            Get
                ReceiveBarcode = mReceiveBarcode
            End Get
        End Property

        ''' <summary>
        ''' Default indexer, so Inp(n) means Inp.MultiSpindleOK(n). One-based: spindle 1 reads
        ''' mMultiSpindleOK(0) from status 143, spindle 10 reads slot 9 from status 161; 0 or 11
        ''' throws IndexOutOfRangeException.
        ''' </summary>
        Default Public ReadOnly Property MultiSpindleOK(ByVal index As Integer) As Integer
            Get
                MultiSpindleOK = mMultiSpindleOK(index - 1)
            End Get
        End Property

        ''' <summary>
        ''' One-based as well: MultiSpindleNG(1) is status 144 and MultiSpindleNG(10) is status 162.
        ''' </summary>
        Public ReadOnly Property MultiSpindleNG(ByVal index As Integer) As Integer
            Get
                MultiSpindleNG = mMultiSpindleNG(index - 1)
            End Get
        End Property

        Public ReadOnly Property SelfTapTrqHighNG() As Integer
            Get
                SelfTapTrqHighNG = mSelfTapTrqHighNG
            End Get
        End Property

        Public ReadOnly Property SelfTapTrqLowNG() As Integer
            Get
                SelfTapTrqLowNG = mSelfTapTrqLowNG
            End Get
        End Property

        Public ReadOnly Property StatAlarm() As Integer
            Get
                StatAlarm = mStatAlarm
            End Get
        End Property

        Public ReadOnly Property CurrentLimitOn() As Integer
            Get
                CurrentLimitOn = mCurrentLimitOn
            End Get
        End Property

        Public ReadOnly Property F_MonTrqHighNG() As Integer
            Get
                F_MonTrqHighNG = mF_MonTrqHighNG
            End Get
        End Property

        Public ReadOnly Property F_MonTrqLowNG() As Integer
            Get
                F_MonTrqLowNG = mF_MonTrqLowNG
            End Get
        End Property

        Public ReadOnly Property VinStrobeAnswer() As Integer
            Get
                VinStrobeAnswer = mVinStrobeAnswer
            End Get
        End Property

        Public ReadOnly Property ChSelectInt() As Integer
            Get
                ChSelectInt = mChSelectInt
            End Get
        End Property

        Public ReadOnly Property ChSelectExt() As Integer
            Get
                ChSelectExt = mChSelectExt
            End Get
        End Property

        Public ReadOnly Property ChSelectJobInt() As Integer
            Get
                ChSelectJobInt = mChSelectJobInt
            End Get
        End Property

        Public ReadOnly Property ChSelectJobExt() As Integer
            Get
                ChSelectJobExt = mChSelectJobExt
            End Get
        End Property

        Public ReadOnly Property ChSelectID() As Integer
            Get
                ChSelectID = mChSelectID
            End Get
        End Property

        ''' <summary>
        ''' Count1 through Count64 are separate status flags; no combined count is computed here.
        ''' </summary>
        Public ReadOnly Property Count1() As Integer
            Get
                Count1 = mCount1
            End Get
        End Property

        Public ReadOnly Property Count2() As Integer
            Get
                Count2 = mCount2
            End Get
        End Property

        Public ReadOnly Property Count4() As Integer
            Get
                Count4 = mCount4
            End Get
        End Property

        Public ReadOnly Property Count8() As Integer
            Get
                Count8 = mCount8
            End Get
        End Property

        Public ReadOnly Property Count16() As Integer
            Get
                Count16 = mCount16
            End Get
        End Property

        Public ReadOnly Property Count32() As Integer
            Get
                Count32 = mCount32
            End Get
        End Property

        Public ReadOnly Property Count64() As Integer
            Get
                Count64 = mCount64
            End Get
        End Property

        Public ReadOnly Property TeachingBusy() As Integer
            Get
                TeachingBusy = mTeachingBusy
            End Get
        End Property

        Public ReadOnly Property TeachingComp() As Integer
            Get
                TeachingComp = mTeachingComp
            End Get
        End Property

        Public ReadOnly Property TeachingStepComp() As Integer
            Get
                TeachingStepComp = mTeachingStepComp
            End Get
        End Property

        Public ReadOnly Property TcuReady() As Integer
            Get
                TcuReady = mTcuReady
            End Get
        End Property

        ''' <summary>
        ''' Unlike the other indexed properties this one is zero-based: PlcTime(0) is status 256 and
        ''' PlcTime(15) is status 271, while PlcTime(16) throws IndexOutOfRangeException.
        ''' </summary>
        Public ReadOnly Property PlcTime(ByVal index As Integer) As Integer
            Get
                PlcTime = mPlcTime(index)
            End Get
        End Property

        ''' <summary>
        ''' Copies the input-status image into the fields. ReadInput calls it only after its three
        ''' reads all report the requested count, so a failed read leaves every Inp field at its
        ''' previous value.
        ''' </summary>
        Friend Function GetRegister(ByVal reg As modMbRegister) As Boolean
            mReady = reg.ISts(80).Value
            mBusy = reg.ISts(81).Value
            mSystemError = reg.ISts(82).Value
            mComp = reg.ISts(83).Value
            mOK = reg.ISts(84).Value
            mNG = reg.ISts(85).Value
            mNxOK = reg.ISts(86).Value
            mNxNG = reg.ISts(87).Value
            mSeat = reg.ISts(88).Value
            mChAns1 = reg.ISts(89).Value
            mChAns2 = reg.ISts(90).Value
            mChAns4 = reg.ISts(91).Value
            mChAns8 = reg.ISts(92).Value
            mChAns16 = reg.ISts(93).Value
            mChAns32 = reg.ISts(94).Value
            mChAns64 = reg.ISts(95).Value
            mJobAns1 = reg.ISts(96).Value
            mJobAns2 = reg.ISts(97).Value
            mJobAns4 = reg.ISts(98).Value
            mJobAns8 = reg.ISts(99).Value
            mJobAns16 = reg.ISts(100).Value
            mJobAns32 = reg.ISts(101).Value
            mJobAns64 = reg.ISts(102).Value
            mSeatTrqHighNG = reg.ISts(103).Value
            mTrqHighNG = reg.ISts(104).Value
            mTrqLowNG = reg.ISts(105).Value
            mAngHighNG = reg.ISts(106).Value
            mAngLowNG = reg.ISts(107).Value
            mPreSeatTimeNG = reg.ISts(108).Value
            mFinalMinTimeNG = reg.ISts(109).Value
            mFinalMaxTimeNG = reg.ISts(110).Value
            mTotalTimeNG = reg.ISts(111).Value
            mMonitorHighNG = reg.ISts(112).Value
            mMonitorLowNG = reg.ISts(113).Value
            mTr1HighNG = reg.ISts(114).Value
            mTr1LowNG = reg.ISts(115).Value
            mTr2HighNG = reg.ISts(116).Value
            mTr2LowNG = reg.ISts(117).Value
            mBrHighNG = reg.ISts(118).Value
            mBrLowNG = reg.ISts(119).Value
            mS_CurMonHighNG = reg.ISts(120).Value
            mS_CurMonLowNG = reg.ISts(121).Value
            mF_CurMonHighNG = reg.ISts(122).Value
            mF_CurMonLowNG = reg.ISts(123).Value
            ' The totals at 124 and 125 are single statuses, separate from the per-spindle pairs
            ' the loop below fills.
            mMultiSpindleTotalOK = reg.ISts(124).Value
            mMultiSpindleTotalNG = reg.ISts(125).Value
            mReverseON = reg.ISts(126).Value
            mJobComp = reg.ISts(127).Value
            mStatsticsError = reg.ISts(128).Value
            mLockOn = reg.ISts(129).Value
            mBatteryEmpty = reg.ISts(130).Value
            mDataOutError = reg.ISts(131).Value
            mJobStepComp = reg.ISts(132).Value
            mPeakTrqHighNg = reg.ISts(133).Value
            mPeakTrqLowNg = reg.ISts(134).Value
            mRundownHighNg = reg.ISts(135).Value
            mRundownLowNg = reg.ISts(136).Value
            mJobRunning = reg.ISts(137).Value
            mJobAbort = reg.ISts(138).Value
            mJobOK = reg.ISts(139).Value
            mJobNG = reg.ISts(140).Value
            mToolLocked = reg.ISts(141).Value
            mReceiveBarcode = reg.ISts(142).Value

            ' Spindles are interleaved in pairs: for n = 0, OK comes from 143 and NG from 144; for
            ' n = 1, from 145 and 146; up to n = 9 at 161 and 162.
            For n As Integer = 0 To 9
                mMultiSpindleOK(n) = reg.ISts(143 + (n * 2)).Value
                mMultiSpindleNG(n) = reg.ISts(144 + (n * 2)).Value
            Next
            ' After the spindle pairs the flags resume at 163, the first status past 162.
            mSelfTapTrqHighNG = reg.ISts(163).Value
            mSelfTapTrqLowNG = reg.ISts(164).Value
            mStatAlarm = reg.ISts(165).Value
            mCurrentLimitOn = reg.ISts(166).Value
            mF_MonTrqHighNG = reg.ISts(167).Value
            mF_MonTrqLowNG = reg.ISts(168).Value
            mVinStrobeAnswer = reg.ISts(169).Value
            mChSelectInt = reg.ISts(170).Value
            mChSelectExt = reg.ISts(171).Value
            mChSelectJobInt = reg.ISts(172).Value
            mChSelectJobExt = reg.ISts(173).Value
            mChSelectID = reg.ISts(174).Value
            mCount1 = reg.ISts(176).Value
            mCount2 = reg.ISts(177).Value
            mCount4 = reg.ISts(178).Value
            mCount8 = reg.ISts(179).Value
            mCount16 = reg.ISts(180).Value
            mCount32 = reg.ISts(181).Value
            mCount64 = reg.ISts(182).Value

            ' Teaching flags at 194 to 197; statuses 183 to 193 are not read into any field.
            mTeachingBusy = reg.ISts(194).Value
            mTeachingComp = reg.ISts(195).Value
            mTeachingStepComp = reg.ISts(196).Value
            mTcuReady = reg.ISts(197).Value
            ' n from 0 to 15 gives statuses 256 to 271, stored at the same zero-based index
            ' PlcTime exposes.
            For n As Integer = 0 To 15
                mPlcTime(n) = reg.ISts(256 + n).Value
            Next

        End Function

    End Class

    ''' <summary>
    ''' Out and Inp start all zero and pID starts at -1, so a WriteCoil before any ReadCoil is
    ''' refused. The id given here goes only to the base constructor; the transfer methods use the
    ''' id passed to ReadCoil or ReadInput instead.
    ''' </summary>
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
        ' -1 marks that no read has succeeded; if ReadCoil is called with id -1 and succeeds, pID
        ' stays -1 and writes are still refused.
        pID = -1

        ' Both mirrors exist from construction on, so Out and Inp are not Nothing unless a caller
        ' replaces these public fields.
        Out = New VirtualOutEntity
        Inp = New VirtualInpEntity
    End Sub

    ''' <summary>
    ''' Reads coils from device id in two requests, 90 coils from 80 (80 to 169) and 99 coils from
    ''' 768 (768 to 866), then refreshes Out. Returns 1 on success and 0 when either request returns
    ''' a count other than the one asked for; on failure Out and pID keep their previous values, so
    ''' a later WriteCoil still goes to the last device that read successfully.
    ''' </summary>
    Public Function ReadCoil(ByVal id As Integer) As Integer
        Dim nSts As Integer
        Dim nVol As Integer
        Dim iOffIo As Integer

        nVol = 90 : iOffIo = 80
        nSts = pMbHnr.ReadCoilMulti(id, iOffIo, nVol)
        ' The second block is requested only if the first returned exactly 90; any shorter count
        ' or error value ends the call with 0.
        If nSts <> nVol Then ReadCoil = 0 : Exit Function
        nVol = 99 : iOffIo = 768
        nSts = pMbHnr.ReadCoilMulti(id, iOffIo, nVol)
        If nSts <> nVol Then ReadCoil = 0 : Exit Function

        ' Out is refreshed only here, after both blocks came back complete, so a failed call never
        ' loads half-read coils into Out.
        Out.GetRegister(pData)
        ' Recording the id after success arms WriteCoil and WriteCoil2 for this device;
        ' ReadCoil(2) after ReadCoil(1) sends later writes to device 2.
        pID = id
        ReadCoil = 1
    End Function

    ''' <summary>
    ''' Pushes Out to the device last read by ReadCoil: SetRegister copies the fields into pData,
    ''' then the same two blocks ReadCoil reads are written to pID. Returns 1 on success, 0 if a
    ''' block write fails, and -3 if no ReadCoil has succeeded.
    ''' </summary>
    Public Function WriteCoil() As Integer
        Dim bRes As Boolean
        Dim nVol As Integer
        Dim iOffIo As Integer

        ' Without a successful ReadCoil pID is -1; the method logs NOT_READ with the type name and
        ' the current method's signature and returns -3 before touching pData.
        If pID = -1 Then
            MakeLogMsg(Me.GetType.ToString, _
            System.Reflection.MethodBase.GetCurrentMethod.ToString, "NOT_READ")
            Return -3
        End If

        ' Copying Out into pData comes before the block writes; a CByte overflow here throws
        ' before anything is sent.
        Out.SetRegister(pData)

        nVol = 90 : iOffIo = 80
        bRes = pMbHnr.WriteCoilMulti(pID, iOffIo, nVol)
        ' If the first block fails the second is not attempted, and the log tag COIL_START tells
        ' this apart from a failure of the second block, tagged COIL_U01.
        If Not bRes Then
            MakeLogMsg(Me.GetType.ToString, _
            System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilMulti:COIL_START")
            Return 0
        End If
        nVol = 99 : iOffIo = 768
        bRes = pMbHnr.WriteCoilMulti(pID, iOffIo, nVol)
        If Not bRes Then
            MakeLogMsg(Me.GetType.ToString, _
            System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilMulti:COIL_U01")
            Return 0
        End If


        Return 1
    End Function


    ''' <summary>
    ''' Same checks and block writes as WriteCoil but without calling Out.SetRegister, so changes
    ''' made through Out's properties since the last WriteCoil are not copied into pData by this
    ''' method. It returns the same codes: 1, 0 on a failed block, -3 before any successful
    ''' ReadCoil.
    ''' </summary>
    Public Function WriteCoil2() As Integer
        Dim bRes As Boolean
        Dim nVol As Integer
        Dim iOffIo As Integer

        If pID = -1 Then
            MakeLogMsg(Me.GetType.ToString, _
            System.Reflection.MethodBase.GetCurrentMethod.ToString, "NOT_READ")
            Return -3
        End If

        ' The blocks and their order match WriteCoil: coils 80 to 169 first, then 768 to 866.
        nVol = 90 : iOffIo = 80
        bRes = pMbHnr.WriteCoilMulti(pID, iOffIo, nVol)
        If Not bRes Then
            MakeLogMsg(Me.GetType.ToString, _
            System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilMulti:COIL_START")
            Return 0
        End If
        nVol = 99 : iOffIo = 768
        bRes = pMbHnr.WriteCoilMulti(pID, iOffIo, nVol)
        If Not bRes Then
            MakeLogMsg(Me.GetType.ToString, _
            System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilMulti:COIL_U01")
            Return 0
        End If

        Return 1
    End Function

    ''' <summary>
    ''' Reads input statuses from device id in three requests and refreshes Inp only when all three
    ''' return the requested count, then returns 1; otherwise it returns 0 at the first short
    ''' request and Inp keeps its previous snapshot. It does not set pID, so it never enables
    ''' WriteCoil.
    ''' </summary>
    Public Function ReadInput(ByVal id As Integer) As Integer
        Dim nSts As Integer
        Dim nVol As Integer
        Dim iOffIo As Integer

        ' 114 statuses from 80 cover 80 to 193, which holds every flag from mReady at 80 through
        ' mCount64 at 182.
        nVol = 114 : iOffIo = 80
        nSts = pMbHnr.ReadInputStsMulti(id, iOffIo, nVol)
        If nSts <> nVol Then ReadInput = 0 : Exit Function

        ' 417 statuses from 194 cover 194 to 610, bringing in the teaching flags at 194 to 197 and
        ' the PlcTime statuses at 256 to 271.
        nVol = 417 : iOffIo = 194
        nSts = pMbHnr.ReadInputStsMulti(id, iOffIo, nVol)
        If nSts <> nVol Then ReadInput = 0 : Exit Function

        ' 273 statuses from 256 cover 256 to 528, which again includes the PlcTime range 256 to
        ' 271.
        nVol = 273 : iOffIo = 256
        nSts = pMbHnr.ReadInputStsMulti(id, iOffIo, nVol)
        If nSts <> nVol Then ReadInput = 0 : Exit Function

        Inp.GetRegister(pData)
        ReadInput = 1
    End Function

End Class
