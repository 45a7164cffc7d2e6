' Stand-in for FarPoint Spread: FarPoint.Win.Spread.CellType (how cells show, parse and edit their values).

Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace FarPoint.Win.Spread.CellType

    ''' <summary>
    ''' How a cell shows, parses and edits its value.
    ''' </summary>
    Public Interface ICellType
        ''' <summary>The text shown for a value.</summary>
        Function Format(ByVal value As Object) As String
        ''' <summary>The value for a typed text.</summary>
        Function Parse(ByVal text As String) As Object
    End Interface

    ''' <summary>
    ''' Common base of the cell types: draws the formatted value as text and edits it in a text box.
    ''' </summary>
    Public MustInherit Class BaseCellType
        Implements ICellType, IRenderer, ICloneable

        ''' <summary>The editor control while a cell of this type is being edited.</summary>
        Friend ActiveEditor As Control

        Public Overridable Function Format(ByVal value As Object) As String Implements ICellType.Format
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            Return Convert.ToString(value, CultureInfo.CurrentCulture)
        End Function

        Public Overridable Function Parse(ByVal text As String) As Object Implements ICellType.Parse
            If String.IsNullOrEmpty(text) Then Return Nothing
            Return text
        End Function

        Public Overridable Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function

        ''' <summary>True when the user can type into cells of this type.</summary>
        Friend Overridable ReadOnly Property IsTextEditor As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>True when a click on the cell changes it at once (button, check box, option).</summary>
        Friend Overridable ReadOnly Property IsClickCell As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>Alignment used when the style says General.</summary>
        Friend Overridable Function GeneralAlignment(ByVal value As Object) As CellHorizontalAlignment
            If value IsNot Nothing AndAlso (TypeOf value Is Double OrElse TypeOf value Is Integer OrElse TypeOf value Is Decimal OrElse TypeOf value Is Single OrElse TypeOf value Is Long OrElse TypeOf value Is Short) Then
                Return CellHorizontalAlignment.Right
            End If
            Return CellHorizontalAlignment.Left
        End Function

        ''' <summary>Makes the in-cell editor for a value.</summary>
        Friend Overridable Function CreateEditor(ByVal value As Object, ByVal style As StyleInfo) As Control
            Dim tb As New TextBox()
            tb.BorderStyle = BorderStyle.None
            tb.Text = EditText(value)
            tb.Font = style.Font
            tb.BackColor = If(style.BackColor.IsEmpty, SystemColors.Window, style.BackColor)
            tb.ForeColor = If(style.ForeColor.IsEmpty, SystemColors.WindowText, style.ForeColor)
            Dim maxLen As Integer = EditorMaxLength()
            If maxLen > 0 Then tb.MaxLength = maxLen
            tb.Multiline = EditorMultiline()
            Return tb
        End Function

        Friend Overridable Function EditText(ByVal value As Object) As String
            Return Format(value)
        End Function

        Friend Overridable Function EditorMaxLength() As Integer
            Return 0
        End Function

        Friend Overridable Function EditorMultiline() As Boolean
            Return False
        End Function

        ''' <summary>Reads the value out of the editor made by CreateEditor.</summary>
        Friend Overridable Function ValueFromEditor(ByVal editor As Control) As Object
            Return Parse(editor.Text)
        End Function

        ''' <summary>False when the editor's text may not be committed.</summary>
        Friend Overridable Function IsValidText(ByVal text As String) As Boolean
            Return True
        End Function

        ''' <summary>The value after a click on the cell (click cells only).</summary>
        Friend Overridable Function ClickValue(ByVal value As Object, ByVal cellRect As Rectangle, ByVal pt As Point) As Object
            Return value
        End Function

        ''' <summary>Draws the cell.</summary>
        Public Overridable Sub PaintCell(ByVal g As Graphics, ByVal r As Rectangle, ByVal appearance As StyleInfo, ByVal value As Object, ByVal isSelected As Boolean, ByVal isLocked As Boolean, ByVal zoomFactor As Single) Implements IRenderer.PaintCell
            ' zoomFactor is ignored in this stub, so text is drawn in the style's font at its
            ' normal size whatever the zoom, unlike FarPoint Spread, which scales cell drawing by
            ' the sheet's zoom factor.
            DrawText(g, r, appearance, Format(value), GeneralAlignment(value), 0, False)
        End Sub

        Friend Shared Sub DrawText(ByVal g As Graphics, ByVal r As Rectangle, ByVal appearance As StyleInfo, ByVal text As String, ByVal generalAlign As CellHorizontalAlignment, ByVal angle As Integer, ByVal wordWrap As Boolean)
            If String.IsNullOrEmpty(text) Then Return
            Dim pad As Inset = If(appearance.IsSet("CellPadding"), appearance.CellPadding, Nothing)
            Dim rr As New Rectangle(r.X + 1, r.Y, r.Width - 2, r.Height)
            If pad IsNot Nothing Then rr = New Rectangle(rr.X + pad.Left, rr.Y + pad.Top, rr.Width - pad.Left - pad.Right, rr.Height - pad.Top - pad.Bottom)
            If rr.Width <= 0 OrElse rr.Height <= 0 Then Return
            Dim ha As CellHorizontalAlignment = appearance.HorizontalAlignment
            If ha = CellHorizontalAlignment.General Then ha = generalAlign
            Using sf As New StringFormat()
                sf.Alignment = If(ha = CellHorizontalAlignment.Center, StringAlignment.Center, If(ha = CellHorizontalAlignment.Right, StringAlignment.Far, StringAlignment.Near))
                Select Case appearance.VerticalAlignment
                    Case CellVerticalAlignment.Top : sf.LineAlignment = StringAlignment.Near
                    Case CellVerticalAlignment.Bottom : sf.LineAlignment = StringAlignment.Far
                    Case Else : sf.LineAlignment = StringAlignment.Center
                End Select
                If Not wordWrap AndAlso Not text.Contains(vbLf) Then sf.FormatFlags = StringFormatFlags.NoWrap
                sf.Trimming = StringTrimming.None
                Dim fc As Color = If(appearance.ForeColor.IsEmpty, SystemColors.WindowText, appearance.ForeColor)
                Dim f As Font = If(appearance.Font, Control.DefaultFont)
                Using br As New SolidBrush(fc)
                    Dim st = g.Save()
                    g.SetClip(r, Drawing2D.CombineMode.Intersect)
                    If angle <> 0 Then
                        ' rotated text: turn round the centre and swap the box's sides
                        Dim cx As Single = rr.X + rr.Width / 2.0F
                        Dim cy As Single = rr.Y + rr.Height / 2.0F
                        g.TranslateTransform(cx, cy)
                        g.RotateTransform(-angle)
                        Dim swap As Boolean = (Math.Abs(angle) Mod 180) = 90
                        Dim w As Single = If(swap, rr.Height, rr.Width)
                        Dim h As Single = If(swap, rr.Width, rr.Height)
                        g.DrawString(text, f, br, New RectangleF(-w / 2, -h / 2, w, h), sf)
                    Else
                        g.DrawString(text, f, br, rr, sf)
                    End If
                    g.Restore(st)
                End Using
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' Shows the value as it is; numbers are right aligned.
    ''' </summary>
    Public Class GeneralCellType
        Inherits BaseCellType

        Friend Shared ReadOnly [Shared] As New GeneralCellType()

        ''' <summary>.NET format string applied to numbers and dates.</summary>
        Public Property FormatString As String
        ''' <summary>Number format used to show and parse numbers.</summary>
        Public Property NumberFormat As NumberFormatInfo

        Public Sub New()
        End Sub

        Public Overrides Function Format(ByVal value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            Dim nf As IFormatProvider = If(CType(NumberFormat, IFormatProvider), CultureInfo.CurrentCulture)
            If Not String.IsNullOrEmpty(FormatString) AndAlso TypeOf value Is IFormattable Then
                Return DirectCast(value, IFormattable).ToString(FormatString, nf)
            End If
            If TypeOf value Is Boolean Then Return If(CBool(value), "True", "False")
            Return Convert.ToString(value, nf)
        End Function

        Public Overrides Function Parse(ByVal text As String) As Object
            If String.IsNullOrEmpty(text) Then Return Nothing
            ' the text is kept as typed, so it reads back the same
            Return text
        End Function
    End Class

    ''' <summary>
    ''' Settings shared by the cell types edited in a text box.
    ''' </summary>
    Public MustInherit Class EditBaseCellType
        Inherits BaseCellType

        ''' <summary>Which arrow keys leave the cell while editing.</summary>
        Public Property AllowArrowKeysMoveActiveCell As FlagArrowKeys = FlagArrowKeys.Up Or FlagArrowKeys.Down
        ''' <summary>False keeps the drop-down sub-editor (calculator, calendar) closed.</summary>
        Public Property EnableSubEditor As Boolean = True
        ''' <summary>Where the caret goes when editing starts.</summary>
        Public Property FocusPosition As EditorFocusCursorPosition = EditorFocusCursorPosition.Inherit
        ''' <summary>True shows the value without letting it be changed.</summary>
        Public Property [ReadOnly] As Boolean
        ''' <summary>True shows the value only, without an editor.</summary>
        Public Property [Static] As Boolean
        ''' <summary>Direction the text is drawn in.</summary>
        Public Property TextOrientation As FarPoint.Win.TextOrientation = FarPoint.Win.TextOrientation.TextHorizontal
        ''' <summary>Angle (degrees) for TextRotateCustom.</summary>
        Public Property TextRotationAngle As Integer

        Friend Overrides ReadOnly Property IsTextEditor As Boolean
            Get
                Return Not [ReadOnly] AndAlso Not [Static]
            End Get
        End Property

        Friend Function TextAngle() As Integer
            Select Case TextOrientation
                Case FarPoint.Win.TextOrientation.TextRotateCustom
                    Return TextRotationAngle
                Case FarPoint.Win.TextOrientation.TextRotateLeft, FarPoint.Win.TextOrientation.TextVertical, FarPoint.Win.TextOrientation.Up
                    Return 90
                Case FarPoint.Win.TextOrientation.TextVerticalFlipped, FarPoint.Win.TextOrientation.TextTopDown, FarPoint.Win.TextOrientation.TextTopDownRTL
                    Return -90
                Case Else
                    Return TextRotationAngle
            End Select
        End Function

        Friend Overridable ReadOnly Property Wraps As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides Sub PaintCell(ByVal g As Graphics, ByVal r As Rectangle, ByVal appearance As StyleInfo, ByVal value As Object, ByVal isSelected As Boolean, ByVal isLocked As Boolean, ByVal zoomFactor As Single)
            DrawText(g, r, appearance, Format(value), GeneralAlignment(value), TextAngle(), Wraps)
        End Sub
    End Class

    ''' <summary>
    ''' Plain text.
    ''' </summary>
    Public Class TextCellType
        Inherits EditBaseCellType

        Public Property MaxLength As Integer = 255
        Public Property Multiline As Boolean
        Public Property ShrinkToFit As Boolean
        Public Property WordWrap As Boolean

        Public Sub New()
        End Sub

        ''' <summary>A copy of another text cell type.</summary>
        Public Sub New(ByVal source As TextCellType)
            If source Is Nothing Then Return
            AllowArrowKeysMoveActiveCell = source.AllowArrowKeysMoveActiveCell
            EnableSubEditor = source.EnableSubEditor
            FocusPosition = source.FocusPosition
            [ReadOnly] = source.ReadOnly
            [Static] = source.Static
            TextOrientation = source.TextOrientation
            TextRotationAngle = source.TextRotationAngle
            MaxLength = source.MaxLength
            Multiline = source.Multiline
            ShrinkToFit = source.ShrinkToFit
            WordWrap = source.WordWrap
        End Sub

        Friend Overrides ReadOnly Property Wraps As Boolean
            Get
                Return WordWrap OrElse Multiline
            End Get
        End Property

        Friend Overrides Function GeneralAlignment(ByVal value As Object) As CellHorizontalAlignment
            Return CellHorizontalAlignment.Left
        End Function

        Friend Overrides Function EditorMaxLength() As Integer
            Return MaxLength
        End Function

        Friend Overrides Function EditorMultiline() As Boolean
            Return Multiline
        End Function

        Public Overrides Function Parse(ByVal text As String) As Object
            If text Is Nothing Then Return Nothing
            Return text
        End Function
    End Class

    ''' <summary>
    ''' Text that must match a regular expression.
    ''' </summary>
    Public Class RegularExpressionCellType
        Inherits EditBaseCellType

        Public Property RegularExpression As String

        Public Sub New()
        End Sub

        Friend Overrides Function GeneralAlignment(ByVal value As Object) As CellHorizontalAlignment
            Return CellHorizontalAlignment.Left
        End Function

        Friend Overrides Function IsValidText(ByVal text As String) As Boolean
            If String.IsNullOrEmpty(RegularExpression) OrElse String.IsNullOrEmpty(text) Then Return True
            Return Regex.IsMatch(text, "^(?:" & RegularExpression & ")$")
        End Function
    End Class

    ''' <summary>
    ''' A number with a fixed count of decimals, kept between a minimum and a maximum.
    ''' </summary>
    Public Class NumberCellType
        Inherits EditBaseCellType

        Public Property AcceptsArrowKeys As FarPoint.Win.SuperEdit.AcceptsArrowKeys
        Public Property DecimalPlaces As Integer = 2
        Public Property FractionCustomFormat As String
        Public Property MaximumValue As Double = 99999999999999.0
        Public Property MinimumValue As Double = -99999999999999.0
        Public Property NegativeFormat As NegativeFormat = NegativeFormat.Minus
        Public Property SpinButton As Boolean
        Public Property SpinDecimalIncrement As Double = 0.1

        Public Sub New()
        End Sub

        ''' <summary>The number in the editor while a cell of this type is edited, else Nothing.</summary>
        Public Function GetEditorValue() As Object
            If ActiveEditor Is Nothing Then Return Nothing
            Return ValueFromEditor(ActiveEditor)
        End Function

        Friend Overrides Function GeneralAlignment(ByVal value As Object) As CellHorizontalAlignment
            Return CellHorizontalAlignment.Right
        End Function

        Private Function ToNumber(ByVal value As Object, ByRef d As Double) As Boolean
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return False
            If TypeOf value Is String Then
                Return Double.TryParse(DirectCast(value, String), NumberStyles.Float, CultureInfo.CurrentCulture, d) OrElse
                       Double.TryParse(DirectCast(value, String), NumberStyles.Float, CultureInfo.InvariantCulture, d)
            End If
            Try
                d = Convert.ToDouble(value, CultureInfo.CurrentCulture)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Overrides Function Format(ByVal value As Object) As String
            Dim d As Double
            If Not ToNumber(value, d) Then Return If(value Is Nothing OrElse TypeOf value Is DBNull, "", value.ToString())
            Dim s As String = Math.Abs(d).ToString("F" & Math.Max(0, DecimalPlaces).ToString(), CultureInfo.CurrentCulture)
            If d < 0 AndAlso Math.Round(Math.Abs(d), Math.Max(0, Math.Min(15, DecimalPlaces))) <> 0 Then
                s = If(NegativeFormat = NegativeFormat.Parentheses, "(" & s & ")", "-" & s)
            End If
            Return s
        End Function

        Friend Overrides Function EditText(ByVal value As Object) As String
            Return Format(value)
        End Function

        Public Overrides Function Parse(ByVal text As String) As Object
            If String.IsNullOrEmpty(text) Then Return Nothing
            Dim t As String = text.Trim()
            Dim neg As Boolean = t.StartsWith("(") AndAlso t.EndsWith(")")
            If neg Then t = t.Substring(1, t.Length - 2)
            Dim d As Double
            If Not ToNumber(t, d) Then Return Nothing
            If neg Then d = -d
            d = Math.Round(d, Math.Max(0, Math.Min(15, DecimalPlaces)), MidpointRounding.AwayFromZero)
            If d > MaximumValue Then d = MaximumValue
            If d < MinimumValue Then d = MinimumValue
            Return d
        End Function

        Friend Overrides Function IsValidText(ByVal text As String) As Boolean
            If String.IsNullOrEmpty(text) Then Return True
            Dim d As Double
            Return ToNumber(text.Trim().Trim("("c, ")"c), d)
        End Function

        Friend Overrides Function CreateEditor(ByVal value As Object, ByVal style As StyleInfo) As Control
            Dim tb = DirectCast(MyBase.CreateEditor(value, style), TextBox)
            tb.TextAlign = HorizontalAlignment.Right
            AddHandler tb.KeyPress, Sub(s, e)
                                        ' numbers only: digits, sign, decimal point, control keys
                                        If Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) Then Return
                                        If e.KeyChar = "-"c AndAlso MinimumValue < 0 Then Return
                                        If (e.KeyChar = "."c OrElse e.KeyChar = ","c) AndAlso DecimalPlaces > 0 Then Return
                                        e.Handled = True
                                    End Sub
            Return tb
        End Function
    End Class

    ''' <summary>
    ''' A date and time.
    ''' </summary>
    Public Class DateTimeCellType
        Inherits EditBaseCellType

        Public Sub New()
        End Sub

        Public Overrides Function Parse(ByVal text As String) As Object
            If String.IsNullOrEmpty(text) Then Return Nothing
            Dim d As DateTime
            If DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return d
            Return Nothing
        End Function

        Friend Overrides Function IsValidText(ByVal text As String) As Boolean
            Dim d As DateTime
            Return String.IsNullOrEmpty(text) OrElse DateTime.TryParse(text, d)
        End Function
    End Class

    ''' <summary>
    ''' A drop-down list. The value is the item's index (EditorValue.Index), its text (String) or
    ''' its ItemData entry (ItemData).
    ''' </summary>
    Public Class ComboBoxCellType
        Inherits BaseCellType

        Public Property AllowArrowKeysMoveActiveCell As FlagArrowKeys = FlagArrowKeys.Left Or FlagArrowKeys.Right
        Public Property ButtonAlign As FarPoint.Win.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ''' <summary>True lets the user type text that is not in the list.</summary>
        Public Property Editable As Boolean
        ''' <summary>What the cell value holds.</summary>
        Public Property EditorValue As EditorValue = EditorValue.Index
        ''' <summary>The value stored for each item when EditorValue is ItemData.</summary>
        Public Property ItemData As String()
        ''' <summary>The texts of the list.</summary>
        Public Property Items As String()
        ''' <summary>Items shown at once in the drop-down.</summary>
        Public Property MaxDrop As Integer = 8

        Public Sub New()
        End Sub

        Friend Function IndexOfValue(ByVal value As Object) As Integer
            If value Is Nothing OrElse TypeOf value Is DBNull OrElse Items Is Nothing Then Return -1
            Select Case EditorValue
                Case EditorValue.Index
                    Dim i As Integer
                    If TypeOf value Is String Then
                        If Not Integer.TryParse(DirectCast(value, String), i) Then Return Array.IndexOf(Items, value)
                    Else
                        Try
                            i = Convert.ToInt32(value)
                        Catch ex As Exception
                            Return -1
                        End Try
                    End If
                    Return If(i >= 0 AndAlso i < Items.Length, i, -1)
                Case EditorValue.ItemData
                    If ItemData Is Nothing Then Return -1
                    Dim s As String = Convert.ToString(value, CultureInfo.InvariantCulture)
                    Return Array.IndexOf(ItemData, s)
                Case Else
                    Return Array.IndexOf(Items, Convert.ToString(value))
            End Select
        End Function

        Friend Function ValueOfIndex(ByVal index As Integer) As Object
            If Items Is Nothing OrElse index < 0 OrElse index >= Items.Length Then Return Nothing
            Select Case EditorValue
                Case EditorValue.Index
                    Return index
                Case EditorValue.ItemData
                    If ItemData Is Nothing OrElse index >= ItemData.Length Then Return Nothing
                    Return ItemData(index)
                Case Else
                    Return Items(index)
            End Select
        End Function

        Public Overrides Function Format(ByVal value As Object) As String
            Dim i As Integer = IndexOfValue(value)
            If i >= 0 Then Return Items(i)
            If EditorValue = EditorValue.String AndAlso value IsNot Nothing Then Return value.ToString()
            Return ""
        End Function

        Public Overrides Function Parse(ByVal text As String) As Object
            If Items Is Nothing Then Return If(EditorValue = EditorValue.String, text, Nothing)
            Dim i As Integer = Array.IndexOf(Items, text)
            If i < 0 Then Return If(EditorValue = EditorValue.String AndAlso Editable, text, Nothing)
            Return ValueOfIndex(i)
        End Function

        Friend Overrides Function GeneralAlignment(ByVal value As Object) As CellHorizontalAlignment
            Return CellHorizontalAlignment.Left
        End Function

        Friend Overrides Function CreateEditor(ByVal value As Object, ByVal style As StyleInfo) As Control
            Dim cb As New ComboBox()
            cb.DropDownStyle = If(Editable, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
            cb.Font = style.Font
            cb.MaxDropDownItems = Math.Max(1, MaxDrop)
            If Items IsNot Nothing Then cb.Items.AddRange(Items)
            cb.IntegralHeight = False
            Dim i As Integer = IndexOfValue(value)
            If i >= 0 AndAlso i < cb.Items.Count Then
                cb.SelectedIndex = i
            ElseIf Editable AndAlso value IsNot Nothing Then
                cb.Text = value.ToString()
            End If
            Return cb
        End Function

        Friend Overrides Function ValueFromEditor(ByVal editor As Control) As Object
            Dim cb = DirectCast(editor, ComboBox)
            If cb.SelectedIndex >= 0 Then Return ValueOfIndex(cb.SelectedIndex)
            Return Parse(cb.Text)
        End Function

        Public Overrides Sub PaintCell(ByVal g As Graphics, ByVal r As Rectangle, ByVal appearance As StyleInfo, ByVal value As Object, ByVal isSelected As Boolean, ByVal isLocked As Boolean, ByVal zoomFactor As Single)
            Dim bw As Integer = Math.Min(16, r.Width \ 3)
            Dim textRect As New Rectangle(r.X, r.Y, r.Width - bw, r.Height)
            DrawText(g, textRect, appearance, Format(value), CellHorizontalAlignment.Left, 0, False)
            If bw > 4 AndAlso r.Height > 4 Then
                Dim br As New Rectangle(r.Right - bw - 1, r.Y + 1, bw, r.Height - 2)
                ControlPaint.DrawComboButton(g, br, If(isLocked, ButtonState.Inactive, ButtonState.Normal))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A check box; the value is 1 (checked) or 0, or a Boolean.
    ''' </summary>
    Public Class CheckBoxCellType
        Inherits BaseCellType

        ''' <summary>Text beside the box.</summary>
        Public Property Caption As String
        Public Property TextTrue As String
        Public Property TextFalse As String

        Public Sub New()
        End Sub

        Friend Shared Function IsChecked(ByVal value As Object) As Boolean
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return False
            If TypeOf value Is Boolean Then Return CBool(value)
            If TypeOf value Is String Then
                Dim s As String = DirectCast(value, String).Trim()
                Dim d As Double
                If Double.TryParse(s, d) Then Return d <> 0
                Return String.Equals(s, "True", StringComparison.OrdinalIgnoreCase)
            End If
            Try
                Return Convert.ToDouble(value) <> 0
            Catch ex As Exception
                Return False
            End Try
        End Function

        Friend Overrides ReadOnly Property IsTextEditor As Boolean
            Get
                Return False
            End Get
        End Property

        Friend Overrides ReadOnly Property IsClickCell As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overrides Function ClickValue(ByVal value As Object, ByVal cellRect As Rectangle, ByVal pt As Point) As Object
            ' the value becomes True / False (forms compare it with True and with 0)
            Return Not IsChecked(value)
        End Function

        Public Overrides Function Format(ByVal value As Object) As String
            Dim c As Boolean = IsChecked(value)
            If c AndAlso TextTrue IsNot Nothing Then Return TextTrue
            If Not c AndAlso TextFalse IsNot Nothing Then Return TextFalse
            Return If(c, "True", "False")
        End Function

        Public Overrides Function Parse(ByVal text As String) As Object
            If String.IsNullOrEmpty(text) Then Return Nothing
            If TextTrue IsNot Nothing AndAlso text = TextTrue Then Return True
            If TextFalse IsNot Nothing AndAlso text = TextFalse Then Return False
            Return IsChecked(text)
        End Function

        Public Overrides Sub PaintCell(ByVal g As Graphics, ByVal r As Rectangle, ByVal appearance As StyleInfo, ByVal value As Object, ByVal isSelected As Boolean, ByVal isLocked As Boolean, ByVal zoomFactor As Single)
            Dim c As Boolean = IsChecked(value)
            Dim caption As String = Me.Caption
            If c AndAlso TextTrue IsNot Nothing Then caption = TextTrue
            If Not c AndAlso TextFalse IsNot Nothing Then caption = TextFalse
            Dim size As Integer = Math.Min(13, Math.Min(r.Width, r.Height) - 2)
            If size < 4 Then Return
            Dim x As Integer
            If String.IsNullOrEmpty(caption) AndAlso appearance.HorizontalAlignment <> CellHorizontalAlignment.Left AndAlso appearance.HorizontalAlignment <> CellHorizontalAlignment.Right Then
                x = r.X + (r.Width - size) \ 2
            ElseIf appearance.HorizontalAlignment = CellHorizontalAlignment.Right AndAlso String.IsNullOrEmpty(caption) Then
                x = r.Right - size - 2
            Else
                x = r.X + 2
            End If
            Dim box As New Rectangle(x, r.Y + (r.Height - size) \ 2, size, size)
            ControlPaint.DrawCheckBox(g, box, If(c, ButtonState.Checked, ButtonState.Normal) Or If(isLocked, ButtonState.Inactive, ButtonState.Normal) Or ButtonState.Flat)
            If Not String.IsNullOrEmpty(caption) Then
                Dim tr As New Rectangle(box.Right + 2, r.Y, r.Right - box.Right - 2, r.Height)
                DrawText(g, tr, appearance, caption, CellHorizontalAlignment.Left, 0, False)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A push button; a click raises FpSpread.ButtonClicked.
    ''' </summary>
    Public Class ButtonCellType
        Inherits BaseCellType

        ''' <summary>Caption of the button.</summary>
        Public Property Text As String
        Public Property ButtonColor As Color = SystemColors.Control
        Public Property ButtonColor2 As Color = SystemColors.ButtonFace

        Public Sub New()
        End Sub

        Friend Overrides ReadOnly Property IsTextEditor As Boolean
            Get
                Return False
            End Get
        End Property

        Friend Overrides ReadOnly Property IsClickCell As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overrides Function ClickValue(ByVal value As Object, ByVal cellRect As Rectangle, ByVal pt As Point) As Object
            ' a push button reads 1 while pressed; the click is over once the event is raised
            Return value
        End Function

        Public Overrides Sub PaintCell(ByVal g As Graphics, ByVal r As Rectangle, ByVal appearance As StyleInfo, ByVal value As Object, ByVal isSelected As Boolean, ByVal isLocked As Boolean, ByVal zoomFactor As Single)
            Dim br As New Rectangle(r.X + 1, r.Y + 1, r.Width - 2, r.Height - 2)
            If br.Width <= 2 OrElse br.Height <= 2 Then Return
            Using b As New SolidBrush(ButtonColor2)
                g.FillRectangle(b, br)
            End Using
            ControlPaint.DrawBorder3D(g, br, If(CheckBoxCellType.IsChecked(value), Border3DStyle.Sunken, Border3DStyle.Raised))
            Dim st As New StyleInfo(appearance)
            st.HorizontalAlignment = CellHorizontalAlignment.Center
            st.VerticalAlignment = CellVerticalAlignment.Center
            If isLocked Then st.ForeColor = SystemColors.GrayText
            DrawText(g, br, st, Text, CellHorizontalAlignment.Center, 0, False)
        End Sub
    End Class

    ''' <summary>
    ''' A row of option buttons; the value is the chosen option's index (or ItemData / text).
    ''' </summary>
    Public Class MultiOptionCellType
        Inherits BaseCellType

        Public Property EditorValue As EditorValue = EditorValue.Index
        Public Property ItemData As String()
        Public Property Items As String()
        Public Property Orientation As FarPoint.Win.RadioOrientation = FarPoint.Win.RadioOrientation.Vertical

        Public Sub New()
        End Sub

        Friend Overrides ReadOnly Property IsTextEditor As Boolean
            Get
                Return False
            End Get
        End Property

        Friend Overrides ReadOnly Property IsClickCell As Boolean
            Get
                Return True
            End Get
        End Property

        Private Function Helper() As ComboBoxCellType
            Return New ComboBoxCellType() With {.Items = Items, .ItemData = ItemData, .EditorValue = EditorValue}
        End Function

        Public Overrides Function Format(ByVal value As Object) As String
            Return Helper().Format(value)
        End Function

        Public Overrides Function Parse(ByVal text As String) As Object
            Return Helper().Parse(text)
        End Function

        Private Function OptionRect(ByVal r As Rectangle, ByVal i As Integer) As Rectangle
            Dim n As Integer = Math.Max(1, If(Items Is Nothing, 1, Items.Length))
            If Orientation = FarPoint.Win.RadioOrientation.Horizontal Then
                Dim w As Integer = r.Width \ n
                Return New Rectangle(r.X + i * w, r.Y, w, r.Height)
            End If
            Dim h As Integer = r.Height \ n
            Return New Rectangle(r.X, r.Y + i * h, r.Width, h)
        End Function

        Friend Overrides Function ClickValue(ByVal value As Object, ByVal cellRect As Rectangle, ByVal pt As Point) As Object
            If Items Is Nothing Then Return value
            For i As Integer = 0 To Items.Length - 1
                If OptionRect(cellRect, i).Contains(pt) Then Return Helper().ValueOfIndex(i)
            Next
            Return value
        End Function

        Public Overrides Sub PaintCell(ByVal g As Graphics, ByVal r As Rectangle, ByVal appearance As StyleInfo, ByVal value As Object, ByVal isSelected As Boolean, ByVal isLocked As Boolean, ByVal zoomFactor As Single)
            If Items Is Nothing Then Return
            Dim sel As Integer = Helper().IndexOfValue(value)
            For i As Integer = 0 To Items.Length - 1
                Dim orr = OptionRect(r, i)
                Dim size As Integer = Math.Min(12, Math.Min(orr.Width, orr.Height) - 2)
                If size < 4 Then Continue For
                Dim box As New Rectangle(orr.X + 2, orr.Y + (orr.Height - size) \ 2, size, size)
                ControlPaint.DrawRadioButton(g, box, If(i = sel, ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                DrawText(g, New Rectangle(box.Right + 2, orr.Y, orr.Right - box.Right - 2, orr.Height), appearance, Items(i), CellHorizontalAlignment.Left, 0, False)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Shows an Image value.
    ''' </summary>
    Public Class ImageCellType
        Inherits BaseCellType

        Public Property Style As FarPoint.Win.RenderStyle = FarPoint.Win.RenderStyle.Normal
        Public Property TransparencyColor As Color = Color.Empty
        Public Property TransparencyTolerance As Integer

        Public Sub New()
        End Sub

        Friend Overrides ReadOnly Property IsTextEditor As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides Function Format(ByVal value As Object) As String
            If TypeOf value Is Image Then Return ""
            Return MyBase.Format(value)
        End Function

        Public Overrides Sub PaintCell(ByVal g As Graphics, ByVal r As Rectangle, ByVal appearance As StyleInfo, ByVal value As Object, ByVal isSelected As Boolean, ByVal isLocked As Boolean, ByVal zoomFactor As Single)
            Dim img = TryCast(value, Image)
            If img Is Nothing Then
                MyBase.PaintCell(g, r, appearance, value, isSelected, isLocked, zoomFactor)
                Return
            End If
            Dim dest As Rectangle = r
            If Style <> FarPoint.Win.RenderStyle.Stretch Then
                dest = New Rectangle(r.X + (r.Width - img.Width) \ 2, r.Y + (r.Height - img.Height) \ 2, img.Width, img.Height)
            End If
            If TransparencyColor.IsEmpty Then
                g.DrawImage(img, dest)
            Else
                Using ia As New Imaging.ImageAttributes()
                    Dim tol As Integer = Math.Max(0, Math.Min(255, TransparencyTolerance))
                    Dim lo = Color.FromArgb(Math.Max(0, TransparencyColor.R - tol), Math.Max(0, TransparencyColor.G - tol), Math.Max(0, TransparencyColor.B - tol))
                    Dim hi = Color.FromArgb(Math.Min(255, TransparencyColor.R + tol), Math.Min(255, TransparencyColor.G + tol), Math.Min(255, TransparencyColor.B + tol))
                    ia.SetColorKey(lo, hi)
                    g.DrawImage(img, dest, 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)
                End Using
            End If
        End Sub
    End Class

End Namespace
