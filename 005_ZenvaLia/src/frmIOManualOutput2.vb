''' <summary>
''' Shows an unsigned value of up to 32 bits as a grid of cells, where each lit cell is a set bit,
''' and lets the user toggle bits by clicking a cell or pressing Enter or Space on it. The value
''' lives in lngDecimal. Each toggle changes it with Xor and then passes it as a binary string to
''' DispBit to redraw. GetDecimal hands the value back in decimal, and Cancel resets it to zero.
''' DispBit rounds the bit length m_iLeng up to 8, 16 or 32, and both settingDisp and the toggle
''' handlers rely on that rounded length to lay out the header row and to map a cell to a bit.
''' settingDisp fills header row 0 with labels from hd4 or the header word, arranged by the
''' byte-order setting.
''' </summary>
Public Class frmIOManualOutput2
    Public PIdx As Integer
    Public SIdx As Integer

    Private bolDecimal As Boolean
    Private strNumeric As String
    ''' <summary>
    ''' Value being edited: the cell handlers toggle its bits, Cancel resets it to 0 and GetDecimal
    ''' returns it. As a UInteger it holds at most 32 bits, which is the largest grid DispBit
    ''' builds.
    ''' </summary>
    Private lngDecimal As UInteger = 0
    Private strBtn() As String

    ''' <summary>
    ''' DispBit rounds this in place to 8, 16 or 32, and the click and key handlers use it to turn a
    ''' cell into a bit position.
    ''' </summary>
    Private m_iLeng As Integer = 0 ' ﾋﾞｯﾄ長
    ''' <summary>
    ''' Header labels: settingDisp puts entries 0 and 1 in the two byte spans and compares the
    ''' header word with entry 1.
    ''' </summary>
    Private hd4() As String
    ''' <summary>
    ''' Label for the single header span used when the grid is 8 bits wide; set through
    ''' SetHeaderWord.
    ''' </summary>
    Private m_strHeaderWord As String = ""
    Private _fm As clsFormOption

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmIOManualOutput2_Load
    End Sub

    '********************************************************
    '*  過去のテスト出力のﾋﾞｯﾄ解析表示
    '*   ByVal sBit As String)                    :データ
    '*==【MOD 2011.06.07 TASK-No.Y06-103】===】
    '********************************************************
    Private Sub DispBit(ByVal sBit As String)

        Dim i As Integer
        Dim j As Integer
        Dim iRowCnt As Integer = 1          ' ROW数
        Dim iColmCnt As Integer = 0         ' COLMUN数
        Dim sWk As String = Nothing

        '---------------------------------------------------------------------------
        '   画面に表示
        '---------------------------------------------------------------------------
        With Me.FpSpread_Bit

            '------------------------------------------------
            '　変数定義
            '------------------------------------------------
            Dim DM As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data
            Dim SM As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = .Models.Style
            Dim si As FarPoint.Win.Spread.StyleInfo
            ' Row r (from 1) and column c map to (r-1)*columns + c, so the leftmost character, the
            ' most significant bit, lands in row 1 column 0.
            Dim offset As Integer           ' 配列オフセット

            '------------------------------------------------------------------------
            '   画面描画中止
            '------------------------------------------------------------------------
            .FpSpread.SuspendLayout()                   'ReDraw=False

            ' Rounds the length up to the next grid size: up to 16 bits fit one row, and 17 to 32
            ' bits use two rows of 16. A length above 32 matches no branch, which leaves zero
            ' columns.
            If Me.m_iLeng < 9 Then
                Me.m_iLeng = 8
                iColmCnt = 8
                .FpSpread.Height = (24 * 2)
            ElseIf Me.m_iLeng < 17 Then
                Me.m_iLeng = 16
                iColmCnt = 16
                .FpSpread.Height = (24 * 2)
            ElseIf Me.m_iLeng < 33 Then
                Me.m_iLeng = 32
                iColmCnt = 16
                iRowCnt = 2
                .FpSpread.Height = (24 * 2) + 18
            End If

            '　列数＆行数　再設定
            .ColumnCount = iColmCnt
            ' The extra row is header row 0, filled by settingDisp, so bit rows start at 1. The
            ' string is left-padded with zeros to fill every cell, so value 5 as "101" becomes
            ' "0000000000000101" on a 16-bit grid.
            .RowCount = iRowCnt + 1

            ' データの配置
            ' MID2011/06/08 CommandBits→sBitに変更
            sWk = sBit.PadLeft(iColmCnt * iRowCnt, "0"c)

            For i = 1 To iRowCnt Step 1
                For j = 0 To iColmCnt - 1 Step 1

                    offset = ((i - 1) * iColmCnt) + j
                    si = SM.GetCompositeInfo(i, j)

                    ' A '1' lights the cell green; in the example, offsets 13 and 15 are lit.
                    si.BackColor = IIf(sWk.Substring(offset, 1) = "0", Color.Empty, Color.LightGreen)
                    si.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    SM.SetDirectInfo(i, j, si)
                    ' The cell text is the bit number within its byte, counting 7 down to 0 across
                    ' each group of 8 columns. Column 13 therefore reads 2 and column 15 reads 0,
                    ' matching bits 2 and 0 of 5.
                    DM.SetValue(i, j, (7 - (j Mod (8))).ToString)

                Next j
            Next i

            '------------------------------------------------------------------------
            '   画面描画中止の解除
            '------------------------------------------------------------------------
            .FpSpread.ResumeLayout(True)
        End With

    End Sub

    '*************************************************************************************************
    '   機能      :設定値の表示
    '   返り値    :なし
    '   機能説明  :
    '   備考      :
    Private Sub settingDisp(ByVal SysPara As MdlHNRHeader.STR_SYSPARA)
        With Me.FpSpread_Bit

            Dim DM As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data
            Dim SM As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = .Models.Style
            Dim SP As FarPoint.Win.Spread.Model.DefaultSheetSpanModel = .Models.Span
            Dim si As FarPoint.Win.Spread.StyleInfo

            ' Byte order 1 is treated as little endian. With more than 8 bits, hd4(1) goes in the
            ' sky-blue span over columns 0-7 and hd4(0) in the pink span over columns 8-15; big
            ' endian swaps the labels and colours. Only columns 0-15 get header spans.
            If (SysPara.S_PRM_FIELD_BYTE_ORDER = 1) Then
                '***** Little Endian Format *****
                SP.Add(0, 0, 1, 8)
                If (m_iLeng > 8) Then
                    si = SM.GetCompositeInfo(0, 0)
                    si.ForeColor = Color.White
                    si.BackColor = Color.SkyBlue
                    si.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
                    SM.SetDirectInfo(0, 0, si)
                    DM.SetValue(0, 0, hd4(1))
                    SP.Add(0, 8, 1, 8)
                    si = SM.GetCompositeInfo(0, 8)
                    si.ForeColor = Color.White
                    si.BackColor = Color.Pink
                    si.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
                    SM.SetDirectInfo(0, 8, si)
                    DM.SetValue(0, 8, hd4(0))
                Else
                    si = SM.GetCompositeInfo(0, 0)
                    ' With 8 bits or fewer, one span shows the header word: sky blue when it
                    ' equals hd4(1), pink otherwise. This branch is the same for both byte orders.
                    If (m_strHeaderWord.Equals(hd4(1))) Then
                        si.ForeColor = Color.White
                        si.BackColor = Color.SkyBlue
                    Else
                        si.ForeColor = Color.White
                        si.BackColor = Color.Pink
                    End If
                    si.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
                    SM.SetDirectInfo(0, 0, si)
                    DM.SetValue(0, 0, m_strHeaderWord)
                End If
            Else
                '***** Big Endian Format *****
                SP.Add(0, 0, 1, 8)
                If (m_iLeng > 8) Then
                    si = SM.GetCompositeInfo(0, 0)
                    si.ForeColor = Color.White
                    si.BackColor = Color.Pink
                    si.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
                    SM.SetDirectInfo(0, 0, si)
                    DM.SetValue(0, 0, hd4(0))
                    SP.Add(0, 8, 1, 8)
                    si = SM.GetCompositeInfo(0, 8)
                    si.ForeColor = Color.White
                    si.BackColor = Color.SkyBlue
                    si.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
                    SM.SetDirectInfo(0, 8, si)
                    DM.SetValue(0, 8, hd4(1))
                Else
                    si = SM.GetCompositeInfo(0, 0)
                    If (m_strHeaderWord.Equals(hd4(1))) Then
                        si.ForeColor = Color.White
                        si.BackColor = Color.SkyBlue
                    Else
                        si.ForeColor = Color.White
                        si.BackColor = Color.Pink
                    End If
                    si.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
                    SM.SetDirectInfo(0, 0, si)
                    DM.SetValue(0, 0, m_strHeaderWord)
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Stores the label settingDisp shows in the single one-byte header span.
    ''' </summary>
    Public Sub SetHeaderWord(ByVal strHeader As String)
        m_strHeaderWord = strHeader

    End Sub


    Public Sub SetDecimal(ByVal sNum As String, ByVal bDec As Boolean)
        strNumeric = sNum
        bolDecimal = bDec
    End Sub

    ''' <summary>
    ''' Returns the edited value in base 10, e.g. "5" after bits 0 and 2 are set, or "0" after
    ''' Cancel.
    ''' </summary>
    Public Function GetDecimal() As String
        Return lngDecimal.ToString
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' UInteger.MinValue is 0, so a caller reading GetDecimal after Cancel gets "0" instead of
        ' the toggled value.
        lngDecimal = UInteger.MinValue

    End Sub

    '*************************************************************************************************
    '   機能      :セルがクリックされた時
    '   返り値    :なし
    '   機能説明  :
    '   備考      :
    Private Sub FpSpreadBit_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpreadBit.CellClick
        Dim rowindex As Integer
        Dim colindex As Integer

        rowindex = e.Row
        colindex = e.Column
        With FpSpread_Bit
            ' Row 0 is the byte header, so clicks there toggle nothing.
            If rowindex = 0 Then Exit Sub
            ' Turns the cell into a bit position: row 1 column 0 is bit m_iLeng-1, and each later
            ' cell, counting 16 per row, is one bit lower. On a 32-bit grid, row 1 column 0 is bit
            ' 31 and row 2 column 15 is bit 0; on a 16-bit grid, column 15 is bit 0. Bit 31 takes
            ' its own path because shifting the Integer 1 left by 31 gives a negative value.
            If (m_iLeng - 1) - (colindex + ((rowindex - 1) * 16)) = 31 Then
                lngDecimal = (lngDecimal Xor (&H80000000UL))
            Else
                lngDecimal = (lngDecimal Xor (1 << (m_iLeng - 1) - (colindex + ((rowindex - 1) * 16))))
            End If

            ' Redraws from the value's base-2 string, which DispBit pads back to the full grid
            ' width.
            DispBit(Convert.ToString(lngDecimal, 2))   'MOD 2011.06.08 TASK-No.Y06-103
        End With
    End Sub

    ''' <summary>
    ''' Activates the form that hosts the grid whenever the grid gets focus.
    ''' </summary>
    Private Sub FpSpreadBit_Enter(sender As Object, e As System.EventArgs) Handles FpSpreadBit.Enter
        '2017/04/03 #3594
        'スペース、Enterキーでボタンが押せるよう改修

        Me.FpSpreadBit.FindForm.Activate()

    End Sub

    ''' <summary>
    ''' Enter and Space toggle the active cell's bit the same way a click does. KeyData must equal
    ''' the bare key, so nothing happens while Shift or Ctrl is held.
    ''' </summary>
    Private Sub FpSpreadBit_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles FpSpreadBit.KeyUp
        '2017/04/03 #3594
        'スペース、Enterキーでボタンが押せるよう改修

        If e.KeyData = Keys.Return Or e.KeyData = Keys.Space Then

            Dim rowindex As Integer
            Dim colindex As Integer
            With FpSpread_Bit
                rowindex = .ActiveRowIndex
                colindex = .ActiveColumnIndex
                ' The header row is ignored here as in the click handler, and the same cell-to-bit
                ' mapping follows.
                If rowindex = 0 Then Exit Sub

                If (m_iLeng - 1) - (colindex + ((rowindex - 1) * 16)) = 31 Then
                    lngDecimal = (lngDecimal Xor (&H80000000UL))
                Else
                    lngDecimal = (lngDecimal Xor (1 << (m_iLeng - 1) - (colindex + ((rowindex - 1) * 16))))
                End If

                ' Redraws so the lit cells match the new value.
                DispBit(Convert.ToString(lngDecimal, 2))   'MOD 2011.06.08 TASK-No.Y06-103

            End With

        End If

    End Sub

End Class
