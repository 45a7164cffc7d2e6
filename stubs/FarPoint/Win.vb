' Stand-in for FarPoint Spread: the FarPoint.Win namespace (cell borders and the enums the designer sets).

Namespace FarPoint.Win

    ''' <summary>
    ''' A border drawn around a cell.
    ''' </summary>
    Public Interface IBorder
        ''' <summary>Draws the border inside the given cell rectangle.</summary>
        Sub Paint(ByVal g As Graphics, ByVal rect As Rectangle)
    End Interface

    Public Enum BevelBorderType
        Raised = 0
        Lowered = 1
    End Enum

    Public Enum ComplexBorderSideStyle
        None = 0
        Raised = 1
        Lowered = 2
        DoubleLine = 3
        DashLine = 4
        DotLine = 5
        ThinLine = 6
        ThickLine = 7
    End Enum

    Public Enum ButtonAlign
        Right = 0
        Left = 1
    End Enum

    Public Enum ImeSentenceMode
        None = 0
        Dictionary = 1
    End Enum

    Public Enum RadioOrientation
        Horizontal = 0
        Vertical = 1
    End Enum

    Public Enum RenderStyle
        Normal = 0
        Stretch = 1
    End Enum

    Public Enum TextOrientation
        TextHorizontal = 0
        TextVertical = 1
        TextTopDown = 2
        TextTopDownRTL = 3
        TextRotateLeft = 4
        TextVerticalFlipped = 5
        TextRotateCustom = 6
        Up = 7
    End Enum

    Public Enum VisualStyles
        Auto = 0
        [On] = 1
        Off = 2
    End Enum

    ''' <summary>
    ''' A plain line border on the chosen sides.
    ''' </summary>
    Public Class LineBorder
        Implements IBorder

        ''' <summary>Line colour.</summary>
        Public Property Color As Color
        ''' <summary>Line thickness in pixels.</summary>
        Public Property Thickness As Integer = 1
        Public Property Left As Boolean = True
        Public Property Top As Boolean = True
        Public Property Right As Boolean = True
        Public Property Bottom As Boolean = True

        Public Sub New(ByVal color As Color)
            Me.Color = color
        End Sub

        Public Sub New(ByVal color As Color, ByVal thickness As Integer, ByVal left As Boolean, ByVal top As Boolean, ByVal right As Boolean, ByVal bottom As Boolean)
            Me.Color = color
            Me.Thickness = thickness
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub

        Public Sub Paint(ByVal g As Graphics, ByVal rect As Rectangle) Implements IBorder.Paint
            Using p As New Pen(Color, Math.Max(1, Thickness))
                If Left Then g.DrawLine(p, rect.Left, rect.Top, rect.Left, rect.Bottom - 1)
                If Top Then g.DrawLine(p, rect.Left, rect.Top, rect.Right - 1, rect.Top)
                If Right Then g.DrawLine(p, rect.Right - 1, rect.Top, rect.Right - 1, rect.Bottom - 1)
                If Bottom Then g.DrawLine(p, rect.Left, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' A raised or lowered 3D border.
    ''' </summary>
    Public Class BevelBorder
        Implements IBorder

        ''' <summary>Raised or lowered.</summary>
        Public Property Type As BevelBorderType

        Public Sub New(ByVal type As BevelBorderType)
            Me.Type = type
        End Sub

        Public Sub Paint(ByVal g As Graphics, ByVal rect As Rectangle) Implements IBorder.Paint
            ControlPaint.DrawBorder3D(g, rect, If(Type = BevelBorderType.Raised, Border3DStyle.RaisedInner, Border3DStyle.SunkenOuter))
        End Sub
    End Class

    ''' <summary>
    ''' A border that draws nothing.
    ''' </summary>
    Public Class EmptyBorder
        Implements IBorder

        Public Sub New()
        End Sub

        Public Sub Paint(ByVal g As Graphics, ByVal rect As Rectangle) Implements IBorder.Paint
        End Sub
    End Class

    ''' <summary>
    ''' One side of a ComplexBorder.
    ''' </summary>
    Public Class ComplexBorderSide

        ''' <summary>Line style of the side.</summary>
        Public Property Style As ComplexBorderSideStyle = ComplexBorderSideStyle.ThinLine
        ''' <summary>Line colour of the side.</summary>
        Public Property Color As Color = SystemColors.WindowText

        Public Sub New(ByVal style As ComplexBorderSideStyle)
            Me.Style = style
        End Sub

        Public Sub New(ByVal color As Color)
            Me.Color = color
        End Sub

        Friend Sub Draw(ByVal g As Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal dx As Integer, ByVal dy As Integer)
            Select Case Style
                Case ComplexBorderSideStyle.None
                    Return
                Case ComplexBorderSideStyle.DoubleLine
                    Using p As New Pen(Color)
                        g.DrawLine(p, x1, y1, x2, y2)
                        g.DrawLine(p, x1 + dx * 2, y1 + dy * 2, x2 + dx * 2, y2 + dy * 2)
                    End Using
                Case ComplexBorderSideStyle.Raised, ComplexBorderSideStyle.Lowered
                    Dim c As Color = If((Style = ComplexBorderSideStyle.Raised) = (dx > 0 OrElse dy > 0), SystemColors.ControlLightLight, SystemColors.ControlDark)
                    Using p As New Pen(c)
                        g.DrawLine(p, x1, y1, x2, y2)
                    End Using
                Case Else
                    Using p As New Pen(Color, If(Style = ComplexBorderSideStyle.ThickLine, 2, 1))
                        If Style = ComplexBorderSideStyle.DashLine Then p.DashStyle = Drawing2D.DashStyle.Dash
                        If Style = ComplexBorderSideStyle.DotLine Then p.DashStyle = Drawing2D.DashStyle.Dot
                        g.DrawLine(p, x1, y1, x2, y2)
                    End Using
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' A border with its own style on each side (left, top, right, bottom).
    ''' </summary>
    Public Class ComplexBorder
        Implements IBorder

        Public Property Left As ComplexBorderSide
        Public Property Top As ComplexBorderSide
        Public Property Right As ComplexBorderSide
        Public Property Bottom As ComplexBorderSide

        Public Sub New(ByVal allSides As ComplexBorderSide)
            Me.New(allSides, allSides, allSides, allSides)
        End Sub

        Public Sub New(ByVal left As ComplexBorderSide, ByVal top As ComplexBorderSide, ByVal right As ComplexBorderSide, ByVal bottom As ComplexBorderSide)
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub

        Public Sub Paint(ByVal g As Graphics, ByVal rect As Rectangle) Implements IBorder.Paint
            Dim r As Integer = rect.Right - 1
            Dim b As Integer = rect.Bottom - 1
            If Left IsNot Nothing Then Left.Draw(g, rect.Left, rect.Top, rect.Left, b, 1, 0)
            If Top IsNot Nothing Then Top.Draw(g, rect.Left, rect.Top, r, rect.Top, 0, 1)
            If Right IsNot Nothing Then Right.Draw(g, r, rect.Top, r, b, -1, 0)
            If Bottom IsNot Nothing Then Bottom.Draw(g, rect.Left, b, r, b, 0, -1)
        End Sub
    End Class

End Namespace

Namespace FarPoint.Win.SuperEdit

    Public Enum AcceptsArrowKeys
        Never = 0
        WhenEditing = 1
        Always = 2
    End Enum

End Namespace
