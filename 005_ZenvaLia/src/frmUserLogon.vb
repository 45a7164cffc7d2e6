''' <summary>
''' Implements a login dialog that checks a user name and password first against administrator
''' credentials in the application settings and then against a comma-separated user file. The file's
''' passwords are stored DES-encrypted and hex-encoded. USERFILE holds the parsed records:
''' ReadUserFile fills it, growing its array by one entry per line, and WriteUserFile writes it back
''' using the same level codes. A Login click runs PasswordCheck, which calls ReadUserFile, stores
''' the granted level in SelectUserLevel and sets DialogResult to OK. A Guest click grants the guest
''' level directly. The entered user name is saved to the shared startup settings when the form
''' closes.
''' </summary>
Public Structure USERFILE
    Structure REC
        Dim Name As String
        Dim Pass As String
        Dim Leve As Integer
    End Structure
    ''' <summary>
    ''' Has one more element than the size passed to New or ReSize, since ReDim takes an upper
    ''' bound; only the first Cnt entries hold records read from the file.
    ''' </summary>
    Dim R() As REC
    Dim Cnt As Integer
    Sub New(ByVal iSize As Integer)
        ReDim R(iSize)
    End Sub
    Sub ReSize(ByVal iSize As Integer)
        ' Preserve keeps the existing records, so ReadUserFile can grow the array one line at a
        ' time without losing earlier entries.
        ReDim Preserve R(iSize)
    End Sub
End Structure


Public Class frmUserLogon
    ''' <summary>
    ''' Holds the level granted by a successful Login or Guest click; the caller reads it after the
    ''' dialog returns OK.
    ''' </summary>
    Public SelectUserLevel As Integer = 0
    Private aa As Integer = 0
    Private _fm As clsFormOption

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf FrmUserLogon_Load
    End Sub

    Private Sub FrmUserLogon_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' If a user name is already filled in, focus goes straight to the password box.
        If Usr.Text = "" Then
            Usr.Focus()
        Else
            Pas.Focus()
        End If
    End Sub


    Private Sub FrmUserLogon_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Flag 1 stores the current user name back into the shared startup settings, whether or
        ' not login succeeded.
        DisplayDataRW(1)
    End Sub

    Private Sub TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Usr.TextChanged, Pas.TextChanged

        ' Only the user name is checked, so Button1 is enabled even while the password box is
        ' empty.
        If Usr.Text <> "" Then
            Button1.Enabled = True
        Else
            Button1.Enabled = False
        End If
    End Sub

    Private Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click, Button3.Click
        Dim iKRC As Integer

        ' Buttons are told apart by their Tag value, compared against enmUserResult; a button
        ' whose tag matches neither case does nothing here.
        Select Case sender.tag
            Case enmUserResult.Login
                iKRC = PasswordCheck()
                ' A failed check leaves DialogResult unset, so the form stays open for another
                ' attempt.
                If iKRC <> USERLEVEL.NO Then
                    SelectUserLevel = iKRC
                    DialogResult = Windows.Forms.DialogResult.OK
                End If
            Case enmUserResult.Guest
                SelectUserLevel = USERLEVEL.GUEST
                DialogResult = Windows.Forms.DialogResult.OK
        End Select
    End Sub


    Private Sub DisplayDataRW(ByVal iFlg As Integer)
        If iFlg = 0 Then
            Usr.Text = GL_StartIni.USER_NAME
        Else
            GL_StartIni.USER_NAME = Usr.Text
        End If
    End Sub

    Public Function PasswordCheck() As Integer
        Dim i As Integer

        ' Administrator credentials from the application settings take precedence over the user
        ' file; both the name and password comparisons ignore case.
        If String.Compare(Usr.Text, My.Settings.AdministratorName, True) = 0 And _
            String.Compare(Pas.Text, My.Settings.AdministratorPassword, True) = 0 Then
            Return USERLEVEL.POWERUSER
        End If

        Dim uf As New USERFILE(0)
        ReadUserFile(uf)

        ' The first record matching both name and password wins; a matching record whose level
        ' code was unknown returns NO, which Button_Click treats as a failed login.
        For i = 0 To uf.Cnt - 1
            If String.Compare(Usr.Text, uf.R(i).Name, True) = 0 And _
               String.Compare(Pas.Text, uf.R(i).Pass, True) = 0 Then
                Return uf.R(i).Leve
            End If
        Next
        Return USERLEVEL.NO
    End Function

    Public Function GetRecordCount() As Integer
        Dim uf As USERFILE

        ' ReadUserFile allocates the array through ReSize, so an uninitialised structure is enough
        ' here.
        Return ReadUserFile(uf)

    End Function

    Public Function ReadUserFile(ByRef pUf As USERFILE) As Integer
        Dim PASSWD_PATH As String
        Dim sRec, ary() As String
        Dim iRec, iErr As Integer
        Dim fp As System.IO.StreamReader

        PASSWD_PATH = GetBRIRITECSystemPath("\Settings") + "\PASSWD.DAT"

        '2007/08/21 File Copy
        If System.IO.File.Exists(PASSWD_PATH) = False Then
            Try
                System.IO.File.Copy(Application.StartupPath & "\dat\PASSWD.DAT", PASSWD_PATH)
            Catch ex As Exception
            End Try
        End If

        iRec = 0
        iErr = 0
        fp = Nothing
        Try
            fp = New System.IO.StreamReader(PASSWD_PATH, System.Text.Encoding.Default)
        Catch ex As Exception
            iErr = 1
        End Try
        If iErr = 0 Then
            While True
                If fp.Peek() = -1 Then Exit While
                Try
                    sRec = fp.ReadLine()
                    ' Each line is expected as name, encrypted password and level code; a line
                    ' with fewer than three fields throws on indexing and ends the read, keeping
                    ' the records before it.
                    ary = Split(sRec.ToString(), ",")
                    ' The array grows before its fields are filled, so after a failing line R can
                    ' hold one unused slot beyond Cnt.
                    pUf.ReSize(iRec)
                    pUf.R(iRec).Name = ary(0)
                    pUf.R(iRec).Pass = Encryption(ary(1), 1)
                    ' Level codes mirror those WriteUserFile emits: 0 is power user, 1 is user and
                    ' 9 is guest; anything else, including -1, becomes NO.
                    If Val(ary(2)) = 0 Then
                        pUf.R(iRec).Leve = USERLEVEL.POWERUSER
                    ElseIf Val(ary(2)) = 9 Then
                        pUf.R(iRec).Leve = USERLEVEL.GUEST
                    ElseIf Val(ary(2)) = 1 Then
                        pUf.R(iRec).Leve = USERLEVEL.USER
                    Else
                        pUf.R(iRec).Leve = USERLEVEL.NO
                    End If
                    iRec += 1
                Catch ex As Exception
                    Exit While
                End Try
            End While
            fp.Close()
            fp = Nothing
        End If

        pUf.Cnt = iRec
        Return iRec
    End Function

    Public Sub WriteUserFile(ByVal pUf As USERFILE)
        Dim sRec As String
        Dim iRec, iLv As Integer
        Dim fp As System.IO.StreamWriter
        Dim PASSWD_PATH As String

        PASSWD_PATH = GetBRIRITECSystemPath("\Settings") + "\PASSWD.DAT"

        Try
            ' Any existing file is deleted first and errors here are ignored, but a failure
            ' opening the writer below propagates to the caller.
            Kill(PASSWD_PATH)
        Catch ex As Exception
        End Try

        fp = New System.IO.StreamWriter(PASSWD_PATH, False, System.Text.Encoding.Default)
        For iRec = 0 To pUf.Cnt - 1
            If pUf.R(iRec).Leve = USERLEVEL.POWERUSER Then 'ESTICEAS
                iLv = 0
            ElseIf pUf.R(iRec).Leve = USERLEVEL.GUEST Then 'HMI(Monitoring mode)
                iLv = 9
            ElseIf pUf.R(iRec).Leve = USERLEVEL.USER Then 'ESTICES
                iLv = 1
            Else
                iLv = -1 'ERROR
            End If
            ' Each record is written as name, hex-encoded ciphertext and numeric level code, the
            ' comma-separated format ReadUserFile splits.
            sRec = pUf.R(iRec).Name & "," & Encryption(pUf.R(iRec).Pass, 0) & "," & iLv
            fp.Write(sRec & vbCrLf)
        Next
        fp.Close()
    End Sub

    Public Function Encryption(ByVal sStr As String, ByVal iFlg As Integer) As String
        'パスワード
        Dim Password As String = ""
        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As _
            New System.Security.Cryptography.DESCryptoServiceProvider()
        'Keyプロパティに鍵を設定
        des.Key = System.Text.Encoding.ASCII.GetBytes("password")
        'IVプロパティをが鍵と同じ値になるようにする
        des.IV = des.Key

        ' Flag 0 encrypts plain text to uppercase hex; any other value decrypts hex back to plain
        ' text.
        If iFlg = 0 Then   '暗号化の場合
            Dim sr As IO.StreamWriter
            Dim i As Integer
            'パスワードの暗号化
            Dim ms As New System.IO.MemoryStream()
            Dim encStream As _
                New System.Security.Cryptography.CryptoStream(ms, _
                    des.CreateEncryptor(), _
                    System.Security.Cryptography.CryptoStreamMode.Write)
            sr = New System.IO.StreamWriter(encStream)
            ' WriteLine appends a line break before encryption, and the decrypt branch's ReadLine
            ' strips it. For "abc", the five bytes with CRLF pad to one 8-byte DES block, giving
            ' 16 hex characters.
            sr.WriteLine(sStr)
            sr.Close()
            encStream.Close()
            Dim encBytes() As Byte = ms.ToArray()
            ms.Close()

            '文字列に変換
            For i = 0 To encBytes.Length - 1
                Password = Password & encBytes(i).ToString("X2")
            Next
        Else
            Dim sr As IO.StreamReader
            Dim i As Integer

            'パスワードの複合化
            Dim sslen As Integer = CInt(sStr.Length / 2 - 1)
            Dim encBytes(sslen) As Byte
            For i = 0 To sslen
                encBytes(i) = CByte(Val("&h" & sStr.Substring(i * 2, 2)))
            Next
            Dim ms As New System.IO.MemoryStream(encBytes)
            Dim decStream As System.Security.Cryptography.ICryptoTransform
            decStream = des.CreateDecryptor()
            Dim srm As System.Security.Cryptography.CryptoStream

            Try
                srm = New System.Security.Cryptography.CryptoStream(ms, _
                   decStream, _
                   System.Security.Cryptography.CryptoStreamMode.Read)
                sr = New System.IO.StreamReader(srm)
                Password = sr.ReadLine()
                sr.Close()
                srm.Close()
            Catch ex As Exception
                ' When the text is not valid ciphertext, decryption throws and the input is
                ' returned unchanged, so a plain-text password in the file is compared as written.
                Password = sStr
            End Try

            ms.Close()

        End If
        Encryption = Password
    End Function

End Class
