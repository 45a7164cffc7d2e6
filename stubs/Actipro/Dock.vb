' Stand-in for ActiproSoftware.UIStudio.Dock: tool windows that hold the screens' panels (the
' operation panel, the result grid, the axis buttons), docked at a side of the form or hidden
' behind a tab strip until their tab is clicked.
Imports System.ComponentModel

''' <summary>
''' How a tool window is shown: Docked stays open at its side; AutoHide shows only a tab until the
''' tab is clicked or the window is activated.
''' </summary>
Public Enum ToolWindowState
    Docked = 1
    Floating = 2
    AutoHide = 4
End Enum

''' <summary>
''' Keeps the tool windows of one form, in the order they were joined to it.
''' </summary>
Public Class DockManager
    Inherits Component
    Implements ISupportInitialize

    Private ReadOnly m_ToolWindows As New ToolWindowCollection()

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(container As IContainer)
        MyBase.New()
        If container IsNot Nothing Then container.Add(Me)
    End Sub

    ''' <summary>
    ''' The form (or control) the docked windows live on.
    ''' </summary>
    Public Property HostContainerControl As Control

    ''' <summary>
    ''' Whether tool windows show a close button (none do here; kept as set).
    ''' </summary>
    Public Property ToolWindowsCanClose As Boolean = True

    ''' <summary>
    ''' The tool windows joined to this manager.
    ''' </summary>
    Public ReadOnly Property ToolWindows As ToolWindowCollection
        Get
            Return m_ToolWindows
        End Get
    End Property

    Friend Sub Register(w As ToolWindow)
        If Not m_ToolWindows.Contains(w) Then m_ToolWindows.Add(w)
    End Sub

    Friend Sub Unregister(w As ToolWindow)
        m_ToolWindows.Remove(w)
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

End Class

''' <summary>
''' The tool windows of a DockManager; Item(i) gives the i-th joined window.
''' </summary>
Public Class ToolWindowCollection
    Inherits System.Collections.ObjectModel.Collection(Of ToolWindow)

End Class

''' <summary>
''' A window the DockManager handles: a panel holding the controls put in it.
''' </summary>
Public MustInherit Class DockableWindow
    Inherits Panel

    Private m_DockManager As DockManager

    ''' <summary>
    ''' The window's key, unique within its DockManager.
    ''' </summary>
    Public Property Key As String = ""

    ''' <summary>
    ''' The manager this window belongs to.
    ''' </summary>
    Public Overridable Property DockManager As DockManager
        Get
            Return m_DockManager
        End Get
        Set(value As DockManager)
            m_DockManager = value
        End Set
    End Property

    ''' <summary>
    ''' Brings the window into view: an auto-hidden window slides out of its tab strip, and the
    ''' window takes the focus.
    ''' </summary>
    Public Overridable Sub Activate()
        Dim c As Control = Me.Parent
        If TypeOf c Is AutoHideContainer Then
            DirectCast(c, AutoHideContainer).ShowWindow(Me)
        ElseIf c IsNot Nothing Then
            c.Visible = True
        End If
        Me.Visible = True
        Me.BringToFront()
        Me.Focus()
    End Sub

End Class

''' <summary>
''' A dockable window that can also stand as a tabbed document; tool windows are ones.
''' </summary>
Public Class TabbedMdiWindow
    Inherits DockableWindow

End Class

''' <summary>
''' A tool window: holds its controls, shows its Text as a caption in its container, and is
''' Docked (always open) or AutoHide (opened from a tab).
''' </summary>
Public Class ToolWindow
    Inherits TabbedMdiWindow

    Private m_State As ToolWindowState = ToolWindowState.Docked

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The size the window takes when it slides out of a tab strip.
    ''' </summary>
    Public Property AutoHideSize As Size = New Size(200, 200)

    ''' <summary>
    ''' The size the window takes when docked at a side.
    ''' </summary>
    Public Property DockedSize As Size = New Size(200, 200)

    Public Overrides Property DockManager As DockManager
        Get
            Return MyBase.DockManager
        End Get
        Set(value As DockManager)
            If MyBase.DockManager IsNot Nothing Then MyBase.DockManager.Unregister(Me)
            MyBase.DockManager = value
            If value IsNot Nothing Then value.Register(Me)
        End Set
    End Property

    ''' <summary>
    ''' Docked or AutoHide; the container lays itself out again when it changes.
    ''' </summary>
    Public Property State As ToolWindowState
        Get
            Return m_State
        End Get
        Set(value As ToolWindowState)
            m_State = value
            If TypeOf Me.Parent Is AutoHideContainer Then DirectCast(Me.Parent, AutoHideContainer).UpdateLayout()
        End Set
    End Property

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        If Me.Parent IsNot Nothing Then Me.Parent.Invalidate()
    End Sub

End Class

''' <summary>
''' A panel docked at a side of the form that holds docked tool windows one above the other.
''' </summary>
Public Class ToolWindowContainer
    Inherits Panel

    Public Sub New()
        MyBase.New()
        Me.Padding = New Padding(2)
    End Sub

    ''' <summary>
    ''' The manager of the windows in this container.
    ''' </summary>
    Public Property DockManager As DockManager

    Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
        MyBase.OnControlAdded(e)
        If TypeOf e.Control Is ToolWindow Then e.Control.Dock = DockStyle.Fill
    End Sub

End Class

''' <summary>
''' The strip of tabs at a side of the form, one tab per tool window of the AutoHideContainer that
''' uses this strip; clicking a tab opens or closes that window.
''' </summary>
Public Class AutoHideTabStripPanel
    Inherits Control

    Private Const TAB_GAP As Integer = 4
    Private m_Container As AutoHideContainer

    Public Sub New()
        MyBase.New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                 ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        Me.BackColor = SystemColors.Control
    End Sub

    ''' <summary>
    ''' The manager of the windows on this strip.
    ''' </summary>
    Public Property DockManager As DockManager

    Friend Property Container As AutoHideContainer
        Get
            Return m_Container
        End Get
        Set(value As AutoHideContainer)
            m_Container = value
            Invalidate()
        End Set
    End Property

    Private ReadOnly Property Vertical As Boolean
        Get
            Return Me.Dock = DockStyle.Left OrElse Me.Dock = DockStyle.Right
        End Get
    End Property

    ''' <summary>
    ''' The tab rectangle of each window the strip shows (only auto-hidden ones get a tab).
    ''' </summary>
    Private Function TabRects() As List(Of KeyValuePair(Of ToolWindow, Rectangle))
        Dim lst As New List(Of KeyValuePair(Of ToolWindow, Rectangle))
        If m_Container Is Nothing Then Return lst
        Dim pos As Integer = TAB_GAP
        Using g As Graphics = CreateGraphics()
            For Each w As ToolWindow In m_Container.Windows
                If w.State <> ToolWindowState.AutoHide Then Continue For
                Dim len As Integer = CInt(g.MeasureString(If(w.Text, ""), Me.Font).Width) + 24
                Dim r As Rectangle
                If Vertical Then
                    r = New Rectangle(0, pos, Me.Width - 1, len)
                Else
                    r = New Rectangle(pos, 0, len, Me.Height - 1)
                End If
                lst.Add(New KeyValuePair(Of ToolWindow, Rectangle)(w, r))
                pos += len + TAB_GAP
            Next
        End Using
        Return lst
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        For Each kv As KeyValuePair(Of ToolWindow, Rectangle) In TabRects()
            Dim r As Rectangle = kv.Value
            Dim active As Boolean = m_Container IsNot Nothing AndAlso m_Container.Visible AndAlso m_Container.ActiveWindow Is kv.Key
            Using b As New SolidBrush(If(active, SystemColors.ControlLightLight, SystemColors.ControlLight))
                g.FillRectangle(b, r)
            End Using
            g.DrawRectangle(SystemPens.ControlDark, r)
            Using sf As New StringFormat()
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                Using b As New SolidBrush(Me.ForeColor)
                    If Vertical Then
                        ' Text runs top to bottom along a side strip.
                        Dim st As Drawing2D.GraphicsState = g.Save()
                        g.TranslateTransform(r.Left + r.Width / 2.0F, r.Top + r.Height / 2.0F)
                        g.RotateTransform(90)
                        g.DrawString(If(kv.Key.Text, ""), Me.Font, b, New RectangleF(-r.Height / 2.0F, -r.Width / 2.0F, r.Height, r.Width), sf)
                        g.Restore(st)
                    Else
                        g.DrawString(If(kv.Key.Text, ""), Me.Font, b, r, sf)
                    End If
                End Using
            End Using
        Next
    End Sub

    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        For Each kv As KeyValuePair(Of ToolWindow, Rectangle) In TabRects()
            If kv.Value.Contains(e.Location) Then
                If m_Container.Visible AndAlso m_Container.ActiveWindow Is kv.Key Then
                    m_Container.HideWindows()
                Else
                    m_Container.ShowWindow(kv.Key)
                End If
                Exit For
            End If
        Next
    End Sub

End Class

''' <summary>
''' Holds the tool windows of one tab strip. Auto-hidden windows are shown one at a time, laid over
''' the form next to the strip, and hidden again when the focus leaves them; a Docked window keeps
''' the container open at its side.
''' </summary>
Public Class AutoHideContainer
    Inherits Panel

    Private Const CAPTION_HEIGHT As Integer = 20
    Private m_Strip As AutoHideTabStripPanel
    Private m_Active As ToolWindow
    Private m_Laying As Boolean

    Public Sub New()
        MyBase.New()
        SetStyle(ControlStyles.ResizeRedraw, True)
        Me.Padding = New Padding(2, CAPTION_HEIGHT + 2, 2, 2)
        Me.BorderStyle = BorderStyle.FixedSingle
    End Sub

    ''' <summary>
    ''' The manager of the windows in this container.
    ''' </summary>
    Public Property DockManager As DockManager

    ''' <summary>
    ''' The tab strip whose tabs open this container's windows; its side is the container's side.
    ''' </summary>
    Public Property AutoHideTabStripPanel As AutoHideTabStripPanel
        Get
            Return m_Strip
        End Get
        Set(value As AutoHideTabStripPanel)
            If m_Strip IsNot Nothing Then
                m_Strip.Container = Nothing
                RemoveHandler m_Strip.DockChanged, AddressOf Host_Changed
            End If
            m_Strip = value
            If m_Strip IsNot Nothing Then
                m_Strip.Container = Me
                AddHandler m_Strip.DockChanged, AddressOf Host_Changed
            End If
            UpdateLayout()
        End Set
    End Property

    ''' <summary>
    ''' The tool windows held here, in the order they were added.
    ''' </summary>
    Friend ReadOnly Property Windows As List(Of ToolWindow)
        Get
            Dim lst As New List(Of ToolWindow)
            For Each c As Control In Me.Controls
                If TypeOf c Is ToolWindow Then lst.Insert(0, DirectCast(c, ToolWindow))
            Next
            Return lst
        End Get
    End Property

    ''' <summary>
    ''' The window now shown.
    ''' </summary>
    Friend ReadOnly Property ActiveWindow As ToolWindow
        Get
            Return m_Active
        End Get
    End Property

    Private ReadOnly Property Side As DockStyle
        Get
            If m_Strip Is Nothing OrElse m_Strip.Dock = DockStyle.None OrElse m_Strip.Dock = DockStyle.Fill Then Return DockStyle.Right
            Return m_Strip.Dock
        End Get
    End Property

    Private Function DockedWindow() As ToolWindow
        For Each w As ToolWindow In Windows
            If w.State = ToolWindowState.Docked Then Return w
        Next
        Return Nothing
    End Function

    Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
        MyBase.OnControlAdded(e)
        If TypeOf e.Control Is ToolWindow Then
            e.Control.Dock = DockStyle.Fill
            UpdateLayout()
        End If
    End Sub

    Private m_Host As Control

    Protected Overrides Sub OnParentChanged(e As EventArgs)
        MyBase.OnParentChanged(e)
        If m_Host IsNot Nothing Then RemoveHandler m_Host.Resize, AddressOf Host_Changed
        m_Host = Me.Parent
        If m_Host IsNot Nothing Then AddHandler m_Host.Resize, AddressOf Host_Changed
        UpdateLayout()
    End Sub

    Private Sub Host_Changed(sender As Object, e As EventArgs)
        UpdateLayout()
    End Sub

    ''' <summary>
    ''' Opens the container with window w shown.
    ''' </summary>
    Friend Sub ShowWindow(w As ToolWindow)
        m_Active = w
        For Each t As ToolWindow In Windows
            t.Visible = (t Is w)
        Next
        If w.State = ToolWindowState.Docked Then
            UpdateLayout()
        Else
            Me.Dock = DockStyle.None
            PlaceOverlay()
            Me.Visible = True
            Me.BringToFront()
        End If
        Invalidate()
        If m_Strip IsNot Nothing Then m_Strip.Invalidate()
    End Sub

    ''' <summary>
    ''' Slides the auto-hidden windows back into the strip (a Docked window stays).
    ''' </summary>
    Friend Sub HideWindows()
        m_Active = Nothing
        UpdateLayout()
    End Sub

    ''' <summary>
    ''' Shows the Docked window at the container's side, or hides the container when every window
    ''' is auto-hidden and none is open.
    ''' </summary>
    Friend Sub UpdateLayout()
        If m_Laying Then Return
        m_Laying = True
        Try
            Dim dw As ToolWindow = DockedWindow()
            If m_Active IsNot Nothing AndAlso m_Active.State = ToolWindowState.AutoHide AndAlso Me.Visible Then
                PlaceOverlay()
            ElseIf dw IsNot Nothing Then
                m_Active = dw
                For Each t As ToolWindow In Windows
                    t.Visible = (t Is dw)
                Next
                Me.Dock = Side
                Dim sz As Size = dw.DockedSize
                If Side = DockStyle.Left OrElse Side = DockStyle.Right Then
                    Me.Width = sz.Width + Me.Padding.Horizontal
                Else
                    Me.Height = sz.Height + Me.Padding.Vertical
                End If
                Me.Visible = True
            Else
                m_Active = Nothing
                Me.Dock = DockStyle.None
                Me.Visible = False
            End If
        Finally
            m_Laying = False
        End Try
        If m_Strip IsNot Nothing Then m_Strip.Invalidate()
    End Sub

    ''' <summary>
    ''' Lays the open auto-hidden window over the form, against the strip's inner edge.
    ''' </summary>
    Private Sub PlaceOverlay()
        If m_Active Is Nothing OrElse Me.Parent Is Nothing Then Return
        Dim area As Rectangle = Me.Parent.DisplayRectangle
        If m_Strip IsNot Nothing AndAlso m_Strip.Parent Is Me.Parent Then
            Select Case Side
                Case DockStyle.Right : area.Width = m_Strip.Left - area.Left
                Case DockStyle.Left : area.Width = area.Right - m_Strip.Right : area.X = m_Strip.Right
                Case DockStyle.Bottom : area.Height = m_Strip.Top - area.Top
                Case DockStyle.Top : area.Height = area.Bottom - m_Strip.Bottom : area.Y = m_Strip.Bottom
            End Select
        End If
        Dim sz As Size = m_Active.AutoHideSize
        Dim r As Rectangle
        Select Case Side
            Case DockStyle.Left
                r = New Rectangle(area.Left, area.Top, Math.Min(sz.Width + Padding.Horizontal, area.Width), area.Height)
            Case DockStyle.Top
                r = New Rectangle(area.Left, area.Top, area.Width, Math.Min(sz.Height + Padding.Vertical, area.Height))
            Case DockStyle.Bottom
                Dim h As Integer = Math.Min(sz.Height + Padding.Vertical, area.Height)
                r = New Rectangle(area.Left, area.Bottom - h, area.Width, h)
            Case Else
                Dim w As Integer = Math.Min(sz.Width + Padding.Horizontal, area.Width)
                r = New Rectangle(area.Right - w, area.Top, w, area.Height)
        End Select
        Me.Bounds = r
    End Sub

    ''' <summary>
    ''' An auto-hidden window goes back into its strip once the focus moves elsewhere.
    ''' </summary>
    Protected Overrides Sub OnLeave(e As EventArgs)
        MyBase.OnLeave(e)
        If m_Active IsNot Nothing AndAlso m_Active.State = ToolWindowState.AutoHide Then HideWindows()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' Caption bar with the shown window's text.
        Dim r As New Rectangle(0, 0, Me.ClientSize.Width, CAPTION_HEIGHT)
        e.Graphics.FillRectangle(SystemBrushes.ActiveCaption, r)
        If m_Active IsNot Nothing Then
            Using sf As New StringFormat()
                sf.LineAlignment = StringAlignment.Center
                sf.Trimming = StringTrimming.EllipsisCharacter
                e.Graphics.DrawString(If(m_Active.Text, ""), Me.Font, SystemBrushes.ActiveCaptionText, New RectangleF(4, 0, r.Width - 8, r.Height), sf)
            End Using
        End If
    End Sub

End Class
