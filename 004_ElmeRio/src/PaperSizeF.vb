' Serializable single-precision width and height whose setters make the property grid repaint; the
' designer persists both dimensions together whenever either differs from the 210 by 297 default.
Imports System.ComponentModel
Imports System.Drawing

<Serializable()> Public Class PaperSizeF
    ' Starts as A4 portrait (210mm * 297mm), which is also the default the designer compares to.
    Private _sizeF As SizeF = New SizeF(210.0!, 297.0!)
    ''' <summary>
    ''' Defaults are held apart from _sizeF and never reassigned, giving the ShouldSerialize checks
    ''' fixed values to compare against.
    ''' </summary>
    Private _defaultWidth As Single = 210.0!
    Private _defaultHeight As Single = 297.0!

    <RefreshProperties(RefreshProperties.Repaint)> _
    Public Property Width() As Single
        Get
            Return _sizeF.Width
        End Get
        Set(ByVal Value As Single)
            ' Assigning into the field _sizeF changes the stored SizeF structure in place.
            _sizeF.Width = Value
        End Set
    End Property

    <RefreshProperties(RefreshProperties.Repaint)> _
    Public Property Height() As Single
        Get
            Return _sizeF.Height
        End Get
        Set(ByVal Value As Single)
            _sizeF.Height = Value
        End Set
    End Property

    Private Function ShouldSerializeWidth() As Boolean
        ' Both dimensions are compared; width 210 with height 148 still returns True, so width is
        ' written alongside the changed height.
        Return (_sizeF.Width <> _defaultWidth) Or (_sizeF.Height <> _defaultHeight)
    End Function

    Private Function ShouldSerializeHeight() As Boolean
        Return (_sizeF.Width <> _defaultWidth) Or (_sizeF.Height <> _defaultHeight)
    End Function

End Class
