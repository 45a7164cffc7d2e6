' Fills and reads a two-column Spread sheet of numbered rows that each have a checkbox for
' selection. Row 0 is the ALL row. Setup writes the row labels, the checkbox values, the address
' tags and the locked state, then records which kind of sheet it built. The Get functions read
' column 1 of whatever is currently on the sheet, whatever kind they are given. The ButtonClicked
' handler recolours a row when its checkbox is toggled. Checking any other row also unchecks ALL.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Imports Hnr2K

''' <summary>
''' ID・計測用紙・ｃH利率を選択するユーザーコントロール
''' </summary>
Public Class uctIdJobChSelector
    ''' <summary>
    ''' シートの内容 人ID　計測用紙　計測器ｃｈ　指定なし
    ''' </summary>
    Public Enum SheetKind
        ID
        JOB
        CH
        NONE = -1
    End Enum
    Private DEFAULT_BGCOLOR As Color = Color.White
    Private SELECTED_BGCOLOR As Color = Color.PaleGreen
    Private DISABLED_BGCOLOR As Color = Color.Gray


    ''' <summary>
    ''' Indexed by the SheetKind value (ID=0, JOB=1, CH=2) to give each row label its prefix. Setup
    ''' therefore needs a kind other than NONE whenever the sheet has rows beyond row 0.
    ''' </summary>
    Private rowString() As String = {"SPD", "JOB", "CH"}
    ''' <summary>
    ''' Holds the kind passed to the last Setup that completed. It stays NONE until then, and that
    ''' lets Setup skip a call with a negative maxRows.
    ''' </summary>
    Dim skind As SheetKind = SheetKind.NONE

    ''' <summary>
    ''' シートを設定する
    ''' maxRows 行数、adrString 行にセットする文字列 useArray 選択可否の可変長配列、valArray 現在の選択状態
    ''' マウスダウンでuseArrayの値による選択可否が変わるが
    ''' valArrayの値は変わらない
    ''' </summary>
    Public Sub Setup(ByVal sk As SheetKind, ByVal maxRows As Integer, _
                     Optional ByVal adrString() As String = Nothing, _
                     Optional ByVal useArray() As Integer = Nothing, _
                     Optional ByVal valArray() As Integer = Nothing)
        FpSpread1.SuspendLayout()
        Dim shet As SheetView = FpSpread1_Sheet1
        Dim dataModel As DefaultSheetDataModel = shet.Models.Data ' データモデルセット
        Dim styleModel As DefaultSheetStyleModel = shet.Models.Style
        Dim i As Integer
        Dim numString As String
        ' A negative maxRows keeps the current row count and only refreshes the rows. This happens
        ' only after an earlier Setup has completed. A maxRows of 0 empties the sheet.
        If maxRows >= 0 Then
            shet.RowCount = maxRows
        Else
            If skind = SheetKind.NONE Then
                '新たに作る必要がなくて、まだ作り変えたことがない場合スルー
                FpSpread1.ResumeLayout(True)
                Exit Sub
            End If
        End If

        ' Row 0 is skipped here because it holds ALL. For example, RowCount 4 with sk=JOB labels
        ' rows 1 to 3 as JOB1, JOB2 and JOB3.
        For i = 1 To shet.RowCount - 1
            numString = i.ToString
            dataModel.SetValue(i, 0, rowString(sk) & numString)
            If adrString IsNot Nothing Then
                ' adrString and useArray are indexed from the first data row, so row i reads
                ' element i-1. valArray shares the row index instead, and its element 0 belongs to
                ' ALL.
                If i <= adrString.Length Then
                    dataModel.SetTag(i, 1, adrString(i - 1))
                End If
            End If

            Dim val As Boolean = False
            If valArray IsNot Nothing Then
                If i < valArray.Length Then
                    If valArray(i) = 1 Then
                        val = IIf(valArray(i) = 1, True, False)
                    End If
                End If
            End If
            dataModel.SetValue(i, 1, val)
            ' When useArray is Nothing, each cell keeps its earlier locked state. Rows past the
            ' end of useArray are locked.
            If useArray IsNot Nothing Then
                If i <= useArray.Length AndAlso useArray(i - 1) = 1 Then
                    shet.Cells(i, 1).Locked = False
                Else
                    shet.Cells(i, 1).Locked = True
                End If
            End If
        Next

        ' 0 ROW 0 にALLが格納されている
        If valArray IsNot Nothing AndAlso valArray.Length > 0 Then
            dataModel.SetValue(0, 1, IIf(valArray(0) = 1, True, False))
        Else
            dataModel.SetValue(0, 1, True)
        End If

        ' Only row 0 is recoloured here. The backgrounds of the data rows are left as they were.
        If CType(shet.Cells(0, 1).Value, Boolean) Then
            shet.Rows(0).BackColor = SELECTED_BGCOLOR
        Else
            shet.Rows(0).BackColor = DEFAULT_BGCOLOR
        End If
        shet = Nothing

        FpSpread1.ResumeLayout(True)
        skind = sk
    End Sub
    ''' <summary>
    ''' 現在表示されているシートの種類を返す
    ''' </summary>
    Public Function DisplayedSheetKind() As SheetKind
        Return skind
    End Function


    ''' <summary>
    ''' 選択された状態の配列を入れる
    ''' </summary>
    Public Function GetSelectionArray(ByVal sk As SheetKind, ByRef valArray() As Integer) As Boolean
        Dim i As Integer
        Dim buf As Boolean
        Dim shet As SheetView = FpSpread1_Sheet1

        ' Writes 1 or 0 for each row's checkbox into the caller's array, but only for as many
        ' elements as the array has. When valArray is Nothing, nothing is copied, yet the ALL
        ' state is still returned.
        For i = 0 To shet.RowCount - 1
            buf = False
            If valArray Is Nothing Then Exit For
            If i < valArray.Length Then
                valArray(i) = IIf(CType(shet.Cells(i, 1).Value, Boolean), 1, 0)
            End If
        Next

        Return CType(shet.Cells(0, 1).Value, Boolean)
    End Function
    ''' <summary>
    ''' 選択中の行のチェック状態を返す
    ''' </summary>
    Public Function GetSelection(ByVal sk As SheetKind, ByVal row As Integer) As Boolean
        Dim shet As SheetView = FpSpread1_Sheet1
        ' A row at or past RowCount reads as unchecked.
        If row >= shet.RowCount Then Return False
        Return CType(shet.Cells(row, 1).Value, Boolean)
    End Function
    Public Function GetSelectByInt(ByVal sk As SheetKind, ByVal row As Integer) As Integer
        Dim shet As SheetView = FpSpread1_Sheet1
        If row >= shet.RowCount Then Return 0
        Return IIf(CType(shet.Cells(row, 1).Value, Boolean), 1, 0)
    End Function
    Public Function GetAddress(ByVal sk As SheetKind, ByVal row As Integer) As String
        Dim shet As SheetView = FpSpread1_Sheet1
        If row >= shet.RowCount Then Return ""
        ' Returns the tag that Setup stored from adrString. A row that never received one has no
        ' tag.
        Return CType(shet.Cells(row, 1).Tag, String)
    End Function
    ''' <summary>
    ''' 表示行数を取得する
    ''' </summary>
    Public Function GetRowCount(ByVal sk As SheetKind) As Integer
        Return FpSpread1_Sheet1.RowCount
    End Function

    ''' <summary>
    ''' １列目はチェックボックス2列目で選択を行う　チェックが外れると背景が暗くなる
    ''' </summary>
    Private Sub FpSpread1_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpread1.ButtonClicked
        Dim shet As SheetView = FpSpread1_Sheet1
        Dim dataModel As DefaultSheetDataModel = shet.Models.Data ' データモデルセット
        Dim nRow As Integer = e.Row
        Dim nCol As Integer = e.Column

        ' Checking a data row unchecks ALL and resets its colour. Checking ALL leaves the other
        ' rows as they are. Unchecking any row recolours only that row.
        If shet.Cells(nRow, nCol).Value = True Then
            shet.Rows(nRow).BackColor = SELECTED_BGCOLOR
            '選択した場合 0行でないなら 0行のチェックをはずす
            If nRow <> 0 Then
                dataModel.SetValue(0, 1, False)
                shet.Rows(0).BackColor = DEFAULT_BGCOLOR
            End If

        Else
            shet.Rows(nRow).BackColor = DEFAULT_BGCOLOR
        End If
        shet = Nothing
    End Sub

    Private Sub FpSpread1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpread1.Enter
        '2011/10/2 スプレッドにカーソルを移すとメニューに制御をわたしてしまうため
        'ここで手動でアクティベートする
        Dim frm As Form = FpSpread1.FindForm
        frm.Activate()
    End Sub
End Class
