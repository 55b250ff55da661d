' Shows a modeless or modal "Please Wait..." window with a wait cursor and a caller-supplied
' message, and closes it again when the caller's work is done. Display and UnDisplay are meant to
' be called in pairs. Closing disposes the form. Three flags gate the Layout handler so it skips
' resizing while the form is initialising, closing or hiding. Errors are passed to a shared CError
' object.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmBusy
	Inherits System.Windows.Forms.Form
	
	Const CLASS_NAME As String = "frmBusy"
	
	Private moError As New CError
	
	Private mblnIsInitializingForm As Boolean = True
	Private mblnIsClosingForm As Boolean
	Private mblnIsHidingForm As Boolean
	
	Public Sub Display(ByRef psMsg As String, Optional ByRef pvModal As Microsoft.VisualBasic.Compatibility.VB6.FormShowConstants = Microsoft.VisualBasic.Compatibility.VB6.FormShowConstants.Modeless)
		On Error GoTo SubErr
		
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		lblMessage.Text = psMsg
		
		With Me
			.Text = "Please Wait..."
			.Show()
			.BringToFront()
			' Refresh repaints at once, so the message shows before the caller goes on with its
			' work.
			.Refresh()
		End With
		
		Exit Sub
SubErr: 
		moError.RaiseError(Err, CLASS_NAME, "Display")
	End Sub
	
	Public Sub UnDisplay()
		On Error GoTo SubErr
		Cursor = System.Windows.Forms.Cursors.Default
		Close()
		Exit Sub
SubErr: 
		' If Close fails, the form is hidden so it does not stay on screen while the error is
		' raised.
		Me.Hide()
		moError.RaiseError(Err, CLASS_NAME, "UnDisplay")
	End Sub
	
	Private Sub frmBusy_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	Private Sub frmBusy_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		mblnIsClosingForm = False
		' Once disposed, this instance cannot be shown again, so a new frmBusy is needed after
		' each UnDisplay.
		Me.Dispose()
	End Sub
	
	Private Sub frmBusy_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' Layout events that fire during closing see this flag and skip resizing.
		mblnIsClosingForm = True
	End Sub
	
	Private Sub frmBusy_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
		On Error GoTo SubErr
		
		
		If mblnIsInitializingForm = True Or mblnIsClosingForm = True Or mblnIsHidingForm = True Then Exit Sub
		
		'*** Set ownmods default size & position
		With Me
			' The fixed size of 2010 by 7140 twips is converted to pixels for the current screen.
			.Height = CInt(VB6.TwipsToPixelsY(2010))
			.Width = CInt(VB6.TwipsToPixelsX(7140))
		End With
		
		Exit Sub
SubErr: 
		moError.DisplayErrMessage(Err, CLASS_NAME, "frmBusy_Layout", MsgBoxStyle.Information)
	End Sub
End Class
