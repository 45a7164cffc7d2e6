' Shows up to 100 channel or job slots in a spreadsheet as five blocks of 20 rows, each row
' holding a number or name and a check box, and writes the check states back into wkCHUse.
' setSeetData fills one block from wkCHUse and greys out rows whose slot is already used
' elsewhere, advancing a ByRef counter so consecutive calls continue the numbering.
' OK_Button_Click reads the same five blocks back in order through getSeetData. wkCHUse, intPIdx
' and intSIdx are read while filling, so they must hold the slot states and the project and
' spindle indices before setSeetData runs.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Public Class frmVariousParameterNew
    ''' <summary>
    ''' One entry per slot, index 0 to 99; 1 means checked, and in multi-channel mode -1 can also
    ''' grey the row out.
    ''' </summary>
    Public wkCHUse(99) As Integer
    Public wkMuChannel(99) As Integer
    ''' <summary>
    ''' Project and spindle indices into GL_System.Project, passed to every lookup made while
    ''' filling the grid.
    ''' </summary>
    Public intPIdx As Integer
    Public intSIdx As Integer

    Private _fm As clsFormOption
    Private spdDataModelSheet As DefaultSheetDataModel
    Private spdStyleModelSheet As DefaultSheetStyleModel
    Private spdDataModelHeader As DefaultSheetDataModel
    ''' <summary>
    ''' Rows per block; five blocks give the 100 slots held in wkCHUse.
    ''' </summary>
    Private Const INT_END_NUM As Integer = 20
    Private myMode As enmMode
    Private strCHorJOB As String

    ''' <summary>
    ''' 列挙子
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum enmMode As Integer

        ''' <summary>
        ''' プログラムの場合
        ''' </summary>
        ProgramParameter = 0

        ''' <summary>
        ''' マルチチャンネル設定の場合
        ''' </summary>
        MultiChannelParameter = 1

        ''' <summary>
        ''' ジョブパラメータ設定の場合
        ''' </summary>
        JobParameterSetup = 2

        ''' <summary>
        ''' Z軸トレースジョブパラメータ設定の場合
        ''' </summary>
        TraceJobParameterSetup = 3


    End Enum

    ''' <summary>
    ''' Column indices in the data sheet: slot number or name first, then the check box.
    ''' </summary>
    Private Enum colName As Integer

        ''' <summary>
        ''' No
        ''' </summary>
        No = 0


        ''' <summary>
        ''' チェック
        ''' </summary>
        Check = 1

    End Enum

    Public Sub New(ByVal mode As enmMode)
        myMode = mode
        ' Both job modes label entries with a JOB prefix, and the other two modes use CH.
        If mode = enmMode.JobParameterSetup Or mode = enmMode.TraceJobParameterSetup Then
            strCHorJOB = "JOB "
        Else
            strCHorJOB = "CH "
        End If
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmVariousParameterNew_Load
    End Sub

    ''' <summary>
    ''' 
    ''' グリッド設定
    ''' </summary>
    ''' <param name="intCorrectedRow"></param>
    ''' <param name="intNumber"></param>
    ''' <remarks></remarks>
    Private Sub setSeetData(ByVal intCorrectedRow As Integer, ByRef intNumber As Integer)

        Dim blnDisable As Boolean = False

        For i As Integer = 0 To INT_END_NUM - 1 Step 1

            ' Stops once the counter reaches 100, leaving the remaining rows of the block
            ' untouched.
            If intNumber >= 100 Then
                Exit Sub
            End If
            blnDisable = False
            spdDataModelSheet.SetValue(i + intCorrectedRow, colName.No, intNumber)

            Dim strName As String

            Dim bool As Boolean
            Dim bool2 As Boolean


            ' The name is looked up by 0-based index, while the job and assignment checks below
            ' take the 1-based number.
            strName = GetMultiChName(intPIdx, intSIdx, intNumber - 1, bool, bool2)

            If (Me.myMode = enmMode.ProgramParameter Or Me.myMode = enmMode.MultiChannelParameter) AndAlso strName.Length > 0 Then
                spdDataModelSheet.SetValue(i + intCorrectedRow, colName.No, strName)
            End If

            ' The counter is 1-based here, so for row 22 with intNumber 21 this reads wkCHUse(20),
            ' the same slot getSeetData writes for that row when its counter arrives at 20.
            If wkCHUse(intNumber - 1) = 1 Then
                spdDataModelSheet.SetValue(i + intCorrectedRow, colName.Check, True)
            Else
                spdDataModelSheet.SetValue(i + intCorrectedRow, colName.Check, False)
            End If

            If Me.myMode = enmMode.MultiChannelParameter Then

                ' In multi-channel mode, a slot is greyed when the first flag is False and it
                ' either already has a name or is marked -1.
                If bool = False AndAlso (strName.Length > 0 Or wkCHUse(intNumber - 1) = -1) Then
                    blnDisable = True
                End If
            End If

            If blnDisable = False Then

                If Me.myMode = enmMode.ProgramParameter Then
                    If bool OrElse bool2 Then
                        blnDisable = True
                    End If
                End If
            End If

            If blnDisable = False Then
                If (Me.myMode = enmMode.ProgramParameter Or Me.myMode = enmMode.MultiChannelParameter) Then

                    'JOBに設定されている場合
                    If ChkJobCh(intPIdx, intSIdx, intNumber) Or ChkTraceJobCh(intPIdx, 0, intNumber) Then
                        blnDisable = True
                    End If

                    If blnDisable = False Then
                        'マルチチャンネルに設定されている場合
                        If CheckVinAssign(intPIdx, intSIdx, intNumber) Then
                            blnDisable = True
                        End If
                    End If
                End If
            End If

            If blnDisable = True Then

                ' Only disabled rows are restyled; rows that pass keep whatever style they already
                ' had.
                Dim sti As StyleInfo = FpSpread.NamedStyles.Find("DisabledText")
                spdStyleModelSheet.SetDirectInfo(i + intCorrectedRow, colName.No, sti)

                sti = FpSpread.NamedStyles.Find("DisabledCheck")
                spdStyleModelSheet.SetDirectInfo(i + intCorrectedRow, colName.Check, sti)

            End If

            intNumber += 1
        Next

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim number As Integer = 0
        ' The counter starts at 0 and carries across calls, so the blocks at rows 1, 22, 43, 64
        ' and 85 map to wkCHUse 0-19, 20-39 and so on, and rows 21, 42, 63 and 84 are never read.
        getSeetData(1, number)
        getSeetData(22, number)
        getSeetData(43, number)
        getSeetData(64, number)
        getSeetData(85, number)

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub getSeetData(ByVal intCorrectedRow As Integer, ByRef intNumber As Integer)
        For i As Integer = 0 To INT_END_NUM - 1 Step 1
            ' Only 1 or 0 is stored, so a -1 held before the form opened is replaced on OK.
            Me.wkCHUse(intNumber) = CInt(IIf(Me.spdDataModelSheet.GetValue(i + intCorrectedRow, colName.Check) = True, 1, 0))
            intNumber += 1
        Next
    End Sub
    ''' <summary>
    ''' レバートラバース除外チェック処理
    ''' </summary>
    ''' <param name="PIdx"></param>
    ''' <param name="SIdx"></param>
    ''' <param name="iIndex">チャンネル番号</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckVinAssign(ByVal PIdx As Integer, ByVal SIdx As Integer, _
                                    ByVal iIndex As Integer) As Boolean
        Dim i As Integer = 0
        Dim blnFind As Boolean = False

        ' i is passed to CheckID500 and then bounds the loop; if it is left at 0, no area is
        ' scanned and the result is False.
        Call ZenvaLia.Models.ModelProcess_IDAreaAssign.CheckID500(GL_System.Project(PIdx), SIdx, i)
        For j As Integer = 0 To i - 1 Step 1
            ' Job mode matches the area's job number, multi-channel mode needs a matching channel
            ' and an ID present, and any other mode matches nothing.
            If myMode = enmMode.JobParameterSetup Then
                If GL_System.Project(PIdx).Spindle(SIdx).IdInfo.IDInfoArea(j).ID_AREA1_JOB = iIndex Then
                    blnFind = True
                    Exit For
                End If
            ElseIf myMode = enmMode.MultiChannelParameter Then
                If GL_System.Project(PIdx).Spindle(SIdx).IdInfo.IDInfoArea(j).ID_AREA1_MULTI_CHANNEL = iIndex And _
                    GL_System.Project(PIdx).Spindle(SIdx).IdInfo.IDInfoArea(j).ID_AREA1_ID <> Nothing Then
                    blnFind = True
                    Exit For
                End If
            End If
        Next

        Return blnFind
    End Function

End Class
