' Stands in for Microsoft.VisualBasic.Compatibility.VB6.Support (the VB6 compatibility library):
' the members the program and VeldaNix call, handing on to the VB runtime and WinForms.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Module Support
        ' VB6 Format: in a date style "m"/"mm" not after an hour means the month, as "M"/"MM" does in .NET.
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            If TypeOf Expression Is Date Then Style = System.Text.RegularExpressions.Regex.Replace(Style, "(?<![hH]\W?)m+", Function(m) m.Value.ToUpper())
            Return Strings.Format(Expression, Style)
        End Function

        Public Function CopyArray(ByVal Src As Array) As Array
            If Src Is Nothing Then Return Nothing
            Return CType(Src.Clone(), Array)
        End Function

        Public Enum FormShowConstants
            Modeless = 0
            Modal = 1
        End Enum

        ' Twips are 1/1440 inch; the screen's resolution gives the pixels per inch. It is read on the
        ' first conversion, so Format and the other members work without a display.
        Private ReadOnly mDpi As New Lazy(Of System.Drawing.SizeF)(AddressOf ScreenDpi)

        Private Function ScreenDpi() As System.Drawing.SizeF
            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromHwnd(IntPtr.Zero)
                Return New System.Drawing.SizeF(g.DpiX, g.DpiY)
            End Using
        End Function

        Private Function TwipsPerPixelX() As Single
            Return 1440 / mDpi.Value.Width
        End Function

        Private Function TwipsPerPixelY() As Single
            Return 1440 / mDpi.Value.Height
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            Return X * TwipsPerPixelX()
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Double
            Return Y * TwipsPerPixelY()
        End Function

        Public Function TwipsToPixelsX(ByVal X As Double) As Double
            Return X / TwipsPerPixelX()
        End Function

        Public Function TwipsToPixelsY(ByVal Y As Double) As Double
            Return Y / TwipsPerPixelY()
        End Function

        Private Function FontChangeStyle(ByVal CurrentFont As System.Drawing.Font, ByVal Style As System.Drawing.FontStyle, ByVal Value As Boolean) As System.Drawing.Font
            If Value Then
                Return New System.Drawing.Font(CurrentFont, CurrentFont.Style Or Style)
            End If
            Return New System.Drawing.Font(CurrentFont, CurrentFont.Style And Not Style)
        End Function

        Public Function FontChangeBold(ByVal CurrentFont As System.Drawing.Font, ByVal Bold As Boolean) As System.Drawing.Font
            Return FontChangeStyle(CurrentFont, System.Drawing.FontStyle.Bold, Bold)
        End Function

        Public Function FontChangeItalic(ByVal CurrentFont As System.Drawing.Font, ByVal Italic As Boolean) As System.Drawing.Font
            Return FontChangeStyle(CurrentFont, System.Drawing.FontStyle.Italic, Italic)
        End Function

        Public Function FontChangeStrikeout(ByVal CurrentFont As System.Drawing.Font, ByVal Strikeout As Boolean) As System.Drawing.Font
            Return FontChangeStyle(CurrentFont, System.Drawing.FontStyle.Strikeout, Strikeout)
        End Function

        Public Function FontChangeUnderline(ByVal CurrentFont As System.Drawing.Font, ByVal Underline As Boolean) As System.Drawing.Font
            Return FontChangeStyle(CurrentFont, System.Drawing.FontStyle.Underline, Underline)
        End Function

        Public Function FontChangeName(ByVal CurrentFont As System.Drawing.Font, ByVal Name As String) As System.Drawing.Font
            Return New System.Drawing.Font(Name, CurrentFont.Size, CurrentFont.Style, CurrentFont.Unit, CurrentFont.GdiCharSet)
        End Function

        Public Function FontChangeSize(ByVal CurrentFont As System.Drawing.Font, ByVal Size As Single) As System.Drawing.Font
            Return New System.Drawing.Font(CurrentFont.FontFamily, Size, CurrentFont.Style, CurrentFont.Unit, CurrentFont.GdiCharSet)
        End Function

        ' A list or combo box item that carries VB6 ItemData: it shows as its text.
        Private Class ListBoxItem
            Public ItemString As String
            Public ItemData As Integer

            Public Overrides Function ToString() As String
                Return ItemString
            End Function
        End Class

        Private Function ListItems(ByVal List As System.Windows.Forms.Control) As System.Collections.IList
            If TypeOf List Is System.Windows.Forms.ComboBox Then Return CType(List, System.Windows.Forms.ComboBox).Items
            Return CType(List, System.Windows.Forms.ListBox).Items
        End Function

        Public Sub SetItemData(ByVal List As System.Windows.Forms.Control, ByVal Index As Integer, ByVal ItemData As Integer)
            Dim items As System.Collections.IList = ListItems(List)
            Dim item As ListBoxItem = TryCast(items(Index), ListBoxItem)
            If item Is Nothing Then
                items(Index) = New ListBoxItem With {.ItemString = GetItemString(List, Index), .ItemData = ItemData}
            Else
                item.ItemData = ItemData
            End If
        End Sub

        Public Function GetItemData(ByVal List As System.Windows.Forms.Control, ByVal Index As Integer) As Integer
            Dim item As ListBoxItem = TryCast(ListItems(List)(Index), ListBoxItem)
            If item Is Nothing Then Return 0
            Return item.ItemData
        End Function

        Public Function GetItemString(ByVal List As System.Windows.Forms.Control, ByVal Index As Integer) As String
            Return CType(List, System.Windows.Forms.ListControl).GetItemText(ListItems(List)(Index))
        End Function

        ' Makes the button its form's default (Enter) button, or stops it being so.
        Public Sub SetDefault(ByVal Button As System.Windows.Forms.IButtonControl, ByVal [Default] As Boolean)
            Dim form As System.Windows.Forms.Form = CType(Button, System.Windows.Forms.Control).FindForm()
            If [Default] Then
                form.AcceptButton = Button
            ElseIf form.AcceptButton Is Button Then
                form.AcceptButton = Nothing
            End If
        End Sub
    End Module

    ' A VB6 fixed-length string (String * n): the value is always n characters, cut or padded with spaces.
    Public Class FixedLengthString
        Private ReadOnly mLength As Integer
        Private mValue As String

        Public Sub New(ByVal MaxChars As Integer)
            mLength = MaxChars
            mValue = New String(" "c, MaxChars)
        End Sub

        Public Property Value() As String
            Get
                Return mValue
            End Get
            Set(ByVal value As String)
                mValue = Left(value & New String(" "c, mLength), mLength)
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return mValue
        End Function
    End Class
End Namespace
