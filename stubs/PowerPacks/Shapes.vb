' Stand-in for Microsoft.VisualBasic.PowerPacks (ShapeContainer, LineShape, OvalShape,
' RectangleShape): shapes that a ShapeContainer draws on itself, behind the other controls of
' the panel it lies on (the program parameter screen's diagrams).
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' How a shape's inside is filled.
''' </summary>
Public Enum FillStyle
    Transparent = 0
    Solid = 1
End Enum

''' <summary>
''' Whether a shape's BackColor is painted under its fill.
''' </summary>
Public Enum BackStyle
    Transparent = 0
    Opaque = 1
End Enum

''' <summary>
''' The control that shapes draw on. It fills its parent's area and lets the parent's background
''' show where no shape is.
''' </summary>
Public Class ShapeContainer
    Inherits UserControl

    Private ReadOnly m_Shapes As ShapeCollection

    Public Sub New()
        MyBase.New()
        m_Shapes = New ShapeCollection(Me)
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or
                 ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        Me.BackColor = Color.Transparent
        Me.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' The shapes drawn on this container, in drawing order.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public ReadOnly Property Shapes As ShapeCollection
        Get
            Return m_Shapes
        End Get
    End Property

    Private m_Host As Control

    Protected Overrides Sub OnParentChanged(e As EventArgs)
        MyBase.OnParentChanged(e)
        ' Behind the parent's other controls, as a drawing surface, also for controls added later.
        If m_Host IsNot Nothing Then RemoveHandler m_Host.ControlAdded, AddressOf Host_ControlAdded
        m_Host = Me.Parent
        If m_Host IsNot Nothing Then
            AddHandler m_Host.ControlAdded, AddressOf Host_ControlAdded
            Me.SendToBack()
        End If
    End Sub

    Private Sub Host_ControlAdded(sender As Object, e As ControlEventArgs)
        If e.Control IsNot Me Then Me.SendToBack()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        For Each s As Shape In m_Shapes
            If s.Visible Then s.Draw(e.Graphics)
        Next
    End Sub

End Class

''' <summary>
''' The shapes of one ShapeContainer.
''' </summary>
Public Class ShapeCollection
    Inherits System.Collections.ObjectModel.Collection(Of Shape)

    Private ReadOnly m_Owner As ShapeContainer

    Friend Sub New(owner As ShapeContainer)
        m_Owner = owner
    End Sub

    ''' <summary>
    ''' Adds the shapes in order (the designer's call).
    ''' </summary>
    Public Sub AddRange(shapes() As Shape)
        For Each s As Shape In shapes
            If s IsNot Nothing AndAlso Not Contains(s) Then Add(s)
        Next
    End Sub

    Protected Overrides Sub InsertItem(index As Integer, item As Shape)
        MyBase.InsertItem(index, item)
        item.SetParent(m_Owner)
        m_Owner.Invalidate()
    End Sub

    Protected Overrides Sub RemoveItem(index As Integer)
        Dim s As Shape = Me(index)
        MyBase.RemoveItem(index)
        s.SetParent(Nothing)
        m_Owner.Invalidate()
    End Sub

End Class

''' <summary>
''' What every shape has: its container, name, border and visibility.
''' </summary>
Public MustInherit Class Shape
    Inherits Component

    Private m_Parent As ShapeContainer
    Private m_BorderColor As Color = SystemColors.WindowText
    Private m_BorderWidth As Integer = 1
    Private m_BorderStyle As DashStyle = DashStyle.Solid
    Private m_Visible As Boolean = True

    ''' <summary>
    ''' The shape's name (as the designer sets it).
    ''' </summary>
    Public Property Name As String

    ''' <summary>
    ''' Free data kept with the shape.
    ''' </summary>
    Public Property Tag As Object

    ''' <summary>
    ''' Whether the shape takes the mouse (kept; shapes here are drawings only).
    ''' </summary>
    Public Property Enabled As Boolean = True

    ''' <summary>
    ''' The container the shape draws on; setting it adds the shape to that container.
    ''' </summary>
    Public Property Parent As ShapeContainer
        Get
            Return m_Parent
        End Get
        Set(value As ShapeContainer)
            If value Is m_Parent Then Return
            If m_Parent IsNot Nothing Then m_Parent.Shapes.Remove(Me)
            If value IsNot Nothing Then
                value.Shapes.Add(Me)
            Else
                m_Parent = Nothing
            End If
        End Set
    End Property

    Friend Sub SetParent(p As ShapeContainer)
        m_Parent = p
    End Sub

    ''' <summary>
    ''' The colour of the outline (or of the line).
    ''' </summary>
    Public Property BorderColor As Color
        Get
            Return m_BorderColor
        End Get
        Set(value As Color)
            m_BorderColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The outline width in pixels.
    ''' </summary>
    Public Property BorderWidth As Integer
        Get
            Return m_BorderWidth
        End Get
        Set(value As Integer)
            m_BorderWidth = Math.Max(1, value)
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The outline's dash pattern.
    ''' </summary>
    Public Property BorderStyle As DashStyle
        Get
            Return m_BorderStyle
        End Get
        Set(value As DashStyle)
            m_BorderStyle = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Whether the shape is drawn.
    ''' </summary>
    Public Property Visible As Boolean
        Get
            Return m_Visible
        End Get
        Set(value As Boolean)
            m_Visible = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Redraws the container.
    ''' </summary>
    Public Sub Invalidate()
        If m_Parent IsNot Nothing Then m_Parent.Invalidate()
    End Sub

    Protected Function MakePen() As Pen
        Dim p As New Pen(m_BorderColor, m_BorderWidth)
        p.DashStyle = m_BorderStyle
        Return p
    End Function

    Friend MustOverride Sub Draw(g As Graphics)

End Class

''' <summary>
''' A straight line from (X1, Y1) to (X2, Y2), in the container's coordinates.
''' </summary>
Public Class LineShape
    Inherits Shape

    Private m_X1, m_Y1, m_X2, m_Y2 As Integer

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
        MyBase.New()
        m_X1 = x1 : m_Y1 = y1 : m_X2 = x2 : m_Y2 = y2
    End Sub

    Public Property X1 As Integer
        Get
            Return m_X1
        End Get
        Set(value As Integer)
            m_X1 = value
            Invalidate()
        End Set
    End Property

    Public Property Y1 As Integer
        Get
            Return m_Y1
        End Get
        Set(value As Integer)
            m_Y1 = value
            Invalidate()
        End Set
    End Property

    Public Property X2 As Integer
        Get
            Return m_X2
        End Get
        Set(value As Integer)
            m_X2 = value
            Invalidate()
        End Set
    End Property

    Public Property Y2 As Integer
        Get
            Return m_Y2
        End Get
        Set(value As Integer)
            m_Y2 = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The first end point (X1, Y1).
    ''' </summary>
    Public Property StartPoint As Point
        Get
            Return New Point(m_X1, m_Y1)
        End Get
        Set(value As Point)
            m_X1 = value.X : m_Y1 = value.Y
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The second end point (X2, Y2).
    ''' </summary>
    Public Property EndPoint As Point
        Get
            Return New Point(m_X2, m_Y2)
        End Get
        Set(value As Point)
            m_X2 = value.X : m_Y2 = value.Y
            Invalidate()
        End Set
    End Property

    Friend Overrides Sub Draw(g As Graphics)
        Using p As Pen = MakePen()
            g.DrawLine(p, m_X1, m_Y1, m_X2, m_Y2)
        End Using
    End Sub

End Class

''' <summary>
''' A shape with a bounding box, a back colour and a fill.
''' </summary>
Public MustInherit Class SimpleShape
    Inherits Shape

    Private m_Bounds As New Rectangle(0, 0, 75, 23)
    Private m_FillStyle As FillStyle = FillStyle.Transparent
    Private m_FillColor As Color = Color.Black
    Private m_BackStyle As BackStyle = BackStyle.Transparent
    Private m_BackColor As Color = SystemColors.Control

    Public Property Location As Point
        Get
            Return m_Bounds.Location
        End Get
        Set(value As Point)
            m_Bounds.Location = value
            Invalidate()
        End Set
    End Property

    Public Property Size As Size
        Get
            Return m_Bounds.Size
        End Get
        Set(value As Size)
            m_Bounds.Size = value
            Invalidate()
        End Set
    End Property

    Public Property Left As Integer
        Get
            Return m_Bounds.X
        End Get
        Set(value As Integer)
            m_Bounds.X = value
            Invalidate()
        End Set
    End Property

    Public Property Top As Integer
        Get
            Return m_Bounds.Y
        End Get
        Set(value As Integer)
            m_Bounds.Y = value
            Invalidate()
        End Set
    End Property

    Public Property Width As Integer
        Get
            Return m_Bounds.Width
        End Get
        Set(value As Integer)
            m_Bounds.Width = value
            Invalidate()
        End Set
    End Property

    Public Property Height As Integer
        Get
            Return m_Bounds.Height
        End Get
        Set(value As Integer)
            m_Bounds.Height = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Solid fills the inside with FillColor; Transparent leaves it open.
    ''' </summary>
    Public Property FillStyle As FillStyle
        Get
            Return m_FillStyle
        End Get
        Set(value As FillStyle)
            m_FillStyle = value
            Invalidate()
        End Set
    End Property

    Public Property FillColor As Color
        Get
            Return m_FillColor
        End Get
        Set(value As Color)
            m_FillColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Opaque paints BackColor under the fill; Transparent does not.
    ''' </summary>
    Public Property BackStyle As BackStyle
        Get
            Return m_BackStyle
        End Get
        Set(value As BackStyle)
            m_BackStyle = value
            Invalidate()
        End Set
    End Property

    Public Property BackColor As Color
        Get
            Return m_BackColor
        End Get
        Set(value As Color)
            m_BackColor = value
            Invalidate()
        End Set
    End Property

    Friend Overrides Sub Draw(g As Graphics)
        ' The outline sits on the bounds' edge, so the box is one pixel smaller.
        Dim r As New Rectangle(m_Bounds.X, m_Bounds.Y, Math.Max(0, m_Bounds.Width - 1), Math.Max(0, m_Bounds.Height - 1))
        If m_BackStyle = BackStyle.Opaque Then
            Using b As New SolidBrush(m_BackColor)
                FillOutline(g, b, r)
            End Using
        End If
        If m_FillStyle <> FillStyle.Transparent Then
            Using b As New SolidBrush(m_FillColor)
                FillOutline(g, b, r)
            End Using
        End If
        Using p As Pen = MakePen()
            DrawOutline(g, p, r)
        End Using
    End Sub

    Protected MustOverride Sub FillOutline(g As Graphics, b As Brush, r As Rectangle)
    Protected MustOverride Sub DrawOutline(g As Graphics, p As Pen, r As Rectangle)

End Class

''' <summary>
''' An ellipse inside its bounds.
''' </summary>
Public Class OvalShape
    Inherits SimpleShape

    Protected Overrides Sub FillOutline(g As Graphics, b As Brush, r As Rectangle)
        g.FillEllipse(b, r)
    End Sub

    Protected Overrides Sub DrawOutline(g As Graphics, p As Pen, r As Rectangle)
        g.DrawEllipse(p, r)
    End Sub

End Class

''' <summary>
''' A rectangle on its bounds.
''' </summary>
Public Class RectangleShape
    Inherits SimpleShape

    Protected Overrides Sub FillOutline(g As Graphics, b As Brush, r As Rectangle)
        g.FillRectangle(b, r)
    End Sub

    Protected Overrides Sub DrawOutline(g As Graphics, p As Pen, r As Rectangle)
        g.DrawRectangle(p, r)
    End Sub

End Class
