''' <summary>
''' Missing pieces of the sort helpers and the port list.
''' </summary>
Partial Module MdlHNRCommon

    ''
    ''　３Ｄソートサブルーチン（第３キー）
    ''
    ''' <summary>
    ''' Orders rows st to en by the third key a3 (p(2) = 1 descending, other nonzero values
    ''' ascending), swapping ret along; the lowest level of Sort3D below SortSub1.
    ''' </summary>
    Private Sub SortSub2(ByRef a3() As String, ByVal p() As Integer, ByRef ret() As Integer, ByVal st As Integer, ByVal en As Integer)
        Dim w2 As Integer
        Dim w3 As String

        If a3 Is Nothing OrElse a3.GetLength(0) = 0 Then Exit Sub
        If p.Length < 3 OrElse p(2) = 0 Then Exit Sub
        If st >= en Then Exit Sub

        For k As Integer = st To en - 1
            If gSortBreak <> 0 Then Exit Sub
            System.Windows.Forms.Application.DoEvents()
            For ii As Integer = k + 1 To en
                If gSortBreak <> 0 Then Exit Sub
                If (p(2) = 1 AndAlso a3(k) < a3(ii)) OrElse (p(2) <> 1 AndAlso a3(k) > a3(ii)) Then
                    w3 = a3(k)
                    a3(k) = a3(ii)
                    a3(ii) = w3
                    w2 = ret(k)
                    ret(k) = ret(ii)
                    ret(ii) = w2
                End If
            Next ii
        Next k
    End Sub

End Module

''' <summary>
''' Orders port names by their text and then by their number, so that COM2 comes before COM10.
''' </summary>
Public Class MyComparerByfrmAllConnectionPortSetup
    Implements IComparer

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim sx As String = x.ToString
        Dim sy As String = y.ToString
        Dim px As String = sx.TrimEnd("0123456789".ToCharArray)
        Dim py As String = sy.TrimEnd("0123456789".ToCharArray)
        Dim c As Integer = String.Compare(px, py, StringComparison.OrdinalIgnoreCase)
        If c <> 0 Then Return c
        Return Val(sx.Substring(px.Length)).CompareTo(Val(sy.Substring(py.Length)))
    End Function

End Class
