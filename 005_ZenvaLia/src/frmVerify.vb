' Runs a verify read against a connected unit and shows the results in a spread sheet. The Read
' button copies the selected project's port settings into GL_VerifyPro and opens that port. It
' then downloads through frmDownload.download(1), compares with GL_PrjVerify and fills the grid
' from gVerify. upWait drives the Timer1 progress bar and OnVerify lets the Stop button raise
' frmDownload.CancelReq. Closing clears the spindle's open flag and saves the form position, and a
' close attempt is cancelled while Cancel_Button is disabled unless GL_CloseFlag is set.
Imports Microsoft.VisualBasic.ControlChars
Imports System.Math
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports Hnr2K

Public Class frmVerify
    '
    Public PIdx, SIdx As Integer
    Private pMbHnr As mbHnr2K
    ''' <summary>
    ''' 1 while a read is in progress so Timer1 animates the progress bar; 0 hides it.
    ''' </summary>
    Private upWait As Integer
    Private pname As String
    ''' <summary>
    ''' 1 only while ButtonCtlRead_Click is running; ButtonStop_Click requests cancellation only in
    ''' that state.
    ''' </summary>
    Private OnVerify As Integer
    Private hd() As String
    Private _fm As clsFormOption

    '２００８．６．６　№０８０６０４＿０４　ここから
    Const MAX_SHEET_ROWS As Integer = 300

    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmVerify_Load
    End Sub

    Private Sub frmVerify_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        'オープンフラグを「FALSE」とする
        GL_System.Project(PIdx).Spindle(SIdx).frmVerify_Flag = False
        '位置・大きさを保存
        gFrmPosSize(Me, 1, 0, -1)    '2008.02.05

    End Sub
    Private Sub frmVerify_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '
        Dim st As New StackTrace(True)
        ' Name of the method seven frames up the call stack; when it is DefFrameProc and the form
        ' has a parent form, the close goes ahead without the checks below.
        Dim method As String = st.GetFrame(7).GetMethod().Name
        '
        '２００８．８．１　ロック条件を強化　ここから''
        If method = "DefFrameProc" AndAlso Not Me.ParentForm Is Nothing Then
            '
            Exit Sub
        End If
        '２００８．８．１　ロック条件を強化　ここまで''
        If Me.Cancel_Button.Enabled = True Then
            '
            Exit Sub
        Else
            '２００７．１．２５　閉じる処理は名前変更により自動的に実施される　ここから
            If GL_CloseFlag = True Then Exit Sub
            '２００７．１．２５　閉じる処理は名前変更により自動的に実施される　ここまで
            '通信中なので閉じれない
            e.Cancel = True             '閉じない
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub


    '
    Private Sub SetVerifyResult()
        ' The grid shows at most 500 result rows, e.g. 750 results give 500 rows and 120 give 120.
        Dim row As Integer
        Dim i As Integer
        Dim sview As SheetView
        Dim ddata As DefaultSheetDataModel
        '
        If gVerifycnt(PIdx) > 0 Then
            If gVerifycnt(PIdx) > 500 Then
                row = 500
            Else
                row = gVerifycnt(PIdx)
            End If
            With FpSpread_Verify
                ' Layout is suspended for the bulk fill and resumed afterwards so the sheet
                ' redraws once.
                .FpSpread.SuspendLayout()
                '行数変更
                .RowCount = row
            End With
            sview = FpSpread_Verify
            ' Values are written straight to the data model; columns 0 to 9 take Spd, Ch, Job,
            ' Plc, Name, Set1, Set2, FromDt, ToDt and Unit in that order.
            ddata = sview.Models.Data
            For i = 0 To row - 1
                ddata.SetValue(i, 0, gVerify(PIdx).gVerifyDt(i).Spd)
                ddata.SetValue(i, 1, gVerify(PIdx).gVerifyDt(i).Ch)
                ddata.SetValue(i, 2, gVerify(PIdx).gVerifyDt(i).Job)
                ddata.SetValue(i, 3, gVerify(PIdx).gVerifyDt(i).Plc)
                ddata.SetValue(i, 4, gVerify(PIdx).gVerifyDt(i).Name)
                ddata.SetValue(i, 5, gVerify(PIdx).gVerifyDt(i).Set1)
                ddata.SetValue(i, 6, gVerify(PIdx).gVerifyDt(i).Set2)
                ddata.SetValue(i, 7, gVerify(PIdx).gVerifyDt(i).FromDt)
                ddata.SetValue(i, 8, gVerify(PIdx).gVerifyDt(i).ToDt)
                ddata.SetValue(i, 9, gVerify(PIdx).gVerifyDt(i).Unit)
            Next
            With sview
                .FpSpread.ResumeLayout(True)
            End With
        Else
            '
            With FpSpread_Verify
                .FpSpread.SuspendLayout()
                '行数変更
                .RowCount = 0
                ' With no results, the row count drops to 0 and then returns to MAX_SHEET_ROWS, so
                ' earlier results are cleared and 300 empty rows are shown.
                .RowCount = MAX_SHEET_ROWS
                .FpSpread.ResumeLayout(True)
            End With
        End If
        '
    End Sub

    Private Sub ButtonCtlRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCtlRead.Click
        Dim dsstr As String
        Dim ret As Integer
        '
        Me.ButtonCtlRead.Enabled = False
        '
        '２００７．５．１２ 修正 ここから
        GL_VerifyPro.Spindle(0).Port.Sw = GL_System.Project(PIdx).Spindle(0).Port.Sw
        ' GL_VerifyPro takes the switch, comm flag, IP address, connection name and COM port from
        ' spindle 0 of the selected project, so the verify connection uses the same link as that
        ' project.
        GL_VerifyPro.iniFile.COMM_FLAG = GL_System.Project(PIdx).iniFile.COMM_FLAG
        GL_VerifyPro.Spindle(0).Port.Lan.IPAddress = GL_System.Project(PIdx).Spindle(0).Port.Lan.IPAddress
        GL_VerifyPro.iniFile.COMM_IP = GL_System.Project(PIdx).iniFile.COMM_IP
        GL_VerifyPro.Spindle(0).Port.CName = GL_System.Project(PIdx).Spindle(0).Port.CName
        GL_VerifyPro.Spindle(0).Port.Com.Port = GL_System.Project(PIdx).Spindle(0).Port.Com.Port
        GL_VerifyPro.iniFile.COMM_COMPORT = GL_System.Project(PIdx).iniFile.COMM_COMPORT
        GL_VerifyPro.Spindle(0).Port.CName = GL_System.Project(PIdx).Spindle(0).Port.CName
        '２００７．５．１２ 修正 ここまで

        frmDownload.CancelReq = 0
        ' Raising upWait starts the progress animation; Stop stays disabled until the port is
        ' open, and DoEvents lets the UI repaint before the blocking open.
        upWait = 1
        OnVerify = 1
        Me.ButtonStop.Enabled = False
        System.Windows.Forms.Application.DoEvents()
        ' If the port cannot be opened, only the Stop button is re-enabled and no verify takes
        ' place.
        If ProjectPortOpen(GL_VerifyPro, 0, True, False, False) Then
            Me.ButtonStop.Enabled = True
            System.Windows.Forms.Application.DoEvents()
            '
            '２００８．２．１９ バグログ_No_0104_072 ベリファイ処理エラー ここから
            Dim OpenFlag As Boolean = False
            '２００８．２．１９ バグログ_No_0104_072 ベリファイ処理エラー ここまで
            If frmDownload.CancelReq Then
            Else
                '
                pname = GL_System.Project(PIdx).Name
                '
                LabelMoniCol.PauseBlink()
                ' The port is marked busy for the download and released right after it, whatever
                ' the return value.
                CheckPortBusy(GL_VerifyPro, 0, "frmVerify")
                LabelMoniCol.StartBlink()
                '
                ret = frmDownload.download(1)
                ReleasePortBusy(GL_VerifyPro, 0)
                LabelMoniCol.StopBlink()
                ' -1 and -2 fetch messages 20 and 28, -3 does nothing more, and any other value
                ' runs the comparison and fills the grid.
                If ret = -1 Then
                    dsstr = gMsgOut(20, "")         ' メッセージの取得
                ElseIf ret = -2 Then
                    dsstr = gMsgOut(28, "")         ' メッセージの取得
                ElseIf ret = -3 Then
                Else
                    '２００７．６．２８　ベリファイ処理変更　ここから
                    GL_PrjVerify(GL_System.Project(PIdx), GL_VerifyPro, PIdx)
                    '２００７．６．２８　ベリファイ処理変更　ここまで
                    SetVerifyResult()
                    '
                    '２００８．２．１９ バグログ_No_0104_072 ベリファイ処理エラー ここから
                    OpenFlag = True
                    '２００８．２．１９ バグログ_No_0104_072 ベリファイ処理エラー ここまで
                End If
            End If
            '
            '２００７．５．９ 修正 ここから        '終了設定
            ProjectPortClose(GL_VerifyPro, 0, True)
            '２００７．５．９ 修正 ここまで        '終了設定
            Me.ButtonStop.Enabled = True

            '２００８．２．１９ バグログ_No_0104_072 ベリファイ処理エラー ここから
            If OpenFlag Then
                '
                If gVerifycnt(PIdx) = 0 Then
                    ' Message 82 is fetched only when the verify ran and left gVerifycnt at zero.
                    dsstr = gMsgOut(82, "")
                End If
            End If
            '２００８．２．１９ バグログ_No_0104_072 ベリファイ処理エラー ここまで
        Else
            Me.ButtonStop.Enabled = True
            System.Windows.Forms.Application.DoEvents()
        End If
        '
        OnVerify = 0
        ' The Read button and progress state are restored on every path, including a failed port
        ' open.
        Me.ButtonCtlRead.Enabled = True
        upWait = 0

    End Sub

    Private Sub ButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStop.Click
        If OnVerify = 1 Then
            ' frmDownload.CancelReq is also checked just before the download starts, so a cancel
            ' set during the port open skips the download.
            frmDownload.CancelReq = 1
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If upWait = 1 Then
            Me.ProgressBar1.Visible = True
            ' The bar cycles 0 to 10 and wraps, e.g. a value of 10 becomes 0 on the next tick.
            If Me.ProgressBar1.Value + 1 > 10 Then
                Me.ProgressBar1.Value = 0
            Else
                Me.ProgressBar1.Value += 1
            End If
        Else
            ' When idle the bar is reset and hidden on each tick.
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Visible = False
        End If
    End Sub


    Private Sub FpSpreadVerify_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FpSpreadVerify.Enter
        ' Entering the spread activates the form that contains it.
        Me.FpSpreadVerify.FindForm.Activate()
    End Sub

End Class
