Imports FarPoint.Win.Spread

''' <summary>
''' Core piece of the PLC ladder screen: form events, the ladder sheet's cell work and the
''' shared flags the other pieces (.2 to .9) call.
''' </summary>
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
