' Stand-in for FarPoint Spread: StyleInfo, NamedStyle, NamedStyleCollection and Inset (the layered cell styles).

Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread

    ''' <summary>
    ''' Padding inside a cell.
    ''' </summary>
    Public Class Inset
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer

        Public Sub New()
        End Sub

        Friend Sub New(ByVal left As Integer, ByVal top As Integer, ByVal right As Integer, ByVal bottom As Integer)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
    End Class

    ''' <summary>
    ''' Renders a cell (cell types are renderers too).
    ''' </summary>
    Public Interface IRenderer
        ''' <summary>Draws a value inside the cell rectangle with the given style.</summary>
        Sub PaintCell(ByVal g As Graphics, ByVal r As Rectangle, ByVal appearance As StyleInfo, ByVal value As Object, ByVal isSelected As Boolean, ByVal isLocked As Boolean, ByVal zoomFactor As Single)
    End Interface

    ''' <summary>
    ''' A set of cell appearance settings. Only the settings that were given are kept; the rest
    ''' come from the next layer (cell, row, column, sheet default, named parent style).
    ''' </summary>
    Public Class StyleInfo
        Implements ICloneable

        Friend ReadOnly m_Set As New Dictionary(Of String, Object)

        Public Sub New()
        End Sub

        Friend Sub New(ByVal source As StyleInfo)
            If source IsNot Nothing Then CopyFrom(source)
        End Sub

        Friend Function GetItem(ByVal key As String, ByVal dflt As Object) As Object
            Dim v As Object = Nothing
            If m_Set.TryGetValue(key, v) Then Return v
            Return dflt
        End Function

        Friend Sub SetItem(ByVal key As String, ByVal v As Object)
            m_Set(key) = v
            m_Changed = True
        End Sub

        ''' <summary>True once any setting was given.</summary>
        Friend Function IsSet(ByVal key As String) As Boolean
            Return m_Set.ContainsKey(key)
        End Function

        Friend m_Changed As Boolean

        ''' <summary>Copies every given setting of source over this one.</summary>
        Friend Sub CopyFrom(ByVal source As StyleInfo)
            For Each kv In source.m_Set
                m_Set(kv.Key) = kv.Value
            Next
        End Sub

        ''' <summary>Takes the settings of source that this one does not give yet.</summary>
        Friend Sub Underlay(ByVal source As StyleInfo)
            If source Is Nothing Then Return
            For Each kv In source.m_Set
                If Not m_Set.ContainsKey(kv.Key) Then m_Set(kv.Key) = kv.Value
            Next
        End Sub

        Friend ReadOnly Property IsEmpty As Boolean
            Get
                Return m_Set.Count = 0
            End Get
        End Property

        ''' <summary>Background colour.</summary>
        Public Property BackColor As Color
            Get
                Return GetItem("BackColor", Color.Empty)
            End Get
            Set(ByVal value As Color)
                SetItem("BackColor", value)
            End Set
        End Property

        ''' <summary>Text colour.</summary>
        Public Property ForeColor As Color
            Get
                Return GetItem("ForeColor", Color.Empty)
            End Get
            Set(ByVal value As Color)
                SetItem("ForeColor", value)
            End Set
        End Property

        ''' <summary>Border drawn around the cell.</summary>
        Public Property Border As FarPoint.Win.IBorder
            Get
                Return GetItem("Border", Nothing)
            End Get
            Set(ByVal value As FarPoint.Win.IBorder)
                SetItem("Border", value)
            End Set
        End Property

        ''' <summary>False keeps the active cell off this cell.</summary>
        Public Property CanFocus As Boolean
            Get
                Return GetItem("CanFocus", True)
            End Get
            Set(ByVal value As Boolean)
                SetItem("CanFocus", value)
            End Set
        End Property

        ''' <summary>How the cell shows and edits its value.</summary>
        Public Property CellType As ICellType
            Get
                Return GetItem("CellType", Nothing)
            End Get
            Set(ByVal value As ICellType)
                SetItem("CellType", value)
            End Set
        End Property

        ''' <summary>Padding inside the cell.</summary>
        Public Property CellPadding As Inset
            Get
                If Not m_Set.ContainsKey("CellPadding") Then m_Set("CellPadding") = New Inset()
                Return m_Set("CellPadding")
            End Get
            Set(ByVal value As Inset)
                SetItem("CellPadding", value)
            End Set
        End Property

        ''' <summary>Text font.</summary>
        Public Property Font As Font
            Get
                Return GetItem("Font", Nothing)
            End Get
            Set(ByVal value As Font)
                SetItem("Font", value)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return GetItem("HorizontalAlignment", CellHorizontalAlignment.General)
            End Get
            Set(ByVal value As CellHorizontalAlignment)
                SetItem("HorizontalAlignment", value)
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return GetItem("VerticalAlignment", CellVerticalAlignment.General)
            End Get
            Set(ByVal value As CellVerticalAlignment)
                SetItem("VerticalAlignment", value)
            End Set
        End Property

        Public Property ImeMode As ImeMode
            Get
                Return GetItem("ImeMode", ImeMode.NoControl)
            End Get
            Set(ByVal value As ImeMode)
                SetItem("ImeMode", value)
            End Set
        End Property

        ''' <summary>True keeps the user from editing the cell.</summary>
        Public Property Locked As Boolean
            Get
                Return GetItem("Locked", False)
            End Get
            Set(ByVal value As Boolean)
                SetItem("Locked", value)
            End Set
        End Property

        Public Property NoteIndicatorColor As Color
            Get
                Return GetItem("NoteIndicatorColor", Color.Red)
            End Get
            Set(ByVal value As Color)
                SetItem("NoteIndicatorColor", value)
            End Set
        End Property

        Public Property NoteIndicatorPosition As NoteIndicatorPosition
            Get
                Return GetItem("NoteIndicatorPosition", NoteIndicatorPosition.TopRight)
            End Get
            Set(ByVal value As NoteIndicatorPosition)
                SetItem("NoteIndicatorPosition", value)
            End Set
        End Property

        ''' <summary>Name of the named style this one takes its other settings from.</summary>
        Public Property Parent As String
            Get
                Return GetItem("Parent", Nothing)
            End Get
            Set(ByVal value As String)
                SetItem("Parent", value)
            End Set
        End Property

        Public Property Renderer As IRenderer
            Get
                Return GetItem("Renderer", Nothing)
            End Get
            Set(ByVal value As IRenderer)
                SetItem("Renderer", value)
            End Set
        End Property

        Public Property TabStop As Boolean
            Get
                Return GetItem("TabStop", True)
            End Get
            Set(ByVal value As Boolean)
                SetItem("TabStop", value)
            End Set
        End Property

        Public Property VisualStyles As FarPoint.Win.VisualStyles
            Get
                Return GetItem("VisualStyles", FarPoint.Win.VisualStyles.Auto)
            End Get
            Set(ByVal value As FarPoint.Win.VisualStyles)
                SetItem("VisualStyles", value)
            End Set
        End Property

        ''' <summary>A copy of the style with the same settings.</summary>
        Public Overridable Function Clone() As Object Implements ICloneable.Clone
            Dim si As New StyleInfo()
            si.CopyFrom(Me)
            Return si
        End Function

    End Class

    ''' <summary>
    ''' A style with a name, kept in FpSpread.NamedStyles and referred to by StyleName/Parent.
    ''' </summary>
    Public Class NamedStyle
        Inherits StyleInfo

        ''' <summary>The style's name.</summary>
        Public Property Name As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public Sub New(ByVal name As String, ByVal parent As String)
            Me.Name = name
            If parent IsNot Nothing Then Me.Parent = parent
        End Sub

        Public Sub New(ByVal name As String, ByVal parent As String, ByVal source As StyleInfo)
            MyBase.New(source)
            Me.Name = name
            If parent IsNot Nothing Then Me.Parent = parent
        End Sub

        Public Overrides Function Clone() As Object
            Dim ns As New NamedStyle(Name)
            ns.CopyFrom(Me)
            Return ns
        End Function
    End Class

    ''' <summary>
    ''' The named styles of one FpSpread.
    ''' </summary>
    Public Class NamedStyleCollection
        Private ReadOnly m_List As New List(Of NamedStyle)
        Private ReadOnly m_BuiltIn As New Dictionary(Of String, NamedStyle)(StringComparer.OrdinalIgnoreCase)
        Friend Owner As FpSpread

        Public Sub New()
        End Sub

        ''' <summary>Adds a style (replacing one of the same name) and returns its index.</summary>
        Public Function Add(ByVal style As NamedStyle) As Integer
            If style Is Nothing Then Return -1
            For i As Integer = 0 To m_List.Count - 1
                If String.Equals(m_List(i).Name, style.Name, StringComparison.OrdinalIgnoreCase) Then
                    m_List(i) = style
                    Changed()
                    Return i
                End If
            Next
            m_List.Add(style)
            Changed()
            Return m_List.Count - 1
        End Function

        Public Sub AddRange(ByVal styles() As NamedStyle)
            If styles Is Nothing Then Return
            For Each s In styles
                Add(s)
            Next
        End Sub

        ''' <summary>The style of that name, or Nothing.</summary>
        Public Function Find(ByVal name As String) As NamedStyle
            If name Is Nothing Then Return Nothing
            For Each s In m_List
                If String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase) Then Return s
            Next
            Return BuiltIn(name)
        End Function

        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub

        ' The default styles every grid has: data area, headers, corner, footer, filter bar.
        Private Function BuiltIn(ByVal name As String) As NamedStyle
            Dim ns As NamedStyle = Nothing
            If m_BuiltIn.TryGetValue(name, ns) Then Return ns
            Dim lower As String = name.ToLowerInvariant()
            If lower = "dataareadefault" Then
                ns = New NamedStyle(name)
                ns.BackColor = SystemColors.Window
                ns.ForeColor = SystemColors.WindowText
                ns.CellType = New GeneralCellType()
                ns.HorizontalAlignment = CellHorizontalAlignment.General
                ns.VerticalAlignment = CellVerticalAlignment.Center
                ns.Locked = False
            ElseIf lower.Contains("header") OrElse lower.Contains("corner") OrElse lower.Contains("footer") OrElse lower.Contains("filterbar") Then
                ns = New NamedStyle(name)
                ns.BackColor = SystemColors.Control
                ns.ForeColor = SystemColors.ControlText
                ns.CellType = New GeneralCellType()
                ns.HorizontalAlignment = CellHorizontalAlignment.Center
                ns.VerticalAlignment = CellVerticalAlignment.Center
                ns.Locked = True
            Else
                Return Nothing
            End If
            m_BuiltIn(name) = ns
            Return ns
        End Function
    End Class

End Namespace
