''' <summary>
''' Edits, for the project and spindle picked by PIdx and SIdx, a grid of ID rows in which each row
''' holds an ID text and three combo columns: channel, multi-channel and job. LoadForm must run
''' first: it creates _Control, which fixes the row count, loads the captions, builds the combo
''' lists from the spindle's configuration and fills the grid. The caller's display type decides
''' which columns are filled. Edits only mark the form dirty. The OK button runs
''' setS_PRM_ID_POSITION, then ChkData, which compacts and validates the rows, then idInfoCheck for
''' duplicate IDs, and only then idInfoGet, which writes the rows into the spindle's IdInfo. Combo
''' cells store a list index, and getSpreadComboValue and setSheetComboValue map it to and from the
''' number before the "@" in each item text.
''' </summary>
Public Class frmIDAreaAssign
    ''' <summary>
    ''' Index into GL_System.Project. It must be set before LoadForm, since every configuration
    ''' lookup and the close handler use it.
    ''' </summary>
    Public PIdx As Integer
    ''' <summary>
    ''' Index into the spindles of project PIdx, with the same precondition as PIdx.
    ''' </summary>
    Public SIdx As Integer
    ''' <summary>
    ''' Header captions read in LoadForm. Element 0 goes to the sheet corner and the rest go to the
    ''' columns in order.
    ''' </summary>
    Dim hd() As String
    ''' <summary>
    ''' Combo captions. Only element 0 is used, as the first item of every combo list, and that item
    ''' stands for the value 0.
    ''' </summary>
    Dim hd2() As String
    ''' <summary>
    ''' Dirty flag. It is set by any cell change and cleared only by a successful OK, and
    ''' FormClosing asks for confirmation while it is set.
    ''' </summary>
    Dim chgMsgOn As Boolean
    Private _fm As clsFormOption

    ''' <summary>
    ''' Clipboard text of the rows last copied by btnRowCopy. btnRowPaste does nothing while it is
    ''' empty.
    ''' </summary>
    Private PasteStr As String
    Private CopyStartRow As Integer = -1
    ''' <summary>
    ''' Number of rows in the last copy. Paste writes exactly this many rows.
    ''' </summary>
    Private CopyRowCount As Integer = -1

    ''' <summary>
    ''' The order matches the grid columns 0 to 3. CellChange and btnRowClear rely on this when they
    ''' use the literal column numbers 1 to 3.
    ''' </summary>
    Private Enum enmIdInfoCol
        ID
        Channel
        MultiChannel
        Job
    End Enum

    ''' <summary>ID順位割付を表示するときに使用する</summary>
    Private Const CALL_FORM As Integer = 0
    ''' <summary>工程段取情報の段取情報表示から呼ばれる</summary>
    Private Const CALL_DISP_PRO_PARA As Integer = 1
    ''' <summary>多段加工時表示から呼ばれる</summary>
    Private Const CALL_DISP_MULTI As Integer = 2
    ''' <summary>工程段取情報の工程順番設定から呼ばれる</summary>
    Private Const CALL_DISP_JOB As Integer = 3
    ''' <summary>
    ''' Fills and lists all four columns like CALL_FORM and also loads the spindle's stored IdInfo,
    ''' but LoadForm does not restore the window position for it.
    ''' </summary>
    Private Const CALL_DISP_TRACE_ARM_SYS As Integer = 4

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmIDAreaAssign_Load
    End Sub

    ' データチェック
    Private Function ChkData() As Boolean
        ' Set when a used row lacks an ID or all three combos. It blocks saving with message 83.
        Dim blFlg As Boolean = False
        ' Set when an ID's length differs from intS_PRM_ID_POSITIONLength.
        Dim blFlg2 As Boolean = False    ' ID35Byte Check
        Dim CodeChgFlg As Boolean
        Dim i As Integer
        Dim blRet As Boolean
        Dim blFind As Boolean
        Dim work_str() As String
        Dim smodel As FarPoint.Win.Spread.Model.DefaultSheetDataModel

        Dim sLine As Integer = -1
        ' VB gives these arrays IDInfoAreaCount + 1 slots, and the loops below use only 0 to
        ' IDInfoAreaCount - 1.
        Dim sCopyID(_Control.IDInfoAreaCount) As String
        Dim sCopyMain(3, _Control.IDInfoAreaCount) As Integer
        Dim sCopyLine As Integer
        sCopyLine = 0

        For i = 0 To _Control.IDInfoAreaCount - 1
            sCopyID(i) = ""
            sCopyMain(0, i) = 0
            sCopyMain(1, i) = 0
            sCopyMain(2, i) = 0
        Next i

        smodel = SpreadIDInfo_SpreadIDInfo.Models.Data

        ' First pass: every row with a non-blank ID or any nonzero combo is copied up into the
        ' next free slot, so used rows become contiguous from row 0 in their original order. For
        ' example, with row 0 blank, row 1 = ID "A" with channel 3, row 2 blank and row 3 = job 5,
        ' the result is row 0 = A/3 and row 1 = job 5, and the other rows become blank.
        For i = 0 To _Control.IDInfoAreaCount - 1
            With smodel

                'ID
                blFind = False
                If IsNothing(.GetValue(i, enmIdInfoCol.ID)) = True Then
                    blFind = False
                ElseIf .GetValue(i, enmIdInfoCol.ID).ToString() = "" Then
                    blFind = False
                Else
                    blFind = True
                End If
                If blFind = True Or _
                    .GetValue(i, enmIdInfoCol.Channel) <> 0 Or _
                    .GetValue(i, enmIdInfoCol.MultiChannel) <> 0 Or _
                    .GetValue(i, enmIdInfoCol.Job) <> 0 Then
                    If IsNothing(.GetValue(i, enmIdInfoCol.ID)) = False Then
                        sCopyID(sCopyLine) = .GetValue(i, enmIdInfoCol.ID).ToString()
                    Else
                        sCopyID(sCopyLine) = ""
                    End If
                    sCopyMain(0, sCopyLine) = CInt(.GetValue(i, enmIdInfoCol.Channel))
                    sCopyMain(1, sCopyLine) = CInt(.GetValue(i, enmIdInfoCol.MultiChannel))
                    sCopyMain(2, sCopyLine) = CInt(.GetValue(i, enmIdInfoCol.Job))

                    ' A row that lands in a lower index than it came from means the layout
                    ' changed, and message 162 tells the user.
                    If sCopyLine <> i Then
                        CodeChgFlg = True
                    End If
                    sCopyLine = sCopyLine + 1  'コピーした後
                End If

            End With
        Next i
        If CodeChgFlg Then
            gMsgOut(162, "")
        End If

        ' Writes the compacted rows back, including the blank tail. This rewrite stays in the grid
        ' even when the checks below fail.
        For i = 0 To _Control.IDInfoAreaCount - 1
            With smodel
                .SetValue(i, enmIdInfoCol.ID, sCopyID(i))
                .SetValue(i, enmIdInfoCol.Channel, sCopyMain(0, i))
                .SetValue(i, enmIdInfoCol.MultiChannel, sCopyMain(1, i))
                .SetValue(i, enmIdInfoCol.Job, sCopyMain(2, i))
            End With
        Next i

        blRet = False
        ' Second pass runs bottom-up, so the first used row met is the last one. The row limit is
        ' checked on that row only, and blRet stays True for every row above it.
        For i = _Control.IDInfoAreaCount - 1 To 0 Step -1
            With smodel
                If (Not IsNothing(.GetValue(i, enmIdInfoCol.ID))) And _
                   (.GetValue(i, enmIdInfoCol.ID).ToString <> "") Or _
                    .GetValue(i, enmIdInfoCol.Channel) <> 0 Or _
                    .GetValue(i, enmIdInfoCol.MultiChannel) <> 0 Or _
                    .GetValue(i, enmIdInfoCol.Job) <> 0 Then
                    If blRet = False Then
                        ' Without _Control.blIDInfoArea, only rows 0 to 99 may be used. A used row
                        ' at index 100 or higher aborts with message 199.
                        If _Control.blIDInfoArea = False And i >= 100 Then
                            gMsgOut(199, "")
                            Return False
                        End If
                    End If

                    blRet = True

                    ' A length of 0 means no ID position is configured, and the ID length check is
                    ' skipped.
                    If intS_PRM_ID_POSITIONLength <> 0 Then
                        If .GetValue(i, enmIdInfoCol.ID) Is Nothing Then
                            blFlg = True
                        Else
                            If CStr(.GetValue(i, enmIdInfoCol.ID)).Length <> intS_PRM_ID_POSITIONLength Then
                                blFlg2 = True
                            End If
                        End If
                    End If
                End If
                'ID番号, チャンネル
                If IsNothing(.GetValue(i, enmIdInfoCol.ID)) Or _
                   (.GetValue(i, enmIdInfoCol.ID).ToString = "") Or _
                   (.GetValue(i, enmIdInfoCol.Channel) = 0 And _
                    .GetValue(i, enmIdInfoCol.MultiChannel) = 0 And _
                    .GetValue(i, enmIdInfoCol.Job) = 0) Then
                    If blRet = True Then
                        blFlg = True
                        sLine = i
                    End If
                End If
            End With
        Next

        If blFlg Then
            With smodel
                ' Focuses the cell that is missing: the ID cell if the ID is blank, otherwise the
                ' channel cell.
                If .GetValue(sLine, enmIdInfoCol.ID).ToString = "" Then
                    SpreadIDInfo_SpreadIDInfo.SetActiveCell(sLine, enmIdInfoCol.ID)
                Else
                    SpreadIDInfo_SpreadIDInfo.SetActiveCell(sLine, enmIdInfoCol.Channel)
                End If
            End With
            gMsgOut(83, "")
            ChkData = False
        Else
            ChkData = True

            If blFlg2 Then
                ' The text for message 143 is field 4 of the comma-separated entry, with {0}
                ' replaced by the required ID length.
                work_str = gMsgBoxData(143).Split(","c)
                work_str(4) = work_str(4).Replace("{0}", CStr(intS_PRM_ID_POSITIONLength))
                gMsgOut(143, work_str(4))
                ChkData = False
            Else
                ChkData = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Finds the first pair of rows i &lt; j with the same non-blank ID and returns their
    ''' zero-based indexes through idx1 and idx2. It returns True when no duplicate exists.
    ''' </summary>
    Private Function idInfoCheck(ByRef idx1 As Integer,
                                 ByRef idx2 As Integer) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim flag As Boolean = True

        Dim smodel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim sStyle As FarPoint.Win.Spread.Model.DefaultSheetStyleModel

        smodel = SpreadIDInfo_SpreadIDInfo.Models.Data
        sStyle = SpreadIDInfo_SpreadIDInfo.Models.Style

        ' Resets all row headers to cyan, so red marks from an earlier failed check are cleared
        ' before the new search.
        SpreadIDInfo_SpreadIDInfo.RowHeader.Cells(0, 0, _Control.IDInfoAreaCount - 1, 0).BackColor = Color.Cyan

        For i = 0 To _Control.IDInfoAreaCount - 1
            With smodel
                ' Exit For leaves only this inner loop. The check below then stops the outer loop
                ' at the first duplicate.
                For j = i + 1 To _Control.IDInfoAreaCount - 1
                    If (.GetValue(i, enmIdInfoCol.ID).ToString <> "") Then
                        If .GetValue(i, enmIdInfoCol.ID) = .GetValue(j, enmIdInfoCol.ID) Then
                            flag = False
                            idx1 = i
                            idx2 = j
                            Exit For
                        End If
                    End If
                Next
            End With

            If flag = False Then
                SpreadIDInfo_SpreadIDInfo.RowHeader.Cells(idx1, enmIdInfoCol.ID).BackColor = Color.Red
                SpreadIDInfo_SpreadIDInfo.RowHeader.Cells(idx2, enmIdInfoCol.ID).BackColor = Color.Red
                Exit For
            End If
        Next
        Return flag
    End Function

    'データセット
    Private Sub idInfoPut(ByRef id As STR_IDINFO, iDispType As Integer)
        ' Fills the grid from id. CALL_FORM and trace fill all four columns, CALL_DISP_PRO_PARA
        ' only channel, CALL_DISP_MULTI channel and multi-channel, and CALL_DISP_JOB only job.
        ' Columns that are not filled keep their current contents.
        Dim smodel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim i As Integer

        smodel = SpreadIDInfo_SpreadIDInfo.Models.Data

        For i = 0 To _Control.IDInfoAreaCount - 1
            If iDispType = CALL_FORM Or iDispType = CALL_DISP_TRACE_ARM_SYS Then
                smodel.SetValue(i, enmIdInfoCol.ID, id.IDInfoArea(i).ID_AREA1_ID)
            End If
            If iDispType = CALL_FORM Or iDispType = CALL_DISP_PRO_PARA Or iDispType = CALL_DISP_MULTI Or iDispType = CALL_DISP_TRACE_ARM_SYS Then
                setSheetComboValue(SpreadIDInfo_SpreadIDInfo.Cells(i, enmIdInfoCol.Channel), id.IDInfoArea(i).ID_AREA1_CHANNEL)
            End If
            If iDispType = CALL_FORM Or iDispType = CALL_DISP_MULTI Or iDispType = CALL_DISP_TRACE_ARM_SYS Then
                setSheetComboValue(SpreadIDInfo_SpreadIDInfo.Cells(i, enmIdInfoCol.MultiChannel), id.IDInfoArea(i).ID_AREA1_MULTI_CHANNEL)
            End If
            If iDispType = CALL_FORM Or iDispType = CALL_DISP_JOB Or iDispType = CALL_DISP_TRACE_ARM_SYS Then
                setSheetComboValue(SpreadIDInfo_SpreadIDInfo.Cells(i, enmIdInfoCol.Job), id.IDInfoArea(i).ID_AREA1_JOB)
            End If
        Next i
    End Sub

    'データGET
    Private Sub idInfoGet(ByRef id As STR_IDINFO)
        ' Copies every grid row into id, converting combo indexes to configured numbers, and sets
        ' id.Update to 1 if any field differs from its previous value.
        Dim smodel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim i As Integer
        Dim dum1 As Integer
        Dim dum2 As Integer
        Dim dumJob As Integer

        smodel = SpreadIDInfo_SpreadIDInfo.Models.Data

        For i = 0 To _Control.IDInfoAreaCount - 1
            With SpreadIDInfo_SpreadIDInfo
                If id.IDInfoArea(i).ID_AREA1_ID <> .GetValue(i, enmIdInfoCol.ID) Then
                    id.Update = 1
                End If
                id.IDInfoArea(i).ID_AREA1_ID = CStr(.GetValue(i, enmIdInfoCol.ID))
                dum1 = getSpreadComboValue(.Cells(i, enmIdInfoCol.Channel))
                If id.IDInfoArea(i).ID_AREA1_CHANNEL <> dum1 Then
                    id.Update = 1
                End If
                id.IDInfoArea(i).ID_AREA1_CHANNEL = dum1

                dum2 = getSpreadComboValue(.Cells(i, enmIdInfoCol.MultiChannel))
                If id.IDInfoArea(i).ID_AREA1_MULTI_CHANNEL <> dum2 Then
                    id.Update = 1
                End If
                id.IDInfoArea(i).ID_AREA1_MULTI_CHANNEL = dum2

                dumJob = getSpreadComboValue(.Cells(i, enmIdInfoCol.Job))
                If id.IDInfoArea(i).ID_AREA1_JOB <> dumJob Then
                    id.Update = 1
                End If
                id.IDInfoArea(i).ID_AREA1_JOB = dumJob
            End With
        Next
    End Sub


    ''' <summary>
    ''' Maps a combo cell's selected index to its configured number. Index 0, the placeholder, gives
    ''' 0. For example, with items {placeholder, "3@Feed", "7@Drill"}, value 2 reads "7@Drill" and
    ''' returns 7.
    ''' </summary>
    Private Function getSpreadComboValue(ByVal cl As FarPoint.Win.Spread.Cell) As Integer
        Dim [cType] As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim ret As Integer
        Dim tmp As String
        Dim i As Integer

        [cType] = cl.CellType
        If cl.Value = 0 Then
            ret = 0
        Else
            tmp = [cType].Items(cl.Value)
            i = tmp.IndexOf("@")
            ret = Convert.ToInt32(tmp.Substring(0, i))
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Reverse of getSpreadComboValue. It selects the item whose number before "@" equals data, and
    ''' falls back to index 0 when no item matches. For example, data 7 selects index 2 in the list
    ''' above, and data 9 leaves 0. If several items match, the last one wins.
    ''' </summary>
    Private Sub setSheetComboValue(ByVal cl As FarPoint.Win.Spread.Cell, ByVal data As Integer)
        Dim [cType] As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim tmp As String
        Dim i As Integer
        Dim n As Integer
        Dim tmpNo As Integer
        [cType] = cl.CellType
        cl.Value = 0  'リストの０番目
        For i = 1 To [cType].Items.Length() - 1
            tmp = [cType].Items(i)
            n = tmp.IndexOf("@")
            tmpNo = Convert.ToInt32(tmp.Substring(0, n))
            If data = tmpNo Then
                cl.Value = i
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the captions and rebuilds the item lists of the combo columns that the display type
    ''' shows. Each list starts with the hd2(0) placeholder, so configured entries begin at index 1.
    ''' </summary>
    Private Sub sheetPSet(ByVal iDispType As Integer)
        Dim i As Integer

        Dim mList As ArrayList
        Dim [cType] As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim tmp As String

        Dim listJob As ArrayList
        Dim cJob As FarPoint.Win.Spread.CellType.ComboBoxCellType

        Dim sp As FarPoint.Win.Spread.SheetView

        SpreadIDInfo_SpreadIDInfo.SheetCorner.Cells(0, 0).Text = hd(0)
        sp = SpreadIDInfo_SpreadIDInfo

        sp.ColumnHeader.Cells(0, 0).Text = hd(0)
        ' This loop starts writing at column 0, so hd(1) replaces the hd(0) caption set just
        ' above.
        For i = 1 To hd.Length() - 1
            sp.ColumnHeader.Cells(0, i - 1).Text = hd(i)
        Next

        If iDispType = CALL_FORM Or iDispType = CALL_DISP_PRO_PARA Or iDispType = CALL_DISP_MULTI Or iDispType = CALL_DISP_TRACE_ARM_SYS Then
            [cType] = SpreadIDInfo_SpreadIDInfo.Cells(0, enmIdInfoCol.Channel).CellType
            mList = New ArrayList
            mList.Clear()
            mList.Add(hd2(0))
            ' Walks the 99 channel slots. Only slots that are in use and are not multi-channel
            ' (iChannel 0) become channel items, labelled by EditChannelName.
            For i = 1 To 99
                If GL_System.Project(PIdx).Spindle(SIdx).ChUse(i - 1) = 1 And GL_System.Project(PIdx).Spindle(SIdx).MuChPara(i - 1).iChannel = 0 Then
                    tmp = ""
                    tmp = EditChannelName(GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(i - 1).No, GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(i - 1).CH01_CHANNEL_NAME)
                    mList.Add(tmp)
                End If
            Next i
            [cType].Items = mList.ToArray(GetType(System.String))
            ' Gives the same cell type object to the whole column, so every row shares one item
            ' list.
            SpreadIDInfo_SpreadIDInfo.Cells(0, enmIdInfoCol.Channel, _Control.IDInfoAreaCount - 1, enmIdInfoCol.Channel).CellType = [cType]
        End If
        If iDispType = CALL_FORM Or iDispType = CALL_DISP_MULTI Or iDispType = CALL_DISP_TRACE_ARM_SYS Then
            [cType] = SpreadIDInfo_SpreadIDInfo.Cells(0, enmIdInfoCol.MultiChannel).CellType
            mList = New ArrayList
            mList.Add(hd2(0))
            For i = 1 To 99
                ' Multi-channel slots (iChannel 1) are listed as "No@[name]".
                If GL_System.Project(PIdx).Spindle(SIdx).ChUse(i - 1) = 1 And GL_System.Project(PIdx).Spindle(SIdx).MuChPara(i - 1).iChannel = 1 Then
                    mList.Add(GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(i - 1).No & "@" & "[" & GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(i - 1).CH01_CHANNEL_NAME & "]")
                End If
            Next i
            [cType].Items = mList.ToArray(GetType(System.String))
            SpreadIDInfo_SpreadIDInfo.Cells(0, enmIdInfoCol.MultiChannel, _Control.IDInfoAreaCount - 1, enmIdInfoCol.MultiChannel).CellType = [cType]
        End If

        If iDispType = CALL_FORM Or iDispType = CALL_DISP_JOB Or iDispType = CALL_DISP_TRACE_ARM_SYS Then
            cJob = SpreadIDInfo_SpreadIDInfo.Cells(0, enmIdInfoCol.Job).CellType
            listJob = New ArrayList
            listJob.Add(hd2(0))
            ' A nonzero table select takes the job list from the trace job table; otherwise it
            ' comes from the normal job table.
            If GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysPara.S_PRM_TABLE_SELECT <> 0 Then
                For i = 1 To 99
                    If GL_System.Project(PIdx).Spindle(SIdx).TraceJobUse(i - 1) = 1 Then
                        listJob.Add(GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(i - 1).No.ToString & "@" & GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(i - 1).JOB01_JOB_NAME)
                    End If
                Next i
            Else
                For i = 1 To 99
                    If GL_System.Project(PIdx).Spindle(SIdx).JobUse(i - 1) = 1 Then
                        listJob.Add(GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(i - 1).No.ToString & "@" & GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(i - 1).JOB01_JOB_NAME)
                    End If
                Next i
            End If
            cJob.Items = listJob.ToArray(GetType(System.String))
            SpreadIDInfo_SpreadIDInfo.Cells(0, enmIdInfoCol.Job, _Control.IDInfoAreaCount - 1, enmIdInfoCol.Job).CellType = cJob
        End If

    End Sub


    ''' <summary>
    ''' 画面1の文字列
    ''' </summary>
    Friend _Control As frmIDAreaAssign_Control

    Private Sub frmIDAreaAssign_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim iRet As Integer

        ' When GL_CloseFlag is set, the form closes without the unsaved-changes prompt. Any answer
        ' other than Yes to message 44 keeps the form open.
        If chgMsgOn = True And GL_CloseFlag = False Then
            iRet = gMsgOut(44, "")
            If iRet <> vbYes Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Clears the spindle's open and edit flags, which LoadForm and CellChange set.
        GL_System.Project(PIdx).Spindle(SIdx).frmIDAreaAssign_Flag = False
        GL_System.Project(PIdx).Spindle(SIdx).frmIDAreaAssign_Edit = False

        gFrmPosSize(Me, 1, 0, -1)
    End Sub

    ''' <summary>
    ''' Saves only after the user confirms, ChkData passes and idInfoCheck finds no duplicates. The
    ''' form stays open after saving.
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click

        ' Must run before ChkData, which reads the ID length computed here.
        setS_PRM_ID_POSITION(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_ID_POSITION)


        Dim iRet As Integer
        iRet = gMsgOut(43, "")
        If (iRet = vbYes) = False Then Return
        If ChkData() = False Then Return

        Dim stErrX As Integer
        Dim stErrY As Integer
        If idInfoCheck(stErrX, stErrY) = True Then
            ' Writes the grid into the spindle's stored IdInfo and marks the project as updated.
            idInfoGet(GL_System.Project(PIdx).Spindle(SIdx).IdInfo)

            GL_System.Project(PIdx).Update = 1

            chgMsgOn = False
            GL_System.Project(PIdx).Spindle(SIdx).frmIDAreaAssign_Edit = False

        Else
            ' The duplicate rows are shown one-based. A clash of rows 0 and 4, for example, is
            ' reported as 1 and 5.
            Dim msg As String = String.Format(gCommonMsgData(2), stErrX + 1, stErrY + 1)
            gMsgOut(5, msg)
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub SpreadInfo_CellChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles SpreadIDInfo.Change
        Dim sp As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim i As Integer
        Dim mCol As Integer
        Dim mRow As Integer
        sp = SpreadIDInfo_SpreadIDInfo.Models.Data

        ' Any change marks the form and the spindle as being edited, including changes made by
        ' paste and clear.
        chgMsgOn = True
        GL_System.Project(PIdx).Spindle(SIdx).frmIDAreaAssign_Edit = True

        mCol = e.Column
        mRow = e.Row

        If TypeOf SpreadIDInfo_SpreadIDInfo.Cells(mRow, mCol).CellType Is FarPoint.Win.Spread.CellType.ComboBoxCellType Then
            ' Picking a nonzero item in a combo column resets the row's other combo columns to
            ' index 0, so a row keeps at most one of channel, multi-channel or job. The ID column
            ' is not a combo and does not trigger this.
            If sp.GetValue(mRow, mCol) <> 0 Then

                For i = 1 To 3
                    If mCol <> i Then
                        sp.SetValue(mRow, i, 0)
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub SpreadIDInfo_ComboSelChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles SpreadIDInfo.ComboSelChange
        ' Ends cell editing as soon as an item is picked, so the selection is committed to the
        ' cell straight away.
        SpreadIDInfo.EditMode = False
    End Sub

    ''' <summary>
    ''' Builds the channel label "No@name". If multi-channel slots list this channel among their
    ''' eight stage channels, it inserts "[multiNo]" for each such slot and then "~". For example,
    ''' channel 5 "Feed" used by multi-channel 20 gives "5@[20]~Feed". The number stays before the
    ''' first "@", so getSpreadComboValue can still parse it.
    ''' </summary>
    Private Function EditChannelName(ByVal iChNo As Integer, strChName As String) As String
        Dim i As Integer
        Dim j As Integer


        Dim tmp As String
        tmp = ""
        Dim blMulti As Boolean
        blMulti = False
        tmp = iChNo.ToString & "@"
        For j = 1 To 99
            If GL_System.Project(PIdx).Spindle(SIdx).ChUse(j - 1) = 1 And GL_System.Project(PIdx).Spindle(SIdx).MuChPara(j - 1).iChannel = 1 Then
                For i = 0 To 7
                    If GL_System.Project(PIdx).Spindle(SIdx).MuChPara(j - 1).iStageCh(i) = iChNo Then
                        tmp = tmp & "[" & GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(j - 1).No & "]"
                        blMulti = True
                        Exit For
                    End If
                Next i
            End If
        Next j
        If blMulti Then tmp = tmp & "~"

        tmp = tmp & strChName
        EditChannelName = tmp
    End Function

    Public Sub LoadForm(ByVal iDispType As Integer)
        Me.SpreadIDInfo.SuspendLayout()

        ' 初期化
        _Control = New frmIDAreaAssign_Control(GL_System.Project(PIdx), SIdx)

        ' Captions come from the database by form name and language. Column 0 holds a control name
        ' and column 1 its text, and a row naming the form itself sets the title.
        Cursor.Current = Cursors.WaitCursor
        Dim dba As ModelDataBase = ModelDataBase.GetInstance

        Dim dt As DataSet = dba.selectFormComponentName(Name, gLang)
        Dim foundControls() As Control

        If dt.Tables(0).Rows.Count > 0 Then
            For i = 0 To dt.Tables(0).Rows.Count - 1
                foundControls = Me.Controls.Find(dt.Tables(0).Rows(i).Item(0).ToString, True)

                If foundControls.Length > 0 Then
                    foundControls(0).Text = CType(dt.Tables(0).Rows(i).Item(1), String)
                ElseIf dt.Tables(0).Rows(i).Item(0).ToString = Name Then
                    Me.Text = CType(dt.Tables(0).Rows(i).Item(1), String)
                End If
            Next
        End If

        hd = ConstandDataReadDB("frmIDAreaAssign_SheetIDInfo")
        hd2 = ConstandDataReadDB("frmIDAreaAssign_ComboBox1")

        ' ＩＤ順位割付の読込み
        Dim id As STR_IDINFO
        ' Reads the grid into a fresh record before the combos are rebuilt. For display types
        ' other than CALL_FORM and trace, this record, not the stored IdInfo, is what idInfoPut
        ' shows.
        id = New STR_IDINFO
        id.Init()
        idInfoGet(id)
        ' スプレッドのセット
        sheetPSet(iDispType)

        SpreadIDInfo_SpreadIDInfo.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        SpreadIDInfo.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        SpreadIDInfo_SpreadIDInfo.RowCount = _Control.IDInfoAreaCount

        Dim DispAdr As String
        ' The title shows the spindle's code address with "(MAS)" when the spindle Type is 1, and
        ' with "(LOC)" otherwise.
        If GL_System.Project(PIdx).Spindle(SIdx).Type = 1 Then
            DispAdr = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "(MAS)"
        Else
            DispAdr = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "(LOC)"
        End If
        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & " - " & DispAdr & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon


        ' Marks the form as open for this spindle. FormClosing clears the mark.
        GL_System.Project(PIdx).Spindle(SIdx).frmIDAreaAssign_Flag = True

        If iDispType = CALL_FORM Or iDispType = CALL_DISP_TRACE_ARM_SYS Then
            ' ＩＤ順位割付のセット
            idInfoPut(GL_System.Project(PIdx).Spindle(SIdx).IdInfo, iDispType)
        Else
            ' ＩＤ順位割付のセット
            idInfoPut(id, iDispType)
        End If

        ' The saved window position and size are restored only for CALL_FORM.
        If iDispType = CALL_FORM Then
            gFrmPosSize(Me, 0, 0, -1)
        End If
        Cursor.Current = Cursors.Default
        Me.SpreadIDInfo.ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' Sets intS_PRM_ID_POSITIONLength to the index of the last "1" plus one; "0" and other
    ''' characters count only as place holders. For example, "0011000" gives 4, and a string with no
    ''' "1" gives 0, which turns off the ID length check in ChkData.
    ''' </summary>
    Public Sub setS_PRM_ID_POSITION(str As String)
        Dim i As Integer
        Dim len As Integer

        intS_PRM_ID_POSITIONLength = 0
        strS_PRM_ID_POSITION = str
        '00000を除いた長さ
        len = strS_PRM_ID_POSITION.Length
        For i = 0 To len - 1
            Select Case strS_PRM_ID_POSITION.Chars(i)
                Case "0"

                Case "1"
                    intS_PRM_ID_POSITIONLength = i + 1
                Case Else

            End Select
        Next
    End Sub

    Private Sub btnRowCopy_Click(sender As System.Object, e As System.EventArgs) Handles btnRowCopy.Click
        ' Normalizes the selection so copying works in either drag direction. For example, anchor
        ' 5 and lead 2 give start row 2 and count 4.
        If SpreadIDInfo.ActiveSheet.Models.Selection.AnchorRow < SpreadIDInfo.ActiveSheet.Models.Selection.LeadRow Then
            CopyStartRow = SpreadIDInfo.ActiveSheet.Models.Selection.AnchorRow
            CopyRowCount = SpreadIDInfo.ActiveSheet.Models.Selection.LeadRow - SpreadIDInfo.ActiveSheet.Models.Selection.AnchorRow + 1
        Else
            CopyStartRow = SpreadIDInfo.ActiveSheet.Models.Selection.LeadRow
            CopyRowCount = SpreadIDInfo.ActiveSheet.Models.Selection.AnchorRow - SpreadIDInfo.ActiveSheet.Models.Selection.LeadRow + 1
        End If
        ' Captures the text of every column in those rows.
        PasteStr = SpreadIDInfo.ActiveSheet.GetClipValue(CopyStartRow, 0, CopyRowCount, SpreadIDInfo_SpreadIDInfo.ColumnCount)
    End Sub

    Private Sub btnRowPaste_Click(sender As System.Object, e As System.EventArgs) Handles btnRowPaste.Click
        If PasteStr = "" Then Return
        ' Pastes the copied rows starting at the current anchor row, using the copied row count
        ' rather than the size of the current selection.
        SpreadIDInfo.ActiveSheet.SetClipValue(SpreadIDInfo.ActiveSheet.Models.Selection.AnchorRow, 0, CopyRowCount, SpreadIDInfo_SpreadIDInfo.ColumnCount, PasteStr)
    End Sub

    Private Sub btnRowClear_Click(sender As System.Object, e As System.EventArgs) Handles btnRowClear.Click
        Dim id As STR_IDINFOAREA
        Dim row As Integer
        Dim addv As Integer
        Dim smodel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        id = New STR_IDINFOAREA

        ' Clears from the anchor row to the lead row, stepping up or down as needed, using the
        ' default values of a freshly initialized STR_IDINFOAREA.
        row = SpreadIDInfo.ActiveSheet.Models.Selection.AnchorRow
        id.Init()
        SpreadIDInfo.SuspendLayout()
        smodel = SpreadIDInfo_SpreadIDInfo.Models.Data

        addv = 1
        If SpreadIDInfo.ActiveSheet.Models.Selection.AnchorRow >= SpreadIDInfo.ActiveSheet.Models.Selection.LeadRow Then
            addv = -1
        End If
        For i = row To SpreadIDInfo.ActiveSheet.Models.Selection.LeadRow Step addv

            smodel.SetValue(i, 0, id.ID_AREA1_ID)
            smodel.SetValue(i, 1, id.ID_AREA1_CHANNEL)
            smodel.SetValue(i, 2, id.ID_AREA1_MULTI_CHANNEL)
            smodel.SetValue(i, 3, id.ID_AREA1_JOB)
        Next

        SpreadIDInfo.ResumeLayout()
    End Sub

    Private Sub SpreadIDInfo_Enter(sender As Object, e As System.EventArgs) Handles SpreadIDInfo.Enter
        ' Brings the owning form to the front whenever the grid receives focus.
        SpreadIDInfo.FindForm.Activate()
    End Sub
End Class
