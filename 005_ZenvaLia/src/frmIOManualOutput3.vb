' Shows up to three 16-bit values as rows of clickable bit cells in a spreadsheet grid and lets
' the user toggle single bits. Clicking a cell, or pressing Enter or Space on it, flips one bit in
' lngDecimal and then redraws that row through DispBit. Row 0 is a header row that settingDisp
' splits into two 8-column byte captions taken from hd4, in an order set by the byte-order
' parameter. Callers pass strings in through SetDecimal and read the edited values back through
' GetDecimal.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread
Imports FarPoint.Win

Public Class frmIOManualOutput3
    Public PIdx As Integer, SIdx As Integer
    Dim bolDecimal As Boolean
    Dim strNumeric(2) As String
    ''' <summary>
    ''' Holds three bit-field values, where grid row r (1 to 3) edits index r-1; btnCancel_Click
    ''' clears them and GetDecimal returns them.
    ''' </summary>
    Dim lngDecimal(2) As UInteger
    Dim strBtn() As String
    Dim m_iLeng As Integer = 0
    Dim hd4() As String
    Private _fm As clsFormOption

    Public Sub New()
        InitializeComponent()
        ' The Load handler is attached by code here rather than with a Handles clause.
        AddHandler Me.Load, AddressOf frmIOManualOutput3_Load
    End Sub

    ''' <summary>
    ''' Draws one 16-bit row: a cell is light green when its bit is 1 and uncoloured when it is 0.
    ''' Also sets the grid to 16 columns and 4 rows, one header row plus three value rows.
    ''' </summary>
    Private Sub DispBit(ByVal sBit As String, ByVal iRow As Integer)
        Dim i As Integer
        Dim j As Integer = 1
        Dim k As Integer = 0
        m_iLeng = 48
        k = 16
        j = 3

        With FpSpread_Bit
            Dim data As DefaultSheetDataModel = DirectCast(.Models.Data, DefaultSheetDataModel)
            Dim style As DefaultSheetStyleModel = DirectCast(.Models.Style, DefaultSheetStyleModel)
            .FpSpread.SuspendLayout()
            .ColumnCount = k
            .RowCount = j + 1
            ' Padding to 16 characters makes column i stand for bit 15-i; for example, "101"
            ' becomes twelve zeros then "0101", so only columns 13 and 15 turn green.
            Dim bitStr As String = sBit.PadLeft(k, "0"c)
            For i = 0 To k - 1
                Dim info As StyleInfo = style.GetCompositeInfo(iRow, i, 0, Nothing)

                info.BackColor = CType(IIf(bitStr.Substring(i, 1) = "0", Drawing.Color.Empty, Drawing.Color.LightGreen), System.Drawing.Color)
                info.HorizontalAlignment = CellHorizontalAlignment.Right
                style.SetDirectInfo(iRow, i, info)
                ' Captions each cell with its bit number inside its byte, so columns 0 to 7 and 8
                ' to 15 both read 7 down to 0.
                data.SetValue(iRow, i, (7 - (i Mod 8)).ToString)
            Next
            .FpSpread.ResumeLayout(True)
        End With
    End Sub

    ''' <summary>
    ''' Merges header row 0 into two 8-column spans; the captions are filled in only when m_iLeng is
    ''' above 8.
    ''' </summary>
    Private Sub settingDisp(ByVal SysPara As MdlHNRHeader.STR_SYSPARA)
        Dim style As DefaultSheetStyleModel
        Dim info As StyleInfo
        Dim data As DefaultSheetDataModel
        With Me.FpSpread_Bit
            data = DirectCast(.Models.Data, DefaultSheetDataModel)
            style = DirectCast(.Models.Style, DefaultSheetStyleModel)
            Dim span As DefaultSheetSpanModel = DirectCast(.Models.Span, DefaultSheetSpanModel)

            ' With byte order 1, hd4(1) sits over the left byte on sky blue and hd4(0) over the
            ' right byte on pink; otherwise the two swap places and keep their colours.
            If SysPara.S_PRM_FIELD_BYTE_ORDER = 1 Then
                span.Add(0, 0, 1, 8)
                If m_iLeng > 8 Then
                    info = style.GetCompositeInfo(0, 0, 0, Nothing)
                    info.ForeColor = Color.White
                    info.BackColor = Color.SkyBlue
                    info.HorizontalAlignment = CellHorizontalAlignment.Center
                    style.SetDirectInfo(0, 0, info)
                    data.SetValue(0, 0, hd4(1))
                    span.Add(0, 8, 1, 8)
                    info = style.GetCompositeInfo(0, 8, 0, Nothing)
                    info.ForeColor = Color.White
                    info.BackColor = Color.Pink
                    info.HorizontalAlignment = CellHorizontalAlignment.Center
                    style.SetDirectInfo(0, 8, info)
                    data.SetValue(0, 8, hd4(0))
                End If
            Else
                span.Add(0, 0, 1, 8)
                If m_iLeng > 8 Then
                    info = style.GetCompositeInfo(0, 0, 0, Nothing)
                    info.ForeColor = Color.White
                    info.BackColor = Color.Pink
                    info.HorizontalAlignment = CellHorizontalAlignment.Center
                    style.SetDirectInfo(0, 0, info)
                    data.SetValue(0, 0, hd4(0))
                    span.Add(0, 8, 1, 8)
                    info = style.GetCompositeInfo(0, 8, 0, Nothing)
                    info.ForeColor = Color.White
                    info.BackColor = Color.SkyBlue
                    info.HorizontalAlignment = CellHorizontalAlignment.Center
                    style.SetDirectInfo(0, 8, info)
                    data.SetValue(0, 8, hd4(1))
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' An index above 2 skips the store without an error, but bolDecimal is set in every case.
    ''' </summary>
    Public Sub SetDecimal(ByVal sNum As String, ByVal intIdx As Integer, ByVal bDec As Boolean)
        If intIdx <= UBound(strNumeric) Then
            strNumeric(intIdx) = sNum
        End If
        bolDecimal = bDec
    End Sub

    ''' <summary>
    ''' Returns "0" for an index above the array bound instead of raising an error.
    ''' </summary>
    Public Function GetDecimal(ByVal intIdx As Integer) As String
        If intIdx <= UBound(lngDecimal) Then
            GetDecimal = lngDecimal(intIdx).ToString
        Else
            GetDecimal = CStr(0)
        End If
    End Function

    ''' <summary>
    ''' Clearing resets all three edited values to 0; the grid is not redrawn here.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        For i As Integer = 0 To UBound(lngDecimal)
            lngDecimal(i) = 0
        Next
    End Sub

    Private Sub FpSpreadBit_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpreadBit.CellClick
        Dim iRow As Integer, iCol As Integer
        iRow = e.Row
        iCol = e.Column
        ' Row 0 holds the byte captions, so clicks there change no value.
        If iRow < 1 Then Exit Sub
        ' Column c toggles bit 15-c; for example, clicking row 1, column 0 XORs 32768 into
        ' lngDecimal(0), and a second click clears it again.
        lngDecimal(iRow - 1) = lngDecimal(iRow - 1) Xor (1 << (15 - iCol))
        DispBit(Convert.ToString(CLng(lngDecimal(iRow - 1)), 2), iRow)
    End Sub

    Private Sub FpSpreadBit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadBit.Enter
        ' Entering the grid also brings its owning form to the front as the active window.
        FpSpreadBit.FindForm().Activate()
    End Sub

    Private Sub FpSpreadBit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FpSpreadBit.KeyUp
        Dim iRow As Integer, iCol As Integer

        ' Lets Enter or Space toggle the active cell, using the same bit mapping as a mouse click.
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Space Then
            With FpSpread_Bit
                iRow = .ActiveRowIndex
                iCol = .ActiveColumnIndex
                If iRow < 1 Then Exit Sub
                lngDecimal(iRow - 1) = lngDecimal(iRow - 1) Xor (1 << (15 - iCol))
                DispBit(Convert.ToString(CLng(lngDecimal(iRow - 1)), 2), iRow)
            End With

        End If
    End Sub


End Class
