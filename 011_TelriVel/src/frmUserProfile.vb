' Runs a modal dialog that either creates a new user profile or edits the one held in the shared
' goUserProfile object. Display records the mode, prepares the text boxes and blocks in ShowDialog
' until the form closes. The Update button runs UpdateAccount, which first calls
' Verify_Field_Values and then passes the text box values to SaveSettings or UpdateSettings.
' mbCancelled tells the caller whether a save finished. Private procedures pass errors upward
' through moError, and the click handlers show them to the user.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmUserProfile
	Inherits System.Windows.Forms.Form
	'******************************************************************************************
	'   Abstract:   Form to display to collect general information about the
	'               owner of the workstation and store in database.
	'******************************************************************************************
	Const CLASS_NAME As String = "frmUserProfile"
	''' <summary>
	''' The button caption is picked in Display from the mode.
	''' </summary>
	Const CREATE_PROFILE_CAPTION As String = "Create Profile"
	Const UPDATE_PROFILE_CAPTION As String = "Update Profile"
	
	''' <summary>
	''' Every procedure sends its errors through this object, either to re-raise them to the caller
	''' or to show a message.
	''' </summary>
	Private moError As New CError
	''' <summary>
	''' Set only while InitializeComponent runs, so handlers fired during designer setup could tell
	''' those events apart from user input.
	''' </summary>
	Private mblnIsInitializingForm As Boolean
	''' <summary>
	''' Set in FormClosing and cleared again in FormClosed.
	''' </summary>
	Private mblnIsClosingForm As Boolean
	Private mblnIsHidingForm As Boolean
	''' <summary>
	''' Set by Display and read by FillProfileFields, UpdateAccount and Verify_Field_Values to
	''' choose between the add and edit paths.
	''' </summary>
	Private miMode As Short
	''' <summary>
	''' The caller reads this after Display returns. It is False only when UpdateAccount completed
	''' without raising.
	''' </summary>
	Public mbCancelled As Boolean
	
	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		MyBase.New()
		mblnIsInitializingForm = True
		InitializeComponent()
		mblnIsInitializingForm = False
	End Sub
	
	'******************************************************************************************
	' Displays Form
	'******************************************************************************************
	Public Sub Display(ByRef piMode As Short)
		On Error GoTo PROC_ERR
		
		' Starts out cancelled, so closing with Cancel or the window's close box reports that
		' nothing was saved.
		mbCancelled = True
		miMode = piMode
		
		txtPassword.PasswordChar = "*"
		txtVerifyPassword.PasswordChar = "*"
		
		' Add mode starts from empty boxes with auto logon checked. Any other mode loads the
		' current profile's values.
		If piMode = PROFILE_ADD Then
			ClearFields()
			lblInstructions.Text = "Please create a new user profile. A user profile contains your testing preferences and test history. You can assign an optional password to your user profile. After completing the form below, click the Create Profile button."
			btnUpdateAccount.Text = CREATE_PROFILE_CAPTION
			chkAutoLogon.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			FillProfileFields()
			lblInstructions.Text = "To update your user profile information, make changes to the form below.  Note that you cannot change your Username.  After you are finished, click on the Update Profile button to save your changes."
			btnUpdateAccount.Text = UPDATE_PROFILE_CAPTION
		End If
		
		' Blocks until the form closes, so Display returns only after the user has saved or
		' cancelled.
		ShowDialog()
		
PROC_EXIT: 
		Exit Sub
		
PROC_ERR: 
		' Application errors are re-raised unchanged. Other errors are wrapped with the class and
		' procedure name.
		If moError.IsApplicationError(Err) Then
			moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "Display")
		End If
		GoTo PROC_EXIT
	End Sub
	
	
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		On Error GoTo PROC_ERR
		
		mbCancelled = True
		Me.Close()
		
PROC_EXIT: 
		Exit Sub
		
PROC_ERR: 
		moError.DisplayErrMessage(Err, CLASS_NAME, "btnCancel_Click", MsgBoxStyle.Information)
		GoTo PROC_EXIT
	End Sub
	
	
	Private Sub btnUpdateAccount_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUpdateAccount.Click
		On Error GoTo PROC_ERR
		
		' If validation or the save raises, control jumps to PROC_ERR. That skips clearing
		' mbCancelled and closing, so the form stays open for the user to correct the input.
		Call UpdateAccount()
		
		mbCancelled = False
		Me.Close()
		
PROC_EXIT: 
		Exit Sub
		
PROC_ERR: 
		If moError.IsApplicationError(Err) Then
			' Validation failures arrive here as application errors and their description is
			' shown, for example "Username is a required field."
			Call moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			Call moError.DisplayErrMessage(Err, CLASS_NAME, "btnUpdateAccount_Click", MsgBoxStyle.Information)
		End If
		GoTo PROC_EXIT
	End Sub
	
	
	Private Sub frmUserProfile_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		mblnIsClosingForm = False
		' The form disposes itself once closed, so one instance cannot be shown a second time
		' through Display.
		Me.Dispose()
	End Sub
	
	
	Private Sub frmUserProfile_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' Set a flag so other procedures detecting their unloading will see that
		' they were triggered by a form unload rather than user input.
		mblnIsClosingForm = True
	End Sub
	
	
	Private Sub frmUserProfile_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo PROC_ERR
		
		'    Suggested by MS Support for 800 x 600 resolution
		Me.Width = VB6.TwipsToPixelsX(UI_WIDTH)
		Me.Height = VB6.TwipsToPixelsY(UI_HEIGHT)
		
PROC_EXIT: 
		Exit Sub
		
PROC_ERR: 
		moError.DisplayErrMessage(Err, CLASS_NAME, "frmUserProfile_Load", MsgBoxStyle.Information)
		GoTo PROC_EXIT
	End Sub
	
	
	Private Sub FillProfileFields()
		On Error GoTo PROC_ERR
		
		Dim oUserProfile As CUserProfile
		oUserProfile = goUserProfile
		
		txtUserName.Text = oUserProfile.UserName
		' The username is locked in edit mode because UpdateSettings takes no username argument,
		' so a changed value would never be saved.
		If miMode = PROFILE_EDIT Then
			txtUserName.Enabled = False
		Else
			txtUserName.Enabled = True
		End If
		
		txtFirstName.Text = oUserProfile.FirstName
		txtLastName.Text = oUserProfile.LastName
		txtCompany.Text = oUserProfile.Company
		txtJobTitle.Text = oUserProfile.JobTitle
		txtEmail.Text = oUserProfile.Email
		txtPassword.Text = oUserProfile.Password
		' The verify box is filled with the stored password, so an unchanged password passes the
		' match check in Verify_Field_Values.
		txtVerifyPassword.Text = txtPassword.Text
		
		oUserProfile = Nothing
		
PROC_EXIT: 
		Exit Sub
PROC_ERR: 
		If moError.IsApplicationError(Err) Then
			moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "FillProfileFields")
		End If
		GoTo PROC_EXIT
	End Sub
	
	
	Private Sub UpdateAccount()
		On Error GoTo PROC_ERR
		
		'raise business logic
		Verify_Field_Values()
		
		Dim oUserProfile As CUserProfile
		oUserProfile = goUserProfile
		
		' Add mode passes the username to SaveSettings. Edit mode calls UpdateSettings with the
		' same fields except the username.
		If miMode = PROFILE_ADD Then
			oUserProfile.SaveSettings(txtFirstName.Text, txtLastName.Text, txtCompany.Text, txtJobTitle.Text, txtEmail.Text, txtUserName.Text, txtPassword.Text)
		Else
			oUserProfile.UpdateSettings(txtFirstName.Text, txtLastName.Text, txtCompany.Text, txtJobTitle.Text, txtEmail.Text, txtPassword.Text)
		End If
		
		oUserProfile = Nothing
		
PROC_EXIT: 
		Exit Sub
		
PROC_ERR: 
		If moError.IsApplicationError(Err) Then
			moError.ReRaiseErr(Err)
		Else
			moError.RaiseError(Err, CLASS_NAME, "UpdateAccount")
		End If
		GoTo PROC_EXIT
	End Sub
	
	'******************************************************************************************
	' Perform custom field validations that cannot be enforced by property procedures or
	' by the text box's MaxLength attribute
	'******************************************************************************************
	Private Sub Verify_Field_Values()
		On Error GoTo PROC_ERR
		
		' The checks run in order and the first failure raises, so only one message appears at a
		' time. With an empty username and an empty first name, only the username message is
		' shown.
		If txtUserName.Text = vbNullString Then
			' Error trapping is turned off before raising, so the application error leaves this
			' procedure directly instead of passing through PROC_ERR.
			On Error GoTo 0
			Call moError.RaiseApplicationErr(CLASS_NAME, "Verify_Field_Values", CError.ErrorCodesEnum.errNullField, "Username is a required field.")
		End If
		
		If txtPassword.Text <> txtVerifyPassword.Text Then
			On Error GoTo 0
			Call moError.RaiseApplicationErr(CLASS_NAME, "Verify_Field_Values", CError.ErrorCodesEnum.errNullField, "The password field you typed does not match the verified password field.")
		End If
		
		If txtFirstName.Text = vbNullString Then
			On Error GoTo 0
			Call moError.RaiseApplicationErr(CLASS_NAME, "Verify_Field_Values", CError.ErrorCodesEnum.errNullField, "First Name is a required field.")
		End If
		
		If txtLastName.Text = vbNullString Then
			On Error GoTo 0
			Call moError.RaiseApplicationErr(CLASS_NAME, "Verify_Field_Values", CError.ErrorCodesEnum.errNullField, "Last Name is a required field.")
		End If
		
		If txtCompany.Text = vbNullString Then
			On Error GoTo 0
			Call moError.RaiseApplicationErr(CLASS_NAME, "Verify_Field_Values", CError.ErrorCodesEnum.errNullField, "Company is a required field.")
		End If
		
		If txtJobTitle.Text = vbNullString Then
			On Error GoTo 0
			Call moError.RaiseApplicationErr(CLASS_NAME, "Verify_Field_Values", CError.ErrorCodesEnum.errNullField, "Job Title is a required field.")
		End If
		
		If txtEmail.Text = vbNullString Then
			On Error GoTo 0
			Call moError.RaiseApplicationErr(CLASS_NAME, "Verify_Field_Values", CError.ErrorCodesEnum.errNullField, "Email Address is a required field.")
		End If
		
		' The duplicate check runs only when adding, and only after every required field is filled
		' in and both passwords match.
		If miMode = PROFILE_ADD Then
			If goUserProfile.ProfileExists(txtUserName.Text) Then
				On Error GoTo 0
				Call moError.RaiseApplicationErr(CLASS_NAME, "Verify_Field_Values", CError.ErrorCodesEnum.errProfileExists, "User Profile for Username: " & txtUserName.Text & " already exists.")
			End If
		End If
		
PROC_EXIT: 
		Exit Sub
		
PROC_ERR: 
		If moError.IsApplicationError(Err) Then
			moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "Verify_Field_Values")
		End If
		GoTo PROC_EXIT
	End Sub
	
	'Highlight the text when the user clicks in the Password text box
	Private Sub txtPassword_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPassword.Enter
		On Error GoTo PROC_ERR
		
		Dim ctl As System.Windows.Forms.TextBox
		ctl = txtPassword
		' Selecting the whole masked value on entry means typing replaces it, since the hidden
		' characters can't be edited by sight.
		ctl.SelectAll()
		
PROC_EXIT: 
		Exit Sub
		
PROC_ERR: 
		moError.DisplayErrMessage(Err, CLASS_NAME, "txtPassword_Enter", MsgBoxStyle.Information)
		GoTo PROC_EXIT
	End Sub
	
	'Highlight the text when the user clicks in the Verify Password text box
	Private Sub txtVerifyPassword_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVerifyPassword.Enter
		On Error GoTo PROC_ERR
		
		Dim ctl As System.Windows.Forms.TextBox
		ctl = txtVerifyPassword
		' Selecting everything here too lets a retyped confirmation replace the old one.
		ctl.SelectAll()
		
PROC_EXIT: 
		Exit Sub
		
PROC_ERR: 
		moError.DisplayErrMessage(Err, CLASS_NAME, "txtVerifyPassword_Enter", MsgBoxStyle.Information)
		GoTo PROC_EXIT
	End Sub
	
	'******************************************************************************************
	' Clear all textboxes
	'******************************************************************************************
	Private Sub ClearFields()
		On Error GoTo PROC_ERR
		
		' Add mode calls this so no values from an earlier profile carry into a new one.
		txtUserName.Text = ""
		txtFirstName.Text = ""
		txtLastName.Text = ""
		txtCompany.Text = ""
		txtJobTitle.Text = ""
		txtEmail.Text = ""
		txtPassword.Text = ""
		txtVerifyPassword.Text = ""
		
PROC_EXIT: 
		Exit Sub
		
PROC_ERR: 
		If moError.IsApplicationError(Err) Then
			moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "ClearFields")
		End If
		GoTo PROC_EXIT
	End Sub
End Class
