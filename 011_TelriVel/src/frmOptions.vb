' Edits the current test's options in a modal dialog: whether answers may be changed, when answers
' are shown, the timer mode and length, and whether the calculator is displayed. Display fills the
' combo boxes and loads the current values from goTest and gbShowCalculator. When TestingMode is 1
' it hides the timer controls and shrinks the form, then shows itself modally.
' btnChangeOptions_Click checks the timer through CheckTimer, writes the choices back, updates
' frmMain's answer menu and timer, then closes and redisplays frmQuestionRevised. Combo items
' carry mode codes in their item data, so selections are matched by code rather than by position.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmOptions
	Inherits System.Windows.Forms.Form
	Private Const CLASS_NAME As String = "frmOptions"
	Private moError As New CError
	Private moCommon As New CCommon

	''' <summary>
	''' When True, the timer combo's change handler returns at once without touching txtTimerLength.
	''' </summary>
	Private mblnIsInitializingForm As Boolean
	''' <summary>
	''' Set True in FormClosing and reset to False in FormClosed.
	''' </summary>
	Private mblnIsClosingForm As Boolean
	Private mblnIsHidingForm As Boolean

	
	Public Sub Display()
		On Error GoTo ErrorHandler

		' Three digits are enough for the 500-minute upper bound that CheckTimer enforces.
		txtTimerLength.MaxLength = 3
		' Must run before the loops below, which search the item data that FillCombos assigns.
		FillCombos()

		If goTest.AllowAnswerChanges = True Then
			optChangeAnswersYes.Checked = True
		Else
			optChangeAnswersNo.Checked = True
		End If

		Dim i As Short
		' Selects the item whose code equals the stored mode, so DisplayAnswerMode 3 selects index
		' 2. If no code matches, the index 0 set by FillCombos stays selected.
		For i = 0 To cboAnswers.Items.Count - 1
			If VB6.GetItemData(cboAnswers, i) = goTest.DisplayAnswerMode Then _
				cboAnswers.SelectedIndex = i
		Next i

		' Each SelectedIndex assignment fires cboTimerSettings_SelectedIndexChanged, which reloads
		' txtTimerLength from TimerLength unless the code is 1.
		For i = 0 To cboTimerSettings.Items.Count - 1
			If VB6.GetItemData(cboTimerSettings, i) = goTest.TimerMode Then _
				cboTimerSettings.SelectedIndex = i
		Next i

		If gbShowCalculator = True Then
			chkDisplayCalculator.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkDisplayCalculator.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		' Only timer visibility is restored in the else branch; control positions and the form
		' height are changed only in this branch.
		If goTest.TestingMode = 1 Then
			lblTimerHeader.Visible = False
			lblDuration.Visible = False
			lblMinutes.Visible = False
			cboTimerSettings.Visible = False
			txtTimerLength.Visible = False
			chkDisplayCalculator.Top = lblTimerHeader.Top
			' Positions are converted to twips, offset, then converted back, so the 100, 1000 and
			' 700 offsets are in twips.
			btnCancel.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(chkDisplayCalculator.Top) + VB6.PixelsToTwipsY(chkDisplayCalculator.Height) + 100)
			btnCancelTest.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(chkDisplayCalculator.Top) + VB6.PixelsToTwipsY(chkDisplayCalculator.Height) + 100)
			btnChangeOptions.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(chkDisplayCalculator.Top) + VB6.PixelsToTwipsY(chkDisplayCalculator.Height) + 100)
			framCustom.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(chkDisplayCalculator.Top) + VB6.PixelsToTwipsY(chkDisplayCalculator.Height) + 1000)
			Me.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(framCustom.Height) + 700)
		Else
			lblTimerHeader.Visible = True
			lblDuration.Visible = True
			lblMinutes.Visible = True
			cboTimerSettings.Visible = True
			txtTimerLength.Visible = True
		End If
		' Blocks until the dialog closes; FormClosed then disposes it.
		Me.ShowDialog()
		
		Exit Sub
		
' Application errors pass to the caller unchanged; any other error is wrapped with the class and
' method name.
ErrorHandler: 
		With moError
			If .IsApplicationError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, "Display")
			End If
		End With
		
	End Sub
	
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		On Error GoTo ErrorHandler
		
		Me.Close()
		
		Exit Sub
		
ErrorHandler: 
		
		' Event handlers have no caller to raise to, so errors are shown to the user instead.
		With moError
			If .IsApplicationError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "btnCancel_Click", MsgBoxStyle.Information)
			End If
		End With
		
	End Sub
	
	Private Sub btnCancelTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelTest.Click
		On Error GoTo ErrorHandler
		
		frmMain.TestStartNewTest()
		
		Exit Sub
		
ErrorHandler: 
		
		With moError
			If .IsApplicationError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "btnCancelTest_Click", MsgBoxStyle.Information)
			End If
		End With
		
	End Sub
	
	Private Sub btnChangeOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnChangeOptions.Click
		On Error GoTo ErrorHandler
		
		' These settings are saved before CheckTimer runs. If timer validation raises, they stay
		' saved, the message is shown, and the dialog remains open because Me.Close is never
		' reached.
		If chkDisplayCalculator.CheckState = System.Windows.Forms.CheckState.Checked Then
			gbShowCalculator = True
		Else
			gbShowCalculator = False
		End If
		
		If optChangeAnswersYes.Checked = True Then
			goTest.AllowAnswerChanges = True
		Else
			goTest.AllowAnswerChanges = False
		End If

		goTest.DisplayAnswerMode = VB6.GetItemData(cboAnswers, cboAnswers.SelectedIndex)
		' Code 1 is the "do not display any answers until the test is complete" mode, so the
		' answer menu is disabled.
		If goTest.DisplayAnswerMode = 1 Then
			frmMain.mnuAnswer.Enabled = False
		Else
			frmMain.mnuAnswer.Enabled = True
		End If

		If goTest.TestingMode <> 1 Then
			CheckTimer()
			' The start time is reset only when the mode actually changes, so saving the same mode
			' again does not restart the clock.
			If goTest.TimerMode <> VB6.GetItemData(cboTimerSettings, cboTimerSettings.SelectedIndex) Then 
				goTest.TimerMode = VB6.GetItemData(cboTimerSettings, cboTimerSettings.SelectedIndex)
				If goTest.TimerMode <> 1 Then
					'Start the timer then turn on timer
					goTest.TimerStartTime = Now
					frmMain.Timer1.Enabled = True
				Else
					'Turn off timer
					frmMain.Timer1.Enabled = False
				End If
			End If
			' CheckTimer rejects empty text unless the mode is 1, so empty text can only reach
			' here when the timer is off, and TimerLength is then left unchanged.
			If txtTimerLength.Text <> vbNullString Then
				If goTest.TimerLength <> txtTimerLength.Text Then 
					If CInt(txtTimerLength.Text) > 500 Then txtTimerLength.Text = 500
					goTest.TimerLength = txtTimerLength.Text
					' The progress bar counts seconds, so 30 minutes gives 1800. The maximum of
					' 500 gives 30000, which fits in a Short.
					frmQuestionRevised.prbTimer.Max = CShort(txtTimerLength.Text) * 60
				End If
			End If
		End If

		goTest.GraphicsInline = False

		' Closing first lets FormClosed dispose this dialog before the question form is shown
		' again.
		Me.Close()
		
		frmQuestionRevised.Display(False, False, "", False, False)
		
		Exit Sub
		
ErrorHandler: 
		
		With moError
			If .IsApplicationError(Err) Then
				.DisplayApplicationMessage(Err.Number, 48, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "btnChangeOptions_Click", MsgBoxStyle.Information)
			End If
		End With
	End Sub
	
	Private Sub cboTimerSettings_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTimerSettings.SelectedIndexChanged
		On Error GoTo ErrorHandler
		
		If mblnIsInitializingForm = True Then
			Exit Sub
		End If
		
		' Code 1 means off. Any other code enables the box and refills it from TimerLength,
		' replacing whatever was typed.
		If VB6.GetItemData(cboTimerSettings, cboTimerSettings.SelectedIndex) <> 1 Then
			txtTimerLength.Enabled = True
			txtTimerLength.Text = CStr(CInt(goTest.TimerLength))
		Else
			txtTimerLength.Enabled = False
		End If
		
		Exit Sub
		
ErrorHandler: 
		
		With moError
			If .IsApplicationError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "cboTimerSettings_Click", MsgBoxStyle.Information)
			End If
		End With
		
	End Sub
	
	Private Sub frmOptions_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
		mblnIsClosingForm = False
		Me.Dispose()
	End Sub

	Private Sub frmOptions_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
		mblnIsClosingForm = True
	End Sub

	Private Sub FillCombos()
		On Error GoTo ErrorHandler

		cboAnswers.Items.Clear()
		cboAnswers.Items.Add("Let me ask for each answer.") 'IDES_ANSWER_MODE_IGNORE
		' Item data codes do not follow list order: index 0 holds 2, index 1 holds 1, index 2
		' holds 3 and index 3 holds 4.
		VB6.SetItemData(cboAnswers, 0, 2)
		cboAnswers.Items.Add("Do not display any answers until the test is complete.") 'IDES_ANSWER_MODE_NONE
		VB6.SetItemData(cboAnswers, 1, 1)
		cboAnswers.Items.Add("Autodisplay answers to incorrect responses.") 'IDES_ANSWER_MODE_INCORRECT_ONLY
		VB6.SetItemData(cboAnswers, 2, 3)
		cboAnswers.Items.Add("Autodisplay answers to any response.") 'IDES_ANSWER_MODE_ALL
		VB6.SetItemData(cboAnswers, 3, 4)
		cboAnswers.SelectedIndex = 0

		cboTimerSettings.Items.Clear()
		cboTimerSettings.Items.Add("On") 'TIMER_MODE_RUN
		' "On" carries code 3 and "Off" carries code 1, which every timer check in this form
		' treats as off.
		VB6.SetItemData(cboTimerSettings, 0, 3)
		cboTimerSettings.Items.Add("Off") 'TIMER_MODE_OFF
		VB6.SetItemData(cboTimerSettings, 1, 1)
		cboTimerSettings.SelectedIndex = 0

		Exit Sub

ErrorHandler:
		With moError
			If .IsApplicationError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, "FillCombos")
			End If
		End With
	End Sub

	''' <summary>
	''' Validation runs only when the selected timer code is not 1, and the accepted range is 1 to
	''' 500, so "0" and "501" are rejected while "500" passes. Rejections raise an application error
	''' that btnChangeOptions_Click displays before it saves any timer setting. Non-numeric text
	''' makes CShort fail, and that error is wrapped by RaiseError.
	''' </summary>
	Private Sub CheckTimer()
		'********************************************************************************
		'Description: Used to check the number of minutes entered for the dialog timer
		'********************************************************************************
		On Error GoTo ErrorHandler

		Dim lsMsg As String
		Dim liTimerLength As Short

		If VB6.GetItemData(cboTimerSettings, cboTimerSettings.SelectedIndex) <> 1 Then
			If txtTimerLength.Text = vbNullString Then
				lsMsg = "Please enter the desired number of minutes for the timer."
				txtTimerLength.Focus()
				With moError
					.RaiseApplicationErr(CLASS_NAME, "CheckTimer", CError.ErrorCodesEnum.errNotInitialized, lsMsg)
				End With
			Else
				liTimerLength = CShort(txtTimerLength.Text)
				If (liTimerLength <= 0) Or (liTimerLength > 500) Then
					lsMsg = "Number of minutes for the timer must be greater than zero and less than or equal to 500."
					' Selecting all of the text lets the user type a new value over the rejected
					' one.
					txtTimerLength.SelectionStart = 0
					txtTimerLength.SelectionLength = VB.Len(txtTimerLength.Text)
					txtTimerLength.Focus()
					With moError
						.RaiseApplicationErr(CLASS_NAME, "CheckTimer", CError.ErrorCodesEnum.errNotInitialized, lsMsg)
					End With
				End If
			End If
		End If

		Exit Sub

ErrorHandler:
		With moError
			If .IsApplicationError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, "CheckTimer")
			End If
		End With
	End Sub
	
	Private Sub txtTimerLength_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTimerLength.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		' RestrictToNumeric works on KeyAscii by reference. A result of 0 marks the key handled,
		' so the character never reaches the box.
		moCommon.RestrictToNumeric(KeyAscii)
		eventArgs.KeyChar = Chr(KeyAscii)

		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
End Class
