' Immutable event data bundling a Graphics surface, whether it draws for a printer, and a page
' number, all fixed by the constructor and exposed only through read-only properties.
Imports System.Drawing

Public Class GraphicsEventArgs
    Inherits EventArgs

    Private _graphics As Graphics
    Private _isPrinter As Boolean
    Private _pageNumber As Integer

    ''' <summary>
    ''' Stores the arguments as given without checks, so a Nothing graphics or any page number
    ''' passes through.
    ''' </summary>
    Public Sub New(ByVal graphics As Graphics, ByVal isPrinter As Boolean, ByVal pageNumber As Integer)
        _graphics = graphics
        _isPrinter = isPrinter
        _pageNumber = pageNumber
    End Sub

    Public ReadOnly Property Graphics() As Graphics
        Get
            Return _graphics
        End Get
    End Property

    Public ReadOnly Property IsPrinter() As Boolean
        Get
            Return _isPrinter
        End Get
    End Property

    Public ReadOnly Property PageNumber() As Integer
        Get
            Return _pageNumber
        End Get
    End Property
End Class
