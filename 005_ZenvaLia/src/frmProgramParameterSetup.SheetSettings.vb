' Sets up the editing grid of a program-parameter form, built on FarPoint Spread with
' FpSpread1_Sheet1 as the visible sheet. sheetPSet prepares column 3 as the template column:
' per-row numeric cell types with limits and formats, unit labels written to spdDataModelSheet,
' combo and button cells taken from named styles, and rows hidden depending on the controller type
' or spindle checks. sheetPCopy then copies the style and data models of column 3 into column
' 3+idx for each further channel. ChangeFontStyle bolds an edited cell and raises the form's and
' the spindle's edit flags. lgMsgOut shows an inspection error prefixed with its channel.
Option Strict Off
Option Explicit On

Imports ZenvaLia.MdlCommon
Imports ZenvaLia.MdlHNRCommon
Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.MdlFileAndCtrVer

Imports FarPoint.Win
Imports FarPoint.CalcEngine
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmProgramParameterSetup
    Inherits System.Windows.Forms.Form

#Region "フィールド"

#End Region

    ''' <summary>
    ''' Shows inspection error text number no, prefixed with the channel label built from the
    ''' zero-based column index idx.
    ''' </summary>
    Private Sub lgMsgOut(ByVal idx As Integer, ByVal no As Integer)

        ' The channel shown is one-based, so idx 0 gives "CH 1" followed by a line break.
        Dim msg As String = "CH " & (idx + 1).ToString & vbNewLine
        msg += lgKensaErrMsg(no)
        gMsgOut(MsgCase.lgMsg_Label, msg)

    End Sub

    ''' <summary>
    ''' Spread初期設定
    ''' </summary>
    ''' <param name="row"></param>
    ''' <param name="strUnitName"></param>
    ''' <param name="strFormat"></param>
    ''' <param name="dblMinVal"></param>
    ''' <param name="dblMaxVal"></param>
    ''' <param name="iDecimal"></param>
    ''' <remarks></remarks>
    Private Sub setSpreadSettings(ByVal row As Integer, ByVal strUnitName As String, ByVal strFormat As String, _
                                                         ByVal dblMinVal As Double, ByVal dblMaxVal As Double, ByVal iDecimal As Integer)
        ' The unit label goes into column 2 of spdDataModelSheet, while the editor type below goes
        ' into column 3 of the visible sheet, so the two calls touch different sheets.
        Me.spdDataModelSheet.SetValue(row, 2, strUnitName)

        ' A new NumberCellType is created on each call, so every row owns its own instance, and
        ' changing one row's limits or format leaves the other rows unchanged.
        Dim cellTypeNumeric = New FarPoint.Win.Spread.CellType.NumberCellType
        ' The limits bound what the cell accepts. For row 4 that means 0.0 through 999.9.
        cellTypeNumeric.MinimumValue = dblMinVal
        cellTypeNumeric.MaximumValue = dblMaxVal
        cellTypeNumeric.FractionCustomFormat = strFormat
        ' Callers pass a decimal count that matches strFormat, for example 1 for "##0.0" and 3 for
        ' "0.000".
        cellTypeNumeric.DecimalPlaces = iDecimal
        Me.FpSpread1_Sheet1.Cells(row, 3).CellType = cellTypeNumeric

    End Sub

    ''' <summary>
    ''' Fills the template column 3 row by row. Row numbers are fixed positions in the sheet layout,
    ''' so inserting or removing a sheet row shifts every call below.
    ''' </summary>
    Private Sub sheetPSet()

        ' Column 3 is the template column that sheetPCopy later duplicates for the other channels.
        Dim col As Integer = 3

        ' The spindle picked by PIdx and SIdx supplies the torque unit and both torque display
        ' formats used below.
        Dim stSpndl As STR_SPINDLE = GL_System.Project(Me.PIdx).Spindle(Me.SIdx)
        Dim unit As enmUnit = stSpndl.SysPara.S_PRM_UNIT
        Dim tqTanni As String = GetTanni(unit)
        Dim strFormatArea As String
        Dim strFormatTrqRate As String
        Dim dblMinMaxForm As Integer
        Dim dblMinMaxFormTrqRate As Integer
        ' The area format drives every torque row, and the torque-rate format drives the
        ' per-degree rows further down.
        strFormatArea = MdlHNRCommon.GetMaxMinFormat(stSpndl)
        strFormatTrqRate = MdlHNRCommon.GetTrqRateMaxMinFormat(stSpndl)
        dblMinMaxForm = 0
        dblMinMaxFormTrqRate = 0
        ' The decimal count is the number of characters after the last dot. For "##0.00", the
        ' length is 6 and the dot is at 3, so 6-3-1 gives 2. A format with no dot keeps 0.
        If strFormatArea.LastIndexOf(".") <> -1 Then
            dblMinMaxForm = strFormatArea.Length - strFormatArea.LastIndexOf(".") - 1
        End If
        If strFormatTrqRate.LastIndexOf(".") <> -1 Then
            dblMinMaxFormTrqRate = strFormatTrqRate.Length - strFormatTrqRate.LastIndexOf(".") - 1
        End If
        ' Named styles are looked up by name, and their cell-type objects are changed in place
        ' before being assigned to cells.
        With Me.FpSpread1
            With .NamedStyles.Find("ButtonBase")
                ' The button caption is written into the shared "ButtonBase" style's cell type, so
                ' other cells using that style see the same text.
                CType(.CellType, FarPoint.Win.Spread.CellType.ButtonCellType).Text = hd2(0)
                Me.FpSpread1_Sheet1.Cells(0, col).CellType = .CellType
            End With
            With .NamedStyles.Find("ComboBase")
                With CType(.CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType)
                    Dim lst1 As New ArrayList
                    ' With EditorValue.Index, the cell stores the selected position in hd3 rather
                    ' than the item text.
                    .EditorValue = EditorValue.Index
                    ' UBound gives the last index, so every element of hd3 becomes a combo item.
                    For i = 0 To UBound(hd3) 'Array
                        lst1.Add(hd3(i))
                    Next
                    .Items = CType(lst1.ToArray(GetType(String)), String())
                End With
                Me.FpSpread1_Sheet1.Cells(6, col).CellType = .CellType
            End With

            ' Percentage rows with one decimal place, limited to 0.0 to 999.9.
            Call setSpreadSettings(4, "%", "##0.0", 0.0, 999.9, 1)
            Call setSpreadSettings(5, "%", "##0.0", 0.0, 999.9, 1)

            ' Torque rows use the spindle's unit label and format. The limit 9999.9999 is shown
            ' with dblMinMaxForm decimals, so a two-decimal format displays at most 9999.99.
            Call setSpreadSettings(8, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(9, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(10, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(11, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(12, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(13, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(14, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(15, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(17, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(18, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(19, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(20, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(21, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)

            ' Angle rows use either a whole-degree format up to 99999 or a one-decimal format up
            ' to 9999.9, depending on the row.
            Call setSpreadSettings(24, "deg", "####0", 0.0, 99999, 0)
            Call setSpreadSettings(25, "deg", "####0", 0.0, 99999, 0)
            Call setSpreadSettings(26, "deg", "###0.0", 0.0, 9999.9, 1)
            Call setSpreadSettings(27, "deg", "###0.0", 0.0, 9999.9, 1)
            Call setSpreadSettings(28, "deg", "###0.0", 0.0, 9999.9, 1)

            ' Time rows in seconds. Most allow up to 9.9, and rows 34 and 35 allow up to 99.9.
            Call setSpreadSettings(30, STR_SEC, "0.0", 0.0, 9.9, 1)
            Call setSpreadSettings(31, STR_SEC, "0.0", 0.0, 9.9, 1)
            Call setSpreadSettings(32, STR_SEC, "0.0", 0.0, 9.9, 1)
            Call setSpreadSettings(33, STR_SEC, "0.0", 0.0, 9.9, 1)
            Call setSpreadSettings(34, STR_SEC, "#0.0", 0.0, 99.9, 1)
            Call setSpreadSettings(35, STR_SEC, "#0.0", 0.0, 99.9, 1)
            Call setSpreadSettings(36, STR_SEC, "0.0", 0.0, 9.9, 1)

            Call setSpreadSettings(38, "rpm", "###0", 0.0, 9999, 0)
            Call setSpreadSettings(39, "rpm", "###0", 0.0, 9999, 0)
            Call setSpreadSettings(40, "rpm", "###0", 0.0, 9999, 0)
            Call setSpreadSettings(42, "rpm", "###0", 0.0, 9999, 0)
            ' Row 43 counts revolutions ("rev") up to 99, while its neighbouring rows take rpm up
            ' to 9999.
            Call setSpreadSettings(43, "rev", "#0", 0.0, 99, 0)
            Call setSpreadSettings(45, "rpm", "###0", 0.0, 9999, 0)

            Call setSpreadSettings(46, "%", "##0", 0.0, 999, 0)
            Call setSpreadSettings(47, "%", "##0", 0.0, 999, 0)
            Call setSpreadSettings(48, "%", "##0", 0.0, 999, 0)

            ' 0# is a Double literal zero, the same value as 0.0 used elsewhere.
            Call setSpreadSettings(51, STR_SEC, "0.000", 0#, 9.999, 3)
            Call setSpreadSettings(52, STR_SEC, "0.000", 0#, 9.999, 3)

            Call setSpreadSettings(53, "%", "##0", 0.0, 999, 0)
            ' An empty unit string leaves the unit column blank for plain counts.
            Call setSpreadSettings(54, "", "#0", 0.0, 99, 0)

            Call setSpreadSettings(56, "%", "##0", 0.0, 999, 0)
            'Handy2000CL検査がNGの場合、工程NGをなくす 2020/2/19
            If GL_System.Project(Me.PIdx).ControllerType = Enum_ControllerType.Handy2000CordLess Then Me.FpSpread1_Sheet1.Rows(55).Visible = False
            'ここまで

            Call setSpreadSettings(57, "%", "###0", 0.0, 9999, 0)
            ' Row 57 allows up to 9999 %, whereas the percentage rows around it stop at 999.
            Call setSpreadSettings(58, "%", "##0", 0.0, 999, 0)
            Call setSpreadSettings(59, STR_SEC, "0.00", 0.0, 9.99, 2)

            Call setSpreadSettings(61, "%", "##0", 0.0, 999, 0)

            Call setSpreadSettings(62, "%", "##0", 0.0, 999, 0)
            Call setSpreadSettings(63, "%", "##0", 0.0, 999, 0)
            ' Row 64 is configured only when isOverType4_5 is true; when it is hidden, its cell
            ' type is not set by this call.
            If (isOverType4_5(GL_System.Project(Me.PIdx), SIdx) = False) Then
                Me.FpSpread1_Sheet1.Rows(64).Visible = False
            Else
                Me.FpSpread1_Sheet1.Rows(64).Visible = True
                Call setSpreadSettings(64, "%", "##0", 0.0, 999, 0)
            End If

            Call setSpreadSettings(66, STR_SEC, "0.000", 0.0, 9.999, 3)
            Call setSpreadSettings(67, STR_SEC, "0.000", 0.0, 9.999, 3)

            Call setSpreadSettings(68, "%", "##0", 0.0, 999, 0)
            Call setSpreadSettings(69, "%", "##0", 0.0, 999, 0)
            'Handy2000の場合、工程NGをなくす 2020/2/19
            For row As Integer = 70 To 71
                ' Rows 70 and 71 are hidden for Handy2000 only, and nothing in this method makes
                ' them visible again for other controllers.
                If GL_System.Project(Me.PIdx).ControllerType = Enum_ControllerType.Handy2000 Then
                    Me.FpSpread1_Sheet1.Rows(row).Visible = False
                End If
            Next
            'ここまで


            Call setSpreadSettings(73, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(74, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(75, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(76, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(77, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(78, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)

            Call setSpreadSettings(79, "deg", "###0.0", 0.0, 9999.9, 1)
            Call setSpreadSettings(80, "deg", "###0.0", 0.0, 9999.9, 1)
            Call setSpreadSettings(81, "deg", "###0.0", 0.0, 9999.9, 1)

            Call setSpreadSettings(82, "rpm", "###0", 0.0, 9999, 0)
            Call setSpreadSettings(83, "%", "##0", 0.0, 999, 0)

            Call setSpreadSettings(86, "deg", "####0", 0.0, 99999, 0)

            Call setSpreadSettings(87, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(88, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(90, "deg", "####0", 0.0, 99999, 0)
            Call setSpreadSettings(91, "deg", "####0", 0.0, 99999, 0)
            Call setSpreadSettings(92, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(93, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(95, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(96, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(97, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(98, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)

            Call setSpreadSettings(99, "deg", "###0.0", 0.0, 9999.9, 1)
            Call setSpreadSettings(100, "deg", "###0.0", 0.0, 9999.9, 1)

            Call setSpreadSettings(102, "deg", "###0", 0.0, 9999, 0)
            Call setSpreadSettings(104, "deg", "####0", 0.0, 99999, 0)
            Call setSpreadSettings(105, "deg", "####0", 0.0, 99999, 0)
            Call setSpreadSettings(106, "%", "##0", 0.0, 999, 0)
            Call setSpreadSettings(107, "%", "##0", 0.0, 999, 0)
            Call setSpreadSettings(109, "%", "##0", 0.0, 999, 0)
            Call setSpreadSettings(110, "%", "##0", 0.0, 999, 0)
            ' Rows 111 and 112 follow the same isOverType5_1 result, so they are always shown or
            ' hidden together.
            If (isOverType5_1(GL_System.Project(Me.PIdx), SIdx) = False) Then
                Me.FpSpread1_Sheet1.Rows(111).Visible = False
            Else
                Me.FpSpread1_Sheet1.Rows(111).Visible = True
            End If
            If (isOverType5_1(GL_System.Project(Me.PIdx), SIdx) = False) Then
                Me.FpSpread1_Sheet1.Rows(112).Visible = False
            Else
                Me.FpSpread1_Sheet1.Rows(112).Visible = True
            End If

            'ポカヨケ選択(Γ1)
            '-----------------------------------------------
            With .NamedStyles.Find("ComboPokayoke")
                ' The combo lists come from hd5_a. Each entry is a string array from which element
                ' 1 is the display text and element 2 the stored value, so every entry needs at
                ' least three elements.
                With CType(.CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType)
                    Dim cboVal As String()
                    Dim lst1 As New ArrayList
                    Dim lst2 As New ArrayList
                    ' With EditorValue.ItemData, the cell holds the ItemData string of the chosen
                    ' item rather than its text or index.
                    .EditorValue = EditorValue.ItemData
                    For i = 0 To hd5_a.Count - 1
                        cboVal = hd5_a(i)
                        lst1.Add(cboVal(1))
                        lst2.Add(cboVal(2))
                    Next
                    .Items = CType(lst1.ToArray(GetType(String)), String())
                    .ItemData = CType(lst2.ToArray(GetType(String)), String())
                End With
                ' Row 113 receives the configured "ComboPokayoke" cell type.
                Me.FpSpread1_Sheet1.Cells(113, col).CellType = .CellType
            End With

            ' Plain count from 0 to 99, with no unit.
            Call setSpreadSettings(114, "", "#0", 0.0, 99, 0)


            '最大数はイジェクトの数//20180131変更点
            Call setSpreadSettings(122, "", "#0", 0, 99, 0)
            ' Rows 124 to 131 alternate pairs of torque rows and angle rows.
            Call setSpreadSettings(123, "", "###0", 0.0, 9999, 0)
            Call setSpreadSettings(124, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(125, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(126, "deg", "###0.0", 0#, 9999.9, 1)
            Call setSpreadSettings(127, "deg", "###0.0", 0#, 9999.9, 1)
            Call setSpreadSettings(128, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(129, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)
            Call setSpreadSettings(130, "deg", "###0.0", 0#, 9999.9, 1)
            Call setSpreadSettings(131, "deg", "###0.0", 0#, 9999.9, 1)

            '最小二乗法結果格納(Γ1)
            uctParaEasy_P03_4.Init(Color.Cyan, unit, Me.FpSpread1_Sheet1.Cells(11, 3))

            '傾斜勾配(Γ1)
            uctParaEasy_P03_7.Init(Color.Gold, unit, Me.FpSpread1_Sheet1.Cells(14, 3))

            '動的吸収トルク(Γ1)
            uctParaEasy_P03_9.Init(Color.Cyan, unit, Me.FpSpread1_Sheet1.Cells(17, 3))
            ' Each parameter control receives a colour, a unit and the column-3 cell it is bound
            ' to. Row 17 to 19 cells go to P03_9 through P03_11.
            uctParaEasy_P03_10.Init(Color.Cyan, unit, Me.FpSpread1_Sheet1.Cells(18, 3))
            uctParaEasy_P03_11.Init(Color.Cyan, unit, Me.FpSpread1_Sheet1.Cells(19, 3))

            'メインの矩形範囲(Γ2)
            uctParaEasy_P04_2.Init(Color.Gold, uctParaSetting.enmUnitDef.Angle, Me.FpSpread1_Sheet1.Cells(26, 3))

            '初期位相幅(Γ2)
            uctParaEasy_P04_4.Init(Color.Gold, uctParaSetting.enmUnitDef.Angle, Me.FpSpread1_Sheet1.Cells(28, 3))

            '最大吸収トルク(Γ3)
            uctParaEasy_P06_2.Init(Color.Blue, uctParaSetting.enmUnitDef.Angle, Me.FpSpread1_Sheet1.Cells(39, 3))
            ' The white label colour is assigned after Init, so it is the last foreground value
            ' set here for this control.
            uctParaEasy_P06_2.lblItem.ForeColor = Color.White

            uctParaEasy_P06_3.Init(Color.Blue, uctParaSetting.enmUnitDef.Angle, Me.FpSpread1_Sheet1.Cells(40, 3))
            uctParaEasy_P06_3.lblItem.ForeColor = Color.White


            ' Row 140 is a torque row, and rows 142 onward mix degree ranges with
            ' torque-per-degree rates.
            Call setSpreadSettings(140, tqTanni, strFormatArea, 0.0, 9999.9999, dblMinMaxForm)

            Call setSpreadSettings(141, "%", "##0.0", 0.0, 999.9, 1)
            ' Torque-per-degree rows accept negative values down to -9999.9999. They use the
            ' torque-rate format and its own decimal count from dblMinMaxFormTrqRate.
            Call setSpreadSettings(142, tqTanni & "/deg", strFormatTrqRate, -9999.9999, 9999.9999, dblMinMaxFormTrqRate)
            Call setSpreadSettings(143, "deg", "##0", 0.0, 999, 0)
            Call setSpreadSettings(145, "deg", "##0", 0.0, 999, 0)
            Call setSpreadSettings(146, "deg", "##0", 0.0, 999, 0)
            Call setSpreadSettings(147, "deg", "##0", 0.0, 999, 0)
            Call setSpreadSettings(148, tqTanni & "/deg", strFormatTrqRate, -9999.9999, 9999.9999, dblMinMaxFormTrqRate)
            Call setSpreadSettings(149, tqTanni & "/deg", strFormatTrqRate, -9999.9999, 9999.9999, dblMinMaxFormTrqRate)
            Call setSpreadSettings(150, tqTanni & "/deg", strFormatTrqRate, -9999.9999, 9999.9999, dblMinMaxFormTrqRate)
            Call setSpreadSettings(151, tqTanni & "/deg", strFormatTrqRate, -9999.9999, 9999.9999, dblMinMaxFormTrqRate)

            Call setSpreadSettings(153, "deg", "##0", 0#, 999, 0)
            Call setSpreadSettings(154, "deg", "##0", 0#, 999, 0)
            Call setSpreadSettings(155, tqTanni & "/deg", strFormatTrqRate, -9999.9999, 9999.9999, dblMinMaxFormTrqRate)
            Call setSpreadSettings(156, tqTanni & "/deg", strFormatTrqRate, -9999.9999, 9999.9999, dblMinMaxFormTrqRate)

            'dyuアツプ勾配（Ｇ４）
            If GL_System.Project(Me.PIdx).ControllerType = Enum_ControllerType.Handy2000 Then Me.FpSpread1_Sheet1.Rows(138).Visible = False


        End With

    End Sub

    ''' <summary>
    ''' Prepares the column for channel idx at 3+idx. When cpflag is False, it copies column 3 of
    ''' both model sheets into that column. The column width is copied in every case.
    ''' </summary>
    Private Sub sheetPCopy(ByVal idx As Integer, ByVal cpflag As Boolean)

        If cpflag = False Then
            ' All style rows of column 3 are copied one column wide. For idx 2 they land in column
            ' 5.
            Me.spdStyleModelSheet.Copy(0, 3, 0, 3 + idx, Me.FpSpread1_Sheet1.RowCount, 1)
            ' The data copy starts at row 4, so rows 0 to 3 of the target column keep their own
            ' content.
            Me.spdDataModelSheet.Copy(4, 3, 4, 3 + idx, Me.FpSpread1_Sheet1.RowCount - 4, 1)
            ' Row 1 of the new column is reset to white with the system text colour, overriding
            ' the copied style for that cell.
            Me.FpSpread1_Sheet1.Cells(1, 3 + idx).BackColor = Color.White
            Me.FpSpread1_Sheet1.Cells(1, 3 + idx).ForeColor = SystemColors.WindowText

        End If
        Me.FpSpread1_Sheet1.Columns(3 + idx).Width = Me.FpSpread1_Sheet1.Columns(3).Width

    End Sub

    ''' <summary>
    ''' A negative theRow applies the style to any row; otherwise only the cell whose row equals
    ''' theRow changes.
    ''' </summary>
    Private Sub ChangeFontStyle(ByVal theRow As Integer, ByVal col As Integer, ByVal row As Integer, ByVal bBold As Boolean)

        If theRow = row Or theRow < 0 Then
            Dim fntstyle As System.Drawing.FontStyle
            fntstyle = FontStyle.Regular
            ' Bolding also sets chgMsgOn and the spindle's edit flag. A regular font leaves both
            ' flags as they were, so setting regular never clears them.
            If bBold = True Then
                fntstyle = FontStyle.Bold
                Me.chgMsgOn = True
                GL_System.Project(Me.PIdx).Spindle(Me.SIdx).frmProgramParameterSetup_Edit = True
            End If
            ' A new Font is built from the spread's own family and size, changing only the style.
            Me.FpSpread1_Sheet1.Cells(row, col).Font = New Font(Me.FpSpread1.Font.FontFamily, Me.FpSpread1.Font.Size, fntstyle)
        End If

    End Sub

End Class
