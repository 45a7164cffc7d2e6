' Stand-in for FarPoint Spread: scroll bars, focus renderers, skins, sorting and conditional formatting.

Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread

    ' ---- scroll bars ----

    ''' <summary>Draws a scroll bar (the stand-in uses the system scroll bar look).</summary>
    Public Interface IScrollBarRenderer
    End Interface

    Public Class DefaultScrollBarRenderer
        Implements IScrollBarRenderer

        Public Sub New()
        End Sub
    End Class

    ''' <summary>The buttons a scroll bar shows, as a comma separated list of names.</summary>
    Public Class FpScrollBarButtonCollection
        Public ReadOnly Property Names As String()

        Public Sub New(ByVal buttons As String)
            Names = If(buttons, "").Split(","c).Select(Function(s) s.Trim()).Where(Function(s) s.Length > 0).ToArray()
        End Sub
    End Class

    ''' <summary>The horizontal scroll bar of an FpSpread.</summary>
    Public Class FpHorizontalScrollBar
        Inherits HScrollBar

        Public Property Buttons As FpScrollBarButtonCollection
        Public Property Renderer As IScrollBarRenderer

        Public Sub New()
            TabStop = False
        End Sub
    End Class

    ''' <summary>The vertical scroll bar of an FpSpread.</summary>
    Public Class FpVerticalScrollBar
        Inherits VScrollBar

        Public Property Buttons As FpScrollBarButtonCollection
        Public Property Renderer As IScrollBarRenderer

        Public Sub New()
            TabStop = False
        End Sub
    End Class

    ' ---- focus indicator (the frame round the active cell) ----

    ''' <summary>Draws the frame round the active cell.</summary>
    Public Interface IFocusIndicatorRenderer
        Sub Paint(ByVal g As Graphics, ByVal rect As Rectangle)
    End Interface

    ''' <summary>A thin dotted frame (thickness 0 draws none).</summary>
    Public Class DefaultFocusIndicatorRenderer
        Implements IFocusIndicatorRenderer

        Public Property Thickness As Integer = 1

        Public Sub New()
        End Sub

        Public Sub New(ByVal thickness As Integer)
            Me.Thickness = thickness
        End Sub

        Public Sub Paint(ByVal g As Graphics, ByVal rect As Rectangle) Implements IFocusIndicatorRenderer.Paint
            If Thickness <= 0 Then Return
            Using p As New Pen(Color.Black, Thickness)
                p.DashStyle = Drawing2D.DashStyle.Dot
                g.DrawRectangle(p, rect.X, rect.Y, rect.Width - 1, rect.Height - 1)
            End Using
        End Sub
    End Class

    ''' <summary>A solid frame of the given thickness.</summary>
    Public Class EnhancedFocusIndicatorRenderer
        Implements IFocusIndicatorRenderer

        Public Property Thickness As Integer = 1

        Public Sub New()
        End Sub

        Public Sub New(ByVal thickness As Integer)
            Me.Thickness = thickness
        End Sub

        Public Sub Paint(ByVal g As Graphics, ByVal rect As Rectangle) Implements IFocusIndicatorRenderer.Paint
            If Thickness <= 0 Then Return
            Using p As New Pen(Color.Black, Thickness)
                p.Alignment = Drawing2D.PenAlignment.Inset
                g.DrawRectangle(p, rect.X, rect.Y, rect.Width - 1, rect.Height - 1)
            End Using
        End Sub
    End Class

    ''' <summary>A solid frame of a colour and thickness.</summary>
    Public Class SolidFocusIndicatorRenderer
        Implements IFocusIndicatorRenderer

        Public Property Color As Color
        Public Property Thickness As Integer

        Public Sub New(ByVal color As Color, ByVal thickness As Integer)
            Me.Color = color
            Me.Thickness = thickness
        End Sub

        Public Sub Paint(ByVal g As Graphics, ByVal rect As Rectangle) Implements IFocusIndicatorRenderer.Paint
            If Thickness <= 0 Then Return
            Using p As New Pen(Color, Thickness)
                p.Alignment = Drawing2D.PenAlignment.Inset
                g.DrawRectangle(p, rect.X, rect.Y, rect.Width - 1, rect.Height - 1)
            End Using
        End Sub
    End Class

    ' ---- skins (the stand-in draws one classic look) ----

    Public Interface ISkin
    End Interface

    Public Interface ISheetSkin
    End Interface

    Public Class SpreadSkin
        Implements ISkin
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class SheetSkin
        Implements ISheetSkin
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public NotInheritable Class DefaultSpreadSkins
        Private Sub New()
        End Sub

        Public Shared ReadOnly Property Classic As ISkin = New SpreadSkin("Classic")
    End Class

    Public NotInheritable Class DefaultSkins
        Private Sub New()
        End Sub

        Public Shared ReadOnly Property Classic As ISheetSkin = New SheetSkin("Classic")
    End Class

    ' ---- sorting ----

    ''' <summary>One sort key: the column (or row) index and the direction.</summary>
    Public Class SortInfo
        Public Property Index As Integer
        Public Property Ascending As Boolean

        Public Sub New(ByVal index As Integer, ByVal ascending As Boolean)
            Me.Index = index
            Me.Ascending = ascending
        End Sub
    End Class

    ' ---- conditional formatting ----

    ''' <summary>A rule that gives a cell extra style settings when its value matches.</summary>
    Public Interface IConditionalFormattingRule
        ''' <summary>The settings to apply, or Nothing when the value does not match.</summary>
        Function Evaluate(ByVal value As Object, ByVal text As String) As StyleInfo
    End Interface

    ''' <summary>Matches the cell text against a text.</summary>
    Public Class TextConditionalFormattingRule
        Implements IConditionalFormattingRule

        Public Property [Operator] As TextConditionOperator
        Public Property Text As String
        Public Property ForeColor As Color = Color.Empty
        Public Property BackColor As Color = Color.Empty
        Public Property Font As Font

        Public Sub New(ByVal op As TextConditionOperator, ByVal text As String)
            [Operator] = op
            Me.Text = text
        End Sub

        Public Function Evaluate(ByVal value As Object, ByVal cellText As String) As StyleInfo Implements IConditionalFormattingRule.Evaluate
            Dim s As String = If(cellText, "")
            Dim t As String = If(Text, "")
            Dim hit As Boolean
            Select Case [Operator]
                Case TextConditionOperator.Equal : hit = s = t
                Case TextConditionOperator.NotEqual : hit = s <> t
                Case TextConditionOperator.Contains : hit = s.Contains(t)
                Case TextConditionOperator.DoesNotContain : hit = Not s.Contains(t)
                Case TextConditionOperator.BeginsWith : hit = s.StartsWith(t)
                Case TextConditionOperator.EndsWith : hit = s.EndsWith(t)
            End Select
            If Not hit Then Return Nothing
            Dim si As New StyleInfo()
            If Not ForeColor.IsEmpty Then si.ForeColor = ForeColor
            If Not BackColor.IsEmpty Then si.BackColor = BackColor
            If Font IsNot Nothing Then si.Font = Font
            Return si
        End Function
    End Class

    ''' <summary>Rules that apply to a block of cells.</summary>
    Public Class ConditionalFormatting
        Public ReadOnly Property Range As CellRange
        Friend ReadOnly Rules As New List(Of IConditionalFormattingRule)

        Public Sub New(ByVal range As CellRange)
            Me.Range = range
        End Sub

        Public Sub Add(ByVal rule As IConditionalFormattingRule)
            If rule IsNot Nothing Then Rules.Add(rule)
        End Sub
    End Class

    ''' <summary>The conditional formats of a sheet.</summary>
    Public Class ConditionalFormattingModel
        Friend ReadOnly Items As New List(Of ConditionalFormatting)

        Public Sub Add(ByVal formatting As ConditionalFormatting)
            If formatting IsNot Nothing Then Items.Add(formatting)
        End Sub

        ''' <summary>Lays the matching rules' settings over the cell's style.</summary>
        Friend Sub Apply(ByVal row As Integer, ByVal column As Integer, ByVal value As Object, ByVal text As String, ByVal style As StyleInfo)
            For Each cf In Items
                If cf.Range Is Nothing OrElse Not cf.Range.Contains(row, column) Then Continue For
                For Each rule In cf.Rules
                    Dim si = rule.Evaluate(value, text)
                    If si IsNot Nothing Then style.CopyFrom(si)
                Next
            Next
        End Sub
    End Class

End Namespace
