' Handles the question form's user actions. Most buttons pass navigation, scoring, options and the
' question list on to frmMain, and others open the case study, the exhibit graphic, the
' instructions or the system calculator. Answers are saved in two ways: the ten answer checkboxes
' send their Tag to RecordAnswer as ADD or REMOVE, while the list, tree and connect controls save
' through RecordXmlAnswer when they lose focus. DisplayAnswers loads the current question from
' goTest by msQuestionID and shows its answers by type. Most handlers share one error pattern:
' errors moError recognises become application messages, and the rest become generic messages
' naming the method.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports VeldaNix
Partial Friend Class frmQuestionRevised
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Works in two passes over the same question: the first Select fetches answers as a
	''' two-dimensional string array or as an XML string array, and the second Select sends that
	''' data to the matching display routine. A type matched by neither Select leaves the form
	''' cleared and shows nothing.
	''' </summary>
	Private Sub DisplayAnswers()
		
		On Error GoTo ErrLabel
		
		Dim vAnswerArrayString(,) As String
		Dim vAnswerArrayXML() As String
		
		' Clearing comes first so controls filled for the previous question are emptied, even when
		' the new type matches no case below.
		ClearAnswers()
		' The current question is looked up by msQuestionID, so that field must be set before this
		' runs.
		With goTest.Questions.Item(msQuestionID, "")
			Select Case .questionType
				Case CEnumerators.QuestionTypeEnum.enuQuesSingle, CEnumerators.QuestionTypeEnum.enuQuesMultiple, CEnumerators.QuestionTypeEnum.enuQuesBlank, CEnumerators.QuestionTypeEnum.enuQuesHotSpot
					' The array is passed in as an argument here, while the XML branch receives
					' its array as a return value.
					.GetAnswerText(vAnswerArrayString, False, "VB")
				Case CEnumerators.QuestionTypeEnum.enuQuesBuildList, CEnumerators.QuestionTypeEnum.enuQuesReorderList, CEnumerators.QuestionTypeEnum.enuQuesSelectAndPlace, CEnumerators.QuestionTypeEnum.enuQuesCreateTree, CEnumerators.QuestionTypeEnum.enuQuesBuildAndReorder, CEnumerators.QuestionTypeEnum.enuQuesDropAndConnect, CEnumerators.QuestionTypeEnum.enuQuesConsole, CEnumerators.QuestionTypeEnum.enuQuesMultipleHotspot, CEnumerators.QuestionTypeEnum.enuQuesHotArea, CEnumerators.QuestionTypeEnum.enuQuesLiveScreen
					vAnswerArrayXML = .GetXMLAnswerText(True, "VB")
			End Select
			' This Select must group types exactly as the first one does; otherwise a display
			' routine would receive an array that was never filled.
			Select Case .questionType
				Case CEnumerators.QuestionTypeEnum.enuQuesBlank
					DisplayAnswerQuesBlank(vAnswerArrayString)
				Case CEnumerators.QuestionTypeEnum.enuQuesHotSpot
					DisplayAnswerQuesHotSpot(vAnswerArrayString)
				Case CEnumerators.QuestionTypeEnum.enuQuesSingle, CEnumerators.QuestionTypeEnum.enuQuesMultiple
					DisplayAnswerQuesChoice(vAnswerArrayString)
				Case CEnumerators.QuestionTypeEnum.enuQuesBuildList, CEnumerators.QuestionTypeEnum.enuQuesReorderList, CEnumerators.QuestionTypeEnum.enuQuesSelectAndPlace, CEnumerators.QuestionTypeEnum.enuQuesCreateTree, CEnumerators.QuestionTypeEnum.enuQuesBuildAndReorder, CEnumerators.QuestionTypeEnum.enuQuesDropAndConnect, CEnumerators.QuestionTypeEnum.enuQuesConsole, CEnumerators.QuestionTypeEnum.enuQuesMultipleHotspot, CEnumerators.QuestionTypeEnum.enuQuesHotArea, CEnumerators.QuestionTypeEnum.enuQuesLiveScreen
					DisplayAnswerQuesChoiceXml(vAnswerArrayXML)
			End Select
		End With
		
		Exit Sub
		
' Errors here are passed to the caller rather than shown: known ones are re-raised unchanged, and
' others are raised again tagged with CLASS_NAME and the method name.
ErrLabel: 
		If moError(Err) Then
			moError.ReRaiseErr(Err)
		Else
			moError.RaiseError(Err, CLASS_NAME, "DisplayAnswers")
		End If
	End Sub
	
	''' <summary>
	''' Reuses an open case study window only when its CaseStudyID equals msCaseStudyID; otherwise
	''' the window is closed and shown again, so it presents the current question's case study.
	''' </summary>
	Private Sub btnCaseStudy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCaseStudy.Click
		
		On Error GoTo ErrLabel
		
		If IsFormLoaded("Case Study: ") Then
			If frmCaseStudy.CaseStudyID = msCaseStudyID Then
				frmCaseStudy.Show()
				frmCaseStudy.BringToFront()
			Else
				' After Close, the next reference to the default frmCaseStudy instance creates a
				' fresh form, which then loads for the current case study.
				frmCaseStudy.Close()
				frmCaseStudy.Show()
				frmCaseStudy.BringToFront()
			End If
		Else
			frmCaseStudy.Show()
			frmCaseStudy.BringToFront()
		End If
		
		Exit Sub
		
ErrLabel: 
		If moError(Err) Then
			moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			moError.DisplayErrMessage(Err, CLASS_NAME, "btnCaseStudy_Click", MsgBoxStyle.Information)
		End If
	End Sub
	
	Private Sub btnEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEnd.Click
		
		On Error GoTo ErrLabel
		msCaseStudyID = "" 'Just making sure that next test won't have a case study
		
		'Call procedure to set and start a new test.
		frmMain.TestStartNewTest()
		
		Exit Sub
ErrLabel: 
		If moError(Err) Then
			moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			moError.DisplayErrMessage(Err, CLASS_NAME, "btnEnd_Click", MsgBoxStyle.Information)
		End If
	End Sub
	
	Private Sub btnEndTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEndTest.Click
		
		On Error GoTo ErrLabel
		msCaseStudyID = "" 'Just making sure that next test won't have a case study
		' Scoring and whatever comes after it are handled entirely by frmMain; this form only
		' clears its case study link first.
		frmMain.TestScoreTest()
		
		Exit Sub
ErrLabel: 
		If moError(Err) Then
			moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			moError.DisplayErrMessage(Err, CLASS_NAME, "btnEndTest_Click", MsgBoxStyle.Information)
		End If
	End Sub
	
	Private Sub btnExplanation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExplanation.Click
		
		On Error GoTo ErrLabel
		
		frmMain.NavigateAnswer()
		
		Exit Sub
ErrLabel: 
		If moError(Err) Then
			moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			moError.DisplayErrMessage(Err, CLASS_NAME, "btnExplanation_Click", MsgBoxStyle.Information)
		End If
	End Sub
	
	Private Sub btnGoTo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGoTo.Click
		
		On Error GoTo ErrLabel
		
		frmMain.NavigateGoTo()
		
		Exit Sub
ErrLabel: 
		If moError(Err) Then
			moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			moError.DisplayErrMessage(Err, CLASS_NAME, "btnGoTo_Click", MsgBoxStyle.Information)
		End If
	End Sub
	
	''' <summary>
	''' An exhibit that is already open is only brought forward and not reloaded. Otherwise the
	''' image path is built as the application folder, then "\Tests", then GraphicsLocation with
	''' forward slashes turned into backslashes and wrapped by AddFrontSlash and AddEndSlash, then
	''' the graphic file name. For example, "img/q1" becomes "img\q1" before the slashes are added.
	''' </summary>
	Private Sub btnJumpToGraphic_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnJumpToGraphic.Click
		
		On Error GoTo ErrLabel
		Dim objGraphic As System.Drawing.Image
		Dim sPath As String
		
		If IsFormLoaded("Exhibit") Then
			frmMsGraphicRevised.BringToFront()
		Else
			With goTest.Questions.Item(msQuestionID, "")
				' With no graphic file name on the question, the button does nothing.
				If .GraphicFileName <> vbNullString Then
					sPath = ReplaceCharacter(goTest.GraphicsLocation, "/", "\")
					AddEndSlash(sPath)
					AddFrontSlash(sPath)
					objGraphic = GetPicture(My.Application.Info.DirectoryPath & "\Tests" & sPath & .GraphicFileName)
					frmMsGraphicRevised.Display(objGraphic, My.Application.Info.DirectoryPath & "\Tests" & sPath & .GraphicFileName)
					
					' From here on, failures while resizing are ignored, so the exhibit is still
					' activated even if resizing fails.
					On Error Resume Next
					If IsFormLoaded("Exhibit") Then
						' Top, Height, Left and Width here belong to this question form, not the
						' exhibit. If the form's bottom edge passes frmMain's client height, the
						' form is shortened to fit. For example, with Top 100, Height 600 and a
						' client height of 650, Height becomes about 550 after the round trip
						' through twips.
						If PixelsToTwipsY(Top) + PixelsToTwipsY(Height) > PixelsToTwipsY((frmMain.ClientRectangle.Height())) Then
							Height = TwipsToPixelsY(PixelsToTwipsY((frmMain.ClientRectangle.Height())) - PixelsToTwipsY(Top))
						End If
						' The same clipping is applied to the right edge against frmMain's client
						' width.
						If PixelsToTwipsX(Left) + PixelsToTwipsX(Width) > PixelsToTwipsX((frmMain.ClientRectangle.Width())) Then
							Width = TwipsToPixelsX(PixelsToTwipsX((frmMain.ClientRectangle.Width())) - PixelsToTwipsX(Left))
						End If
					End If
					' Activation gives the exhibit focus after it is displayed.
					frmMsGraphicRevised.Activate()
				End If
			End With
		End If
		
		Exit Sub
ErrLabel: 
		If moError(Err) Then
			moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			moError.DisplayErrMessage(Err, CLASS_NAME, "btnJumpToGraphic_Click", MsgBoxStyle.Information)
		End If
	End Sub
	
	Private Sub btnNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNext.Click
		
		On Error GoTo ErrLabel
		
		frmMain.NavigateNext()
		
		Exit Sub
ErrLabel: 
		If moError(Err) Then
			moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			moError.DisplayErrMessage(Err, CLASS_NAME, "btnNext_Click", MsgBoxStyle.Information)
		End If
	End Sub
	
	Private Sub btnOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOptions.Click
		
		On Error GoTo ErrLabel
		
		frmMain.OptionsTestOptions()
		
		Exit Sub
ErrLabel: 
		If moError(Err) Then
			moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			moError.DisplayErrMessage(Err, CLASS_NAME, "btnOptions_Click", MsgBoxStyle.Information)
		End If
	End Sub
	
	Private Sub btnPrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrevious.Click
		
		On Error GoTo ErrLabel
		
		frmMain.NavigatePrevious()
		
		Exit Sub
ErrLabel: 
		If moError(Err) Then
			moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			moError.DisplayErrMessage(Err, CLASS_NAME, "btnPrevious_Click", MsgBoxStyle.Information)
		End If
	End Sub
	
	Private Sub btnPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		On Error GoTo ErrLabel
		
		Exit Sub
		
ErrLabel: 
		If moError(Err) Then
			moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			moError.DisplayErrMessage(Err, CLASS_NAME, "btnPrint_Click", MsgBoxStyle.Information)
		End If
	End Sub
	
	''' <summary>
	''' Unlike the other buttons, this one has no error handler, so an error from the instructions
	''' form reaches the caller. frmInstructions shows help for miQuestionType, and frmMain is then
	''' brought forward.
	''' </summary>
	Private Sub btnInstructions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnInstructions.Click
		frmInstructions.Display(miQuestionType)
		frmMain.BringToFront()

	End Sub
	
	Private Sub btnQuestionList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnQuestionList.Click
		
		On Error GoTo ErrLabel
		
		msCaseStudyID = "" 'Just making sure that next test won't have a case study
		frmMain.NavigateQuestionList()
		
		Exit Sub
ErrLabel: 
		If moError(Err) Then
			moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			moError.DisplayErrMessage(Err, CLASS_NAME, "btnQuestionList_Click", MsgBoxStyle.Information)
		End If
	End Sub
	
	''' <summary>
	''' On Enter, each answer control saves the current question type in miGotFocusQuestionType, and
	''' its matching Leave handler saves the answer. This pair repeats for the build list,
	''' create-a-tree and drop-and-connect controls.
	''' </summary>
	Private Sub MsBuildAndReorderListCtrl1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MsBuildAndReorderListCtrl1.Enter
		
		miGotFocusQuestionType = miQuestionType
		
	End Sub
	
	''' <summary>
	''' Passing False to RecordXmlAnswer saves the control's XML answer when focus leaves it.
	''' </summary>
	Private Sub MsBuildAndReorderListCtrl1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MsBuildAndReorderListCtrl1.Leave
		
		On Error GoTo ErrLabel
		
		RecordXmlAnswer(False)
		
		Exit Sub
ErrLabel: 
		If moError(Err) Then
			moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			moError.DisplayErrMessage(Err, CLASS_NAME, "MsBuildAndReorderListCtrl1_Leave", MsgBoxStyle.Information)
		End If
	End Sub
	
	''' <summary>
	''' Same Enter pattern as the build-and-reorder control.
	''' </summary>
	Private Sub MsBuildListCtrl1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MsBuildListCtrl1.Enter
		
		miGotFocusQuestionType = miQuestionType
		
	End Sub
	
	''' <summary>
	''' Saves the build list answer when focus leaves the control.
	''' </summary>
	Private Sub MsBuildListCtrl1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MsBuildListCtrl1.Leave
		
		On Error GoTo ErrLabel
		
		RecordXmlAnswer(False)
		
		Exit Sub
ErrLabel: 
		If moError(Err) Then
			moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			moError.DisplayErrMessage(Err, CLASS_NAME, "MsBuildListCtrl1_Leave", MsgBoxStyle.Information)
		End If
	End Sub
	
	''' <summary>
	''' While mblnIsInitializingForm is set, check changes are not recorded, so state restored while
	''' a question loads is not saved as a new answer. All ten checkbox handlers follow this
	''' pattern.
	''' </summary>
	Private Sub chkAnswer1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAnswer1.CheckStateChanged
        If mblnIsInitializingForm Then
            Exit Sub
        End If
        Call DoAnswerChkboxClickedAction(chkAnswer1)
	End Sub
	Private Sub chkAnswer2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAnswer2.CheckStateChanged
        If mblnIsInitializingForm Then
            Exit Sub
        End If
        Call DoAnswerChkboxClickedAction(chkAnswer2)
	End Sub
	Private Sub chkAnswer3_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAnswer3.CheckStateChanged
        If mblnIsInitializingForm Then
            Exit Sub
        End If
        Call DoAnswerChkboxClickedAction(chkAnswer3)
	End Sub
	Private Sub chkAnswer4_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAnswer4.CheckStateChanged
        If mblnIsInitializingForm Then
            Exit Sub
        End If
        Call DoAnswerChkboxClickedAction(chkAnswer4)
	End Sub
	Private Sub chkAnswer5_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAnswer5.CheckStateChanged
        If mblnIsInitializingForm Then
            Exit Sub
        End If
        Call DoAnswerChkboxClickedAction(chkAnswer5)
	End Sub
	Private Sub chkAnswer6_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAnswer6.CheckStateChanged
        If mblnIsInitializingForm Then
            Exit Sub
        End If
        Call DoAnswerChkboxClickedAction(chkAnswer6)
	End Sub
	Private Sub chkAnswer7_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAnswer7.CheckStateChanged
        If mblnIsInitializingForm Then
            Exit Sub
        End If
        Call DoAnswerChkboxClickedAction(chkAnswer7)
	End Sub
	Private Sub chkAnswer8_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAnswer8.CheckStateChanged
        If mblnIsInitializingForm Then
            Exit Sub
        End If
        Call DoAnswerChkboxClickedAction(chkAnswer8)
	End Sub
	Private Sub chkAnswer9_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAnswer9.CheckStateChanged
        If mblnIsInitializingForm Then
            Exit Sub
        End If
        Call DoAnswerChkboxClickedAction(chkAnswer9)
	End Sub
	Private Sub chkAnswer10_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAnswer10.CheckStateChanged
        If mblnIsInitializingForm Then
            Exit Sub
        End If
        Call DoAnswerChkboxClickedAction(chkAnswer10)
	End Sub
	''' <summary>
	''' The checkbox Tag holds the answer key sent to RecordAnswer: ADD when checked and REMOVE when
	''' cleared. A clear is skipped while mvAnswerArray is Nothing, because no recorded answers
	''' exist yet to remove.
	''' </summary>
	Private Sub DoAnswerChkboxClickedAction(ByRef pobjAnswerChkbox As System.Windows.Forms.CheckBox)
		On Error GoTo ErrLabel
		
		If pobjAnswerChkbox.CheckState = System.Windows.Forms.CheckState.Checked Then
			Call RecordAnswer("ADD", CStr(pobjAnswerChkbox.Tag))
		Else
			If IsNothing(mvAnswerArray) Then
				Exit Sub
			End If
			Call RecordAnswer("REMOVE", CStr(pobjAnswerChkbox.Tag))
		End If
		
		Exit Sub
		
ErrLabel: 
		If moError(Err) Then
			moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			moError.DisplayErrMessage(Err, CLASS_NAME, "DoAnswerChkboxClickedAction", MsgBoxStyle.Information)
		End If
	End Sub
	''' <summary>
	''' Looks for a top-level window titled "Calculator". If one is found, it is restored
	''' (ShowWindow with 1 shows it normally) and brought to the front. Otherwise calc.exe is
	''' started from the SystemRoot System32 folder, minimized with focus.
	''' </summary>
	Private Sub btnCalculator_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCalculator.Click

        ' Errors from the window lookup are ignored, so a failed lookup leaves lhWnd at 0 and
        ' falls through to starting the program.
        On Error Resume Next
        Dim lhWnd As Int32, sWinName As String
        sWinName = "Calculator"
        lhWnd = FindWindow("", sWinName)

        If lhWnd > 0 Then
            ShowWindow(lhWnd, 1)
            SetForegroundWindow(lhWnd)
        Else
            ' The handler is switched here so that a failed Shell jumps to calculator_error
            ' instead of being ignored.
            On Error GoTo calculator_error
            Dim strDirName As String
            strDirName = Environ("SystemRoot")
            Shell(strDirName & "\System32\calc.exe", AppWinStyle.MinimizedFocus)
        End If
        Exit Sub
calculator_error:
        MsgBox("Calculator application not found.", MsgBoxStyle.OkOnly, "Not found error")
        ' Disabling the button stops further attempts after the program was not found.
        btnCalculator.Enabled = False
    End Sub

    ''' <summary>
    ''' Same Enter pattern as the build-and-reorder control.
    ''' </summary>
    Private Sub MsCreateATreeCtrl1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MsCreateATreeCtrl1.Enter

        miGotFocusQuestionType = miQuestionType

    End Sub

    ''' <summary>
    ''' Saves the tree answer when focus leaves the control.
    ''' </summary>
    Private Sub MsCreateATreeCtrl1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MsCreateATreeCtrl1.Leave

        On Error GoTo ErrLabel

        RecordXmlAnswer(False)

        Exit Sub
ErrLabel:
        If moError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "MsCreateATreeCtrl1_Leave", MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Same Enter pattern as the build-and-reorder control.
    ''' </summary>
    Private Sub MsDropAndConnectCtrl1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MsDropAndConnectCtrl1.Enter

        miGotFocusQuestionType = miQuestionType

    End Sub

    ''' <summary>
    ''' Saves the connect answer when focus leaves the control.
    ''' </summary>
    Private Sub MsDropAndConnectCtrl1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MsDropAndConnectCtrl1.Leave

        On Error GoTo ErrLabel

        RecordXmlAnswer(False)

        Exit Sub
ErrLabel:
        If moError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "MsDropAndConnectCtrl1_Leave", MsgBoxStyle.Information)
        End If

    End Sub
End Class
