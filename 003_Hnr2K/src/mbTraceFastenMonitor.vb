' Polls a fastening controller over Modbus for a trace-fastening monitor screen, and moves that
' screen's settings between the controller's extended memory file &H25 and objects. ReadStatus
' reads a block of input statuses, two input registers and one coil, then decodes them into the
' read-only flags and numbers this class exposes. ReadTraceFasteningMonitorSetting loads the
' common block and three panel blocks into pData and builds a TraceFasteningMoniSettingEntity from
' them. WriteTraceFasteningMonitorSetting reverses this through SetRegister, so it needs a
' successful read first. Panel and position entities wrap value structures that the setting entity
' fills while decoding.
Option Strict Off
Option Explicit On

Imports Modbus.modMbRegister
Imports System.Text

Public Class mbTraceFastenMonitor
    Inherits mbStsCheck

    '=== 設定（トレース締付モニタ画面） ======================================================================
    Private pTraceFasteningMoniSetting As TraceFasteningMoniSettingEntity



    '=== 実行状況（トレース締付モニタ画面） ==================================================================
    '--- コイルデータ（実行状況パート1） -----------------------------------------------------------------------
    Private mFastenExec As Boolean
    Public ReadOnly Property FastenExec() As Boolean
        Get
            ' Set by ReadStatus from input status &H51; it keeps its last value whenever
            ' ReadStatus fails.
            FastenExec = mFastenExec
        End Get
    End Property

    Private mCW As Boolean
    ''' <summary>
    ''' CW and CCW change only on a poll that sees fastening running, so while FastenExec is False
    ''' they still show the direction from the last such poll.
    ''' </summary>
    Public ReadOnly Property CW() As Boolean
        Get
            CW = mCW
        End Get
    End Property

    Private mCCW As Boolean
    Public ReadOnly Property CCW() As Boolean
        Get
            CCW = mCCW
        End Get
    End Property

    Private mToolReset As Boolean
    Public ReadOnly Property ToolReset() As Boolean
        Get
            ToolReset = mToolReset
        End Get
    End Property

    Private mBypassChannel As Boolean
    ''' <summary>
    ''' Unlike the other flags, this comes from coil &amp;H8F in the coil image, not from an input
    ''' status.
    ''' </summary>
    Public ReadOnly Property BypassChannel() As Boolean
        Get
            BypassChannel = mBypassChannel
        End Get
    End Property

    '--- ステータスデータ --------------------------------------------------------------------------------------
    Private mLock As Boolean
    ''' <summary>
    ''' Lock, ToolLock and JobRunning mirror input statuses &amp;H81, &amp;H8D and &amp;H89, set
    ''' when the status is nonzero.
    ''' </summary>
    Public ReadOnly Property Lock() As Boolean
        Get
            Lock = mLock
        End Get
    End Property

    Private mToolLock As Boolean
    Public ReadOnly Property ToolLock() As Boolean
        Get
            ToolLock = mToolLock
        End Get
    End Property

    Private mJobRunning As Boolean
    Public ReadOnly Property JobRunning() As Boolean
        Get
            JobRunning = mJobRunning
        End Get
    End Property

    '--- レジスタデータ ----------------------------------------------------------------------------------------
    Private mNowPositionNo As Integer
    ''' <summary>
    ''' Taken from input register &amp;H69B as a signed value, so a register holding &amp;HFFFF
    ''' reads as -1.
    ''' </summary>
    Public ReadOnly Property NowPositionNo() As Integer
        Get
            NowPositionNo = mNowPositionNo
        End Get
    End Property

    Private mNowJobNo As Integer
    ''' <summary>
    ''' Built from seven status bits, so it ranges from 0 to 127.
    ''' </summary>
    Public ReadOnly Property NowJobNo() As Integer
        Get
            NowJobNo = mNowJobNo
        End Get
    End Property

    Private mNowJobStepNo As Integer
    ''' <summary>
    ''' Built from six status bits, so it ranges from 0 to 63. It is also 0 when one of those
    ''' statuses holds a value other than 0 or 1.
    ''' </summary>
    Public ReadOnly Property NowJobStepNo() As Integer
        Get
            NowJobStepNo = mNowJobStepNo
        End Get
    End Property

    Private mLastFastenStepNo As Integer
    ''' <summary>
    ''' Taken from input register &amp;H105 as an unsigned value.
    ''' </summary>
    Public ReadOnly Property LastFastenStepNo() As Integer
        Get
            LastFastenStepNo = mLastFastenStepNo
        End Get
    End Property

    '=== その他 ==============================================================================================
    Public LogMessage As String


    '--- コンストラクタ（あらかじめデータを読み込んでいるという前提を管理） -----------------------------------
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        ' The link and station id go to the base constructor. LogMessage starts empty, and each
        ' failing setting method overwrites it rather than appending.
        MyBase.New(mbHnr, id)
        Me.LogMessage = ""
    End Sub

    '--- ステータスの読み込み ----------------------------------------------------------------------------------
    ' Arguments:Keyword
    ' Return-Values:None
    ' Exceptions:None
    ' Description:mbHnr2KのpDataのコイルを中心としたステータスデータを読み込む
    ' Change-History:None
    Public Function ReadStatus(ByVal id As Integer) As Boolean
        ' Returns True only if the status block, both registers and the coil are all read. Every
        ' exit before the final decode returns False and leaves all exposed fields as they were.
        ' The decoded values come from pData at the same addresses that were just read, so they
        ' are expected to be refreshed by those reads.
        Dim lPathNo As Integer
        Dim lBit, lBitVal, lBitCount As Integer
        Dim lJobNo As Integer
        Dim lPos As Integer
        Dim lCount As Integer
        Dim lRet As Boolean

        lJobNo = 0
        lBit = 1
        ' &H73 = 115 statuses starting at &H50 cover &H50..&HC2, which holds every status address
        ' decoded below (&H51 up to &HC1).
        lCount = &H73
        lBitCount = pMbHnr.ReadInputStsMulti(id, &H50, lCount)
        ' The read returns the count it got, so any short read counts as failure.
        If lBitCount <> lCount Then

            '--- その他失敗時 ---
            ReadStatus = False

        Else

            '-----------------------------------------------------------------------------------
            '-- 共通 ---------------------------------------------------------------------------
            lCount = &H1
            ' One register at &H105 supplies LastFastenStepNo.
            lCount = pMbHnr.ReadInputRegMulti(id, &H105, lCount)
            If lCount <> 1 Then

                '--- その他失敗時 ---
                ReadStatus = False
                Exit Function
            End If
            '-----------------------------------------------------------------------------------
            '-- 共通 ---------------------------------------------------------------------------
            lCount = &H1
            ' One register at &H69B supplies NowPositionNo.
            lCount = pMbHnr.ReadInputRegMulti(id, &H69B, lCount)
            If lCount <> 1 Then

                '--- その他失敗時 ---
                ReadStatus = False
                Exit Function
            End If

            '-----------------------------------------------------------------------------------
            '-- 現在のJOB番号の読み込み --------------------------------------------------------
            lBitCount = pMbHnr.ReadCoilMulti(id, &H8F, 1)
            ' Coil &H8F is read here because it supplies the bypass flag further down.
            If lBitCount <> 1 Then

                '--- その他失敗時 ---
                ReadStatus = False
                Exit Function
            End If
            ' Statuses &H60..&H66 form the job number, least significant bit first. For example,
            ' &H60=1, &H61=0, &H62=1 and the rest 0 give 1 + 4 = 5.
            For lPathNo = &H60 To &H66
                ' A status value above 1 is not a bit, so the whole poll fails instead of
                ' producing a wrong job number.
                If pData.ISts(lPathNo).Value > 1 Then

                    '--- その他失敗時 ---
                    ReadStatus = False
                    Exit Function
                End If

                lJobNo = lJobNo + pData.ISts(lPathNo).Value * lBit
                lBit = lBit * 2
            Next

            '-----------------------------------------------------------------------------------
            '-- 共通 ---------------------------------------------------------------------------
            lPos = 0
            lBit = 1
            ' Statuses &HBC..&HC1 form the step number the same way. An invalid value here does
            ' not fail the poll: it resets the step to 0 and stops decoding.
            For lPathNo = &HBC To &HC1
                If pData.ISts(lPathNo).Value > 1 Then
                    lPos = 0
                    Exit For
                End If
                lPos = lPos + pData.ISts(lPathNo).Value * lBit
                lBit = lBit * 2
            Next


            ' Job and step are stored together only after both decodes have finished.
            mNowJobNo = lJobNo
            mNowJobStepNo = lPos

            '-----------------------------------------------------------------------------------
            '-- 実行状況パート1 ----------------------------------------------------------------
            '--- 締付実行中フラグ -----------------------------------------------
            If pData.ISts(&H51).Value <> 0 Then
                ' Status &H7E decides the direction only while fastening runs: nonzero means CCW,
                ' zero means CW.
                mFastenExec = True
                '--- 締付方向 -------------------------------------------------------
                If pData.ISts(&H7E).Value <> 0 Then
                    mCW = False
                    mCCW = True
                Else
                    mCW = True
                    mCCW = False
                End If
            Else
                ' Only FastenExec is cleared here; CW and CCW are left unchanged.
                mFastenExec = False
            End If

            '--- ツールリセットフラグ -------------------------------------------

            '-- 共通 ---------------------------------------------------
            If pData.ISts(&HBB).Value <> 0 Then
                '-- 共通 --------------------------------------
                mToolReset = True
            Else
                mToolReset = False
            End If


            '--- バイパスパスフラグ ---------------------------------------------
            If pData.Coil(&H8F).Value <> 0 Then
                ' Read from the coil image filled by the ReadCoilMulti call above.
                mBypassChannel = True
            Else
                mBypassChannel = False
            End If


            '-----------------------------------------------------------------------------------
            '-- ステータス ---------------------------------------------------------------------
            '-- 共通 ---------------------------------------------------------------------------

            '--- ロック -------------------------------------------------------
            If pData.ISts(&H81).Value <> 0 Then
                mLock = True
            Else
                mLock = False
            End If


            '--- ツールロック -------------------------------------------------
            If pData.ISts(&H8D).Value <> 0 Then
                mToolLock = True
            Else
                mToolLock = False
            End If


            '--- ジョブ実行中 -------------------------------------------------
            If pData.ISts(&H89).Value <> 0 Then
                mJobRunning = True
            Else
                mJobRunning = False
            End If

            '-----------------------------------------------------------------------------------
            '-- 実行状況パート2（共通）-------------------------------------------------------------------------
            '--- 現在位置 -------------------------------------------------------
            mNowPositionNo = pData.IReg(&H69B).SValue

            '--- 最新締付ステップ番号 -------------------------------------------
            mLastFastenStepNo = pData.IReg(&H105).Value

            ' Reached only after all four reads succeeded and every field has been refreshed.
            ReadStatus = True

        End If

    End Function

    '--- 設定の複写　（キャスト問題を回避するために複写関数を記載） -------------------------------------------
    Public Function Item() As TraceFasteningMoniSettingEntity
        ' Returns the held entity itself, not a copy. Changes made through it are therefore what
        ' the next WriteTraceFasteningMonitorSetting sends. The result is Nothing until a read has
        ' succeeded.
        Item = pTraceFasteningMoniSetting
    End Function

    '== 機能 =================================================================================================

    '--- トレース締付モニタのHI-NRの内部データ初期化 ----------------------------------------------------------
    ' Arguments:Keyword
    ' Return-Values:None
    ' Exceptions:None
    ' Description:デフォルトの設定値でコントローラの内部データを初期化する
    ' Change-History:None
    Public Function InitTraceFasteningMonitorSetting(ByVal id As Integer) As Integer
        ' Fills the local image of file &H25 with &HFFFF over the common area &H9F00..&H9FFF and
        ' over each panel area, then raises coil &H148. The only controller access made here is
        ' that coil write. Returns 1 on success and 0 if the coil write fails.
        Dim lIndex1 As Integer
        Dim lAdr As Integer
        Dim lIndex As Integer

        '--- 拡張メモリファイルに許容値を書き込む ------------------------------------------------------------
        '-- 共通部 --
        For lIndex1 = &H0 To &HFF
            ' &HFFFF makes both bytes &HFF, which the name and path decoders treat as a
            ' terminator. Panels decoded from this image therefore get empty names and paths.
            pData.ExMF(&H25, &H9F00 + lIndex1).Value = &HFFFF
        Next
        '-- パネル設定部 --
        For lIndex = 0 To 2
            ' Panel stride is 1840 words (&H730), the same stride the reader, the writer and the
            ' entity code use.
            lAdr = &HA000 + lIndex * 1840
            For lIndex1 = &H0 To &H730
                pData.ExMF(&H25, lAdr + lIndex1).Value = &HFFFF
            Next
        Next

        '--- FLASHへの書込み要求 -----------------------------------------------------------------------------
        If WriteCoilFlagOn(id, &H148) <> 1 Then

            '--- その他失敗時 ---
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, _
                       "WriteCoilFlagOn:COIL_WRITE_MANAGEMENT_AREA")
            ' A logged coil failure returns 0; falling through returns 1.
            InitTraceFasteningMonitorSetting = 0
            Exit Function
        End If

        InitTraceFasteningMonitorSetting = 1
    End Function

    '--- トレース締付モニタのHI-NRから設定の読み込み ----------------------------------------------------------
    ' Arguments:Keyword
    ' Return-Values:None
    ' Exceptions:None
    ' Description:コントローラの内部データをライブラリのプロパティに格納する
    ' Change-History:None
    Public Function ReadTraceFasteningMonitorSetting(ByVal id As Integer) As Integer
        ' First waits until coil &H148 reads off, which is taken to mean no write is in progress.
        ' Then it reads the common block and the three panel blocks. Returns 1 on success and 0
        ' otherwise; the busy branch sets only LogMessage and relies on the default 0.
        Dim lPanelNo As Integer
        Dim lAdr As Integer
        Dim lIndex As Integer
        Dim lCount As Integer
        Dim lWk As Integer

        '--- 書込み中チェック --------------------------------------------------------------------------------
        If WaitCoilFlagOff(id, &H148) = 1 Then

            '--- 拡張メモリファイルから設定の読み込み -------------------------------------------------------
            '-- 共通部 --
            lCount = &H100
            ' Common block: &H100 words from &H9F00, covering the bitmaps and colour words decoded
            ' by the entity.
            lAdr = &H9F00
            lWk = pMbHnr.ReadExtMemFileMulti(id, &H25, lAdr, lCount)

            ' If any block read is short, the method stops before building a new entity, so
            ' pTraceFasteningMoniSetting keeps its previous object.
            If lWk <> lCount Then

                '--- その他失敗時 ---
                LogMessage = "Fails to Trace Fastening Monitor common Setting read."
                ReadTraceFasteningMonitorSetting = 0
                Exit Function
            End If

            '-- パネル設定部 --
            For lIndex = 0 To 2
                lCount = &H730
                ' Panel n starts at &HA000 + n*1840. For example, panel index 2 starts at &HA000 +
                ' 3680 = &HAE60 and spans &H730 words.
                lAdr = &HA000 + lIndex * 1840
                lWk = pMbHnr.ReadExtMemFileMulti(id, &H25, lAdr, lCount)

                If lWk <> lCount Then

                    '--- その他失敗時 ---
                    LogMessage = "Fails to Trace Fastening Monitor Setting read."
                    ReadTraceFasteningMonitorSetting = 0
                    Exit Function
                End If
            Next

            ' The entity is built from pData only after all four blocks were read in full.
            pTraceFasteningMoniSetting = New TraceFasteningMoniSettingEntity(pData)

            ReadTraceFasteningMonitorSetting = 1

        Else

            '--- その他失敗時 ---
            LogMessage = "While writing from a different."

        End If

    End Function

    '--- トレース締付モニタのHI-NRへの設定の書き込み ----------------------------------------------------------
    ' Arguments:Keyword
    ' Return-Values:None
    ' Exceptions:None
    ' Description:ライブラリのプロパティをコントローラの内部データの書き込む
    '             （FLASH始動あり・なし可変）
    ' Change-History:None
    Public Function WriteTraceFasteningMonitorSetting(ByVal id As Integer, Optional ByVal writeFlash As Boolean = True) As Integer
        ' Steps run in this order: fastening-running check, wait for coil &H148 off, SetRegister
        ' into pData, common block write, the three panel writes, and optionally the flash
        ' request. If CheckFastenExecFlag does not return 1, its code is returned unchanged.
        ' Otherwise the result is 1 on success and 0 on failure.
        Dim lPanelNo As Integer
        Dim lAdr As Integer
        Dim lIndex As Integer
        Dim lCount As Integer
        Dim lRet As Integer
        Dim lWk As Integer

        ' Preset to 0 so that exits without an explicit result, such as SetRegister returning
        ' False or the common write failing, report failure.
        WriteTraceFasteningMonitorSetting = 0

        '--- 実行中の確認 ------------------------------------------------------------------------------------
        lRet = CheckFastenExecFlag(id, False)
        ' Any result other than 1 is passed back to the caller as the return value.
        If lRet <> 1 Then

            LogMessage = "During the tightening error."
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, _
                       "CheckFastenExecFlag:Error:" & lRet.ToString)
            WriteTraceFasteningMonitorSetting = lRet
            Exit Function
        End If

        '--- 書込み中チェック --------------------------------------------------------------------------------
        If WaitCoilFlagOff(id, &H148) <> 1 Then

            '--- その他失敗時 ---
            LogMessage = "While writing from a different."
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, _
                       "WaitCoilFlagOff:COIL_WRITE_MANAGEMENT_AREA")
            WriteTraceFasteningMonitorSetting = 0
            Exit Function
        End If

        '--- レジスタ設定 ------------------------------------------------------------------------------------
        If (id >= 0 And pTraceFasteningMoniSetting.SetRegister(pData) = True) Then

            '--- 拡張メモリファイルに設定を書き込む ----------------------------------------------------

            '-- 共通部 --
            lCount = &H100
            ' Reached when id is non-negative and SetRegister filled pData. VB's And does not
            ' short-circuit, so SetRegister runs and changes pData even for a negative id.
            ' pTraceFasteningMoniSetting must hold an entity from an earlier successful read.
            lAdr = &H9F00
            ' Sends &H100 words of file &H25 starting at &H9F00 from pData, mirroring the
            ' common-block read.
            If pMbHnr.WriteExtMemFileMulti(id, &H25, lAdr, lCount) = True Then
                '-- パネル設定部 -- 
                For lIndex = 0 To 2
                    lCount = &H730
                    ' Same addressing as the reader, so each panel goes back to the block it was
                    ' read from.
                    lAdr = &HA000 + lIndex * 1840
                    If pMbHnr.WriteExtMemFileMulti(id, &H25, lAdr, lCount) = True Then
                        ' The flash save is requested once, after the last panel is written.
                        If writeFlash = True And lIndex = 2 Then
                            '--- FLASHへの書込み要求 ------------------------------------------------------------
                            If WriteCoilFlagOn(id, &H148) <> 1 Then

                                '--- その他失敗時 ---
                                LogMessage = "Fails to Trace Fastening Monitor Setting coil write."
                                MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, _
                                           "WriteCoilFlagOn:COIL_WRITE_MANAGEMENT_AREA")
                                WriteTraceFasteningMonitorSetting = 0
                                Exit Function
                            End If
                        End If

                        ' Set to 1 after each panel succeeds, but a later panel failure overwrites
                        ' it with 0. A final 1 therefore means all three panels were written, and
                        ' the flash request too when writeFlash is True.
                        WriteTraceFasteningMonitorSetting = 1
                    Else

                        '--- その他失敗時 ---
                        LogMessage = "Fails to Trace Fastening Monitor Setting write."
                        MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, _
                                   "WriteExtMemFileMulti:EMF_TRACE_FASTENING_MONI_PANEL1_NAME")
                        WriteTraceFasteningMonitorSetting = 0
                        Exit Function
                    End If
                Next
            Else

                '--- その他失敗時 ---
                LogMessage = "Fails to Trace Fastening Monitor common Setting write."
                ' A failed common write is logged and the method returns the preset 0 without
                ' touching the panels.
                MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, _
                           "WriteExtMemFileMulti:EMF_TRACE_FASTENING_MONI_DISPLAY_BIT_MAP")
            End If
        End If

    End Function

    '--- トレース締付モニタ設定エンティティ　クラス -------------------------------------------------------------
    Public Class TraceFasteningMoniSettingEntity

        ''' <summary>
        ''' One register's BitString from &amp;H9F00. SetRegister expects 16 characters per
        ''' register.
        ''' </summary>
        Private mDisplayBitmap As String
        Public Property DisplayBitmap() As String
            Get
                DisplayBitmap = mDisplayBitmap
            End Get
            Set(ByVal Value As String)
                mDisplayBitmap = Value
            End Set
        End Property

        ''' <summary>
        ''' The BitStrings of the six registers &amp;H9F01..&amp;H9F06 joined in address order, 96
        ''' characters.
        ''' </summary>
        Private mEorDataBitmap As String
        Public Property EorDataBitmap() As String
            Get
                EorDataBitmap = mEorDataBitmap
            End Get
            Set(ByVal Value As String)
                mEorDataBitmap = Value
            End Set
        End Property

        ''' <summary>
        ''' The twelve colour words at &amp;H9F10..&amp;H9F1B are each read as an unsigned 16-bit
        ''' value. When written back they must fit 0..65535, or SetRegister fails.
        ''' </summary>
        Private mNotFastenColor As Integer
        Public Property NotFastenColor() As Integer
            Get
                NotFastenColor = mNotFastenColor
            End Get
            Set(ByVal Value As Integer)
                mNotFastenColor = Value
            End Set
        End Property

        Private mNextFastenColor As Integer
        Public Property NextFastenColor() As Integer
            Get
                NextFastenColor = mNextFastenColor
            End Get
            Set(ByVal Value As Integer)
                mNextFastenColor = Value
            End Set
        End Property

        Private mFasteningColor As Integer
        Public Property FasteningColor() As Integer
            Get
                FasteningColor = mFasteningColor
            End Get
            Set(ByVal Value As Integer)
                mFasteningColor = Value
            End Set
        End Property

        Private mLoosingColor As Integer
        Public Property LoosingColor() As Integer
            Get
                LoosingColor = mLoosingColor
            End Get
            Set(ByVal Value As Integer)
                mLoosingColor = Value
            End Set
        End Property

        Private mSysErrorColor As Integer
        Public Property SysErrorColor() As Integer
            Get
                SysErrorColor = mSysErrorColor
            End Get
            Set(ByVal Value As Integer)
                mSysErrorColor = Value
            End Set
        End Property

        Private mResetColor As Integer
        Public Property ResetColor() As Integer
            Get
                ResetColor = mResetColor
            End Get
            Set(ByVal Value As Integer)
                mResetColor = Value
            End Set
        End Property

        Private mOkColor As Integer
        Public Property OkColor() As Integer
            Get
                OkColor = mOkColor
            End Get
            Set(ByVal Value As Integer)
                mOkColor = Value
            End Set
        End Property


        '-- 共通 ----------------------------------------------------------------------
        Private mNgColor As Integer
        Public Property NgColor() As Integer
            Get
                NgColor = mNgColor
            End Get
            Set(ByVal Value As Integer)
                mNgColor = Value
            End Set
        End Property

        Private mJobOkColor As Integer
        Public Property JobOkColor() As Integer
            Get
                JobOkColor = mJobOkColor
            End Get
            Set(ByVal Value As Integer)
                mJobOkColor = Value
            End Set
        End Property

        Private mJobNgColor As Integer
        Public Property JobNgColor() As Integer
            Get
                JobNgColor = mJobNgColor
            End Get
            Set(ByVal Value As Integer)
                mJobNgColor = Value
            End Set
        End Property
        '------------------------------------------------------------------------------

        '-- 共通 ----------------------------------------------------------------------
        Private mnxOkColor As Integer
        Public Property nxOkColor() As Integer
            Get
                nxOkColor = mnxOkColor
            End Get
            Set(ByVal Value As Integer)
                mnxOkColor = Value
            End Set
        End Property

        '-- 共通 ----------------------------------------------------------------------
        Private mnxNgColor As Integer
        Public Property nxNgColor() As Integer
            Get
                nxNgColor = mnxNgColor
            End Get
            Set(ByVal Value As Integer)
                mnxNgColor = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds three panels at indexes 0..2. PanelSetting takes a 1-based number 1..3, and any
        ''' other number raises IndexOutOfRangeException. An element stays Nothing if the
        ''' constructor stopped before reaching it.
        ''' </summary>
        Private mPanelSetting(2) As TraceFasteningMoniPanelSettingEntity
        Public Function PanelSetting(ByVal PanelNo As Integer) As TraceFasteningMoniPanelSettingEntity
            PanelSetting = mPanelSetting(PanelNo - 1)
        End Function

        '--- コンストラクタ ----------------------------------------------------------------------------
        Public Sub New(ByVal reg As Modbus.modMbRegister)
            ' Decodes a register image, normally pData after a full read, into this entity. Any
            ' exception is caught and ignored, so the constructor still completes: values already
            ' set stay set, and later panels remain Nothing.
            Dim lPanelNo As Integer
            Dim lPanelIndex As Integer
            Dim lNum As Integer
            Dim lStr As String
            Dim lPos As Integer
            Dim lIndex As Integer

            ' &H25 is used as the extended memory file number in every ExMF access here and in
            ' SetRegister.
            lPanelIndex = &H25
            Try
                '共通一覧表示部   
                mDisplayBitmap = reg.ExMF(lPanelIndex, &H9F00).BitString()
                ' Joins six register BitStrings in address order, mirroring how SetRegister splits
                ' the string back into 16-character pieces.
                lStr = ""
                For lNum = 0 To &H5
                    lStr = lStr & reg.ExMF(lPanelIndex, &H9F01 + lNum).BitString
                Next
                mEorDataBitmap = lStr
                mNotFastenColor = reg.ExMF(lPanelIndex, &H9F10).Value
                mNextFastenColor = reg.ExMF(lPanelIndex, &H9F11).Value
                mFasteningColor = reg.ExMF(lPanelIndex, &H9F12).Value
                mLoosingColor = reg.ExMF(lPanelIndex, &H9F13).Value
                mSysErrorColor = reg.ExMF(lPanelIndex, &H9F14).Value
                mResetColor = reg.ExMF(lPanelIndex, &H9F15).Value
                mOkColor = reg.ExMF(lPanelIndex, &H9F16).Value
                mNgColor = reg.ExMF(lPanelIndex, &H9F17).Value
                mJobOkColor = reg.ExMF(lPanelIndex, &H9F18).Value
                mJobNgColor = reg.ExMF(lPanelIndex, &H9F19).Value
                mnxOkColor = reg.ExMF(lPanelIndex, &H9F1A).Value
                mnxNgColor = reg.ExMF(lPanelIndex, &H9F1B).Value

                '個別一覧表示部
                For lPanelNo = 0 To 2

                    Dim lBaseAdr As Integer
                    Dim lPanelSettingData As TraceFasteningMoniPanelSettingEntity.STR_TRACE_FASTENING_MONI_PANEL_SETTING
                    Dim lEncode As System.Text.Encoding
                    Dim lBuff() As Byte

                    ' Each panel's fields sit at the same offsets from base lPanelNo*&H730. The
                    ' structure variable keeps its value across loop passes, so Init below is what
                    ' gives each panel zeroed fields and a new 99-element PosSetting array.
                    lBaseAdr = lPanelNo * &H730

                    '-- コンストラクタ初期化 -----------------------------------------------

                    ' 親（TraceFastening）の子に初期化処理
                    Call lPanelSettingData.Init()

                    '------------------------------------------------------------------------

                    '--- パネル名称のデコード ----------------------------------------------
                    lPos = 0
                    lNum = 0
                    ' Names and paths are stored as Shift_JIS bytes, two per register: high byte
                    ' first, then low byte.
                    lEncode = System.Text.Encoding.GetEncoding("Shift_JIS")
                    'Shift_JISの文字コード
                    ReDim lBuff(26)
                    ' Reads at most 13 words (26 bytes) and stops at the first &HFF or &H00 byte.
                    ' For example, words &H4142, &H4300 give bytes 41 42 43 and stop at the low
                    ' &H00 with lPos = 3, which decodes to "ABC".
                    For lIndex = 0 To 12
                        If reg.ExMF(lPanelIndex, &HA000 + lBaseAdr + lIndex).HiByte = &HFF Or _
                                    reg.ExMF(lPanelIndex, &HA000 + lBaseAdr + lIndex).HiByte = 0 Then
                            Exit For
                        End If
                        lBuff(lIndex * 2) = reg.ExMF(lPanelIndex, &HA000 + lBaseAdr + lIndex).HiByte
                        lPos = lPos + 1

                        If reg.ExMF(lPanelIndex, &HA000 + lBaseAdr + lIndex).LoByte = &HFF Or _
                           reg.ExMF(lPanelIndex, &HA000 + lBaseAdr + lIndex).LoByte = 0 Then
                            Exit For
                        End If
                        lBuff(lIndex * 2 + 1) = reg.ExMF(lPanelIndex, &HA000 + lBaseAdr + lIndex).LoByte
                        lPos = lPos + 1
                    Next
                    ' Trims the buffer to the bytes actually read. With lPos = 0 this
                    ' re-dimensions to -1, which VB treats as an empty array, so the name becomes
                    ' "".
                    ReDim Preserve lBuff(lPos - 1)
                    lPanelSettingData.PanelName = lEncode.GetString(lBuff)  ' バイト列から文字列へデコード

                    '--- イメージパスのデコード --------------------------------------------
                    lPos = 0
                    lNum = 0
                    lEncode = System.Text.Encoding.GetEncoding("Shift_JIS")
                    ReDim lBuff(256)
                    ' Same decoding for the image path: up to 128 words (256 bytes) from &HA020 +
                    ' base, with the 257-element buffer trimmed the same way.
                    For lIndex = 0 To 127
                        If reg.ExMF(lPanelIndex, &HA020 + lBaseAdr + lIndex).HiByte = &HFF Or _
                                    reg.ExMF(lPanelIndex, &HA020 + lBaseAdr + lIndex).HiByte = 0 Then
                            Exit For
                        End If

                        lBuff(lIndex * 2) = reg.ExMF(lPanelIndex, &HA020 + lBaseAdr + lIndex).HiByte
                        lPos = lPos + 1

                        If reg.ExMF(lPanelIndex, &HA020 + lBaseAdr + lIndex).LoByte = &HFF Or _
                           reg.ExMF(lPanelIndex, &HA020 + lBaseAdr + lIndex).LoByte = 0 Then
                            Exit For
                        End If

                        lBuff(lIndex * 2 + 1) = reg.ExMF(lPanelIndex, &HA020 + lBaseAdr + lIndex).LoByte
                        lPos = lPos + 1
                    Next
                    ReDim Preserve lBuff(lPos - 1)
                    lPanelSettingData.ImagePath = lEncode.GetString(lBuff)  ' バイト列から文字列へデコード

                    '--- イメージ設定 ------------------------------------------------------
                    lPanelSettingData.ImagePosX = reg.ExMF(lPanelIndex, &HA0A0 + lBaseAdr).SValue()
                    lPanelSettingData.ImagePosY = reg.ExMF(lPanelIndex, &HA0A1 + lBaseAdr).SValue()
                    ' Position coordinates are read signed (SValue), while width and height are
                    ' read unsigned (Value). SetRegister uses CShort and CUShort to match.
                    lPanelSettingData.ImageWidth = reg.ExMF(lPanelIndex, &HA0A2 + lBaseAdr).Value()
                    lPanelSettingData.ImageHeight = reg.ExMF(lPanelIndex, &HA0A3 + lBaseAdr).Value()

                    '--- パネルの設定 ------------------------------------------------------
                    lPanelSettingData.JobJudgePosX = reg.ExMF(lPanelIndex, &HA0A4 + lBaseAdr).SValue()
                    lPanelSettingData.JobJudgePosY = reg.ExMF(lPanelIndex, &HA0A5 + lBaseAdr).SValue()
                    ' Start and end job share word &HA0A6: the high byte holds the start job and
                    ' the low byte the end job.
                    lPanelSettingData.AssignStartJobNo = reg.ExMF(lPanelIndex, &HA0A6 + lBaseAdr).HiByte()
                    lPanelSettingData.AssignEndJobNo = reg.ExMF(lPanelIndex, &HA0A6 + lBaseAdr).LoByte()
                    lStr = ""
                    ' Seven registers &HA0A7..&HA0AD give a 112-character bitmap.
                    For lNum = 0 To 6
                        lStr = lStr & reg.ExMF(lPanelIndex, &HA0A7 + lBaseAdr + lNum).BitString
                    Next
                    lPanelSettingData.AssignPosBitmap = lStr

                    ' 99 positions, each a 16-word slot from &HA100 + base, of which words +0..+4
                    ' are used. For example, panel index 1, position index 2 is at &HA100 + &H730
                    ' + &H20 = &HA850. The last slot's word +4 is at &HA724 + base, still inside
                    ' the panel's &H730 words.
                    For lIndex = 0 To 98
                        Dim lOffset As Integer
                        lOffset = lBaseAdr + lIndex * &H10
                        lPanelSettingData.PosSetting(lIndex).PosX = reg.ExMF(lPanelIndex, &HA100 + lOffset).SValue
                        lPanelSettingData.PosSetting(lIndex).PosY = reg.ExMF(lPanelIndex, &HA101 + lOffset).SValue
                        lPanelSettingData.PosSetting(lIndex).EorPosX = reg.ExMF(lPanelIndex, &HA102 + lOffset).SValue
                        lPanelSettingData.PosSetting(lIndex).EorPosY = reg.ExMF(lPanelIndex, &HA103 + lOffset).SValue
                        lPanelSettingData.PosSetting(lIndex).AssignJobNo = reg.ExMF(lPanelIndex, &HA104 + lOffset).HiByte
                        lPanelSettingData.PosSetting(lIndex).AssignStepNo = reg.ExMF(lPanelIndex, &HA104 + lOffset).LoByte
                    Next

                    '------------------------------------------------------------------------------------------
                    mPanelSetting(lPanelNo) = New TraceFasteningMoniPanelSettingEntity(lPanelSettingData)
                Next
            Catch ex As Exception
                'アクセス違反
            End Try
        End Sub

        '--- SetRegister ------------------------------------------------------
        Friend Function SetRegister(ByVal reg As Modbus.modMbRegister) As Boolean
            ' Encodes this entity back into the register image using the same layout the
            ' constructor decodes. Returns False on any exception; in that case the image may
            ' already be partly overwritten. Possible exceptions include a Nothing panel or name,
            ' and a number outside the target 16-bit range.
            Dim lPanelNo As Integer
            Dim lPanelIndex As Integer
            Dim lNumReg As Integer
            Dim lBaseAdr As Integer
            Dim lAdr As Integer
            Dim lNum As Integer
            Dim lStr As String
            Dim lPos As Integer

            '--- 共通設定 ----------------------------------------------------------------------------------

            Try

                ' Uses file &H25 as the constructor does.
                lPanelIndex = &H25

                '共通一覧表示部   
                lNumReg = &H1
                lAdr = &H9F00
                lStr = Me.mDisplayBitmap
                ' Shorter bitmaps are padded on the right with "0" up to 16 characters per
                ' register, so "1010" becomes "1010" followed by twelve zeros. Longer strings are
                ' left as they are, and only their first 16*lNumReg characters are written.
                If lStr.Length < 16 * lNumReg Then lStr = Left(lStr & New String("0"c, 16 * lNumReg), 16 * lNumReg)
                For lPos = 0 To lNumReg - 1
                    reg.ExMF(lPanelIndex, lAdr + lPos).BitString = lStr.Substring(lPos * 16, 16)
                Next

                lNumReg = &H6
                lAdr = &H9F01
                lStr = Me.mEorDataBitmap
                If lStr.Length < 16 * lNumReg Then lStr = Left(lStr & New String("0"c, 16 * lNumReg), 16 * lNumReg)
                For lPos = 0 To lNumReg - 1
                    reg.ExMF(lPanelIndex, lAdr + lPos).BitString = lStr.Substring(lPos * 16, 16)
                Next

                ' CUShort throws OverflowException for values outside 0..65535 (for example -1),
                ' which makes SetRegister return False.
                reg.ExMF(lPanelIndex, &H9F10).Value = CUShort(Me.mNotFastenColor)
                reg.ExMF(lPanelIndex, &H9F11).Value = CUShort(Me.mNextFastenColor)
                reg.ExMF(lPanelIndex, &H9F12).Value = CUShort(Me.mFasteningColor)
                reg.ExMF(lPanelIndex, &H9F13).Value = CUShort(Me.mLoosingColor)
                reg.ExMF(lPanelIndex, &H9F14).Value = CUShort(Me.mSysErrorColor)
                reg.ExMF(lPanelIndex, &H9F15).Value = CUShort(Me.mResetColor)
                reg.ExMF(lPanelIndex, &H9F16).Value = CUShort(Me.mOkColor)
                reg.ExMF(lPanelIndex, &H9F17).Value = CUShort(Me.mNgColor)
                reg.ExMF(lPanelIndex, &H9F18).Value = CUShort(Me.mJobOkColor)
                reg.ExMF(lPanelIndex, &H9F19).Value = CUShort(Me.mJobNgColor)
                reg.ExMF(lPanelIndex, &H9F1A).Value = CUShort(Me.mnxOkColor)
                reg.ExMF(lPanelIndex, &H9F1B).Value = CUShort(Me.mnxNgColor)

                '--- パネル設定 --------------------------------------------------------------------------------
                For lPanelNo = 0 To 2
                    Dim lBuff() As Byte
                    Dim lEncode As System.Text.Encoding

                    ' Same per-panel base as the constructor, &H730 words per panel.
                    lBaseAdr = &H730 * lPanelNo

                    '--- パネル名称のエンコード --------------------------------------------
                    lEncode = System.Text.Encoding.GetEncoding("Shift_JIS")
                    'Shift_JISの文字コード
                    lBuff = lEncode.GetBytes(Me.mPanelSetting(lPanelNo).PanelName)
                    'バイト列に変換 

                    lAdr = &HA000 + lBaseAdr
                    ' Each of the 13 name words is cleared before its bytes are placed. Bytes
                    ' beyond the 26th are dropped, and unused words stay &H0000, which the decoder
                    ' reads as the end. For example, "ABC" gives &H4142, &H4300, then zeros.
                    For lNum = 0 To 12
                        reg.ExMF(lPanelIndex, lAdr + lNum).Value = 0
                        If lNum * 2 < lBuff.Length Then
                            reg.ExMF(lPanelIndex, lAdr + lNum).HiByte = lBuff(lNum * 2)
                        End If
                        If lNum * 2 + 1 < lBuff.Length Then
                            reg.ExMF(lPanelIndex, lAdr + lNum).LoByte = lBuff(lNum * 2 + 1)
                        End If
                    Next

                    '--- イメージパスのエンコード ------------------------------------------
                    lEncode = System.Text.Encoding.GetEncoding("Shift_JIS")
                    lBuff = lEncode.GetBytes(Me.mPanelSetting(lPanelNo).ImagePath)
                    'バイト列に変換

                    lAdr = &HA020 + lBaseAdr
                    ' The image path uses 128 words, so up to 256 bytes are kept, with the same
                    ' zero fill.
                    For lNum = 0 To 127
                        reg.ExMF(lPanelIndex, lAdr + lNum).Value = 0
                        If lNum * 2 < lBuff.Length Then
                            reg.ExMF(lPanelIndex, lAdr + lNum).HiByte = lBuff(lNum * 2)
                        End If
                        If lNum * 2 + 1 < lBuff.Length Then
                            reg.ExMF(lPanelIndex, lAdr + lNum).LoByte = lBuff(lNum * 2 + 1)
                        End If
                    Next

                    '--- イメージ設定 ------------------------------------------------------
                    reg.ExMF(lPanelIndex, &HA0A0 + lBaseAdr).SValue = CShort(Me.mPanelSetting(lPanelNo).ImagePosX)
                    ' CShort accepts -32768..32767; anything outside that throws and fails
                    ' SetRegister.
                    reg.ExMF(lPanelIndex, &HA0A1 + lBaseAdr).SValue = CShort(Me.mPanelSetting(lPanelNo).ImagePosY)
                    reg.ExMF(lPanelIndex, &HA0A2 + lBaseAdr).Value = CUShort(Me.mPanelSetting(lPanelNo).ImageWidth)
                    reg.ExMF(lPanelIndex, &HA0A3 + lBaseAdr).Value = CUShort(Me.mPanelSetting(lPanelNo).ImageHeight)

                    '--- パネルの設定 ------------------------------------------------------
                    reg.ExMF(lPanelIndex, &HA0A4 + lBaseAdr).SValue = CShort(Me.mPanelSetting(lPanelNo).JobJudgePosX)
                    reg.ExMF(lPanelIndex, &HA0A5 + lBaseAdr).SValue = CShort(Me.mPanelSetting(lPanelNo).JobJudgePosY)
                    ' Start and end job share one word, with the high byte for the start job and
                    ' the low byte for the end job, as decoded.
                    reg.ExMF(lPanelIndex, &HA0A6 + lBaseAdr).HiByte = Me.mPanelSetting(lPanelNo).AssignStartJobNo
                    reg.ExMF(lPanelIndex, &HA0A6 + lBaseAdr).LoByte = Me.mPanelSetting(lPanelNo).AssignEndJobNo
                    lNumReg = &H7
                    lAdr = &HA0A7 + lBaseAdr
                    lStr = Me.mPanelSetting(lPanelNo).AssignPosBitmap
                    ' Pads the position bitmap to 7*16 = 112 characters in the same way as the
                    ' common bitmaps.
                    If lStr.Length < 16 * lNumReg Then lStr = Left(lStr & New String("0"c, 16 * lNumReg), 16 * lNumReg)
                    For lNum = 0 To lNumReg - 1
                        reg.ExMF(lPanelIndex, lAdr + lNum).BitString = lStr.Substring(lNum * 16, 16)
                    Next

                    ' PosSetting is a 1-based accessor, so lPos + 1 reaches element lPos. The slot
                    ' offset matches the constructor, with 16 words per position.
                    For lPos = 0 To 98
                        Dim lOffset As Integer
                        lOffset = lBaseAdr + lPos * &H10
                        reg.ExMF(lPanelIndex, &HA100 + lOffset).SValue = CShort(Me.mPanelSetting(lPanelNo).PosSetting(lPos + 1).PosX)
                        reg.ExMF(lPanelIndex, &HA101 + lOffset).SValue = CShort(Me.mPanelSetting(lPanelNo).PosSetting(lPos + 1).PosY)
                        reg.ExMF(lPanelIndex, &HA102 + lOffset).SValue = CShort(Me.mPanelSetting(lPanelNo).PosSetting(lPos + 1).EorPosX)
                        reg.ExMF(lPanelIndex, &HA103 + lOffset).SValue = CShort(Me.mPanelSetting(lPanelNo).PosSetting(lPos + 1).EorPosY)
                        reg.ExMF(lPanelIndex, &HA104 + lOffset).HiByte = Me.mPanelSetting(lPanelNo).PosSetting(lPos + 1).AssignJobNo
                        reg.ExMF(lPanelIndex, &HA104 + lOffset).LoByte = Me.mPanelSetting(lPanelNo).PosSetting(lPos + 1).AssignStepNo
                    Next
                Next

                '--- 終了 ------------------------------------------------------------------------------------
                SetRegister = True

            Catch ex As Exception
                ' A failure is reported only as False; which register was reached is not recorded.
                SetRegister = False
            End Try

        End Function

    End Class

    '--- トレース締付モニタパネル設定エンティティ　クラス -------------------------------------------------------
    Public Class TraceFasteningMoniPanelSettingEntity


        '--- パネル設定データ　構造体 ------------------------------------------------------------------------
        Public Structure STR_TRACE_FASTENING_MONI_PANEL_SETTING

            ''' <summary>
            ''' Value copy of one panel's decoded fields. It is filled during decoding and then
            ''' copied into a TraceFasteningMoniPanelSettingEntity.
            ''' </summary>
            Public PanelName As String
            Public ImagePath As String
            Public ImagePosX As Integer
            Public ImagePosY As Integer
            Public ImageWidth As Integer
            Public ImageHeight As Integer
            Public JobJudgePosX As Integer
            Public JobJudgePosY As Integer
            Public AssignStartJobNo As Byte
            Public AssignEndJobNo As Byte
            Public AssignPosBitmap As String

            ''' <summary>
            ''' Not allocated until Init runs, which creates 99 elements (0..98).
            ''' </summary>
            Public PosSetting() As TraceFasteningMoniPanelPositionSettingEntity.STR_TRACE_FASTENING_MONI_PANEL_POSITION_SETTING

            ''' <summary>
            ''' Resets every field, builds a 112-character all-zero AssignPosBitmap, and allocates
            ''' and zeroes all 99 position entries.
            ''' </summary>
            Public Sub Init()
                Dim lIndex As Integer
                Dim lStruct As TraceFasteningMoniPanelPositionSettingEntity.STR_TRACE_FASTENING_MONI_PANEL_POSITION_SETTING

                PanelName = ""
                ImagePath = ""
                ImagePosX = 0
                ImagePosY = 0
                ImageWidth = 0
                ImageHeight = 0
                JobJudgePosX = 0
                JobJudgePosY = 0
                AssignStartJobNo = 0
                AssignEndJobNo = 0

                AssignPosBitmap = ""
                ' Seven registers of 16 zero characters each give the 112-character width that
                ' SetRegister writes.
                For lIndex = 0 To 6
                    ' レジスタ1個分（16ビット）のビット列を0埋めにてセット
                    AssignPosBitmap = AssignPosBitmap & New String("0"c, 16)
                Next

                ' PosSettingを確保
                ReDim PosSetting(98)

                ' 子（パネル状態ごとの座標設定値）の初期化処理呼び出し
                lStruct = Nothing
                ' Each element is reset to its default value and then zeroed by its own Init.
                For lIndex = 0 To 98
                    lStruct.Init() ' データを初期化
                    PosSetting(lIndex) = Nothing ' 既定値で初期化
                    PosSetting(lIndex).Init()    ' 初期化処理をコール
                Next
            End Sub


        End Structure

        ''' <summary>
        ''' Only the scalar fields of this structure are filled; its PosSetting array is left unset.
        ''' Position data is held in mPosSetting instead.
        ''' </summary>
        Private mSettingData As STR_TRACE_FASTENING_MONI_PANEL_SETTING


        Public Property PanelName() As String
            Get
                PanelName = Me.mSettingData.PanelName
            End Get
            Set(ByVal Value As String)
                Me.mSettingData.PanelName = Value
            End Set
        End Property

        Public Property ImagePath() As String
            Get
                ImagePath = Me.mSettingData.ImagePath
            End Get
            Set(ByVal Value As String)
                Me.mSettingData.ImagePath = Value
            End Set
        End Property

        Public Property ImagePosX() As Integer
            Get
                ImagePosX = Me.mSettingData.ImagePosX
            End Get
            Set(ByVal Value As Integer)
                Me.mSettingData.ImagePosX = Value
            End Set
        End Property

        Public Property ImagePosY() As Integer
            Get
                ImagePosY = Me.mSettingData.ImagePosY
            End Get
            Set(ByVal Value As Integer)
                Me.mSettingData.ImagePosY = Value
            End Set
        End Property

        Public Property ImageWidth() As Integer
            Get
                ImageWidth = Me.mSettingData.ImageWidth
            End Get
            Set(ByVal Value As Integer)
                Me.mSettingData.ImageWidth = Value
            End Set
        End Property

        Public Property ImageHeight() As Integer
            Get
                ImageHeight = Me.mSettingData.ImageHeight
            End Get
            Set(ByVal Value As Integer)
                Me.mSettingData.ImageHeight = Value
            End Set
        End Property

        Public Property JobJudgePosX() As Integer
            Get
                JobJudgePosX = Me.mSettingData.JobJudgePosX
            End Get
            Set(ByVal Value As Integer)
                Me.mSettingData.JobJudgePosX = Value
            End Set
        End Property

        Public Property JobJudgePosY() As Integer
            Get
                JobJudgePosY = Me.mSettingData.JobJudgePosY
            End Get
            Set(ByVal Value As Integer)
                Me.mSettingData.JobJudgePosY = Value
            End Set
        End Property

        Public Property AssignStartJobNo() As Byte
            Get
                AssignStartJobNo = Me.mSettingData.AssignStartJobNo
            End Get
            Set(ByVal Value As Byte)
                Me.mSettingData.AssignStartJobNo = Value
            End Set
        End Property

        Public Property AssignEndJobNo() As Byte
            Get
                AssignEndJobNo = Me.mSettingData.AssignEndJobNo
            End Get
            Set(ByVal Value As Byte)
                Me.mSettingData.AssignEndJobNo = Value
            End Set
        End Property

        Public Property AssignPosBitmap() As String
            Get
                AssignPosBitmap = Me.mSettingData.AssignPosBitmap
            End Get
            Set(ByVal Value As String)
                Me.mSettingData.AssignPosBitmap = Value
            End Set
        End Property

        '-----------------------------------------------------------------------

        Private mPosSetting(98) As TraceFasteningMoniPanelPositionSettingEntity
        '個別一覧表示部
        Public Function PosSetting(ByVal PosNo As Integer) As TraceFasteningMoniPanelPositionSettingEntity
            ' Takes a 1-based position number 1..99; any other number raises
            ' IndexOutOfRangeException.
            PosSetting = mPosSetting(PosNo - 1)
        End Function


        '--- コンストラクタ ----------------------------------------------------------------------------------

        Public Sub New( _
            ByVal PanelSetting As TraceFasteningMoniPanelSettingEntity.STR_TRACE_FASTENING_MONI_PANEL_SETTING)
            ' Copies the panel fields, then wraps each of the 99 position entries in its own
            ' entity. Later changes to the source structure therefore do not reach this object.
            Dim lIndex As Integer
            Dim lPanelPositionSettingData As TraceFasteningMoniPanelPositionSettingEntity.STR_TRACE_FASTENING_MONI_PANEL_POSITION_SETTING

            mSettingData.PanelName = PanelSetting.PanelName
            mSettingData.ImagePath = PanelSetting.ImagePath
            mSettingData.ImagePosX = PanelSetting.ImagePosX
            mSettingData.ImagePosY = PanelSetting.ImagePosY
            mSettingData.ImageWidth = PanelSetting.ImageWidth
            mSettingData.ImageHeight = PanelSetting.ImageHeight
            mSettingData.JobJudgePosX = PanelSetting.JobJudgePosX
            mSettingData.JobJudgePosY = PanelSetting.JobJudgePosY
            mSettingData.AssignStartJobNo = PanelSetting.AssignStartJobNo
            mSettingData.AssignEndJobNo = PanelSetting.AssignEndJobNo
            mSettingData.AssignPosBitmap = PanelSetting.AssignPosBitmap

            '個別一覧表示部    
            For lIndex = 0 To 98

                lPanelPositionSettingData.PosX = PanelSetting.PosSetting(lIndex).PosX
                lPanelPositionSettingData.PosY = PanelSetting.PosSetting(lIndex).PosY
                lPanelPositionSettingData.EorPosX = PanelSetting.PosSetting(lIndex).EorPosX
                lPanelPositionSettingData.EorPosY = PanelSetting.PosSetting(lIndex).EorPosY
                lPanelPositionSettingData.AssignJobNo = PanelSetting.PosSetting(lIndex).AssignJobNo
                lPanelPositionSettingData.AssignStepNo = PanelSetting.PosSetting(lIndex).AssignStepNo

                mPosSetting(lIndex) = _
                    New TraceFasteningMoniPanelPositionSettingEntity(lPanelPositionSettingData)
            Next

        End Sub

    End Class

    ''' <summary>
    ''' Wraps one position's coordinates and its job and step assignment. It is used through the
    ''' panel entity's 1-based PosSetting.
    ''' </summary>
    Public Class TraceFasteningMoniPanelPositionSettingEntity

        '--- パネルポジション設定データ　構造体 ---------------------------------------------------------------
        Public Structure STR_TRACE_FASTENING_MONI_PANEL_POSITION_SETTING
            Public PosX As Integer
            Public PosY As Integer
            Public EorPosX As Integer
            Public EorPosY As Integer
            Public AssignJobNo As Byte
            Public AssignStepNo As Byte

            Public Sub Init()
                ' --- STR変数 ---
                PosX = 0
                PosY = 0
                EorPosX = 0
                EorPosY = 0
                AssignJobNo = 0
                AssignStepNo = 0
            End Sub
        End Structure


        ''' <summary>
        ''' The entity's own copy of the structure passed to the constructor.
        ''' </summary>
        Private mSettingData As STR_TRACE_FASTENING_MONI_PANEL_POSITION_SETTING

        Public Property PosX() As Integer
            Get
                PosX = Me.mSettingData.PosX
            End Get
            Set(ByVal Value As Integer)
                Me.mSettingData.PosX = Value
            End Set
        End Property

        Public Property PosY() As Integer
            Get
                PosY = Me.mSettingData.PosY

            End Get
            Set(ByVal Value As Integer)
                Me.mSettingData.PosY = Value
            End Set
        End Property

        Public Property EorPosX() As Integer
            Get
                EorPosX = Me.mSettingData.EorPosX
            End Get
            Set(ByVal Value As Integer)
                Me.mSettingData.EorPosX = Value
            End Set
        End Property

        Public Property EorPosY() As Integer
            Get
                EorPosY = Me.mSettingData.EorPosY
            End Get
            Set(ByVal Value As Integer)
                Me.mSettingData.EorPosY = Value
            End Set
        End Property

        Public Property AssignJobNo() As Byte
            Get
                AssignJobNo = Me.mSettingData.AssignJobNo
            End Get
            Set(ByVal Value As Byte)
                Me.mSettingData.AssignJobNo = Value
            End Set
        End Property

        Public Property AssignStepNo() As Byte
            Get
                AssignStepNo = Me.mSettingData.AssignStepNo
            End Get
            Set(ByVal Value As Byte)
                Me.mSettingData.AssignStepNo = Value
            End Set
        End Property

        '--- コンストラクタ ----------------------------------------------------------------------------------
        Public Sub New(ByVal pSettingData As STR_TRACE_FASTENING_MONI_PANEL_POSITION_SETTING)
            ' Copies field by field, so the entity does not share state with the caller's
            ' structure.
            Me.mSettingData.PosX = pSettingData.PosX
            Me.mSettingData.PosY = pSettingData.PosY
            Me.mSettingData.EorPosX = pSettingData.EorPosX
            Me.mSettingData.EorPosY = pSettingData.EorPosY
            Me.mSettingData.AssignJobNo = pSettingData.AssignJobNo
            Me.mSettingData.AssignStepNo = pSettingData.AssignStepNo
        End Sub

    End Class


End Class
