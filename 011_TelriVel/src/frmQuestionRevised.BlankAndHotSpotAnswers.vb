' Lays out the answer area of the question form for fill-in-the-blank and hot-spot questions, and
' hides the explanation labels. Each display routine places its controls below the question
' graphic or the divider line and fills them from row 1 of pvAnswerArray. It passes the answer it
' shows to RecordAnswer, then disables input when the question is answered and changes are not
' allowed, or when the test is over. Errors go through moError, which rethrows application errors
' and wraps any other error with the class and method name.
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmQuestionRevised
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Class name that RaiseError attaches to errors wrapped here.
	''' </summary>
	Private Const CLASS_NAME As String = "frmQuestionRevised"

	Private Sub HideExplanation()
		On Error GoTo ErrHnd
		lblEnhancedExplanation.Visible = False
		lblExplanationHeader.Visible = False
		ClearReferences()
		
		Exit Sub
' Errors for which IsApplicationError holds are passed on unchanged. Any other error is raised again with this
' class and method name.
ErrHnd: 
		With moError
			If .IsApplicationError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, "HideExplanation")
			End If
		End With
	End Sub
	
	Private Sub DisplayAnswerQuesBlank(ByRef pvAnswerArray(,) As String)
		
		On Error GoTo ErrHnd
		ClearAnswers()
		HideAllNewQuestControls()
		
		If imgQuestionGraphic.Visible = True Then
			' Positions are converted to twips so that a fixed 100-twip gap goes below the
			' graphic, then converted back to pixels.
			txtAnswer.Top = TwipsToPixelsY(PixelsToTwipsY(imgQuestionGraphic.Top) + PixelsToTwipsY(imgQuestionGraphic.Height) + 100)
		Else
			txtAnswer.Top = TwipsToPixelsY(PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 200)
		End If
		
		txtAnswer.Left = imgQuestion.Left
		' The text box shows the answer in lower case, but RecordAnswer below receives the
		' original text.
		txtAnswer.Text = LCase(pvAnswerArray(1, 1))
		
		txtAnswer.Visible = True
		
		lblFIB.Left = txtAnswer.Left
		lblFIB.Top = TwipsToPixelsY(PixelsToTwipsY(txtAnswer.Top) + PixelsToTwipsY(txtAnswer.Height) + 75)
		lblFIB.Visible = True
		
		'Record submitted answer
		If pvAnswerArray(1, 1) <> vbNullString Then
			' An empty answer is not recorded, so an unanswered blank adds nothing.
			RecordAnswer("ADD", pvAnswerArray(1, 1))
		End If
		
		' Input stays enabled before the test ends unless the question is answered and answer
		' changes are off.
		If (goTest.Questions(msQuestionID).IsAnswered = True And Not goTest.AllowAnswerChanges) Or goTest.TestOver Then
			txtAnswer.Enabled = False
		Else
			txtAnswer.Enabled = True
		End If
		Exit Sub
ErrHnd: 
		With moError
			If .IsApplicationError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, "DisplayAnswerQuesBlank")
			End If
		End With
	End Sub
	
	
	Private Sub DisplayAnswerQuesHotSpot(ByRef pvAnswerArray(,) As String)
		
		On Error GoTo ErrHnd
		
		Dim lPos As Short
		Dim iEndUserAnsHSX As Short
		Dim iEndUserAnsHSY As Short
		Dim iCorrectAnsX1 As Short
		Dim iCorrectAnsY1 As Short
		Dim iCorrectAnsX2 As Short
		Dim iCorrectAnsY2 As Short
		Dim iCorrectAnsWidth As Short
		Dim iCorrectAnsHeight As Short
		Dim cur_file_name As String
		Dim vEndUserAns As Object
		Dim QuestionSettings As VeldaNix.CQuestion
		Dim QuestionHasBeenAnswered As Boolean
		Dim path As String
		
		txtAnswer.Visible = False
		HideAllNewQuestControls()
		InitNewQuestControl()
		imgQuestionGraphic.Left = imgQuestion.Left
		
		With LormeBexCtrl1
			.Top = TwipsToPixelsY(PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 120)
			.Left = TwipsToPixelsX(50)
			
			QuestionSettings = goTest.Questions(msQuestionID)
			
			' The control is sized to the graphic's dimensions plus a 300-twip margin each way.
			LormeBexCtrl1.Height = TwipsToPixelsY(QuestionSettings.GraphicHeight + 300)
			LormeBexCtrl1.Width = TwipsToPixelsX(QuestionSettings.GraphicWidth + 300)
			
			cur_file_name = QuestionSettings.GraphicFileName
			
			If cur_file_name = "" Then
				' An empty graphic file name jumps to ErrHnd with this code and the question ID in
				' the message.
				Err.Raise(-2147221503, "DisplayAnswerQuesHotSpot", "Graphic file name is missing or uninitialized for " & msQuestionID)
			End If
			
			' Forward slashes become backslashes, so a location of "img/q1" yields the application
			' folder, then "\Tests", then the location.
			path = ReplaceCharacter(goTest.GraphicsLocation, "/", "\")
			AddFrontSlash(path)
			path = My.Application.Info.DirectoryPath & "\Tests" & path

			QuestionHasBeenAnswered = QuestionSettings.IsAnswered

			If QuestionHasBeenAnswered Then
				' The user's answer is stored as "XxY". For example, "120x45" gives X 120 and Y
				' 45, and a blank part leaves that coordinate at 0.
				vEndUserAns = Split(pvAnswerArray(1, 1), "x")
				If Trim(vEndUserAns(0)) <> "" Then
					iEndUserAnsHSX = vEndUserAns(0)
				End If

				If Trim(vEndUserAns(1)) <> "" Then
					iEndUserAnsHSY = vEndUserAns(1)
				End If

				.Init(path, cur_file_name, path, False, 6, 5)
				.ShowUserAnswer(iEndUserAnsHSX, iEndUserAnsHSY)
				' The stored answers are cleared so that only the answer compiled by the control
				' is recorded.
				Erase mvAnswerArray

				RecordAnswer("ADD", CStr(.CompileAnswer()))
			Else
				.Init(path, cur_file_name, path, False, 6, 5)
			End If

			If goTest.TestOver Or (((QuestionHasBeenAnswered And Not goTest.AllowAnswerChanges))) Then
				.EnabledState = False
			Else
				.EnabledState = True
			End If

			QuestionSettings = Nothing

			.Visible = True
		End With
		' The correct region is shown only in graphics mode or after the test is over.
		If mbGraphicsMode Or goTest.TestOver Then
			' Column 2 holds "X1,Y1xX2,Y2". For example, "10,20x110,70" gives a corner at 10,20, a
			' width of 100 and a height of 50.
			vEndUserAns = Split(pvAnswerArray(1, 2), "x")

			If Trim(vEndUserAns(0)) <> "" Then
				lPos = InStr(1, vEndUserAns(0), ",")

				If lPos > 0 Then
					iCorrectAnsX1 = CShort(Mid(vEndUserAns(0), 1, lPos - 1))
					iCorrectAnsY1 = CShort(Mid(vEndUserAns(0), lPos + 1, Len(vEndUserAns(0)) - lPos))
				End If
			End If

			If Trim(vEndUserAns(1)) <> "" Then
				lPos = InStr(1, vEndUserAns(1), ",")

				If lPos > 0 Then
					iCorrectAnsX2 = CShort(Mid(vEndUserAns(1), 1, lPos - 1))
					iCorrectAnsY2 = CShort(Mid(vEndUserAns(1), lPos + 1, Len(vEndUserAns(1)) - lPos))
				End If
			End If

			' Width and height stay 0 unless the second corner lies beyond the first.
			If iCorrectAnsX2 > iCorrectAnsX1 Then
				iCorrectAnsWidth = iCorrectAnsX2 - iCorrectAnsX1
			End If

			If iCorrectAnsY2 > iCorrectAnsY1 Then
				iCorrectAnsHeight = iCorrectAnsY2 - iCorrectAnsY1
			End If

			' The header sits 300 twips below the user's control, and the answer control sits 300
			' twips below the header.
			DisplayCorrectAnswerHeader(120, PixelsToTwipsY(LormeBexCtrl1.Top) + PixelsToTwipsY(LormeBexCtrl1.Height) + 300)

			With LormeBexCtrl2
				.Top = TwipsToPixelsY(PixelsToTwipsY(lblCorrectAnswerHeader.Top) + PixelsToTwipsY(lblCorrectAnswerHeader.Height) + 300)
				.Left = LormeBexCtrl1.Left
				.Height = LormeBexCtrl1.Height
				.Width = LormeBexCtrl1.Width
				' The second control mirrors the first control's size and file and is always
				' read-only.
				.ShowAnswer(path, cur_file_name, iCorrectAnsX1, iCorrectAnsY1, iCorrectAnsWidth, iCorrectAnsHeight, path, 6, 5)
				.EnabledState = False
				.Visible = True
			End With
		End If
		' Focus moves to the control only when it is editable and holds an answer or a change.
		If LormeBexCtrl1.Visible = True And LormeBexCtrl1.EnabledState = True And (QuestionHasBeenAnswered = True Or LormeBexCtrl1.Changed = "1") Then
			LormeBexCtrl1.Focus()
		End If
		Exit Sub
ErrHnd: 
		With moError
			If .IsApplicationError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, "DisplayAnswerQuesHotSpot")
			End If
		End With
	End Sub
	
End Class
