<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJobParameterSetup
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DisabledText As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DisabledText")
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim StyleText As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleText")
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim HeaderText As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderText")
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim StyleBotton As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleBotton")
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim ButtonCellType1 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim StyleNumeric As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleNumeric")
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim StyleComboOKALL As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleComboOKALL")
        Dim LineBorder4 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim ComboBoxCellType1 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim StyleComboEnable As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleComboEnable")
        Dim LineBorder5 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim ComboBoxCellType2 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim StyleComboOFFON As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleComboOFFON")
        Dim LineBorder6 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim ComboBoxCellType3 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim StyleComboProgram As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleComboProgram")
        Dim LineBorder7 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim ComboBoxCellType4 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim StyleComboCount As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleComboCount")
        Dim LineBorder8 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim ComboBoxCellType5 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim StyleJobNo As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleJobNo")
        Dim LineBorder9 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim ComplexBorder1 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder2 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder3 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder4 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder5 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder6 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder7 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder8 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder9 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder10 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder11 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder12 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder13 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder14 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder15 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder16 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder17 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder18 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder19 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder20 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType25 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder21 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType26 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder22 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType27 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder23 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType28 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder24 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType29 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder25 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType30 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder26 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType31 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder27 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType32 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder28 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType33 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder29 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder30 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder31 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder32 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder33 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder34 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder35 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder36 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder37 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder38 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder39 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder40 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder41 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder42 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder43 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder44 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder45 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder46 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder47 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder48 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder49 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder50 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder51 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder52 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder53 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder54 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder55 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder56 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder57 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder58 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder59 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder60 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder61 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder62 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder63 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder64 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder65 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder66 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder67 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder68 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder69 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder70 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder71 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder72 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder73 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder74 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder75 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder76 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder77 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder78 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder79 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder80 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder81 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder82 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder83 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder84 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder85 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder86 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder87 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder88 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJobParameterSetup))
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Btn_AddDel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FpSpread = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.FpSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_AddDel, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(278, 470)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(404, 27)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(142, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(118, 21)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "nOK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(278, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(115, 21)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "nCancel"
        '
        'Btn_AddDel
        '
        Me.Btn_AddDel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_AddDel.Location = New System.Drawing.Point(8, 3)
        Me.Btn_AddDel.Name = "Btn_AddDel"
        Me.Btn_AddDel.Size = New System.Drawing.Size(118, 21)
        Me.Btn_AddDel.TabIndex = 3
        Me.Btn_AddDel.Text = "ｼﾞｮﾌﾞ追加・削除"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 89.78328!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(685, 500)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.FpSpread)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(679, 460)
        Me.Panel1.TabIndex = 4
        '
        'FpSpread
        '
        Me.FpSpread.AccessibleDescription = "FpSpread, Sheet1, Row 0, Column 0, "
        Me.FpSpread.AllowUserZoom = False
        Me.FpSpread.AutoClipboard = False
        Me.FpSpread.BackColor = System.Drawing.Color.Transparent
        Me.FpSpread.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread.EditModePermanent = True
        Me.FpSpread.EditModeReplace = True
        Me.FpSpread.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread.HorizontalScrollBar.Name = ""
        Me.FpSpread.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread.Location = New System.Drawing.Point(0, 0)
        Me.FpSpread.Name = "FpSpread"
        DisabledText.BackColor = System.Drawing.Color.PaleTurquoise
        TextCellType1.ReadOnly = True
        TextCellType1.Static = True
        DisabledText.CellType = TextCellType1
        DisabledText.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DisabledText.HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        DisabledText.ImeMode = System.Windows.Forms.ImeMode.Disable
        DisabledText.NoteIndicatorColor = System.Drawing.Color.Red
        DisabledText.Renderer = TextCellType1
        DisabledText.VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        StyleText.Border = LineBorder1
        TextCellType2.FocusPosition = CType(4, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        TextCellType2.MaxLength = 25
        StyleText.CellType = TextCellType2
        StyleText.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        StyleText.HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        StyleText.ImeMode = System.Windows.Forms.ImeMode.Disable
        StyleText.NoteIndicatorColor = System.Drawing.Color.Red
        StyleText.NoteIndicatorPosition = CType(0, FarPoint.Win.Spread.NoteIndicatorPosition)
        StyleText.Renderer = TextCellType2
        StyleText.VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        HeaderText.BackColor = System.Drawing.Color.Cyan
        TextCellType3.ReadOnly = True
        TextCellType3.Static = True
        HeaderText.CellType = TextCellType3
        HeaderText.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        HeaderText.HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        HeaderText.NoteIndicatorColor = System.Drawing.Color.Red
        HeaderText.Renderer = TextCellType3
        HeaderText.VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        StyleBotton.Border = LineBorder2
        ButtonCellType1.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        StyleBotton.CellType = ButtonCellType1
        StyleBotton.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        StyleBotton.HorizontalAlignment = CType(2, FarPoint.Win.Spread.CellHorizontalAlignment)
        StyleBotton.NoteIndicatorColor = System.Drawing.Color.Red
        StyleBotton.Renderer = ButtonCellType1
        StyleBotton.VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        StyleNumeric.Border = LineBorder3
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.EnableSubEditor = False
        NumberCellType1.MaximumValue = 9999.0R
        NumberCellType1.MinimumValue = 0.0R
        StyleNumeric.CellType = NumberCellType1
        StyleNumeric.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        StyleNumeric.HorizontalAlignment = CType(3, FarPoint.Win.Spread.CellHorizontalAlignment)
        StyleNumeric.NoteIndicatorColor = System.Drawing.Color.Red
        StyleNumeric.Renderer = NumberCellType1
        StyleNumeric.VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        StyleComboOKALL.Border = LineBorder4
        ComboBoxCellType1.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType1.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        ComboBoxCellType1.ItemData = New String() {"0", "1"}
        ComboBoxCellType1.Items = New String() {"OK", "ALL"}
        StyleComboOKALL.CellType = ComboBoxCellType1
        StyleComboOKALL.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        StyleComboOKALL.HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        StyleComboOKALL.NoteIndicatorColor = System.Drawing.Color.Red
        StyleComboOKALL.Renderer = ComboBoxCellType1
        StyleComboOKALL.VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        StyleComboEnable.Border = LineBorder5
        ComboBoxCellType2.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType2.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        ComboBoxCellType2.ItemData = New String() {"0", "1", "2"}
        ComboBoxCellType2.Items = New String() {"ENABLE", "DISABLE", "NG-ENA"}
        StyleComboEnable.CellType = ComboBoxCellType2
        StyleComboEnable.HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        StyleComboEnable.NoteIndicatorColor = System.Drawing.Color.Red
        StyleComboEnable.Renderer = ComboBoxCellType2
        StyleComboEnable.VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        StyleComboOFFON.Border = LineBorder6
        ComboBoxCellType3.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType3.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        ComboBoxCellType3.ItemData = New String() {"0", "1"}
        ComboBoxCellType3.Items = New String() {"OFF", "ON"}
        StyleComboOFFON.CellType = ComboBoxCellType3
        StyleComboOFFON.HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        StyleComboOFFON.NoteIndicatorColor = System.Drawing.Color.Red
        StyleComboOFFON.Renderer = ComboBoxCellType3
        StyleComboOFFON.VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        StyleComboProgram.Border = LineBorder7
        ComboBoxCellType4.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType4.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        ComboBoxCellType4.MaxDrop = 10
        StyleComboProgram.CellType = ComboBoxCellType4
        StyleComboProgram.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        StyleComboProgram.HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        StyleComboProgram.NoteIndicatorColor = System.Drawing.Color.Red
        StyleComboProgram.Renderer = ComboBoxCellType4
        StyleComboProgram.VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        StyleComboCount.Border = LineBorder8
        ComboBoxCellType5.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType5.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        ComboBoxCellType5.MaxDrop = 10
        StyleComboCount.CellType = ComboBoxCellType5
        StyleComboCount.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        StyleComboCount.HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        StyleComboCount.NoteIndicatorColor = System.Drawing.Color.Red
        StyleComboCount.Renderer = ComboBoxCellType5
        StyleComboCount.VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        StyleJobNo.Border = LineBorder9
        StyleJobNo.CanFocus = False
        StyleJobNo.CellType = TextCellType4
        StyleJobNo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        StyleJobNo.HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        StyleJobNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        StyleJobNo.NoteIndicatorColor = System.Drawing.Color.Red
        StyleJobNo.Renderer = TextCellType4
        StyleJobNo.VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {DisabledText, StyleText, HeaderText, StyleBotton, StyleNumeric, StyleComboOKALL, StyleComboEnable, StyleComboOFFON, StyleComboProgram, StyleComboCount, StyleJobNo})
        Me.FpSpread.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_Sheet1})
        Me.FpSpread.Size = New System.Drawing.Size(679, 460)
        Me.FpSpread.TabIndex = 22
        Me.FpSpread.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread.VerticalScrollBar.Name = ""
        Me.FpSpread.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread.VerticalScrollBar.TabIndex = 5
        Me.FpSpread.SetViewportLeftColumn(0, 0, 3)
        Me.FpSpread.SetViewportTopRow(0, 0, 3)
        Me.FpSpread.SetActiveViewport(0, -1, -1)
        '
        'FpSpread_Sheet1
        '
        Me.FpSpread_Sheet1.Reset()
        Me.FpSpread_Sheet1.SheetName = "Sheet1"
        'Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_Sheet1.ColumnCount = 201
        Me.FpSpread_Sheet1.RowCount = 42
        Me.FpSpread_Sheet1.AutoCalculation = False
        Me.FpSpread_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(0, 0).Border = ComplexBorder1
        TextCellType5.ReadOnly = True
        TextCellType5.Static = True
        Me.FpSpread_Sheet1.Cells.Get(0, 0).CellType = TextCellType5
        Me.FpSpread_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(0, 0).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(0, 0).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(0, 1).Border = ComplexBorder2
        TextCellType6.ReadOnly = True
        TextCellType6.Static = True
        Me.FpSpread_Sheet1.Cells.Get(0, 1).CellType = TextCellType6
        Me.FpSpread_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(0, 1).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(0, 1).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(0, 2).Border = ComplexBorder3
        TextCellType7.ReadOnly = True
        TextCellType7.Static = True
        Me.FpSpread_Sheet1.Cells.Get(0, 2).CellType = TextCellType7
        Me.FpSpread_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(0, 2).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(0, 2).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(0, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(0, 3).StyleName = "StyleBotton"
        Me.FpSpread_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(1, 0).Border = ComplexBorder4
        TextCellType8.ReadOnly = True
        TextCellType8.Static = True
        Me.FpSpread_Sheet1.Cells.Get(1, 0).CellType = TextCellType8
        Me.FpSpread_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(1, 0).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(1, 0).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(1, 1).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.Cells.Get(1, 1).Value = "JOB NO."
        Me.FpSpread_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(1, 2).Border = ComplexBorder5
        TextCellType9.ReadOnly = True
        TextCellType9.Static = True
        Me.FpSpread_Sheet1.Cells.Get(1, 2).CellType = TextCellType9
        Me.FpSpread_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(1, 2).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(1, 2).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(1, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(1, 3).StyleName = "StyleJobNo"
        Me.FpSpread_Sheet1.Cells.Get(2, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(2, 0).Border = ComplexBorder6
        TextCellType10.ReadOnly = True
        TextCellType10.Static = True
        Me.FpSpread_Sheet1.Cells.Get(2, 0).CellType = TextCellType10
        Me.FpSpread_Sheet1.Cells.Get(2, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(2, 0).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(2, 0).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(2, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(2, 1).Border = ComplexBorder7
        TextCellType11.ReadOnly = True
        TextCellType11.Static = True
        Me.FpSpread_Sheet1.Cells.Get(2, 1).CellType = TextCellType11
        Me.FpSpread_Sheet1.Cells.Get(2, 1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(2, 1).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(2, 1).Value = "JOB NAME"
        Me.FpSpread_Sheet1.Cells.Get(2, 1).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(2, 2).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(2, 2).Border = ComplexBorder8
        TextCellType12.ReadOnly = True
        TextCellType12.Static = True
        Me.FpSpread_Sheet1.Cells.Get(2, 2).CellType = TextCellType12
        Me.FpSpread_Sheet1.Cells.Get(2, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(2, 2).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(2, 2).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(2, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(2, 3).StyleName = "StyleText"
        Me.FpSpread_Sheet1.Cells.Get(3, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(3, 0).Border = ComplexBorder9
        TextCellType13.ReadOnly = True
        TextCellType13.Static = True
        Me.FpSpread_Sheet1.Cells.Get(3, 0).CellType = TextCellType13
        Me.FpSpread_Sheet1.Cells.Get(3, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(3, 0).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(3, 0).Value = "1."
        Me.FpSpread_Sheet1.Cells.Get(3, 0).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(3, 1).BackColor = System.Drawing.Color.Cyan
        TextCellType14.ReadOnly = True
        TextCellType14.Static = True
        Me.FpSpread_Sheet1.Cells.Get(3, 1).CellType = TextCellType14
        Me.FpSpread_Sheet1.Cells.Get(3, 1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(3, 1).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(3, 1).Value = "VIN NO."
        Me.FpSpread_Sheet1.Cells.Get(3, 1).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(3, 2).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(3, 2).Border = ComplexBorder10
        TextCellType15.ReadOnly = True
        TextCellType15.Static = True
        Me.FpSpread_Sheet1.Cells.Get(3, 2).CellType = TextCellType15
        Me.FpSpread_Sheet1.Cells.Get(3, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(3, 2).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(3, 2).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(3, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(3, 3).StyleName = "StyleNumeric"
        Me.FpSpread_Sheet1.Cells.Get(4, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(4, 0).Border = ComplexBorder11
        TextCellType16.ReadOnly = True
        TextCellType16.Static = True
        Me.FpSpread_Sheet1.Cells.Get(4, 0).CellType = TextCellType16
        Me.FpSpread_Sheet1.Cells.Get(4, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(4, 0).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(4, 0).Value = "2."
        Me.FpSpread_Sheet1.Cells.Get(4, 0).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(4, 1).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.Cells.Get(4, 1).Value = "START TIME(sec)"
        Me.FpSpread_Sheet1.Cells.Get(4, 2).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(4, 2).Border = ComplexBorder12
        TextCellType17.ReadOnly = True
        TextCellType17.Static = True
        Me.FpSpread_Sheet1.Cells.Get(4, 2).CellType = TextCellType17
        Me.FpSpread_Sheet1.Cells.Get(4, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(4, 2).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(4, 2).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(4, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(4, 3).StyleName = "StyleNumeric"
        Me.FpSpread_Sheet1.Cells.Get(4, 3).Value = 0.0R
        Me.FpSpread_Sheet1.Cells.Get(5, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(5, 0).Border = ComplexBorder13
        TextCellType18.ReadOnly = True
        TextCellType18.Static = True
        Me.FpSpread_Sheet1.Cells.Get(5, 0).CellType = TextCellType18
        Me.FpSpread_Sheet1.Cells.Get(5, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(5, 0).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(5, 0).Value = "3."
        Me.FpSpread_Sheet1.Cells.Get(5, 0).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(5, 1).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.Cells.Get(5, 1).Value = "END TIME(sec)"
        Me.FpSpread_Sheet1.Cells.Get(5, 2).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(5, 2).Border = ComplexBorder14
        TextCellType19.ReadOnly = True
        TextCellType19.Static = True
        Me.FpSpread_Sheet1.Cells.Get(5, 2).CellType = TextCellType19
        Me.FpSpread_Sheet1.Cells.Get(5, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(5, 2).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(5, 2).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(5, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(5, 3).StyleName = "StyleNumeric"
        Me.FpSpread_Sheet1.Cells.Get(5, 3).Value = 0.0R
        Me.FpSpread_Sheet1.Cells.Get(6, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(6, 0).Border = ComplexBorder15
        TextCellType20.ReadOnly = True
        TextCellType20.Static = True
        Me.FpSpread_Sheet1.Cells.Get(6, 0).CellType = TextCellType20
        Me.FpSpread_Sheet1.Cells.Get(6, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(6, 0).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(6, 0).Value = "4."
        Me.FpSpread_Sheet1.Cells.Get(6, 0).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(6, 1).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.Cells.Get(6, 1).Value = "COUNT TYPE"
        Me.FpSpread_Sheet1.Cells.Get(6, 2).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(6, 2).Border = ComplexBorder16
        TextCellType21.ReadOnly = True
        TextCellType21.Static = True
        Me.FpSpread_Sheet1.Cells.Get(6, 2).CellType = TextCellType21
        Me.FpSpread_Sheet1.Cells.Get(6, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(6, 2).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(6, 2).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(6, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(6, 3).StyleName = "StyleComboOKALL"
        Me.FpSpread_Sheet1.Cells.Get(6, 3).Value = "OK"
        Me.FpSpread_Sheet1.Cells.Get(7, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(7, 0).Border = ComplexBorder17
        TextCellType22.ReadOnly = True
        TextCellType22.Static = True
        Me.FpSpread_Sheet1.Cells.Get(7, 0).CellType = TextCellType22
        Me.FpSpread_Sheet1.Cells.Get(7, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(7, 0).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(7, 0).Value = "5."
        Me.FpSpread_Sheet1.Cells.Get(7, 0).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(7, 1).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.Cells.Get(7, 1).Value = "LINE CONTROL"
        Me.FpSpread_Sheet1.Cells.Get(7, 2).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(7, 2).Border = ComplexBorder18
        TextCellType23.ReadOnly = True
        TextCellType23.Static = True
        Me.FpSpread_Sheet1.Cells.Get(7, 2).CellType = TextCellType23
        Me.FpSpread_Sheet1.Cells.Get(7, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(7, 2).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(7, 2).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(7, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(7, 3).StyleName = "StyleComboOFFON"
        Me.FpSpread_Sheet1.Cells.Get(7, 3).Value = "OFF"
        Me.FpSpread_Sheet1.Cells.Get(8, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(8, 0).Border = ComplexBorder19
        TextCellType24.ReadOnly = True
        TextCellType24.Static = True
        Me.FpSpread_Sheet1.Cells.Get(8, 0).CellType = TextCellType24
        Me.FpSpread_Sheet1.Cells.Get(8, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(8, 0).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(8, 0).Value = "6."
        Me.FpSpread_Sheet1.Cells.Get(8, 0).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(8, 1).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.Cells.Get(8, 1).Value = "REPEAT"
        Me.FpSpread_Sheet1.Cells.Get(8, 2).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(8, 2).Border = ComplexBorder20
        TextCellType25.ReadOnly = True
        TextCellType25.Static = True
        Me.FpSpread_Sheet1.Cells.Get(8, 2).CellType = TextCellType25
        Me.FpSpread_Sheet1.Cells.Get(8, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(8, 2).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(8, 2).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(8, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(8, 3).StyleName = "StyleComboOFFON"
        Me.FpSpread_Sheet1.Cells.Get(8, 3).Value = "OFF"
        Me.FpSpread_Sheet1.Cells.Get(9, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(9, 0).Border = ComplexBorder21
        TextCellType26.ReadOnly = True
        TextCellType26.Static = True
        Me.FpSpread_Sheet1.Cells.Get(9, 0).CellType = TextCellType26
        Me.FpSpread_Sheet1.Cells.Get(9, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(9, 0).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(9, 0).Value = "7."
        Me.FpSpread_Sheet1.Cells.Get(9, 0).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(9, 1).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.Cells.Get(9, 1).Value = "LOOSENING"
        Me.FpSpread_Sheet1.Cells.Get(9, 2).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(9, 2).Border = ComplexBorder22
        TextCellType27.ReadOnly = True
        TextCellType27.Static = True
        Me.FpSpread_Sheet1.Cells.Get(9, 2).CellType = TextCellType27
        Me.FpSpread_Sheet1.Cells.Get(9, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(9, 2).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(9, 2).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(9, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(9, 3).StyleName = "StyleComboEnable"
        Me.FpSpread_Sheet1.Cells.Get(9, 3).Value = "DISABLE"
        Me.FpSpread_Sheet1.Cells.Get(10, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(10, 0).Border = ComplexBorder23
        TextCellType28.ReadOnly = True
        TextCellType28.Static = True
        Me.FpSpread_Sheet1.Cells.Get(10, 0).CellType = TextCellType28
        Me.FpSpread_Sheet1.Cells.Get(10, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(10, 0).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(10, 0).Value = "8."
        Me.FpSpread_Sheet1.Cells.Get(10, 0).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(10, 1).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.Cells.Get(10, 1).Value = "CONTINUE"
        Me.FpSpread_Sheet1.Cells.Get(10, 2).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(10, 2).Border = ComplexBorder24
        TextCellType29.ReadOnly = True
        TextCellType29.Static = True
        Me.FpSpread_Sheet1.Cells.Get(10, 2).CellType = TextCellType29
        Me.FpSpread_Sheet1.Cells.Get(10, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(10, 2).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(10, 2).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(10, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(10, 3).StyleName = "StyleComboOFFON"
        Me.FpSpread_Sheet1.Cells.Get(10, 3).Value = "OFF"
        Me.FpSpread_Sheet1.Cells.Get(11, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(11, 0).Border = ComplexBorder25
        TextCellType30.ReadOnly = True
        TextCellType30.Static = True
        Me.FpSpread_Sheet1.Cells.Get(11, 0).CellType = TextCellType30
        Me.FpSpread_Sheet1.Cells.Get(11, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(11, 0).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(11, 0).Value = "9."
        Me.FpSpread_Sheet1.Cells.Get(11, 0).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(11, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(11, 1).Border = ComplexBorder26
        TextCellType31.ReadOnly = True
        TextCellType31.Static = True
        Me.FpSpread_Sheet1.Cells.Get(11, 1).CellType = TextCellType31
        Me.FpSpread_Sheet1.Cells.Get(11, 1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(11, 1).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(11, 1).Value = "TOOL LOCK"
        Me.FpSpread_Sheet1.Cells.Get(11, 1).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(11, 2).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.Cells.Get(11, 2).Border = ComplexBorder27
        TextCellType32.ReadOnly = True
        TextCellType32.Static = True
        Me.FpSpread_Sheet1.Cells.Get(11, 2).CellType = TextCellType32
        Me.FpSpread_Sheet1.Cells.Get(11, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(11, 2).HorizontalAlignment = CType(1, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(11, 2).VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpread_Sheet1.Cells.Get(11, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(11, 3).StyleName = "StyleComboOFFON"
        Me.FpSpread_Sheet1.Cells.Get(11, 3).Value = "OFF"
        Me.FpSpread_Sheet1.Cells.Get(12, 0).Border = ComplexBorder28
        Me.FpSpread_Sheet1.Cells.Get(12, 0).CanFocus = False
        TextCellType33.TextOrientation = CType(3, FarPoint.Win.TextOrientation)
        Me.FpSpread_Sheet1.Cells.Get(12, 0).CellType = TextCellType33
        Me.FpSpread_Sheet1.Cells.Get(12, 0).RowSpan = 30
        Me.FpSpread_Sheet1.Cells.Get(12, 0).Value = "STEP"
        Me.FpSpread_Sheet1.Cells.Get(12, 1).Value = "1"
        Me.FpSpread_Sheet1.Cells.Get(12, 2).Border = ComplexBorder29
        Me.FpSpread_Sheet1.Cells.Get(13, 0).Border = ComplexBorder30
        Me.FpSpread_Sheet1.Cells.Get(13, 1).Value = "2"
        Me.FpSpread_Sheet1.Cells.Get(13, 2).Border = ComplexBorder31
        Me.FpSpread_Sheet1.Cells.Get(14, 0).Border = ComplexBorder32
        Me.FpSpread_Sheet1.Cells.Get(14, 1).Value = "3"
        Me.FpSpread_Sheet1.Cells.Get(14, 2).Border = ComplexBorder33
        Me.FpSpread_Sheet1.Cells.Get(15, 0).Border = ComplexBorder34
        Me.FpSpread_Sheet1.Cells.Get(15, 1).Value = "4"
        Me.FpSpread_Sheet1.Cells.Get(15, 2).Border = ComplexBorder35
        Me.FpSpread_Sheet1.Cells.Get(16, 0).Border = ComplexBorder36
        Me.FpSpread_Sheet1.Cells.Get(16, 1).Value = "5"
        Me.FpSpread_Sheet1.Cells.Get(16, 2).Border = ComplexBorder37
        Me.FpSpread_Sheet1.Cells.Get(17, 0).Border = ComplexBorder38
        Me.FpSpread_Sheet1.Cells.Get(17, 1).Value = "6"
        Me.FpSpread_Sheet1.Cells.Get(17, 2).Border = ComplexBorder39
        Me.FpSpread_Sheet1.Cells.Get(18, 0).Border = ComplexBorder40
        Me.FpSpread_Sheet1.Cells.Get(18, 1).Value = "7"
        Me.FpSpread_Sheet1.Cells.Get(18, 2).Border = ComplexBorder41
        Me.FpSpread_Sheet1.Cells.Get(19, 0).Border = ComplexBorder42
        Me.FpSpread_Sheet1.Cells.Get(19, 1).Value = "8"
        Me.FpSpread_Sheet1.Cells.Get(19, 2).Border = ComplexBorder43
        Me.FpSpread_Sheet1.Cells.Get(20, 0).Border = ComplexBorder44
        Me.FpSpread_Sheet1.Cells.Get(20, 1).Value = "9"
        Me.FpSpread_Sheet1.Cells.Get(20, 2).Border = ComplexBorder45
        Me.FpSpread_Sheet1.Cells.Get(21, 0).Border = ComplexBorder46
        Me.FpSpread_Sheet1.Cells.Get(21, 1).Value = "10"
        Me.FpSpread_Sheet1.Cells.Get(21, 2).Border = ComplexBorder47
        Me.FpSpread_Sheet1.Cells.Get(22, 0).Border = ComplexBorder48
        Me.FpSpread_Sheet1.Cells.Get(22, 1).Value = "11"
        Me.FpSpread_Sheet1.Cells.Get(22, 2).Border = ComplexBorder49
        Me.FpSpread_Sheet1.Cells.Get(23, 0).Border = ComplexBorder50
        Me.FpSpread_Sheet1.Cells.Get(23, 1).Value = "12"
        Me.FpSpread_Sheet1.Cells.Get(23, 2).Border = ComplexBorder51
        Me.FpSpread_Sheet1.Cells.Get(24, 0).Border = ComplexBorder52
        Me.FpSpread_Sheet1.Cells.Get(24, 1).Value = "13"
        Me.FpSpread_Sheet1.Cells.Get(24, 2).Border = ComplexBorder53
        Me.FpSpread_Sheet1.Cells.Get(25, 0).Border = ComplexBorder54
        Me.FpSpread_Sheet1.Cells.Get(25, 1).Value = "14"
        Me.FpSpread_Sheet1.Cells.Get(25, 2).Border = ComplexBorder55
        Me.FpSpread_Sheet1.Cells.Get(26, 0).Border = ComplexBorder56
        Me.FpSpread_Sheet1.Cells.Get(26, 1).Value = "15"
        Me.FpSpread_Sheet1.Cells.Get(26, 2).Border = ComplexBorder57
        Me.FpSpread_Sheet1.Cells.Get(27, 0).Border = ComplexBorder58
        Me.FpSpread_Sheet1.Cells.Get(27, 1).Value = "16"
        Me.FpSpread_Sheet1.Cells.Get(27, 2).Border = ComplexBorder59
        Me.FpSpread_Sheet1.Cells.Get(28, 0).Border = ComplexBorder60
        Me.FpSpread_Sheet1.Cells.Get(28, 1).Value = "17"
        Me.FpSpread_Sheet1.Cells.Get(28, 2).Border = ComplexBorder61
        Me.FpSpread_Sheet1.Cells.Get(29, 0).Border = ComplexBorder62
        Me.FpSpread_Sheet1.Cells.Get(29, 1).Value = "18"
        Me.FpSpread_Sheet1.Cells.Get(29, 2).Border = ComplexBorder63
        Me.FpSpread_Sheet1.Cells.Get(30, 0).Border = ComplexBorder64
        Me.FpSpread_Sheet1.Cells.Get(30, 1).Value = "19"
        Me.FpSpread_Sheet1.Cells.Get(30, 2).Border = ComplexBorder65
        Me.FpSpread_Sheet1.Cells.Get(31, 0).Border = ComplexBorder66
        Me.FpSpread_Sheet1.Cells.Get(31, 1).Value = "20"
        Me.FpSpread_Sheet1.Cells.Get(31, 2).Border = ComplexBorder67
        Me.FpSpread_Sheet1.Cells.Get(32, 0).Border = ComplexBorder68
        Me.FpSpread_Sheet1.Cells.Get(32, 1).Value = "21"
        Me.FpSpread_Sheet1.Cells.Get(32, 2).Border = ComplexBorder69
        Me.FpSpread_Sheet1.Cells.Get(33, 0).Border = ComplexBorder70
        Me.FpSpread_Sheet1.Cells.Get(33, 1).Value = "22"
        Me.FpSpread_Sheet1.Cells.Get(33, 2).Border = ComplexBorder71
        Me.FpSpread_Sheet1.Cells.Get(34, 0).Border = ComplexBorder72
        Me.FpSpread_Sheet1.Cells.Get(34, 1).Value = "23"
        Me.FpSpread_Sheet1.Cells.Get(34, 2).Border = ComplexBorder73
        Me.FpSpread_Sheet1.Cells.Get(35, 0).Border = ComplexBorder74
        Me.FpSpread_Sheet1.Cells.Get(35, 1).Value = "24"
        Me.FpSpread_Sheet1.Cells.Get(35, 2).Border = ComplexBorder75
        Me.FpSpread_Sheet1.Cells.Get(36, 0).Border = ComplexBorder76
        Me.FpSpread_Sheet1.Cells.Get(36, 1).Value = "25"
        Me.FpSpread_Sheet1.Cells.Get(36, 2).Border = ComplexBorder77
        Me.FpSpread_Sheet1.Cells.Get(37, 0).Border = ComplexBorder78
        Me.FpSpread_Sheet1.Cells.Get(37, 1).Value = "26"
        Me.FpSpread_Sheet1.Cells.Get(37, 2).Border = ComplexBorder79
        Me.FpSpread_Sheet1.Cells.Get(38, 0).Border = ComplexBorder80
        Me.FpSpread_Sheet1.Cells.Get(38, 1).Value = "27"
        Me.FpSpread_Sheet1.Cells.Get(38, 2).Border = ComplexBorder81
        Me.FpSpread_Sheet1.Cells.Get(39, 0).Border = ComplexBorder82
        Me.FpSpread_Sheet1.Cells.Get(39, 1).Value = "28"
        Me.FpSpread_Sheet1.Cells.Get(39, 2).Border = ComplexBorder83
        Me.FpSpread_Sheet1.Cells.Get(40, 0).Border = ComplexBorder84
        Me.FpSpread_Sheet1.Cells.Get(40, 1).Value = "29"
        Me.FpSpread_Sheet1.Cells.Get(40, 2).Border = ComplexBorder85
        Me.FpSpread_Sheet1.Cells.Get(41, 0).Border = ComplexBorder86
        Me.FpSpread_Sheet1.Cells.Get(41, 1).Border = ComplexBorder87
        Me.FpSpread_Sheet1.Cells.Get(41, 1).Value = "30"
        Me.FpSpread_Sheet1.Cells.Get(41, 2).Border = ComplexBorder88
        Me.FpSpread_Sheet1.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 0).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 1).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread_Sheet1.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.Columns.Get(0).StyleName = "DisabledText"
        Me.FpSpread_Sheet1.Columns.Get(0).Width = 20.0!
        Me.FpSpread_Sheet1.Columns.Get(1).StyleName = "DisabledText"
        Me.FpSpread_Sheet1.Columns.Get(1).Width = 110.0!
        Me.FpSpread_Sheet1.Columns.Get(2).StyleName = "DisabledText"
        Me.FpSpread_Sheet1.Columns.Get(2).Width = 20.0!
        Me.FpSpread_Sheet1.Columns.Get(3).StyleName = "StyleComboProgram"
        Me.FpSpread_Sheet1.Columns.Get(3).Width = 100.0!
        Me.FpSpread_Sheet1.Columns.Get(4).StyleName = "StyleComboCount"
        Me.FpSpread_Sheet1.FrozenColumnCount = 3
        Me.FpSpread_Sheet1.FrozenRowCount = 3
        Me.FpSpread_Sheet1.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread_Sheet1.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_Sheet1.LockForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FpSpread_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.RowHeader.Visible = False
        Me.FpSpread_Sheet1.Rows.Get(3).Visible = False
        Me.FpSpread_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmJobParameterSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(685, 500)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmJobParameterSetup"
        Me.Text = "JOB設定"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.FpSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Btn_AddDel As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FpSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_Sheet1 As FarPoint.Win.Spread.SheetView

End Class
