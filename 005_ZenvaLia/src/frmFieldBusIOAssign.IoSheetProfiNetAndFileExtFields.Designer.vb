Partial Class frmFieldBusIOAssign
    Inherits System.Windows.Forms.Form

    Friend WithEvents FpSpread_OutsideIN As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadOutsideOUT As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_OutsideOUT As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadInsideOUTIO As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_InsideOUTIO As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadInsideOUTData As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_InsideOUTData As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadInsideINData As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_InsideINData As FarPoint.Win.Spread.SheetView
    Friend WithEvents GroupBox_ProfiNet As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_ProfiNet_Address As System.Windows.Forms.TextBox
    Friend WithEvents Label_ProfiNet_Address As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label222 As System.Windows.Forms.Label

    Private Shared FB_FILE_EXTENTION As String = "_FIELDBUS.fldbus"
End Class
