' Shared enums for user permission levels and form identifiers, plus a delegate type for tab-page
' change events.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win


Public Enum USERLEVEL
    NO
    GUEST
    USER
    POWERUSER
End Enum

Public Enum frmName
    frmMdiMain
    frmSystemParameterSetup
End Enum

Public Delegate Sub SelectedTabPageChangeEventHandler(ByVal sender As Object, ByVal e As TabPageChangeEventArgs)
