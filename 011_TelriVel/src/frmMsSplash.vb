Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmMsSplash
	Inherits System.Windows.Forms.Form

    Private mblnIsInitializingForm As Boolean = True
    Private mblnLoadAsHelpAbout As Boolean

	Public Sub Display(ByVal pblnLoadAsHelpAbout As Boolean)

        mblnLoadAsHelpAbout = pblnLoadAsHelpAbout

        If mblnLoadAsHelpAbout = True Then
            Timer1.Enabled = False
        Else
            Timer1.Enabled = True
            ' The splash closes after 2000 ms; in About mode the timer stays off, so it waits for
            ' a click.
            Timer1.Interval = 2000
        End If
		
        FixTransparentPortionOfGraphic()
        InitializeRichtextbox()

		If mblnLoadAsHelpAbout = True Then
			' ShowDialog returns only after a click closes the box; Show returns at once and the
			' timer closes the splash.
			Me.ShowDialog()
		Else
			Me.Show()
		End If

		Me.BringToFront()

	End Sub

	Private Sub CloseSplash()
		Me.Close()
		Me.Dispose()
	End Sub

	Private Sub frmMsSplash_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' In About mode, Display has already drawn everything before ShowDialog raises Load.
		If mblnLoadAsHelpAbout = True Then
			'already all the work was done on display event, see display sub for help about conditions
		Else
			FixTransparentPortionOfGraphic()
			InitializeRichtextbox()
		End If
	End Sub

	Private Sub frmMsSplash_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

		If mblnLoadAsHelpAbout = True Then
			CloseSplash()
		End If

	End Sub

	Private Sub Image1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Image1.Click
		If mblnLoadAsHelpAbout = True Then
			CloseSplash()
		End If
	End Sub

	Private Sub Image2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Image2.Click
		If mblnLoadAsHelpAbout = True Then
			CloseSplash()
		End If
	End Sub

	Private Sub RichTextBox1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RichTextBox1.Click
		If mblnLoadAsHelpAbout = True Then
			CloseSplash()
		End If
	End Sub

	Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
		' This is reached only in splash mode, because About mode never enables the timer. The
		' form is disposed here and must not be shown again.
		CloseSplash()
        If mblnLoadAsHelpAbout = True Then
            'doesn't load
        Else
            frmMain.Show()
        End If
	End Sub

    Private Sub FixTransparentPortionOfGraphic()
        ' This method takes an image with transparent areas and sets the region property of the image control to be 
        ' that portion of the image that is non-transparent. It requires an image whose top left pixel has the 
        ' background color. (See the next method for the actual work in making the region.)

        Dim bm As New Bitmap(Image2.Image)
        ' The top-left pixel's colour is taken as background, and only non-background pixels stay
        ' visible and clickable.
        Image2.Region = GetRegion(bm, bm.GetPixel(0, 0))
        ' The copy that the region was measured from becomes the displayed image, so shape and
        ' picture match.
        Image2.Image = bm
    End Sub

    Private Function GetRegion(ByVal bm As Bitmap, ByVal bg_color As Color) As Region
        ' This method takes a Bitmap and a background color and returns a Region that consists of all pixels 
        ' in the bitmap that do not have the background color.
        Dim rectXP As Region = New Region
        Dim row_rect As New Rectangle
        Dim in_region As Boolean = False
        ' A new Region starts infinite, so it must be emptied before rows are unioned into it.
        rectXP.MakeEmpty()
        Dim X As Integer
        Dim Y As Integer
        For Y = 0 To bm.Height - 1
            For X = 0 To bm.Width - 1
                If Not in_region Then
                    If Not bm.GetPixel(X, Y).Equals(bg_color) Then
                        ' Starting a new region.
                        in_region = True
                        row_rect.X = X
                        row_rect.Y = Y
                        row_rect.Height = 1
                    End If
                Else
                    If bm.GetPixel(X, Y).Equals(bg_color) Then
                        ' Ending a region.
                        in_region = False
                        ' The run ends before this background pixel. A run starting at X=3 that
                        ' hits background at X=7 is 4 pixels wide, covering 3 to 6.
                        row_rect.Width = X - row_rect.X
                        rectXP.Union(row_rect)
                    End If
                End If
            Next X
            ' See if we're in a region at the end of a scan line.
            If in_region Then
                in_region = False
                ' A run still open at the row's end reaches the right edge. In a 10-pixel row
                ' starting at 6, the width is 4.
                row_rect.Width = bm.Width - row_rect.X
                rectXP.Union(row_rect)
            End If
        Next Y
        Return rectXP
    End Function

    Private Sub InitializeRichtextbox()
        Dim strText As New System.Text.StringBuilder
        Dim strTitle As New System.Text.StringBuilder
        Dim strSpacesBeforeVersion As New System.Text.StringBuilder
        Dim strVerion As New System.Text.StringBuilder

        strText.Append("")
        strTitle.Append("")
        strSpacesBeforeVersion.Append("")
        strVerion.Append("")

        strVerion.Append(My.Application.Info.Version.Major)
        strVerion.Append(".")
        strVerion.Append(My.Application.Info.Version.Minor)
        strVerion.Append(".")
        strVerion.Append(My.Application.Info.Version.Build)

        strText.Append(vbCrLf)

        'Prepare the Title line in a larger font followed by the version line in regular font in the same line
        strTitle.Append("Contoso Books Training Kit Exam Prep ")
        ' Six tabs plus four spaces put the version on the same line as the title.
        strSpacesBeforeVersion.Append(vbTab)
        strSpacesBeforeVersion.Append(vbTab)
        strSpacesBeforeVersion.Append(vbTab)
        strSpacesBeforeVersion.Append(vbTab)
        strSpacesBeforeVersion.Append(vbTab)
        strSpacesBeforeVersion.Append(vbTab)
        strSpacesBeforeVersion.Append("    ")
        strSpacesBeforeVersion.Append("ver ")
        strSpacesBeforeVersion.Append(strVerion.ToString)
        strSpacesBeforeVersion.Append(vbCrLf)

        strText.Append(strTitle.ToString)
        strText.Append(strSpacesBeforeVersion.ToString)

        ' The blank lines push the trademark notice toward the bottom of the box.
        strText.Append(vbCrLf)
        strText.Append(vbCrLf)
        strText.Append(vbCrLf)
        strText.Append(vbCrLf)
        strText.Append(vbCrLf)
        strText.Append(vbCrLf)
        strText.Append(vbCrLf)
        strText.Append(vbCrLf)
        strText.Append(vbCrLf)
        strText.Append(vbCrLf)
        strText.Append(vbCrLf)
        strText.Append(vbCrLf)
        strText.Append("Contoso and Contoso Books are either registered trademarks or trademarks of Contoso " & _
        "Ltd. in the United States and/or other countries. " & _
        "SymeLix and ZalveRix LocalWare are registered trademarks or trademarks " & _
        "of SymeLix, Inc., A Fabrikam Group Company. " & _
        "This application may not be copied, modified, or re-distributed without consent " & _
        "from Contoso Ltd. and SymeLix, Inc. All rights reserved. " & _
        Chr(169) & "2007")


        ' Mono drops the formatting of a RichTextBox whose window is made after it (About makes this
        ' box before ShowDialog), so the window is made first.
        Dim hWindow As IntPtr = RichTextBox1.Handle
        RichTextBox1.Text = strText.ToString
        ' The control keeps the leading vbCrLf as a single character, so position 1 is the first
        ' title character and the selection covers the title only, not the tabs or version.
        RichTextBox1.SelectionStart = 1
        RichTextBox1.SelectionLength = strTitle.Length

        ' Only the selected title becomes Verdana 12; the tabs, version and notice keep the Arial
        ' 8 set on the control.
        RichTextBox1.SelectionFont = VB6.FontChangeName(RichTextBox1.SelectionFont, "Verdana")
        RichTextBox1.SelectionFont = VB6.FontChangeSize(RichTextBox1.SelectionFont, 12)

    End Sub

End Class
