' A modal progress dialog that runs a list of caller-supplied delegates, one after another, on a
' background STA thread while the UI shows a progress bar, a message and the remaining time. The
' caller sets UserFunc, and optionally UserParam, then calls Show. Show fills in the title and
' cancel text, starts the worker thread and blocks in ShowDialog. Each delegate receives the form
' itself, so the delegates can set Value, Message or RemainTime; every setter stores its value in
' a backing field and marshals to the UI thread through Invoke when needed. Timer2 polls
' thrRunning and closes the dialog once the worker ends, after which results and any exception are
' read through the default indexer and ExceptionObj.
Imports System.Threading
Imports System.Globalization

Public Class frmProgress
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Marks that no position was set before Show, so startThread resets Value to 0 and turns on
    ''' the stepping timer.
    ''' </summary>
    Public Const CONST_NO_VALUE = -1
    Private Const CONST_TITLE_JP = "進行状況"
    Private Const CONST_TITLE_DEFAULT = "Progress"
    Private Const CONST_CANCEL_JP = "キャンセル"
    Private Const CONST_CANCEL_DEFAULT = "Cancel"
    Private Const CONST_TITLE_DLG_JP = "確認"
    Private Const CONST_TITLE_DLG_DEFAULT = "Confirmation"
    Private Const CONST_MSG_DLG_JP = "キャンセルしてもいいですか？"
    Private Const CONST_MSG_DLG_DEFAULT = "May I cancel?"

    ''' <summary>
    ''' The worker passes the form itself and the UserParam entry at the same index, or Nothing. A
    ''' non-Nothing return is stored as the result at that index.
    ''' </summary>
    Public Delegate Function UserFuncDelegate(ByRef progress As frmProgress, ByRef obj As Object) As Object
    ''' <summary>
    ''' Parameterless so the setters can rerun a private set method on the UI thread. That method
    ''' reads the backing field, so the field must be assigned before Invoke.
    ''' </summary>
    Private Delegate Sub setterInvoker()

    ' プロパティ内部変数
    Private _title As String = ""
    Private _minimum As Integer = 0
    Private _maximum As Integer = 100
    ''' <summary>
    ''' Starts at CONST_NO_VALUE so startThread can tell whether the caller gave an initial
    ''' position.
    ''' </summary>
    Private _value As Integer = CONST_NO_VALUE
    Private _cancelMode As Boolean = True
    Private _style As ProgressBarStyle
    Private _message As String = ""
    Private _remaintime As String = ""
    Private _excObj As Exception
    ''' <summary>
    ''' Set only by cancel. The worker clears it when dispatch begins.
    ''' </summary>
    Private _canceled As Boolean = False
    ''' <summary>
    ''' Unit suffixes loaded in the constructor. MakeTimeString uses index 0 for seconds, 1 for
    ''' minutes and 2 for hours.
    ''' </summary>
    Private hd() As String

    ' ユーザー関数グループ
    Private _userFnc As UserFuncDelegate()
    ' ユーザー関数へのパラメータ
    Private _userPrm As Object()
    ' ユーザー関数からの戻り値
    Private _userRet As Object()

    ' 進行を行うスレッド
    Private _threadProc As Thread

    ' スレッドが実行中を示す
    Private thrRunning As Boolean = True

    '--------------------------------------------------------------------------------
    '   プロパティ
    '--------------------------------------------------------------------------------
    Public WriteOnly Property UserFunc() As UserFuncDelegate()
        Set(ByVal value As UserFuncDelegate())
            _userFnc = value
        End Set
    End Property

    Public WriteOnly Property UserParam() As Object()
        Set(ByVal value As Object())
            _userPrm = value
        End Set
    End Property

    Default Public ReadOnly Property UserResult(ByVal idx As Integer) As Object
        Get
            ' Returns a boxed False, not Nothing, when no function has returned a value. The array
            ' only grows to the highest index that returned non-Nothing, so earlier gaps hold
            ' Nothing and later indexes are out of range.
            If _userRet Is Nothing Then Return False
            Return _userRet(idx)
        End Get
    End Property

    Public ReadOnly Property ExceptionObj() As Exception
        Get
            ' Holds whatever dispatch caught, including the ThreadAbortException raised by cancel.
            ' It stays Nothing when every function completes.
            Return _excObj
        End Get
    End Property

    Public Property Title() As String
        Get
            Return _title
        End Get
        Set(ByVal value As String)
            _title = value
            ' The backing field is assigned first because setTitle reads _title rather than taking
            ' a parameter.
            If Me.InvokeRequired = True Then
                Me.Invoke(New setterInvoker(AddressOf setTitle))
            Else
                Me.Text = _title
            End If
        End Set
    End Property

    Private Sub setTitle()
        ' Skips the update if the form has already been disposed by the time the marshalled call
        ' runs.
        If (Not (Me Is Nothing)) And (Not Me.IsDisposed) Then
            Me.Text = _title
        End If
    End Sub

    ''' <summary>
    ''' 進捗バーの最小値
    ''' </summary>
    ''' <returns>最小値</returns>
    ''' <remarks></remarks>
    Public Property Minimum() As Integer
        Get
            Return _minimum
        End Get
        Set(ByVal value As Integer)
            _minimum = value
            If Me.ProgressBar1.InvokeRequired Then
                Me.ProgressBar1.Invoke(New setterInvoker(AddressOf setMinimum))
            Else
                Me.ProgressBar1.Minimum = _minimum
            End If
        End Set
    End Property

    Private Sub setMinimum()
        If (Not (Me.ProgressBar1 Is Nothing)) And (Not Me.ProgressBar1.IsDisposed) Then
            Me.ProgressBar1.Minimum = _minimum
        End If
    End Sub

    ''' <summary>
    ''' 進捗バーの最大値
    ''' </summary>
    ''' <returns>最大値</returns>
    ''' <remarks></remarks>
    Public Property Maximun() As Integer
        Get
            Return _maximum
        End Get
        Set(ByVal value As Integer)
            _maximum = value
            If Me.ProgressBar1.InvokeRequired Then
                Me.ProgressBar1.Invoke(New setterInvoker(AddressOf setMaximun))
            Else
                Me.ProgressBar1.Maximum = _maximum
            End If
        End Set
    End Property

    Private Sub setMaximun()
        If (Not (Me.ProgressBar1 Is Nothing)) And (Not Me.ProgressBar1.IsDisposed) Then
            Me.ProgressBar1.Maximum = _maximum
        End If
    End Sub

    ''' <summary>
    ''' 進捗バーのスタイル
    ''' </summary>
    ''' <returns>進捗バーのスタイル</returns>
    ''' <remarks></remarks>
    Public Property Style() As ProgressBarStyle
        Get
            Return _style
        End Get
        Set(ByVal value As ProgressBarStyle)
            _style = value
            If Me.ProgressBar1.InvokeRequired Then
                Me.ProgressBar1.Invoke(New setterInvoker(AddressOf setProgressBarStyle))
            Else
                Me.ProgressBar1.Style = value
            End If
        End Set
    End Property

    Private Sub setProgressBarStyle()
        If (Not (Me.ProgressBar1 Is Nothing)) And (Not Me.ProgressBar1.IsDisposed) Then
            Me.ProgressBar1.Style = _style
        End If
    End Sub

    ''' <summary>
    ''' 進捗バーの値
    ''' </summary>
    ''' <returns>進捗バーの値</returns>
    ''' <remarks></remarks>
    Public Property Value() As Integer
        Get
            Return _value
        End Get
        Set(ByVal val As Integer)
            _value = val
            ' The range check uses the bar's current Minimum and Maximum, not the backing fields.
            ' With 0..100, setting 150 stores 150 in _value but leaves the bar unchanged.
            If (Me.ProgressBar1.Maximum >= _value) And (Me.ProgressBar1.Minimum <= _value) Then
                If (Me.ProgressBar1.InvokeRequired) Then
                    Me.ProgressBar1.Invoke(New setterInvoker(AddressOf setValue))
                Else
                    Me.ProgressBar1.Value = _value
                End If
            End If
        End Set
    End Property

    Private Sub setValue()
        If (Not (Me.ProgressBar1 Is Nothing)) And (Not Me.ProgressBar1.IsDisposed) Then
            Me.ProgressBar1.Value = _value
        End If
    End Sub

    ''' <summary>
    ''' キャンセルモード
    ''' </summary>
    ''' <value>キャンセルできる時は真</value>
    ''' <remarks></remarks>
    Public WriteOnly Property CancelMode() As Boolean
        Set(ByVal value As Boolean)
            _cancelMode = value
            If Me.Button1.InvokeRequired Then
                Me.Button1.Invoke(New setterInvoker(AddressOf setCancel))
            Else
                Me.Button1.Enabled = _cancelMode
            End If
        End Set
    End Property

    Private Sub setCancel()
        If (Not (Me.Button1 Is Nothing)) And (Not Me.Button1.IsDisposed) Then
            Me.Button1.Enabled = _cancelMode
        End If
    End Sub

    ''' <summary>
    ''' 進捗バー上部に表示するメッセージ
    ''' </summary>
    ''' <returns>メッセージ</returns>
    ''' <remarks></remarks>
    Public Property Message() As String
        Get
            Return _message
        End Get
        Set(ByVal value As String)
            _message = value
            If Me.Label1.InvokeRequired Then
                Me.Label1.Invoke(New setterInvoker(AddressOf setMessage))
            Else
                Me.Label1.Text = _message
            End If
        End Set
    End Property

    Private Sub setMessage()
        If (Not (Me.Label1 Is Nothing)) And (Not Me.Label1.IsDisposed) Then
            Me.Label1.Text = _message
        End If
    End Sub

    ''' <summary>
    ''' 残り時間（秒）
    ''' </summary>
    ''' <value>残り時間</value>
    ''' <remarks></remarks>
    Public Property RemainTime() As Integer
        Get
            Return CInt(_remaintime)
        End Get
        Set(ByVal value As Integer)
            ' Kept as text and converted back to whole seconds for the TimeSpan.
            _remaintime = CStr(value)
            If Me.lblRemaiTime.InvokeRequired Then
                Me.lblRemaiTime.Invoke(New setterInvoker(AddressOf setRemainTime))
            Else
                ' TimeSpan normalises the seconds, so 3725 becomes 1 hour, 2 minutes and 5 seconds
                ' before formatting.
                Dim ts As New TimeSpan(0, 0, CInt(_remaintime))
                Me.lblRemaiTime.Text = MakeTimeString(ts)
            End If
        End Set
    End Property

    Private Sub setRemainTime()
        If (Not (Me.lblRemaiTime Is Nothing)) And (Not Me.lblRemaiTime.IsDisposed) Then
            Dim ts As New TimeSpan(0, 0, CInt(_remaintime))
            Me.lblRemaiTime.Text = MakeTimeString(ts)
        End If
    End Sub

    '--------------------------------------------------------------------------------
    '    プロパティサブルーチン
    '--------------------------------------------------------------------------------
    Private Function MakeTimeString(ByVal ts As TimeSpan) As String
        ' Once a larger unit is written, every smaller unit follows even when it is zero. For
        ' example, 3605 s gives "1"+hd(2)+"0"+hd(1)+"5"+hd(0), 45 s gives "45"+hd(0), and 0 s
        ' gives an empty string.
        Dim ret As String = ""
        If ts.Hours > 0 Then
            ret = ts.Hours.ToString() & hd(2)
        End If
        If Not (ret = "") Or ts.Minutes > 0 Then
            ret &= ts.Minutes.ToString() & hd(1)
        End If
        If Not (ret = "") Or ts.Seconds > 0 Then
            ret &= ts.Seconds.ToString() & hd(0)
        End If
        Return ret
    End Function

    ''' <summary>
    ''' hd must be loaded after InitializeComponent and before any RemainTime assignment, since
    ''' formatting indexes into it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        hd = ConstandDataReadDB("frmProgress_TimeUnit")
    End Sub

    Private Sub frmProgress_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' While the worker runs with cancel disabled, closing is refused outright. Otherwise the
        ' user is asked, and the close goes ahead only if the worker has finished or the user
        ' confirmed cancellation.
        If thrRunning And Not Button1.Enabled Then
            e.Cancel = True
        Else
            cancelProc()
            If thrRunning And Not _canceled Then e.Cancel = True
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        cancelProc()
    End Sub

    Private Sub timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' 進捗バーを1ステップ進める
        Dim pbMin As Integer = Me.ProgressBar1.Minimum
        Dim pbMax As Integer = Me.ProgressBar1.Maximum
        Dim stp As Integer = Me.ProgressBar1.Step
        Dim pos As Integer = Me.ProgressBar1.Value

        ' Wraps past the maximum. With 0..100, step 10 and value 95, pos is 105, so Value becomes
        ' 0; then 105 fails the range check, the bar stays at 0, and the next tick moves it to 10.
        pos += stp
        If pos > pbMax Then
            Me.Value = pbMin
        End If
        Me.Value = pos

    End Sub

    Private Sub timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' タイマー停止と、フォームのクローズ
        If Not thrRunning Then
            ' Runs once the worker's Finally has cleared thrRunning. Clearing _threadProc makes a
            ' later Show build a fresh thread, and the close passes FormClosing because thrRunning
            ' is now false.
            Me.Timer1.Enabled = False
            Me.Timer2.Enabled = False
            _threadProc = Nothing
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' ダイアログを表示
    ''' </summary>
    ''' <param name="owner">オーナーフォーム</param>
    ''' <remarks></remarks>
    Public Overloads Sub Show(ByVal owner As Form, _
                              Optional ByVal enableCancel As Boolean = True)
        ' Centres over the owner with integer division. An owner at Left 100 and Width 800 with a
        ' 400-wide dialog gives Left 300.
        If owner IsNot Nothing Then
            ' オーナーフォームの中心に位置するよう座標指定
            StartPosition = FormStartPosition.Manual
            Me.Left = owner.Left + (owner.Width - Me.Width) \ 2
            Me.Top = owner.Top + (owner.Height - Me.Height) \ 2
        End If
        Me.CancelMode = enableCancel
        ' The thread must start before ShowDialog, which blocks until Timer2 or the user closes
        ' the form.
        startThread()
        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' ダイアログを表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Sub Show()
        ' No owner position, and cancelling is allowed.
        Show(Nothing, True)
    End Sub

    Public Function IsCanceled() As Boolean
        If _canceled Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' 処理スレッドを別スレッドで起動
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub startThread()
        ' Set Title
        If String.IsNullOrEmpty(_title) Then
            ' The title is defaulted only when the caller left it empty. gLang "JP_" selects the
            ' Japanese text.
            If gLang = "JP_" Then
                Me.Title = CONST_TITLE_JP
            Else
                Me.Title = CONST_TITLE_DEFAULT
            End If
        End If

        ' Set Cancel Button's Name
        If gLang = "JP_" Then
            Me.Button1.Text = CONST_CANCEL_JP
        Else
            Me.Button1.Text = CONST_CANCEL_DEFAULT
        End If


        ' Without a caller-set position the bar simply cycles on Timer1. With one, only the worker
        ' moves it.
        If _value = CONST_NO_VALUE Then
            ' 進捗バーが不正な動きをするため、再設定
            Me.Value = 0
            ' ステップ進行タイマー開始
            Me.Timer1.Enabled = True
        Else
            Me.Timer1.Enabled = False
        End If

        ' Set before the thread starts so Timer2's first tick does not see a finished worker and
        ' close at once.
        thrRunning = True
        Me.Timer2.Enabled = True

        ' An existing thread object is reused, and the IsAlive check keeps a running thread from
        ' being started twice.
        If _threadProc Is Nothing Then
            ' 実行スレッドを生成
            _threadProc = New Thread(AddressOf Me.dispatch)
        End If

        If Not _threadProc.IsAlive Then
            ' スレッドをバックグラウンドに設定し、指定された言語コードによる処理に設定してスレッドを開始する
            _threadProc.IsBackground = True
            ' Apartment state and culture are applied before Start, so the user functions run as
            ' STA under gCulture.
            _threadProc.SetApartmentState(ApartmentState.STA)
            _threadProc.CurrentCulture = New CultureInfo(gCulture)
            _threadProc.Start()
        End If
    End Sub

    ''' <summary>
    ''' 処理スレッドの処理ポイント
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dispatch()
        Try
            thrRunning = True
            _canceled = False
            ' Functions run strictly in array order. If UserFunc was never set, the resulting
            ' exception is caught below and kept in _excObj.
            For idx As Integer = 0 To _userFnc.Length - 1
                Dim fnc As UserFuncDelegate = _userFnc(idx)
                Dim prm As Object = Nothing
                ' Parameters line up with functions by index. A shorter or missing parameter array
                ' gives Nothing for the remaining functions.
                If _userPrm IsNot Nothing _
                    AndAlso idx < _userPrm.Length _
                    Then
                    prm = _userPrm(idx)
                End If
                Dim ret As Object = fnc(Me, prm)
                If ret IsNot Nothing Then
                    ' Grows the result array to this index, keeping earlier results.
                    ReDim Preserve _userRet(idx)
                    _userRet(idx) = ret
                End If
                ' Cancellation is checked between functions. Leaving here still runs Finally,
                ' which clears thrRunning.
                If _canceled Then Exit Sub
            Next
        Catch tae As ThreadAbortException
            ' The Abort issued by cancel lands here, so the caller can see through ExceptionObj
            ' that the work was cut short.
            _excObj = tae
        Catch ex As Exception
            _excObj = ex
        Finally
            ' Clearing the flag is the signal Timer2 waits for to close the dialog.
            thrRunning = False
        End Try
    End Sub

    Private Sub cancel()
        ' The flag is set before Abort, so both the loop check and IsCanceled report the
        ' cancellation.
        _canceled = True
        If _threadProc IsNot Nothing Then
            _threadProc.Abort()
        End If
    End Sub

    Private Sub cancelProc()
        ' Asks only while work is running and not already cancelled. The local _title and _message
        ' shadow the fields, so the form's own title and message are untouched.
        If (Not (_canceled)) And (thrRunning = True) Then
            Dim _title As String = CONST_TITLE_DLG_DEFAULT
            Dim _message As String = CONST_MSG_DLG_DEFAULT
            If gLang = "JP_" Then
                _title = CONST_TITLE_DLG_JP
                _message = CONST_MSG_DLG_JP
            End If

            ' Yes/No with a question icon, and No as the default button, so pressing Enter keeps
            ' the work running.
            Dim _attr As Integer = MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2
            Dim _ans As Integer = MsgBox(_message, _attr, _title)
            If _ans = MsgBoxResult.Yes Then
                cancel()
            End If
        End If
    End Sub
End Class
