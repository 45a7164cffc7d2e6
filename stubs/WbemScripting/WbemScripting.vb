' Stand-in for the WMI scripting library (COM ProgId "WbemScripting.SWbemLocator"), which Linux lacks.
' CreateObject under Mono finds this class by its ProgId among the program's assemblies. Only the query the
' program makes is served: the instances of Win32_Printer, taken from the printers the system knows
' (System.Drawing.Printing.PrinterSettings.InstalledPrinters).

''' <summary>
''' Connects to the local machine's management services.
''' </summary>
<ProgId("WbemScripting.SWbemLocator")>
Public Class SWbemLocator

    ''' <summary>
    ''' The services of the local machine.
    ''' </summary>
    Public Function ConnectServer() As SWbemServices
        Return New SWbemServices()
    End Function

End Class

''' <summary>
''' Answers queries on the local machine's objects.
''' </summary>
Public Class SWbemServices

    ''' <summary>
    ''' Runs a "Select ... From Class" query. Win32_Printer gives one object a printer the system knows;
    ''' any other class gives an empty set.
    ''' </summary>
    Public Function ExecQuery(ByVal strQuery As String) As SWbemObjectSet
        Dim result As New SWbemObjectSet()
        Dim words() As String = If(strQuery, "").Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
        Dim fromAt As Integer = Array.FindIndex(words, Function(w) String.Compare(w, "From", True) = 0)
        If fromAt >= 0 AndAlso fromAt + 1 < words.Length AndAlso String.Compare(words(fromAt + 1), "Win32_Printer", True) = 0 Then
            For Each name As String In PrinterSettings.InstalledPrinters
                result.Items.Add(New SWbemObject(name))
            Next
        End If
        Return result
    End Function

End Class

''' <summary>
''' The objects a query found.
''' </summary>
Public Class SWbemObjectSet
    Implements IEnumerable

    Friend ReadOnly Items As New List(Of SWbemObject)

    ''' <summary>
    ''' Walks the objects.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Items.GetEnumerator()
    End Function

End Class

''' <summary>
''' One printer.
''' </summary>
Public Class SWbemObject

    ''' <summary>
    ''' The printer's name.
    ''' </summary>
    Public ReadOnly Property Caption As String

    Friend Sub New(ByVal caption As String)
        Me.Caption = caption
    End Sub

End Class
