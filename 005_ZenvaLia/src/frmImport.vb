''' <summary>
''' Lets the user pick a drive and a numbered bank folder on it, then either imports that bank's
''' register files into GL_DownloadPro or exports the project at PIdx into the bank. The
''' constructors fix the mode and controller type and create EH2fs, through which every bank read
''' and write goes. Picking a drive points EH2fs at a folder and refills the bank combo, and picking
''' a bank fills the info labels. A timer rebuilds the drive list when the drive count changes.
''' Button_OK does the transfer, and after the form closes callers read projectExportMode,
''' selectedDrive and selectedBank.
''' </summary>
Public Class frmImport

#Region "Enum"
    ''' <summary>
    ''' Positions of the tab pages in TabControlImport, used by RemoveAt in setComponent.
    ''' </summary>
    Private Enum enmTabIndex As Integer
        BANK = 0
        PrjExport = 1
    End Enum
    ''' <summary>
    ''' Indices into the "|"-separated text of LabelString: 0 is the export caption and 1 to 3 are
    ''' the drive group headers.
    ''' </summary>
    Private Enum enmStrStrings As Integer
        Export = 0
        HDD = 1
        CD = 2
        NT = 3
    End Enum
    ''' <summary>
    ''' Image indices for drive items; setDriveData shows removable drives with EmptyDrive and fixed
    ''' drives with HardDiskDrive.
    ''' </summary>
    Private Enum enmImageListDriveIndex As Integer
        UnknouwnDrive = 0
        HardDiskDrive = 1
        EmptyDrive = 2
        CDDrive = 3
        NetworkDrive = 4
    End Enum
    ''' <summary>
    ''' Indices into ListViewDrive.Groups; removable and fixed drives both go into the HDD group.
    ''' </summary>
    Private Enum enmDriveType As Integer
        HDD = 0
        CD = 1
        NT = 2
    End Enum

    ''' <summary>
    ''' Result read by the caller: BANK after a bank import or export, Type2 to Type4 from the radio
    ''' buttons, Cancel from the Close button or when no radio is checked; no member has the value
    ''' 1.
    ''' </summary>
    Public Enum enmProjectImportExportMode As Integer
        BANK = 0
        Type2 = 2
        Type3 = 3
        Type4 = 4
        Cancel = -1
    End Enum
    Public Enum enmMode As Integer
        [Import] = 0
        [Export] = 1
    End Enum
#End Region

#Region "Param"
    ''' <summary>
    ''' While True, cmbCntrlType_SelectedIndexChanged returns at once and leaves EH2fs and the lists
    ''' as they are.
    ''' </summary>
    Private nowProcessed As Boolean = False 'これは、コントロール項目の個人設定を処理中か否かをチェックする変数
    Private strWinSystemPath As String  'Windowsのシステムフォルダ
    ''' <summary>
    ''' Ini folder below the application start folder, passed to every ModelEH2LFileSystem created
    ''' here.
    ''' </summary>
    Private INIPATH_STR As String = System.Windows.Forms.Application.StartupPath & "\ini" 'アプリケーションphat
    ''' <summary>
    ''' Replaced with a new instance whenever the controller type combo changes, so drive and folder
    ''' settings made on the old one have to be applied again.
    ''' </summary>
    Private EH2fs As ModelEH2LFileSystem    '

    Private STR_SPRIT_CHAR As String = "|"
    ''' <summary>
    ''' Bank numbers appear as two digits (3 becomes "03") and are parsed back with Integer.TryParse
    ''' when a bank is selected or confirmed.
    ''' </summary>
    Private STR_BANK_FORMAT As String = "00"
    ''' <summary>
    ''' Appended to the My Documents path when the selected drive is the one that holds the system
    ''' folder.
    ''' </summary>
    Private STR_FOLDER_MYDOC As String = "\BRIRITEC"
    ''' <summary>
    ''' GetProjName must return at least this many items before the bank labels are filled, because
    ''' items up to index 13 are read.
    ''' </summary>
    Private INT_SYSTEMINFO_COUNT As Integer = 14

    Private Const CORDLESS_OLD_TYPE_FILE_VER As String = "0002"
    ''' <summary>
    ''' Drive count seen when the list was last built; the timer compares against it to decide on a
    ''' rebuild.
    ''' </summary>
    Private intNowDriveCount As Integer

    ''' <summary>
    ''' Index into GL_System.Project used by setComponent and the export path; neither constructor
    ''' sets it, and the import path sets it to -1.
    ''' </summary>
    Public PIdx As Integer
    Private myMode As enmMode
    Private myControllerType As Enum_ControllerType

    Private _fm As clsFormOption    '個人設定を保存するためのnew
    Private myProjectExportMode As enmProjectImportExportMode
    ''' <summary>
    ''' Root name as DriveInfo.Name gives it (for example "C:\"); empty means no drive is chosen.
    ''' </summary>
    Private mySelectedDrive As String = ""
    ''' <summary>
    ''' -1 means the bank combo holds no number that parses.
    ''' </summary>
    Private mySelectedBank As Integer = -1
#End Region

#Region "InitializeForm"
    ''' <summary>
    ''' Used when no project exists yet: the controller type is fixed to Handy2000Lite and EH2fs
    ''' starts on "F:" until a drive is picked.
    ''' </summary>
    Public Sub New(ByVal mode As enmMode)
        InitializeComponent()
        myMode = mode
        myControllerType = Enum_ControllerType.Handy2000Lite
        EH2fs = New ModelEH2LFileSystem(INIPATH_STR, myControllerType, "F:")
        AddHandler Me.Load, AddressOf frmImport_Load
    End Sub
    ''' <summary>
    ''' The controller type comes from the project at projectIndex; PIdx still has to be set
    ''' separately by the caller.
    ''' </summary>
    Public Sub New(ByVal projectIndex As Integer, ByVal mode As enmMode)
        InitializeComponent()
        myMode = mode
        myControllerType = GL_System.Project(projectIndex).ControllerType
        EH2fs = New ModelEH2LFileSystem(INIPATH_STR, myControllerType, "F:")
        AddHandler Me.Load, AddressOf frmImport_Load
    End Sub

    ''' <summary>
    ''' Declared without a type, so these three properties hand back Object values, boxing the enum
    ''' and the Integer.
    ''' </summary>
    Public ReadOnly Property projectExportMode
        Get
            Return myProjectExportMode
        End Get
    End Property
    Public ReadOnly Property selectedDrive
        Get
            Return mySelectedDrive
        End Get
    End Property
    Public ReadOnly Property selectedBank
        Get
            Return mySelectedBank
        End Get
    End Property
    ''' <summary>
    ''' Stops drive polling when the Leave event fires; nothing shown here starts the timer again.
    ''' </summary>
    Private Sub frmImport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        TimerDriveCheck.Stop()
    End Sub
#End Region

#Region "フォームロード時の処理"
    ''' <summary>
    ''' Builds the version label from FileVersion: "1.2.3" gives "Ver1.2.3" and "01.02.03" also
    ''' gives "Ver1.2.3", because Integer.Parse drops leading zeros. A string with fewer than three
    ''' parts, or with a non-numeric part, lands in the Catch and leaves the label empty.
    ''' </summary>
    Private Sub setComponent()
        RadioButtonType4.Checked = True '


        'まずコントロール自身の値を読み込む
        Dim str As String = GL_System.Project(PIdx).FileVersion.ToString() 'バージョン文字列をセットするための変数(x.x.x)xはint型
        Dim tmp As String() = str.Split("."c)
        Try
            LabelCurrentVer.Text = "Ver" & Integer.Parse(tmp(0)).ToString & "." & Integer.Parse(tmp(1)).ToString & "." & Integer.Parse(tmp(2)).ToString
        Catch ex As Exception
            LabelCurrentVer.Text = ""
        End Try

        Dim temporary() As String = LabelString.Text.Split(STR_SPRIT_CHAR)
        ListViewDrive.Groups(CInt(enmDriveType.HDD)).Header = temporary(CInt(enmStrStrings.HDD))
        ListViewDrive.Groups(CInt(enmDriveType.CD)).Header = temporary(CInt(enmStrStrings.CD))
        ListViewDrive.Groups(CInt(enmDriveType.NT)).Header = temporary(CInt(enmStrStrings.NT))

        ' The project export tab is always removed on import, and on export only when the
        ' controller type value is 1 or more. Index 1 is removed before index 0 because RemoveAt
        ' shifts the later pages down. If the export tab stayed, removing index 0 for Handy2000
        ' removes the bank tab and moves the export tab to position 0.
        If myMode = enmMode.Export Then
            Me.Text = temporary(CInt(enmStrStrings.Export))
            Button_OK.Text = temporary(CInt(enmStrStrings.Export))
            If CInt(myControllerType) >= 1 Then
                TabControlImport.Controls.RemoveAt(CInt(enmTabIndex.PrjExport))
            End If
        Else
            TabControlImport.Controls.RemoveAt(CInt(enmTabIndex.PrjExport))
        End If

        If myControllerType = Enum_ControllerType.Handy2000 Then
            TabControlImport.Controls.RemoveAt(CInt(enmTabIndex.BANK))
        End If

    End Sub
    ''' <summary>
    ''' Fills the controller type combo from the constant table, leaving out the row with No 0, and
    ''' preselects the current type.
    ''' </summary>
    Private Sub setComboControllerTye()
        Dim dtset As DataSet
        Dim db As ModelDataBase = ModelDataBase.GetInstance()
        Dim whereString As String = " AND No <> " & 0 & " "
        dtset = db.selectConstantDataListData("ControllerType_ComboList", MdlHeader.gLang, whereString)
        cmbCntrlType.DataSource = dtset.Tables(0)
        cmbCntrlType.DisplayMember = "DataLang"
        cmbCntrlType.ValueMember = "Value"
        ' Value is a text column, so the value looked for is text as well
        cmbCntrlType.SelectedValue = CInt(myControllerType).ToString
    End Sub
    ''' <summary>
    ''' Adds one item for each removable, fixed, network or CD drive; unknown, no-root and RAM
    ''' drives are skipped. Drivenum holds the index of the item just added, which is correct only
    ''' because the list is empty on entry (the timer clears it first). Returns whether
    ''' mySelectedDrive is still among all drives, counting skipped ones too.
    ''' </summary>
    Private Function setDriveData() As Boolean
        Dim Drivenum As Integer
        Dim dInfo As System.IO.DriveInfo
        Dim Drive As String()
        Drive = System.IO.Directory.GetLogicalDrives
        Drivenum = 0

        Dim grps As ListViewGroupCollection = ListViewDrive.Groups
        Dim selected As Boolean = False
        ' Counts every drive, listed or not, so that it matches the count the timer takes.
        intNowDriveCount = System.IO.DriveInfo.GetDrives().Length

        For Each dInfo In System.IO.DriveInfo.GetDrives()
            Select Case dInfo.DriveType
                Case System.IO.DriveType.Unknown
                Case System.IO.DriveType.NoRootDirectory
                    'ネットワーク接続が切れている場合
                Case System.IO.DriveType.Removable
                    ListViewDrive.Items.Add(dInfo.Name, CInt(enmImageListDriveIndex.EmptyDrive))
                    ListViewDrive.Items(Drivenum).Group = grps(CInt(enmDriveType.HDD))
                    Drivenum += 1
                Case System.IO.DriveType.Fixed
                    ListViewDrive.Items.Add(dInfo.Name, CInt(enmImageListDriveIndex.HardDiskDrive))
                    ListViewDrive.Items(Drivenum).Group = grps(CInt(enmDriveType.HDD))
                    Drivenum += 1
                Case System.IO.DriveType.Network
                    ListViewDrive.Items.Add(dInfo.Name, CInt(enmImageListDriveIndex.NetworkDrive))
                    ListViewDrive.Items(Drivenum).Group = grps(CInt(enmDriveType.NT))
                    Drivenum += 1
                Case System.IO.DriveType.Ram
                Case System.IO.DriveType.CDRom
                    ListViewDrive.Items.Add(dInfo.Name, CInt(enmImageListDriveIndex.CDDrive))
                    ListViewDrive.Items(Drivenum).Group = grps(CInt(enmDriveType.CD))
                    Drivenum += 1
            End Select

            ' Checked for every drive, whichever case the Select took.
            If mySelectedDrive = dInfo.Name Then selected = True
        Next
        Return selected
    End Function
    ''' <summary>
    ''' Reloads the bank combo from EH2fs.GetBankList, passing True in export mode. When the list is
    ''' empty or Nothing, the labels are cleared and a message is shown. Otherwise the first bank is
    ''' selected, which raises ComboBoxBank_SelectedIndexChanged and fills the info labels.
    ''' </summary>
    Private Sub setBankFolderData()
        ComboBoxBank.Items.Clear()
        ComboBoxBank.SelectedIndex = -1
        Dim folders As Integer() = EH2fs.GetBankList(myMode = enmMode.Export)
        If (folders Is Nothing) OrElse (folders.Length = 0) Then
            ClearBankInfo()
            LabelProjectName.Text = "Data does not exist."
            Exit Sub
        End If

        Dim folder As Integer
        For Each folder In folders
            ComboBoxBank.Items.Add(folder.ToString(STR_BANK_FORMAT))
        Next
        If ComboBoxBank.Items.Count <> 0 Then
            ComboBoxBank.SelectedIndex = 0
        End If
    End Sub
#End Region

#Region "ボタン・チェックボックス群"
    ''' <summary>
    ''' For controller type values of 1 or more, a drive and a numeric bank are required; if either
    ''' is missing, a message appears and the form stays open. Export then asks for confirmation and
    ''' either writes the bank or only records a radio-button mode. Import checks the project count
    ''' and the file system version, then fills GL_DownloadPro from the bank's files.
    ''' </summary>
    Private Sub Button_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_OK.Click
        Dim item As ListViewItem   '選択状態の時、そのdriveName
        Dim result As Integer
        Dim sysInfos() As String
        Dim spdl As Integer

        ' The loop keeps the last selected item; with none selected, the value set earlier by the
        ' list handler remains.
        If CInt(myControllerType) >= 1 Then
            For Each item In ListViewDrive.SelectedItems
                mySelectedDrive = item.Text
            Next
            If String.IsNullOrEmpty(mySelectedDrive) Then
                gMsgOut(185, "")
                Exit Sub
            End If
            ' SelectedItem is the formatted text, such as "03"; with no selection the parse fails
            ' and message 186 is shown.
            If Not Integer.TryParse(ComboBoxBank.SelectedItem, mySelectedBank) Then
                gMsgOut(186, "")
                Exit Sub
            End If
        End If

        If myMode = enmMode.Export Then
            '上書き確認？
            If gMsgOut(43, "") <> MsgBoxResult.Yes Then Exit Sub
            If CInt(myControllerType) >= 1 Then
                myProjectExportMode = enmProjectImportExportMode.BANK

                'ポートを開く
                '2016.01.07 デフォルトポート設定追加
                If GL_System.Project(PIdx).SpindleCnt = 0 Then Exit Sub
                ' Register areas are created only for indices 0 through SpindleCnt, but the
                ' version defaults below are applied to every index from 0 to 10. For
                ' Handy2000Lite the defaults fill only spindles whose strH8SVer is empty. For
                ' other types they are written whenever spindle 0's tool reports isZigbee.
                For spdl = 0 To 10
                    If spdl <= GL_System.Project(PIdx).SpindleCnt Then
                        createRegArea(GL_System.Project(PIdx), spdl)
                    End If

                    If myControllerType = Enum_ControllerType.Handy2000Lite Then
                        If GL_System.Project(PIdx).Spindle(spdl).SysInfo.strH8SVer = "" Then
                            GL_System.Project(PIdx).Spindle(spdl).SysInfo.strH8SVer = "HA"
                            ' Takes the last entry of the version table, that is, its highest
                            ' index.
                            GL_System.Project(PIdx).Spindle(spdl).SysInfo.strSHVer = Export_FileSystemVersion(Export_FileSystemVersion.Length - 1)
                        End If
                    Else
                        If GL_System.Project(PIdx).Spindle(0).Tool.isZigbee Then
                            GL_System.Project(PIdx).Spindle(spdl).SysInfo.strH8SVer = "IA"
                            GL_System.Project(PIdx).Spindle(spdl).SysInfo.strSHVer = Export_FileSystemVersion_Zigbee(Export_FileSystemVersion_Zigbee.Length - 1)
                        End If
                    End If
                Next


                ' Starts at 1 so that a failed port open counts as a failed upload and goes to the
                ' message-and-close branch.
                result = 1
                If ProjectPortOpen(GL_System.Project(PIdx), 0, True, True, False) Then
                    frmUpload.PIdx = PIdx
                    result = frmUpload.upload(True)
                End If

                ' Only the first non-empty system info entry triggers the overwrite prompt. Yes
                ' continues, and No closes the port and returns with the form still open.
                If result = 0 Then
                    Dim i As Integer
                    sysInfos = EH2fs.LoadSysInfo(mySelectedBank, Enum_ControllerType.Handy2000Lite)
                    For i = 0 To sysInfos.Length - 1
                        If Not String.IsNullOrEmpty(sysInfos(i)) Then
                            If gMsgOut(188, "") = MsgBoxResult.Yes Then
                                Exit For
                            Else
                                ProjectPortClose(GL_System.Project(PIdx), 0, True)
                                Exit Sub
                            End If
                        End If
                    Next
                Else
                    gMsgOut(187, "")
                    ProjectPortClose(GL_System.Project(PIdx), 0, True)
                    Exit Sub
                End If

                ' Old bank data is deleted before any new file is written; if deletion fails, the
                ' port is closed and nothing is written.
                If Not EH2fs.DeleteBankData(mySelectedBank) Then
                    ProjectPortClose(GL_System.Project(PIdx), 0, True)
                    Exit Sub
                End If

                ' Both strings are still empty on every path shown, and that empty value goes to
                ' LoadHpmDef and WriteHpmFiles.
                Dim strFileSysVer As String = ""
                Dim controllerSerialNum As String = ""
                If (sysInfos.Length > 0) Then
                    If sysInfos(0).Equals("") Then
                        'ver1.xx~2.60まで
                        strFileSysVer = ""
                        controllerSerialNum = ""
                    End If
                End If
                EH2fs.LoadHpmDef(controllerSerialNum)

                ' Handles spindle numbers 1 through SpindleCnt. Identity values come from
                ' Spindle(spdl - 1).SysInfo but are written into spindle spdl's registers through
                ' spindle 0's handler. Then every register table is copied into plain arrays and
                ' that spindle's hpm files are written to the bank.
                For spdl = 1 To GL_System.Project(PIdx).SpindleCnt
                    GL_System.Project(PIdx).Spindle(0).pMbHnr.SetMbRegisterByID(1, GL_System.Project(PIdx).Spindle(spdl).pMbReg)

                    GL_System.Project(PIdx).Spindle(0).pMbHnr.ConvStrToExMF(spdl, 2, 512, 128, GL_System.Project(PIdx).Name)
                    GL_System.Project(PIdx).Spindle(0).pMbHnr.ConvStrToExMF(spdl, 2, 0, 14, GL_System.Project(PIdx).Spindle(spdl - 1).SysInfo.strBlock0SerialNum)   'ｼﾘｱﾙ番号
                    GL_System.Project(PIdx).Spindle(0).pMbHnr.ConvStrToHReg(spdl, 0, 16, GL_System.Project(PIdx).Spindle(spdl - 1).SysInfo.strToolSerialNum)   ' ツールシリアルNo
                    GL_System.Project(PIdx).Spindle(0).pMbHnr.ConvStrToHReg(spdl, 32, 16, GL_System.Project(PIdx).Spindle(spdl - 1).SysInfo.lngTighteningID.ToString())  ' 最後に割り当てた締結ID
                    GL_System.Project(PIdx).Spindle(0).pMbHnr.ConvStrToHReg(spdl, 48, 16, CStr(GL_System.Project(PIdx).Spindle(spdl - 1).SysInfo.intToolCheckValue)) ' 校正済み実測トルク値(HEX)
                    GL_System.Project(PIdx).Spindle(0).pMbHnr.ConvStrToHReg(spdl, 64, 16, CStr(GL_System.Project(PIdx).Spindle(spdl - 1).SysInfo.intToolInitial0))   ' 校正済み初期荷重(HEX)
                    GL_System.Project(PIdx).Spindle(0).pMbHnr.ConvStrToHReg(spdl, 96, 16, GL_System.Project(PIdx).Spindle(spdl - 1).SysInfo.dblToolIntGear.ToString()) ' ツール内部減速
                    GL_System.Project(PIdx).Spindle(0).pMbHnr.ConvStrToHReg(spdl, 112, 16, CStr(GL_System.Project(PIdx).Spindle(spdl - 1).SysInfo.dblToolExtGear))   ' ツール外部減速

                    GL_System.Project(PIdx).Spindle(0).pMbHnr.ConvStrToHReg(spdl, 1280, 16, GL_System.Project(PIdx).Spindle(spdl - 1).SysInfo.strToolType)  ' ツール機種(文字列)
                    GL_System.Project(PIdx).Spindle(0).pMbHnr.ConvStrToHReg(spdl, 1296, 16, GL_System.Project(PIdx).Spindle(spdl - 1).SysInfo.strControllerType)

                    GL_System.Project(PIdx).Spindle(0).pMbHnr.ConvStrToIReg(spdl, 0, 4, GL_System.Project(PIdx).Spindle(spdl - 1).SysInfo.strH8SVer)
                    GL_System.Project(PIdx).Spindle(0).pMbHnr.ConvStrToIReg(spdl, 4, 4, GL_System.Project(PIdx).Spindle(spdl - 1).SysInfo.strSHVer)
                    GL_System.Project(PIdx).Spindle(0).pMbHnr.ConvStrToIReg(spdl, 368, 2, GL_System.Project(PIdx).Spindle(spdl - 1).SysInfo.strFileSysVer) 'ファイルシステムバージョン
                    ' The soft DIP switch bit strings go into holding registers 224 and 225, and
                    ' the SysInfo flag is raised after they are written.
                    CType(GL_System.Project(PIdx).Spindle(spdl).pMbReg.HReg(224), Modbus.modMbRegister.AbstractRegisterEntity).BitString = GL_System.Project(PIdx).Spindle(spdl - 1).SysInfo.SoftDipSw1
                    CType(GL_System.Project(PIdx).Spindle(spdl).pMbReg.HReg(225), Modbus.modMbRegister.AbstractRegisterEntity).BitString = GL_System.Project(PIdx).Spindle(spdl - 1).SysInfo.SoftDipSw2
                    GL_System.Project(PIdx).Spindle(spdl - 1).SysInfo.SoftDipSwFlag = True

                    ' Each array spans the full 16-bit address range (0 to 65535). Only the first
                    ' Length entries of each table are copied, and the rest stay zero; every
                    ' extended file is copied across all 65536 addresses.
                    Dim myCoil(65535) As UInt16
                    Dim myISts(65535) As UInt16
                    Dim myIReg(65535) As UInt16
                    Dim myHReg(65535) As UInt16
                    Dim myExMF(GL_System.Project(PIdx).Spindle(spdl).pMbReg.ExMF.GetLength(0) - 1, 65535) As UInt16
                    Dim i As Integer
                    For i = 0 To GL_System.Project(PIdx).Spindle(spdl).pMbReg.Coil.Length - 1
                        myCoil(i) = CType(GL_System.Project(PIdx).Spindle(spdl).pMbReg.Coil(i), Modbus.modMbRegister.AbstractStatusEntity).Value
                    Next
                    For i = 0 To GL_System.Project(PIdx).Spindle(spdl).pMbReg.ISts.Length - 1
                        myISts(i) = CType(GL_System.Project(PIdx).Spindle(spdl).pMbReg.ISts(i), Modbus.modMbRegister.AbstractStatusEntity).Value
                    Next
                    For i = 0 To GL_System.Project(PIdx).Spindle(spdl).pMbReg.IReg.Length - 1
                        myIReg(i) = CType(GL_System.Project(PIdx).Spindle(spdl).pMbReg.IReg(i), Modbus.modMbRegister.AbstractRegisterEntity).Value
                    Next
                    For i = 0 To GL_System.Project(PIdx).Spindle(spdl).pMbReg.HReg.Length - 1
                        myHReg(i) = CType(GL_System.Project(PIdx).Spindle(spdl).pMbReg.HReg(i), Modbus.modMbRegister.AbstractRegisterEntity).Value
                    Next
                    For i = 0 To GL_System.Project(PIdx).Spindle(spdl).pMbReg.ExMF.GetLength(0) - 1
                        Dim j As Integer
                        For j = 0 To &HFFFF
                            myExMF(i, j) = CType(GL_System.Project(PIdx).Spindle(spdl).pMbReg.ExMF(i, j), Modbus.modMbRegister.AbstractRegisterEntity).Value
                        Next
                    Next
                    EH2fs.WriteHpmFiles(mySelectedBank, spdl, myCoil, myISts, myIReg, myHReg, myExMF, strFileSysVer)
                Next
                ' The port is closed once every spindle's files are written, and then the form
                ' closes with OK.
                ProjectPortClose(GL_System.Project(PIdx), 0, True)

            ElseIf RadioButtonType2.Checked Then
                myProjectExportMode = enmProjectImportExportMode.Type2

            ElseIf RadioButtonType3.Checked Then
                myProjectExportMode = enmProjectImportExportMode.Type3

            ElseIf RadioButtonType4.Checked Then
                myProjectExportMode = enmProjectImportExportMode.Type4
            Else
                myProjectExportMode = enmProjectImportExportMode.Cancel

            End If
        Else
            ' Import is refused once ten or more projects exist.
            If GL_System.ProjectCnt >= 10 Then
                gMsgOut(2, "")
                Exit Sub
            End If

            ' With PIdx at -1, the imported data goes into GL_DownloadPro and frmDownload is given
            ' -1 as its index.
            PIdx = -1
            myProjectExportMode = enmProjectImportExportMode.BANK
            '2016.01.15 デフォルトポート設定追加
            ProjectPortOpen(GL_DownloadPro, 0, True, True, False)

            Dim i As Integer
            ' Entry 0 of the system info is read as a file system version number and must not
            ' exceed the highest index of the version table for the controller type. Example: a
            ' table of length 3 allows up to 2, so 3 gives message 189. For other controller types
            ' maxFileVer stays 0, so only 0 passes.
            sysInfos = EH2fs.LoadSysInfo(mySelectedBank, myControllerType)
            Dim myMaxFileSysVer As String = ""
            If (sysInfos.Length > 0) Then
                If Not sysInfos(0).Equals("") Then
                    Dim fv As Integer = Integer.Parse(sysInfos(0))
                    Dim maxFileVer As Integer
                    Select Case myControllerType
                        Case Enum_ControllerType.Handy2000Lite
                            maxFileVer = Export_FileSystemVersion.Length - 1
                        Case Enum_ControllerType.Handy2000CordLess
                            maxFileVer = Export_FileSystemVersion_Zigbee.Length - 1
                    End Select
                    If fv > maxFileVer Then
                        gMsgOut(189, "")
                        ProjectPortClose(GL_DownloadPro, 0, True)
                        Exit Sub
                    End If
                    myMaxFileSysVer = ""
                End If
            End If
            ' myMaxFileSysVer is still empty here whichever branch ran.
            EH2fs.LoadHpmDef(myMaxFileSysVer) 'ファイルバージョン、コントローラシリアルNo、ツールシリアルNoの違いによりHpmArray取得時のコピー元テーブルが選択されるため最高バージョンの定義ファイルを設定

            ' Spindle numbers run from 1 to the count of system info entries. The loop stops at
            ' the first spindle whose GetHpmFiles call fails and returns no names. Each file's
            ' values are copied into GL_DownloadPro using the type, file number range and address
            ' range EH2fs reports. A copy that fails is reported by file name, and the loop goes
            ' on.
            Dim arlst As New ArrayList
            For i = 1 To sysInfos.Length
                arlst.Clear()
                createRegArea(GL_DownloadPro, i)

                If Not EH2fs.GetHpmFiles(mySelectedBank, i, arlst) Then
                    If arlst.Count = 0 Then Exit For
                End If

                For Each hpmName As String In arlst
                    Dim regvals() As UInt16 = EH2fs.GetRegValues(mySelectedBank, i, hpmName)
                    If regvals Is Nothing OrElse regvals.Length = 0 Then Continue For

                    Dim rt As ModelEH2LFileSystem.Reg = EH2fs.GetRegType(i, hpmName)
                    Dim fno1 As Integer
                    Dim fno2 As Integer
                    Dim adr1 As Integer
                    Dim adr2 As Integer
                    EH2fs.GetFileNum(i, hpmName, fno1, fno2)
                    EH2fs.GetAddress(i, hpmName, adr1, adr2)
                    If Not copyRegValues(GL_DownloadPro, i, rt, fno1, fno2, adr1, adr2, regvals) Then
                        gMsgOut(191, hpmName)
                    End If
                Next
            Next
            ' arlst holds only the names from the last spindle tried, so the "no data" message
            ' depends on that spindle alone.
            If arlst.Count = 0 Then
                gMsgOut(190, "")
            Else
                GL_DownloadPro.SpindleCnt = EH2fs.GetSpindleNum()
                CType(GL_DownloadPro.Spindle(0).pMbReg.IReg(1546), Modbus.modMbRegister.AbstractRegisterEntity).Value = CUShort(GL_DownloadPro.SpindleCnt) '動作中スピンドル数
                CType(GL_DownloadPro.Spindle(0).pMbReg.IReg(1547), Modbus.modMbRegister.AbstractRegisterEntity).Value = CUShort(GL_DownloadPro.SpindleCnt)       '使用可能スピンドル数

                ' The download runs after the registers are filled. Only after it returns are the
                ' controller type, the import flag and the version for spindles 0 to 9 set.
                frmDownload.PIdx = PIdx
                frmDownload.download(2)
                GL_DownloadPro.ControllerType = myControllerType
                GL_DownloadPro.isImportData = True

                For spdl = 0 To 9
                    GL_DownloadPro.Spindle(spdl).SysInfo.strFileSysVer = sysInfos(0)   'ファイルシステムバージョン
                Next

            End If
            ProjectPortClose(GL_DownloadPro, 0, True)
        End If
        Me.Close()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
    ''' <summary>
    ''' Records Cancel for the caller; DialogResult is not set here.
    ''' </summary>
    Private Sub Button_Close_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Close.Click
        myProjectExportMode = enmProjectImportExportMode.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Detects only a change in the number of drives; swapping one drive for another with the same
    ''' count leaves the list as it is. If the chosen drive is gone after a rebuild, the drive, the
    ''' bank list and the info labels are all cleared.
    ''' </summary>
    Private Sub TimerDriveCheck_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerDriveCheck.Tick
        Dim nowCheck As Object = System.IO.DriveInfo.GetDrives().Length
        Dim selected As Boolean = False
        If intNowDriveCount <> nowCheck Then
            ListViewDrive.BeginUpdate()
            ListViewDrive.Items.Clear()
            selected = setDriveData()
            ListViewDrive.EndUpdate()
            ListViewDrive.Refresh()
            'ドライブ情報が更新された
            If Not selected Then
                mySelectedDrive = ""
                LabelSelDrvDisp.Text = ""
                ComboBoxBank.Items.Clear()
                ComboBoxBank.SelectedIndex = -1
                ClearBankInfo()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Acts on the first selected item only. If the system folder path begins with the drive name
    ''' (for example "C:\Windows\System32" with "C:\"), the bank folder is set below My Documents.
    ''' Otherwise an empty folder string goes to SetFolderPath. The bank list is then reloaded under
    ''' a wait cursor.
    ''' </summary>
    Private Sub ListViewDrive_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewDrive.SelectedIndexChanged
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim myDir As String = ""
        For Each Item As ListViewItem In ListViewDrive.SelectedItems
            mySelectedDrive = Item.Text
            LabelSelDrvDisp.Text = Item.Text
            If Environment.GetFolderPath(Environment.SpecialFolder.System).IndexOf(mySelectedDrive) = 0 Then
                myDir = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & STR_FOLDER_MYDOC
            End If
            EH2fs.SetFolderPath(mySelectedDrive, myDir)
            setBankFolderData()
            Exit For
        Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Labels come from fixed item positions: 0 is the project name, 11 and 12 are joined by "-",
    ''' item 2 is shown with item 1 in parentheses, the last item fills the date, and item 13 is the
    ''' file version. When no bank parses, the labels keep their previous text.
    ''' </summary>
    Private Sub ComboBoxBank_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxBank.SelectedIndexChanged
        If Not Integer.TryParse(ComboBoxBank.SelectedItem, mySelectedBank) Then mySelectedBank = -1
        Dim sysInfos As New ArrayList
        If mySelectedBank >= 0 Then
            sysInfos = EH2fs.GetProjName(mySelectedBank, 1)
            If Not (sysInfos Is Nothing) AndAlso (sysInfos.Count >= INT_SYSTEMINFO_COUNT) Then
                LabelProjectName.Text = sysInfos.Item(0)
                LabelControllerVersion.Text = sysInfos.Item(11) + "-" + sysInfos.Item(12)
                LabelTool.Text = sysInfos(2) + "(" + sysInfos(1) + ")"
                LabelDate.Text = sysInfos.Item(sysInfos.Count - 1)
                LabelFileVer.Text = sysInfos(13)
            Else
                ClearBankInfo()
            End If
        End If
    End Sub
    Private Sub ClearBankInfo()
        LabelProjectName.Text = ""
        LabelControllerVersion.Text = ""
        LabelTool.Text = ""
        LabelDate.Text = ""
        LabelFileVer.Text = ""
    End Sub

    ''' <summary>
    ''' SelectedValue is numeric text such as "2", which Enum.Parse accepts. EH2fs is rebuilt for
    ''' the current drive, and the drive selection handler runs again to set the folder and refill
    ''' the banks.
    ''' </summary>
    Private Sub cmbCntrlType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCntrlType.SelectedIndexChanged
        If nowProcessed Then Exit Sub
        myControllerType = [Enum].Parse(GetType(Enum_ControllerType), cmbCntrlType.SelectedValue.ToString)
        EH2fs = New ModelEH2LFileSystem(INIPATH_STR, myControllerType, mySelectedDrive)
        Dim ea As System.EventArgs = New EventArgs()
        ListViewDrive_SelectedIndexChanged(ListViewDrive, ea)
    End Sub
#End Region

    ''' <summary>
    ''' Allocates a register set only when none exists or the existing one is disposed, so values
    ''' already held are kept.
    ''' </summary>
    Private Sub createRegArea(ByRef Pro As STR_PROJECT, ByVal spdl As Integer)
        If Pro.Spindle(spdl).pMbReg Is Nothing OrElse Pro.Spindle(spdl).pMbReg.IsDisposed Then
            Pro.Spindle(spdl).pMbReg = New Modbus.modMbRegister(COIL_ADR_MAX, INPUT_STATUS_ADR_MAX, INPUT_REGISTER_ADR_MAX, HOLD_REGISTER_ADR_MAX, EXTMF_mFno_MAX, EXTFM_ADR_MAX)
        End If
    End Sub

    ''' <summary>
    ''' Writes valArr one value at a time from stAdr in file stFno; after address 0xFFFF it wraps to
    ''' 0 in the next file, and file numbers are 1-based. Example: stAdr 0x10 with four values ends
    ''' at 0x13, so an enAdr of 0x13 passes and 0x15 fails. Example with wrap: file 1 at 0xFFFE with
    ''' three values ends at address 0 of file 2, so enFno must be 2. Coil and input status values
    ''' above 255 overflow in CByte, which the Catch turns into False.
    ''' </summary>
    Private Function copyRegValues(ByRef Pro As STR_PROJECT, ByVal spdl As Integer, ByVal regType As ModelEH2LFileSystem.Reg, ByVal stFno As Integer, ByVal enFno As Integer, ByVal stAdr As Integer, ByVal enAdr As Integer, ByVal valArr As UInt16()) As Boolean
        Dim nextFno As Integer = stFno
        If enFno < stFno Then
            enFno = stFno
        End If
        Dim nextAdr As Integer = stAdr

        Try
            For i As Integer = 0 To valArr.Length - 1
                Select Case regType
                    Case ModelEH2LFileSystem.Reg.Coil
                        CType(Pro.Spindle(spdl).pMbReg.Coil(nextAdr), Modbus.modMbRegister.AbstractStatusEntity).Value = CByte(valArr(i))
                    Case ModelEH2LFileSystem.Reg.ISts
                        CType(Pro.Spindle(spdl).pMbReg.ISts(nextAdr), Modbus.modMbRegister.AbstractStatusEntity).Value = CByte(valArr(i))
                    Case ModelEH2LFileSystem.Reg.IReg
                        CType(Pro.Spindle(spdl).pMbReg.IReg(nextAdr), Modbus.modMbRegister.AbstractRegisterEntity).Value = valArr(i)
                    Case ModelEH2LFileSystem.Reg.HReg
                        CType(Pro.Spindle(spdl).pMbReg.HReg(nextAdr), Modbus.modMbRegister.AbstractRegisterEntity).Value = valArr(i)
                    Case ModelEH2LFileSystem.Reg.ExMF
                        CType(Pro.Spindle(spdl).pMbReg.ExMF(nextFno - 1, nextAdr), Modbus.modMbRegister.AbstractRegisterEntity).Value = valArr(i)
                End Select

                nextAdr += 1
                If nextAdr > &HFFFF Then
                    nextAdr = 0
                    nextFno += 1
                End If
            Next
        Catch ex As Exception
            Return False
        End Try
        ' When the last write wrapped exactly to address 0, no end check is made.
        If nextAdr > 0 Then
            If nextAdr - 1 < enAdr OrElse nextFno <> enFno Then
                Return False
            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' Turns data into 16-bit words according to typeStr, reads the start address from adrStr, and
    ''' writes the words from there into the table named by the prefix. Unknown types, and addresses
    ''' that fail to parse, return without writing anything.
    ''' </summary>
    Private Sub updateRegister(ByVal adrStr As String, ByVal data As String, ByRef mbRegs As Modbus.modMbRegister, ByVal typeStr As String)
        Dim spos As Integer
        Dim rno As Integer
        Dim tpos As Integer = 0
        Dim adr As UInt16
        Dim valArr() As UInt16
        If typeStr.Equals("S") Then
            Dim bytes() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(data)
            ' Rounds up to whole words: 5 bytes give 3 words. Bytes are packed high byte first, so
            ' "AB" becomes 0x4142, and an odd last byte has a zero low byte.
            Dim len As Integer = CInt(IIf(bytes.Length Mod 2 <> 0, (bytes.Length + 1) / 2.0, bytes.Length / 2.0))
            ReDim valArr(len - 1)
            For tpos = 0 To valArr.Length - 1
                valArr(tpos) = CUShort(bytes(tpos * 2) * 256)
                If tpos * 2 + 1 < bytes.Length Then
                    valArr(tpos) += bytes(tpos * 2 + 1)
                End If
            Next
        ElseIf typeStr.Equals("X") Then
            ReDim valArr((data.Length / 4) - 1)
            For tpos = 0 To valArr.Length - 1
                ' Each four characters are parsed as a decimal number: "01230045" gives 123 and
                ' 45. A group that fails to parse stays 0.
                UInt16.TryParse(data.Substring(tpos * 4, 4), valArr(tpos))
            Next
        ElseIf typeStr.Equals("B") Then
            ReDim valArr((data.Length / 16) - 1)
            ' The array size is already fixed from the unpadded length; the padding only keeps the
            ' last Substring inside the string.
            If data.Length Mod 16 <> 0 Then
                data &= New String("0"c, 16)
            End If
            For tpos = 0 To valArr.Length - 1
                valArr(tpos) = Convert.ToUInt16(data.Substring(tpos * 16, 16), 2)
            Next
        ElseIf typeStr.Equals("UL") Then
            ReDim valArr(1)
            ' A decimal 32-bit value is split high word first: 65537 gives 1 and 1.
            Dim ul As UInt32 = Convert.ToUInt32(data, 10)
            valArr(0) = ul >> 16
            valArr(1) = ul And &HFFFF
        Else
            Exit Sub
        End If

        spos = 0
        adr = 0
        ' In the "#" form the address is hex after the '#', and for EMF the file number sits
        ' between "EMF" and '#': "EMF2#0010" gives file 2 at address 0x10. Without '#', the hex
        ' digits after the first 'X' are used, so "4X0100" gives address 0x100.
        tpos = adrStr.IndexOf("#") + 1
        If tpos > 0 Then
            Try
                adr = Convert.ToUInt16(adrStr.Substring(tpos), 16)
            Catch ex As Exception
                Exit Sub
            End Try
            If adrStr.StartsWith("EMF") Then
                If Not Integer.TryParse(adrStr.Substring(3, tpos - 4), spos) Then Exit Sub
            End If
        Else
            tpos = adrStr.IndexOf("X") + 1
            Try
                adr = Convert.ToUInt16(adrStr.Substring(tpos), 16)
            Catch ex As Exception
                Exit Sub
            End Try
        End If

        ' The prefix chooses the table: 0X coils, 1X input status, 3X input registers, 4X holding
        ' registers, and EMF the extended file, where spos - 1 is used because file numbers are
        ' 1-based.
        If adrStr.StartsWith("0X") Then
            For tpos = 0 To valArr.Length - 1
                CType(mbRegs.Coil(adr + tpos), Modbus.modMbRegister.AbstractStatusEntity).Value = CByte(valArr(tpos))
            Next
        ElseIf adrStr.StartsWith("1X") Then
            For tpos = 0 To valArr.Length - 1
                CType(mbRegs.ISts(adr + tpos), Modbus.modMbRegister.AbstractStatusEntity).Value = CByte(valArr(tpos))
            Next
        ElseIf adrStr.StartsWith("3X") Then
            For tpos = 0 To valArr.Length - 1
                CType(mbRegs.IReg(adr + tpos), Modbus.modMbRegister.AbstractRegisterEntity).Value = valArr(tpos)
            Next
        ElseIf adrStr.StartsWith("4X") Then
            For tpos = 0 To valArr.Length - 1
                CType(mbRegs.HReg(adr + tpos), Modbus.modMbRegister.AbstractRegisterEntity).Value = valArr(tpos)
            Next
        ElseIf adrStr.StartsWith("EMF") Then
            For tpos = 0 To valArr.Length - 1
                CType(mbRegs.ExMF(spos - 1, adr + tpos), Modbus.modMbRegister.AbstractRegisterEntity).Value = valArr(tpos)
            Next
        End If
    End Sub

End Class
