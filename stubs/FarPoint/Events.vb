' Stand-in for FarPoint Spread: the event argument classes of FpSpread and SheetView.

Namespace FarPoint.Win.Spread

    ''' <summary>
    ''' The view (one FpSpread showing its active sheet) an event comes from.
    ''' </summary>
    Public Class SpreadView
        Friend ReadOnly Owner As FpSpread

        Friend Sub New(ByVal owner As FpSpread)
            Me.Owner = owner
        End Sub

        Public ReadOnly Property Sheets As SheetViewCollection
            Get
                Return If(Owner Is Nothing, Nothing, Owner.Sheets)
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As SheetView
            Get
                Return If(Owner Is Nothing, Nothing, Owner.ActiveSheet)
            End Get
        End Property
    End Class

    ''' <summary>A cell of the sheet; raised after a value changed.</summary>
    Public Class SheetViewEventArgs
        Inherits EventArgs

        Public ReadOnly Property Sheet As SheetView
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer

        Public Sub New(ByVal sheet As SheetView, ByVal row As Integer, ByVal column As Integer)
            Me.Sheet = sheet
            Me.Row = row
            Me.Column = column
        End Sub
    End Class

    ''' <summary>A cell whose value the user changed.</summary>
    Public Class ChangeEventArgs
        Inherits EventArgs

        Public ReadOnly Property View As SpreadView
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer

        Public Sub New(ByVal view As SpreadView, ByVal row As Integer, ByVal column As Integer)
            Me.View = view
            Me.Row = row
            Me.Column = column
        End Sub
    End Class

    ''' <summary>A cell whose editor reported something (button click, combo pick).</summary>
    Public Class EditorNotifyEventArgs
        Inherits EventArgs

        Public ReadOnly Property View As SpreadView
        Public ReadOnly Property EditingControl As Control
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer

        Public Sub New(ByVal view As SpreadView, ByVal editingControl As Control, ByVal row As Integer, ByVal column As Integer)
            Me.View = view
            Me.EditingControl = editingControl
            Me.Row = row
            Me.Column = column
        End Sub
    End Class

    ''' <summary>A clicked cell; Cancel stops what the click would do.</summary>
    Public Class CellClickEventArgs
        Inherits EventArgs

        Public ReadOnly Property View As SpreadView
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property X As Integer
        Public ReadOnly Property Y As Integer
        Public ReadOnly Property Button As MouseButtons
        Public ReadOnly Property ColumnHeader As Boolean
        Public ReadOnly Property RowHeader As Boolean
        Public Property Cancel As Boolean

        Public Sub New(ByVal view As SpreadView, ByVal row As Integer, ByVal column As Integer, ByVal x As Integer, ByVal y As Integer, ByVal button As MouseButtons, ByVal columnHeader As Boolean, ByVal rowHeader As Boolean)
            Me.View = view
            Me.Row = row
            Me.Column = column
            Me.X = x
            Me.Y = y
            Me.Button = button
            Me.ColumnHeader = columnHeader
            Me.RowHeader = rowHeader
        End Sub
    End Class

    ''' <summary>The active cell is about to move.</summary>
    Public Class LeaveCellEventArgs
        Inherits EventArgs

        Public ReadOnly Property View As SpreadView
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property NewRow As Integer
        Public ReadOnly Property NewColumn As Integer
        Public Property Cancel As Boolean

        Public Sub New(ByVal view As SpreadView, ByVal row As Integer, ByVal column As Integer, ByVal newRow As Integer, ByVal newColumn As Integer)
            Me.View = view
            Me.Row = row
            Me.Column = column
            Me.NewRow = newRow
            Me.NewColumn = newColumn
        End Sub
    End Class

    ''' <summary>The first shown column of a viewport changed (horizontal scroll).</summary>
    Public Class LeftChangeEventArgs
        Inherits EventArgs

        Public ReadOnly Property View As SpreadView
        Public ReadOnly Property ColumnViewportIndex As Integer
        Public ReadOnly Property OldLeft As Integer
        Public ReadOnly Property NewLeft As Integer

        Public Sub New(ByVal view As SpreadView, ByVal columnViewportIndex As Integer, ByVal oldLeft As Integer, ByVal newLeft As Integer)
            Me.View = view
            Me.ColumnViewportIndex = columnViewportIndex
            Me.OldLeft = oldLeft
            Me.NewLeft = newLeft
        End Sub
    End Class

    ''' <summary>Editing of a cell is about to start; Cancel keeps it from starting.</summary>
    Public Class EditModeStartingEventArgs
        Inherits EventArgs

        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public Property Cancel As Boolean

        Public Sub New(ByVal row As Integer, ByVal column As Integer)
            Me.Row = row
            Me.Column = column
        End Sub
    End Class

    ''' <summary>A drop-down sub-editor (calculator, calendar) is about to open; Cancel keeps it closed.</summary>
    Public Class SubEditorOpeningEventArgs
        Inherits EventArgs

        Public ReadOnly Property View As SpreadView
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property SubEditor As Control
        Public Property Cancel As Boolean

        Public Sub New(ByVal view As SpreadView, ByVal row As Integer, ByVal column As Integer, ByVal subEditor As Control)
            Me.View = view
            Me.Row = row
            Me.Column = column
            Me.SubEditor = subEditor
        End Sub
    End Class

End Namespace
