Option Strict Off
Option Explicit On

Imports System.IO
Imports VeldaNix
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmQuestionRevised
	Inherits System.Windows.Forms.Form
	
	'**********************************************************************************
	'-
	'- Procedure Name: InitNewQuestControl
	'-
	'- Purpose: Initialize the various new question controls
	'-
	'-
	'**********************************************************************************
	Private Sub InitNewQuestControl()
		' Question types with no case here, such as the generic type, leave every control
		' untouched. Each case resets, enables and hides only the controls for the current type;
		' this routine never makes a control visible.
		On Error GoTo ERROR_HANDLER
		
		Select Case goTest.Questions(msQuestionID, "").QuestionType
			Case Cenumerators.QuestionTypeEnum.enuQuesHotSpot, Cenumerators.QuestionTypeEnum.enuQuesMultipleHotspot
				'this will instanciate the Hotspot Control and assign its properties
				With LormeBexCtrl1
					.ResetThisCtrl()
					.Visible = False
					.EnabledState = True
				End With
				
				' The second control of each pair is reset only in graphics mode or once the test
				' is over; otherwise it keeps its earlier state.
				If mbGraphicsMode = True Or goTest.TestOver = True Then
					With LormeBexCtrl2
						.ResetThisCtrl()
						.Visible = False
						.EnabledState = True
					End With
				End If
			Case Cenumerators.QuestionTypeEnum.enuQuesDropAndConnect
				With MsDropAndConnectCtrl1
					.ResetThisCtrl()
					.Visible = False
					.EnabledState = True
				End With
				
				If mbGraphicsMode = True Or goTest.TestOver = True Then
					With MsDropAndConnectCtrl2
						.ResetThisCtrl()
						.Visible = False
						.EnabledState = True
					End With
				End If
			Case Cenumerators.QuestionTypeEnum.enuQuesCreateTree
				'This will initialize the create a tree control and assign its properties
				With MsCreateATreeCtrl1
					.ResetThisCtrl()
					.Visible = False
					.EnabledState = True
				End With
				
				If mbGraphicsMode = True Or goTest.TestOver = True Then
					With MsCreateATreeCtrl2
						.ResetThisCtrl()
						.Visible = False
						.EnabledState = True
					End With
				End If
			Case Cenumerators.QuestionTypeEnum.enuQuesSelectAndPlace
				'This will initialize the select place control and assign its properties
				With MsSelectPlaceCtrl1
					.ResetThisCtrl()
					.Visible = False
					.EnabledState = True
				End With
				
				If mbGraphicsMode = True Or goTest.TestOver = True Then
					With MsSelectPlaceCtrl2
						.ResetThisCtrl()
						.Visible = False
						.EnabledState = True
					End With
				End If
			Case Cenumerators.QuestionTypeEnum.enuQuesBuildList
				With MsBuildListCtrl1
					.ResetThisCtrl()
					.Visible = False
					.EnabledState = True
				End With
				
				If mbGraphicsMode = True Or goTest.TestOver = True Then
					With MsBuildListCtrl2
						.ResetThisCtrl()
						.Visible = False
						.EnabledState = True
					End With
				End If
			Case Cenumerators.QuestionTypeEnum.enuQuesReorderList
				With MsReOrderListCtrl1
					.ResetThisCtrl()
					.Visible = False
					.EnabledState = True
				End With
				
				If mbGraphicsMode = True Or goTest.TestOver = True Then
					With MsReOrderListCtrl2
						.ResetThisCtrl()
						.Visible = False
						.EnabledState = True
					End With
				End If
			Case Cenumerators.QuestionTypeEnum.enuQuesBuildAndReorder
				With MsBuildAndReorderListCtrl1
					.ResetThisCtrl()
					.Visible = False
					.EnabledState = True
				End With
				
				If mbGraphicsMode = True Or goTest.TestOver = True Then
					With MsBuildAndReorderListCtrl2
						.ResetThisCtrl()
						.Visible = False
						.EnabledState = True
					End With
				End If
				
			Case Cenumerators.QuestionTypeEnum.enuQuesConsole
				With MsConsoleCtrl1
					.ResetThisCtrl()
					.Visible = False
					.EnabledState = True
				End With
				
				If mbGraphicsMode = True Or goTest.TestOver = True Then
					With MsConsoleCtrl2
						.ResetThisCtrl()
						.Visible = False
						.EnabledState = True
					End With
				End If
			Case Cenumerators.QuestionTypeEnum.enuQuesHotArea
				With MsHotAreaCtrl1
					.ResetThisCtrl()
					.Visible = False
					.EnabledState = True
				End With
				
				If mbGraphicsMode = True Or goTest.TestOver = True Then
					With MsHotAreaCtrl2
						.ResetThisCtrl()
						.Visible = False
						.EnabledState = True
					End With
				End If
			Case Cenumerators.QuestionTypeEnum.enuQuesLiveScreen
				With MsLiveScreenCtrl1
					.ResetThisCtrl()
					.Visible = False
					.EnabledState = True
				End With
				
				If mbGraphicsMode = True Or goTest.TestOver = True Then
					With MsLiveScreenCtrl2
						.ResetThisCtrl()
						.Visible = False
						.EnabledState = True
					End With
				End If
		End Select
		
		Exit Sub
		
ERROR_HANDLER: 
		' When IsApplicationError holds for the error it is re-raised to the caller unchanged; otherwise it is
		' reported under this class and procedure name and the routine exits.
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "InitNewQuestControl")
			Exit Sub
		End If
	End Sub
	
	
	'**********************************************************************************
	'-
	'- Procedure Name: HideAllNewQuestControls
	'-
	'- Purpose: This methods hides ALL of the new question object controls
	'-
	'-
	'**********************************************************************************
	Private Sub HideAllNewQuestControls()
		On Error GoTo ERROR_HANDLER
		
		' Both controls of every pair are hidden, whatever the current question type is.
		LormeBexCtrl1.Visible = False
		LormeBexCtrl2.Visible = False
		MsDropAndConnectCtrl1.Visible = False
		MsDropAndConnectCtrl2.Visible = False
		MsCreateATreeCtrl1.Visible = False
		MsCreateATreeCtrl2.Visible = False
		MsSelectPlaceCtrl1.Visible = False
		MsSelectPlaceCtrl2.Visible = False
		MsBuildListCtrl1.Visible = False
		MsBuildListCtrl2.Visible = False
		MsReOrderListCtrl1.Visible = False
		MsReOrderListCtrl2.Visible = False
		MsBuildAndReorderListCtrl1.Visible = False
		MsBuildAndReorderListCtrl2.Visible = False
		MsConsoleCtrl1.Visible = False
		MsConsoleCtrl2.Visible = False
		MsHotAreaCtrl1.Visible = False
		MsHotAreaCtrl2.Visible = False
		MsLiveScreenCtrl1.Visible = False
		MsLiveScreenCtrl2.Visible = False
		
		Exit Sub
		
ERROR_HANDLER: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "HideAllNewQuestControls")
			Exit Sub
		End If
	End Sub
	
	
	'**********************************************************************************
	'-
	'- Procedure Name: DisplayCorrectAnswerHeader
	'-
	'- Purpose: Makes sure the correct header is visible and is in the correct location
	'-
	'- Inputs:
	'-    ByRef pintTopPos as Integer  The top position of the header
	'-    ByRef pintLeftPos as Integer  The left position of the header
	'- Returns:
	'-   N/A
	'**********************************************************************************
	Public Sub DisplayCorrectAnswerHeader(ByRef pintLeftPos As Short, ByRef pintTopPos As Short)
		' Left comes first and top second, both in twips, and each is converted to pixels before
		' it is applied. For example, 1500 twips becomes 100 pixels at 96 DPI.
		On Error GoTo ERROR_HANDLER
		
		With lblCorrectAnswerHeader
			.BackColor = System.Drawing.Color.Yellow
			' Sized to its text: the designer's height, scaled to this system's font, can be too small to show it.
			.AutoSize = True
			
			.Top = VB6.TwipsToPixelsY(pintTopPos)
			.Left = VB6.TwipsToPixelsX(pintLeftPos)
			
			.Visible = True
		End With
		
		Exit Sub
		
ERROR_HANDLER: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "DisplayCorrectAnswerHeader")
			Exit Sub
		End If
		
	End Sub
	
	
	'**********************************************************************************
	'-
	'- Procedure Name: RecordXmlAnswer
	'-
	'- Purpose: Record the answers to the questions in the new format
	'-
	'- Inputs:
	'-    ByRef pblnForceRecord as Boolean  True/False if the record should be "forced"
	'- Returns:
	'-   N/A
	'**********************************************************************************
	Private Sub RecordXmlAnswer(Optional ByRef pblnForceRecord As Boolean = False)
		On Error GoTo ERROR_HANDLER
		
		' Hotspot and drag-and-drop category questions have no case here, so nothing is recorded
		' for them by this routine.
		Select Case goTest.Questions(msQuestionID, "").QuestionType
			Case Cenumerators.QuestionTypeEnum.enuQuesDropAndConnect
				' The array is created only when it is Nothing, and then with upper bound 1. An
				' existing array is kept, and only element 1 is overwritten with the answer read
				' from the first control of the pair.
				If IsNothing(mvAnswerArray) = True Then
					ReDim mvAnswerArray(1)
				End If
				
				'This will record the users answer
				mvAnswerArray(1) = MsDropAndConnectCtrl1.CompileAnswer()
			Case Cenumerators.QuestionTypeEnum.enuQuesCreateTree
				If IsNothing(mvAnswerArray) = True Then
					ReDim mvAnswerArray(1)
				End If
				
				'This will record the users answer
				mvAnswerArray(1) = MsCreateATreeCtrl1.CompileAnswer()
			Case Cenumerators.QuestionTypeEnum.enuQuesSelectAndPlace
				If IsNothing(mvAnswerArray) = True Then
					ReDim mvAnswerArray(1)
				End If
				
				'This will record the users answer
				mvAnswerArray(1) = MsSelectPlaceCtrl1.CompileAnswer
			Case Cenumerators.QuestionTypeEnum.enuQuesBuildList
				If IsNothing(mvAnswerArray) = True Then
					ReDim mvAnswerArray(1)
				End If
				
				'This will record the users answer
				mvAnswerArray(1) = MsBuildListCtrl1.CompileAnswer()
			Case Cenumerators.QuestionTypeEnum.enuQuesReorderList
				If IsNothing(mvAnswerArray) = True Then
					ReDim mvAnswerArray(1)
				End If
				
				'This will record the users answer
				mvAnswerArray(1) = MsReOrderListCtrl1.CompileAnswer()
			Case Cenumerators.QuestionTypeEnum.enuQuesBuildAndReorder
				If IsNothing(mvAnswerArray) = True Then
					ReDim mvAnswerArray(1)
				End If
				
				'This will record the users answer
				mvAnswerArray(1) = MsBuildAndReorderListCtrl1.CompileAnswer()
				
			Case Cenumerators.QuestionTypeEnum.enuQuesConsole
				If IsNothing(mvAnswerArray) = True Then
					ReDim mvAnswerArray(1)
				End If
				
				'This will record the users answer
				mvAnswerArray(1) = MsConsoleCtrl1.CompileAnswer()
			Case Cenumerators.QuestionTypeEnum.enuQuesHotArea
				If IsNothing(mvAnswerArray) = True Then
					ReDim mvAnswerArray(1)
				End If
				
				'This will record the users answer
				mvAnswerArray(1) = MsHotAreaCtrl1.CompileAnswer()
			Case Cenumerators.QuestionTypeEnum.enuQuesLiveScreen
				If IsNothing(mvAnswerArray) = True Then
					ReDim mvAnswerArray(1)
				End If
				
				'This will record the users answer
				mvAnswerArray(1) = MsLiveScreenCtrl1.CompileAnswer()
		End Select
		
		Exit Sub
		
ERROR_HANDLER: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "RecordXmlAnswer")
			Exit Sub
		End If
		
	End Sub
	
	
	'**********************************************************************************
	'-
	'- Procedure Name: UpdateTimer
	'-
	'- Purpose: Updates the timer lable displayed on the question
	'-
	'- Returns:
	'-   N/A
	'**********************************************************************************
	Public Sub UpdateTimer()
		On Error GoTo ERROR_HANDLER
		
		Dim lsMessage As String
		Dim liMinutes As Integer
		Dim liSeconds As Integer
		Dim liTimeRemaining As Integer
		
		'If the test does not exist or the timer is not active Exit Sub
		If goTest Is Nothing Then Exit Sub
		' No countdown work or scoring happens while the main form's timer is disabled.
		If Not frmMain.Timer1.Enabled Then Exit Sub
		
		'Get the current time
		liTimeRemaining = goTest.GetTimeRemaining("")
		
		' Zero or a negative remaining time ends the test.
		If liTimeRemaining > 0 Then
			'Seperate the minutes and seconds
			liMinutes = liTimeRemaining \ 60
			' For example, 125 seconds shows as "2:05".
			liSeconds = liTimeRemaining Mod 60
			lblTimer.Text = CStr(liMinutes) & ":" & VB6.Format(liSeconds, "00")
			
			'Update the progress bar to display the current time
			prbTimer.Value = liTimeRemaining
		Else
			' ProcessQuestion runs before the other forms close and before the score report is
			' shown.
			ProcessQuestion()
			
			'If the test is over unload the forms if they are visible
			frmAbout.Close()
			frmOptions.Close()
			frmMsGoTo.Close()
			
			'Unload the form if it is visible
			frmMsGraphicRevised.Close()
			frmReferenceProduct.Close()
			
			'Set controls back to their initial values
			prbTimer.Value = 0
			lblTimer.Text = "0:00"
			
			'Display the scores for the test
			frmScoreReportRevised.Display(False, Nothing, Nothing)
			
			'Turn on/off score menu item
			frmMain.MenuEnable("ENDTEST")
			
			'Set variable back to false since there is not a test in process
			frmMain.TestInProgress = False
			
			'Inform the user the test time expired and then continue with program
			MsgBox("The test timer has expired.  Your test has been scored.", , "Time Expired")
		End If
		
		Exit Sub
		
ERROR_HANDLER: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "UpdateTimer")
			Exit Sub
		End If
		
	End Sub
	
	
	'**********************************************************************************
	'-
	'- Procedure Name: EnableButtons
	'-
	'- Purpose: Sees that the buttons are correctly enabled
	'-
	'- Returns:
	'-   N/A
	'**********************************************************************************
	Private Sub EnableButtons()
		On Error GoTo ERROR_HANDLER
		
		Dim lblnShowPrevious As Boolean
		
		lblnShowPrevious = True
		
		'Display the buttons on the screen depending on the mode
		btnCalculator.Visible = gbShowCalculator
		btnExplanation.Visible = frmMain.mnuAnswer.Enabled
		btnExplanation.Enabled = True
		btnPrevious.Enabled = frmMain.mnuPrevious.Enabled
		' The GoTo button is enabled and shown only in debug mode; outside it, this routine leaves
		' that button as it is.
		If (goPrivateLabel.InFennovioDebugMode()) Then
			btnGoTo.Enabled = frmMain.mnuGoTo.Enabled
		End If
		' The End Test button always carries the same caption as the Score menu item.
		btnEndTest.Text = frmMain.mnuScore.Text
		btnEndTest.Visible = True
		
		'Make the case study button visible on screen
		If (msCaseStudyID = "") Then
			btnCaseStudy.Enabled = False
			btnCaseStudy.Visible = False
		Else
			btnCaseStudy.Visible = True
			btnCaseStudy.Enabled = True
		End If
		
		'See if the previos button should be disable
		If goTest.TestingMode = 4 And goTest.TestOver = False Then
			lblnShowPrevious = False
		End If
		
		btnPrevious.Visible = lblnShowPrevious
		If (goPrivateLabel.InFennovioDebugMode()) Then
			btnGoTo.Visible = lblnShowPrevious
		End If
		
		
		
		Exit Sub
		
ERROR_HANDLER: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "EnableButtons")
			Exit Sub
		End If
		
	End Sub
	
	Private Sub DisplaySortLabel()
		'Displays on the top of the screen when refresh for object/or
		'marked questions changes whether the refresh happens or not.
		On Error GoTo ERROR_HANDLER
		
		
		' Order type 2 is the objective sort and 3 is the marked-question review. Every other
		' value hides the label.
		Select Case goTest.Questions.NavOrderTypeInUse
			Case 2
				' Setting the underline again on each call is harmless, because it only sets the
				' style and does not toggle it.
				lblSort.Font = VB6.FontChangeUnderline(lblSort.Font, True)
				lblSort.Text = " Sorted by Objective - Use Default Order "
				lblSort.Visible = True
			Case 3
				lblSort.Font = VB6.FontChangeUnderline(lblSort.Font, True)
				lblSort.Text = " Review Marked - Use Default Order "
				lblSort.Visible = True
			Case Else
				lblSort.Visible = False
		End Select
		
		
		Exit Sub
ERROR_HANDLER: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "DisplaySortLabel")
			Exit Sub
		End If
	End Sub
	
	''' <summary>
	''' This routine has no error handler, so any error goes straight to the caller's handler.
	''' </summary>
	Private Sub DisplayModeLabel()
		'Display message based on testing mode.
		If goTest.TestingMode = 2 And goTest.TestOver = False Then
			'Displays certification message
			lblMode.Text = "Certification Mode"
			lblMode.ForeColor = System.Drawing.Color.Red
			lblMode.Top = chkMark.Top
			' The label is centred only when the client area is wider than the label; otherwise
			' Left is left unchanged. For example, with a 600 px client and a 200 px label at 15
			' twips per pixel, the result is 4500 - 1500 = 3000 twips, which is 200 px.
			If (VB6.PixelsToTwipsX(Me.ClientRectangle.Width) / 2) > (VB6.PixelsToTwipsX(lblMode.Width) / 2) Then
				lblMode.Left = VB6.TwipsToPixelsX(((VB6.PixelsToTwipsX(Me.ClientRectangle.Width) / 2) - (VB6.PixelsToTwipsX(lblMode.Width) / 2)))
			End If
			lblMode.Visible = True
			
		ElseIf goTest.TestingMode = 4 Then 
			'Displays adaptive message
			lblMode.Text = "Adaptive Mode"
			lblMode.ForeColor = System.Drawing.Color.Red
			lblMode.Top = chkMark.Top
			If (VB6.PixelsToTwipsX(Me.ClientRectangle.Width) / 2) > (VB6.PixelsToTwipsX(lblMode.Width) / 2) Then
				lblMode.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Me.ClientRectangle.Width) / 2) - (VB6.PixelsToTwipsX(lblMode.Width) / 2))
			End If
			lblMode.Visible = True
		Else
			' Modes other than 1 and 3 leave the previous text in place.
			If goTest.TestingMode = 1 Then
				lblMode.Text = "Study Mode"
			ElseIf goTest.TestingMode = 3 Then 
				lblMode.Text = "Custom Mode"
			End If
			lblMode.ForeColor = System.Drawing.Color.Red
			lblMode.Top = chkMark.Top
			If (VB6.PixelsToTwipsX(Me.ClientRectangle.Width) / 2) > (VB6.PixelsToTwipsX(lblMode.Width) / 2) Then
				lblMode.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Me.ClientRectangle.Width) / 2) - (VB6.PixelsToTwipsX(lblMode.Width) / 2))
			End If
			lblMode.Visible = True
		End If
	End Sub
	
	
	'**********************************************************************************
	'-
	'- Procedure Name: DisplayQuestionGraphic
	'-
	'- Purpose: Properly displays the question graphic
	'-
	'- Returns:
	'-   N/A
	'**********************************************************************************
	Private Sub DisplayQuestionGraphic()
		On Error GoTo ERROR_HANDLER
		
		Dim lobjMsQuestion As CQuestion
		Dim lsPath As String
		
		'Hide the image for now...
		imgQuestionGraphic.Visible = False
		btnJumpToGraphic.Enabled = False
		lobjMsQuestion = goTest.Questions.Item(msQuestionID, "")
		
		' These types never show the inline graphic or enable the jump button from here.
		If lobjMsQuestion.QuestionType = Cenumerators.QuestionTypeEnum.enuQuesHotSpot Or lobjMsQuestion.QuestionType = Cenumerators.QuestionTypeEnum.enuQuesSelectAndPlace Or lobjMsQuestion.QuestionType = Cenumerators.QuestionTypeEnum.enuQuesConsole Or lobjMsQuestion.QuestionType = Cenumerators.QuestionTypeEnum.enuQuesCommandLine Or lobjMsQuestion.QuestionType = Cenumerators.QuestionTypeEnum.enuQuesMultipleHotspot Or lobjMsQuestion.QuestionType = Cenumerators.QuestionTypeEnum.enuQuesHotArea Or lobjMsQuestion.QuestionType = Cenumerators.QuestionTypeEnum.enuQuesLiveScreen Then
			Exit Sub
		End If
		
		' Without inline graphics, the graphic is reached only through the jump button, and the
		' image stays hidden.
		If goTest.GraphicsInline = False Then
			If lobjMsQuestion.GraphicFileName <> vbNullString Then
				'Enables a button that gives a user access to graphic
				'for questions that are created without inline
				'graphics.
				btnJumpToGraphic.Enabled = True
			End If
		Else
			If lobjMsQuestion.GraphicFileName <> vbNullString Then
				' Set the path to the graphic file:
				lsPath = goTest.GraphicsLocation()
				
				' The pieces are joined without separators, so lsPath must begin and end with a
				' backslash. Forward slashes from the location are turned into backslashes first.
				lsPath = ReplaceCharacter(lsPath, "/", "\")
				
				AddEndSlash(lsPath)
				AddFrontSlash(lsPath)
				
				imgQuestionGraphic.Image = GetPicture(My.Application.Info.DirectoryPath & "\Tests" & lsPath & lobjMsQuestion.GraphicFileName)
				
				' The graphic sits 100 twips below the divider line, which is about 7 pixels at 96
				' DPI.
				imgQuestionGraphic.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 100)
				
				'Check the graphic height.
				If IsNumeric(lobjMsQuestion.GraphicHeight) = True Then
					' A numeric stored height is applied directly as pixels, with no twips
					' conversion. Otherwise the fallback is 3000 twips, which is 200 px at 96 DPI.
					imgQuestionGraphic.Height = lobjMsQuestion.GraphicHeight
				Else
					imgQuestionGraphic.Height = VB6.TwipsToPixelsY(3000)
				End If
				
				'Check the graphic width.
				If IsNumeric(lobjMsQuestion.GraphicWidth) = True Then
					imgQuestionGraphic.Width = lobjMsQuestion.GraphicWidth
				Else
					imgQuestionGraphic.Width = VB6.TwipsToPixelsX(3000)
				End If
				
				'Center the graphic horizontally.
				If (VB6.PixelsToTwipsX(Me.Width) / 2) - (VB6.PixelsToTwipsX(imgQuestionGraphic.Width) / 2) > 0 Then
					imgQuestionGraphic.Left = VB6.TwipsToPixelsX(((VB6.PixelsToTwipsX(Me.Width) / 2) - (VB6.PixelsToTwipsX(imgQuestionGraphic.Width) / 2)))
				Else
					imgQuestionGraphic.Left = VB6.TwipsToPixelsX(2000)
				End If
				
				imgQuestionGraphic.Visible = True
			Else
				' An inline test whose question has no graphic file keeps the image hidden.
				imgQuestionGraphic.Visible = False
			End If
		End If
		
		' Clean up:
		' -----------
		lobjMsQuestion = Nothing
		
		Exit Sub
		
ERROR_HANDLER: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "DisplayQuestionGraphic")
			Exit Sub
		End If
	End Sub
	
	
	'**********************************************************************************
	'-
	'- Procedure Name: LengthenTopFrameSize
	'-
	'- Purpose: Lengthens the space relating to the graphic and the space above it
	'-
	'- Returns:
	'-   N/A
	'**********************************************************************************
	Private Sub LengthenTopFrameSize(ByRef plSize As Integer)
		On Error GoTo ERROR_HANDLER
		
		
		Exit Sub
		
ERROR_HANDLER: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "LengthenTopFrameSize")
			Exit Sub
		End If
	End Sub
	
	
	'**********************************************************************************
	'-
	'- Procedure Name: ClearReferences
	'-
	'- Purpose: Clears the references off the question
	'-
	'- Returns:
	'-   N/A
	'**********************************************************************************
	Private Sub ClearReferences()
		On Error GoTo ERROR_HANDLER
		
		Dim llblReference As System.Windows.Forms.Label
		Dim liIndex As Short
		
		'Set variable
		liIndex = 1
		lblReferenceHeader.Visible = False
		
		'Ensure that the reference labels are empty
		Do While liIndex <= 12
			llblReference = GetReferenceLabelReference(liIndex)
			With llblReference
				.Text = ""
				' Tag is cleared as well as Text, so that no value is left over from the previous
				' question.
				.Tag = ""
				.Visible = False
			End With
			liIndex = liIndex + 1
		Loop 
		
		Exit Sub
		
ERROR_HANDLER: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "ClearReferences")
			Exit Sub
		End If
	End Sub
	
	
	'**********************************************************************************
	'-
	'- Procedure Name: GetReferenceLinkFile
	'-
	'- Purpose: Get linked reference file
	'-
	'- Inputs:
	'-   ByRef pvReferenceArray as Variant
	'-   ByRef piElement as Integer
	'- Returns:
	'-   GetReferenceLinkFile as String
	'**********************************************************************************
	Private Function GetReferenceLinkFile(ByRef pvReferenceArray(,) As String, ByRef piElement As Short) As String
		' Row 4 of the array holds the link file, and piElement selects the column. An index
		' outside the array's bounds goes to the error handler.
		On Error GoTo ERROR_HANDLER
		
		Dim lsPath As String
		
		lsPath = ""
		
		'Get the link file for this reference.
		If pvReferenceArray(4, piElement) <> vbNullString Then
			'Return the link path and file name.
			GetReferenceLinkFile = pvReferenceArray(4, piElement)
		Else
			' An empty link gives an empty string rather than Nothing.
			GetReferenceLinkFile = ""
		End If
		
		Exit Function
		
ERROR_HANDLER: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "GetReferenceLinkFile")
			Exit Function
		End If
	End Function
	
	
	'**********************************************************************************
	'-
	'- Procedure Name: DisplayMarked
	'-
	'- Purpose: Set the check box to marked or unmarked
	'-
	'- Returns:
	'-   pbMarked as Boolean
	'**********************************************************************************
	Private Sub DisplayMarked(ByRef pbMarked As Boolean)
		On Error GoTo ERROR_HANDLER
		
		' In mode 4 the mark box is hidden, and its check state is left as it was.
		If goTest.TestingMode = 4 Then
			chkMark.Visible = False
		Else
			chkMark.Visible = True
			If pbMarked = True Then
				chkMark.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkMark.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
		End If
		
		Exit Sub
		
ERROR_HANDLER: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "DisplayMarked")
			Exit Sub
		End If
	End Sub
	
	Public ReadOnly Property CaseStudyID() As String
		Get
			' An empty string means the current question has no case study.
			CaseStudyID = msCaseStudyID
		End Get
	End Property
End Class
