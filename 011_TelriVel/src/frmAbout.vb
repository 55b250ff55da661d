Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmAbout
	Inherits System.Windows.Forms.Form
	
	' Class Name
	Private Const CLASS_NAME As String = "frmAbout"
	
	' Object variables
	Private moError As New CError
	
	' form-level flags for State Management
	Private mblnIsInitializingForm As Boolean = True
	Private mblnIsClosingForm As Boolean
	
	Private mblnIsHidingForm As Boolean
	
	Public Sub DisplayForApplication()
		' Procedure :   DisplayForApplication
		' Purpose   :   This routine populates a Frame1 on a form.
		
		On Error GoTo Routine_Error
		
		' When CompanyName is empty, the caption and label leave out the company prefix.
		If goPrivateLabel.CompanyName = "" Then
			Me.Text = goPrivateLabel.ApplicationName
			lblInfo1.Text = goPrivateLabel.ApplicationName & ", " & vbCrLf & Chr(169) & goPrivateLabel.CopyrightYear & ", All Rights Reserved"
		Else
			Me.Text = goPrivateLabel.CompanyName & " " & goPrivateLabel.ApplicationName
			lblInfo1.Text = goPrivateLabel.CompanyName & " " & goPrivateLabel.ApplicationName & ", " & vbCrLf & Chr(169) & goPrivateLabel.CopyrightYear & ", All Rights Reserved"
		End If
		picPrivateLabel.Image = goPrivateLabel.SmallLogo
		lblInfo2.Text = goPrivateLabel.ApplicationAbout & vbCrLf & vbCrLf & goPrivateLabel.CopyrightAbout
		
		With btnHomePage
			' The gap is 200 twips, converted at screen DPI. At 96 DPI, lblInfo2 at Top 104 and
			' Height 14 gives 1560 + 210 + 200 = 1970 twips, which is 131 px.
			.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblInfo2.Top) + VB6.PixelsToTwipsY(lblInfo2.Height) + 200)
			.Text = goPrivateLabel.CompanyName & " &Home Page"
			.Visible = True
		End With
		
		btnClose.Top = btnHomePage.Top
		
		With lblInternalVersion
			.Text = "" 
			.Left = btnHomePage.Left
			.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(btnHomePage.Top) + VB6.PixelsToTwipsY(btnHomePage.Height))
			.Visible = True
		End With
		Frame1.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblInternalVersion.Top) + VB6.PixelsToTwipsY(lblInternalVersion.Height))
		With Me
			' 400 twips, about 27 px at 96 DPI, are added below the frame for the window's title
			' bar and border.
			.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Frame1.Top) + VB6.PixelsToTwipsY(Frame1.Height) + 400)
			' ShowDialog blocks, so this routine returns only after the form is closed.
			.ShowDialog()
		End With
		
		' Normal Exit
		Exit Sub
		' Error Handler
		
Routine_Error:
		' The error goes back to the caller. ErrorHandlerDo decides whether it is re-raised as is
		' or raised again with this class and procedure name.
		If moError.IsApplicationError(Err) Then
			moError.ReRaiseErr(Err)
		Else
			moError.RaiseError(Err, CLASS_NAME, "DisplayForApplication")
		End If
	End Sub
	
	Public Sub DisplayForCurrentTest()
		' Procedure :   DisplayForCurrentTest
		' Purpose   :   This routine displays About info for the current test.
		
		On Error GoTo Routine_Error
		
		Dim strTestLongName As String = ""
		Dim strTestName As String = ""
		
		' Do not display an "About" form if we have no Test loaded
		If goTest Is Nothing Then
			' With no test loaded, nothing is shown.
			Exit Sub
		End If
		' Assign the Test name based on vendorTestName
		' For this version of the telrivel ONLY.
		' MS wants Standard exam names for all promotion on their sites
		Me.Text = goPrivateLabel.CompanyName & " " & goPrivateLabel.ApplicationName
		' An exact match on VendorTest replaces the test's own name. Every other test shows
		' goTest.Name.
		If goTest.VendorTest = "70-441" Then
			strTestName = "MCITP Self-Paced Training Kit (Exam 70-441): Designing Database Solutions by Using Microsoft(R) SQL Server(TM) 2005"
		ElseIf goTest.VendorTest = "70-442" Then
			strTestName = "MCITP Self-Paced Training Kit (Exam 70-442): Designing and Optimizing Data Access by Using Microsoft(R) SQL Server(TM) 2005"
		Else
			strTestName = goTest.Name
		End If
		lblInfo1.Text = vbCrLf & strTestName & "  " & vbCrLf & "Version: " & goTest.Version & vbCrLf & "Last Updated: " & goTest.VersionUpdate
		picPrivateLabel.Image = goPrivateLabel.SmallLogo
		
		If lblInfo1.Left + lblInfo1.Width > lblInfo2.Left + lblInfo2.Width Then
			' Content narrower than 300 px gets a 500 px frame with the label centred. For
			' example, a label 200 px wide gets Left = 250 - 100 = 150.
			If Frame1.Left + lblInfo1.Left + lblInfo1.Width < 300 Then
				Frame1.Width = 500
				lblInfo1.Left = Frame1.Width / 2 - lblInfo1.Width / 2
			Else
				Frame1.Width = Frame1.Left + lblInfo1.Left + lblInfo1.Width
			End If
		Else
			If Frame1.Left + lblInfo2.Left + lblInfo2.Width < 300 Then
				Frame1.Width = 500
				lblInfo2.Left = Frame1.Width / 2 - lblInfo2.Width / 2
			Else
				Frame1.Width = Frame1.Left + lblInfo2.Left + lblInfo2.Width
			End If
		End If
		' The extra 25 px leave room for the window borders.
		Me.Width = Frame1.Width + 25
		With btnHomePage
			.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblInfo2.Top) + VB6.PixelsToTwipsY(lblInfo2.Height) + 200)
			.Text = goPrivateLabel.CompanyName & " &Home Page"
			' The button is hidden but still sets the layout. btnClose takes its Top, and the
			' frame height is measured from the label placed under it.
			.Visible = False
		End With
		
		btnClose.Top = btnHomePage.Top
		btnClose.Left = Frame1.Width / 2 - btnClose.Width / 2
		picPrivateLabel.Left = Frame1.Width / 2 - picPrivateLabel.Width / 2
		With lblInternalVersion
			.Text = ""
			.Left = btnHomePage.Left
			.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(btnHomePage.Top) + VB6.PixelsToTwipsY(btnHomePage.Height))
			.Visible = False
		End With
		Frame1.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblInternalVersion.Top) + VB6.PixelsToTwipsY(lblInternalVersion.Height))
		' Frame1 starts at Top 0, so this leaves 40 px for the title bar and border.
		Me.Height = (Frame1.Top * 2) + Frame1.Height + 40
		
		ShowDialog()
		' Normal Exit
		Exit Sub
		' Error Handler
		
Routine_Error:
		If moError.IsApplicationError(Err) Then
			moError.ReRaiseErr(Err)
		Else
			moError.RaiseError(Err, CLASS_NAME, "DisplayForCurrentTest")
		End If
	End Sub
	
	Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
		' Procedure :   btnClose_Click
		' Purpose   :   Closes the form
		
		On Error GoTo wak_Error
		
		Me.Close()
		
		' Normal Exit
		Exit Sub
		' Error Handler
		
wak_Error:
		If moError.IsApplicationError(Err) Then
			' An event handler has no caller to raise to, so errors are shown to the user instead.
			moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			moError.DisplayErrMessage(Err, CLASS_NAME, "btnClose_Click", MsgBoxStyle.Information)
		End If
	End Sub
	
	Private Sub btnHomePage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHomePage.Click
		' Procedure :   btnHomePage_Click
		' Purpose   :   Jumps to the vendor Home Page
		
		On Error GoTo wak_Error
		
		frmMain.DoMenuPrivateLabelAction(1)
		
		' Normal Exit
		Exit Sub
		' Error Handler
		
wak_Error:
		If moError.IsApplicationError(Err) Then
			moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			moError.DisplayErrMessage(Err, CLASS_NAME, "btnHomePage_Click", MsgBoxStyle.Information)
		End If
	End Sub
	
	''' <summary>
	''' ShowDialog does not dispose the form on close, so it is disposed here. Each display
	''' therefore needs a new instance.
	''' </summary>
	Private Sub frmAbout_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		' ************************************************************************************
		' we set the form-level flag to as indication that we are no longer closing the form.
		'
		mblnIsClosingForm = False
		
		' if we are OK to close the form, then get rid of it.
		'
		Me.Dispose()
		
	End Sub
	
	Private Sub frmAbout_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' ************************************************************************************
		' we set the form-level flag to know if we are in the process of closing the form.
		'
		mblnIsClosingForm = True
		
	End Sub
End Class
