Partial Public Class frmPlcLadder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Kind of file a ladder/comment file is read from (.hno = INI text, Excel = exported table).
    ''' </summary>
    Private Enum enumPLCFileType
        Hno
        Excel
    End Enum

End Class
