' Stand-in for FarPoint Spread: the enums of FarPoint.Win.Spread, .Model and .CellType.

Namespace FarPoint.Win.Spread

    Public Enum BorderCollapse
        [Default] = 0
        Collapse = 1
        Separate = 2
        [Single] = 3
    End Enum

    <Flags()>
    Public Enum ButtonDrawModes
        Always = 0
        CurrentCell = 1
        CurrentRow = 2
        CurrentColumn = 4
    End Enum

    Public Enum CellHorizontalAlignment
        General = 0
        Left = 1
        Center = 2
        Right = 3
    End Enum

    Public Enum CellVerticalAlignment
        General = 0
        Top = 1
        Center = 2
        Bottom = 3
    End Enum

    <Flags()>
    Public Enum ClipboardOptions
        NoHeaders = 0
        AllHeaders = 3
    End Enum

    <Flags()>
    Public Enum FlagArrowKeys
        None = 0
        Left = 1
        Right = 2
        Up = 4
        Down = 8
    End Enum

    Public Enum GridLineType
        None = 0
        Flat = 1
        Lowered = 2
        Raised = 3
    End Enum

    Public Enum HeaderAutoText
        Blank = 0
        Numbers = 1
        Letters = 2
    End Enum

    Public Enum NoteIndicatorPosition
        TopRight = 0
        TopLeft = 1
        BottomRight = 2
        BottomLeft = 3
    End Enum

    Public Enum OperationMode
        Normal = 0
        [ReadOnly] = 1
        RowMode = 2
        SingleSelect = 3
        MultiSelect = 4
        ExtendedSelect = 5
    End Enum

    Public Enum ScrollBarPolicy
        AsNeeded = 0
        Always = 1
        Never = 2
    End Enum

    <Flags()>
    Public Enum ScrollBarTrackPolicy
        Off = 0
        Vertical = 1
        Horizontal = 2
        Both = 3
    End Enum

    <Flags()>
    Public Enum SelectionBlockOptions
        None = 0
        Cells = 1
        Rows = 2
        Columns = 4
        Sheet = 8
        [Default] = 15
    End Enum

    Public Enum SelectionStyles
        None = 0
        SelectionColors = 1
        SelectionRenderer = 2
        Both = 3
    End Enum

    Public Enum SplitBoxPolicy
        AsNeeded = 0
        Always = 1
        Never = 2
        Overlap = 3
    End Enum

    Public Enum TabStripPolicy
        AsNeeded = 0
        Always = 1
        Never = 2
    End Enum

    Public Enum TextConditionOperator
        Equal = 0
        NotEqual = 1
        Contains = 2
        DoesNotContain = 3
        BeginsWith = 4
        EndsWith = 5
    End Enum

End Namespace

Namespace FarPoint.Win.Spread.Model

    Public Enum MergePolicy
        None = 0
        Always = 1
        Restricted = 2
    End Enum

    Public Enum ReferenceStyle
        A1 = 0
        R1C1 = 1
    End Enum

    Public Enum SelectionPolicy
        [Single] = 0
        Range = 1
        MultiRange = 2
    End Enum

    Public Enum SelectionUnit
        Cell = 0
        Row = 1
        Column = 2
    End Enum

End Namespace

Namespace FarPoint.Win.Spread.CellType

    Public Enum EditorFocusCursorPosition
        Inherit = 0
        FirstInputPosition = 1
        LastInputPosition = 2
        MouseLocation = 3
        [End] = 4
        SelectAll = 5
        Relative = 6
    End Enum

    Public Enum EditorValue
        Index = 0
        [String] = 1
        ItemData = 2
    End Enum

    Public Enum NegativeFormat
        Minus = 0
        Parentheses = 1
    End Enum

End Namespace
