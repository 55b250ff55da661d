Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports VeldaNix.Cenumerators
Partial Friend Class frmQuestionRevised
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Places and loads the answer control for the current question's type, and adds a second,
	''' locked copy for the correct answer when needed. Entries of pvAnswerArray are read from index
	''' 1 up, and index 0 is never read here. msQuestionID must name a question in goTest.Questions.
	''' </summary>
	Public Sub DisplayAnswerQuesChoiceXml(ByRef pvAnswerArray() As String)
		' ** Revisions **
		'
		' 07/06/06 Removed calls to RestoreUserAnswer(), which depended on a v6 data structure.
		
		Const PROC_NAME As String = "DisplayAnswerQuesChoiceXml"
		
		On Error GoTo DisplayAnswerQuesChoiceXml_Err
		
		'make sure the user answer text box is not visible
		txtAnswer.Visible = False
		
		'hide any answers from last question
		Call ClearAnswers()
		
		' The cases below only ever set Visible to True, never False. Anything still showing from
		' a previous question stays on screen unless these calls clear it first.
		Call HideAllNewQuestControls()
		
		'place the control for this question type
		'set up the new control for this question
		Call Me.InitNewQuestControl()
		
		Dim Answered As Boolean
		Dim lCount As Short
		Dim sBuildText As String
		Dim sGraphicsPath As String
		
		' There is no Case Else. A question type not listed here gets only the reset above and no
		' answer control.
		Select Case goTest.Questions.Item(msQuestionID).QuestionType
			Case QuestionTypeEnum.enuQuesBuildList
				With MsBuildListCtrl1
					If imgQuestionGraphic.Visible Then
						' Top is the divider's top plus 120 twips, plus the graphic's height and a
						' 150-twip gap when the graphic shows. With the divider at 600 twips and a
						' 2000-twip graphic, that is 600 + 120 + 2000 + 150 = 2870 twips, or about
						' 191 pixels at 96 DPI.
						.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 120 + (VB6.PixelsToTwipsY(imgQuestionGraphic.Height) + 150))
					Else
						.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 120)
					End If
					.Left = VB6.TwipsToPixelsX(120)
					.Height = VB6.TwipsToPixelsY(4300)
					.Width = VB6.TwipsToPixelsX(13400)
					'Record the original control width for the custom multi-ques code
					mlControlWidth = VB6.PixelsToTwipsX(.Width)
					With goTest.Questions.Item(msQuestionID)
						Answered = .IsAnswered
					End With
					If Answered Then
						' The saved answer is read from the highest index of pvAnswerArray,
						' whatever its length. lCount is a Short, so an upper bound above 32767
						' overflows and ends in the error handler.
						lCount = UBound(pvAnswerArray)
						MsBuildListCtrl1.ShowAnswer(pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(3), pvAnswerArray(lCount))
						' This runs only on the answered path, after the saved answer has been
						' loaded into the control.
						Me.RecordXmlAnswer(False)
					Else
						MsBuildListCtrl1.Init(pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(3))
					End If
					' The control is locked once the test is over, or when the question is
					' answered and answer changes are not allowed. An answered question stays
					' editable while changes are allowed.
					If (goTest.TestOver) Or (Answered And (Not goTest.AllowAnswerChanges)) Then
						MsBuildListCtrl1.EnabledState = False
					Else
						MsBuildListCtrl1.EnabledState = True
					End If
					'UPGRADE_NOTE: Object Control may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
					.Visible = True
					'If graphics mode is enabled then display the user answer and the correct answer
					If mbGraphicsMode Or goTest.TestOver Then
						'Display the question answer for the user
						Call Me.DisplayCorrectAnswerHeader(120, VB6.PixelsToTwipsY((MsBuildListCtrl1.Top)) + VB6.PixelsToTwipsY((MsBuildListCtrl1.Height)) + 300)
						' The second control sits 300 twips under the header, and the header sits
						' 300 twips under the first control. A control at 720 twips with a height
						' of 4300 puts the header at 5320; a 255-twip header then puts this
						' control at 5875. It copies the first control's left edge and size.
						With MsBuildListCtrl2
							.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Top)) + VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Height)) + 300)
							.Left = MsBuildListCtrl1.Left
							.Height = MsBuildListCtrl1.Height
							.Width = MsBuildListCtrl1.Width
							Call .ShowAnswer(pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(3), pvAnswerArray(4))
							' The correct-answer copy is always disabled, whatever the lock rule
							' above decided for the first control.
							.EnabledState = False
							'UPGRADE_NOTE: Object .Visible may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
							.Visible = True
						End With
					End If
					' Focus goes only to an answered question whose control is still enabled. A
					' fresh question or a locked control does not take focus here.
					If (.Visible And .EnabledState) And Answered Then
						.Focus()
					End If
				End With
			Case QuestionTypeEnum.enuQuesReorderList
				With MsReOrderListCtrl1
					If imgQuestionGraphic.Visible Then
						.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 120 + (VB6.PixelsToTwipsY(imgQuestionGraphic.Height) + 150))
					Else
						.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 120)
					End If
					.Left = VB6.TwipsToPixelsX(120)
					.Height = VB6.TwipsToPixelsY(4700)
					.Width = VB6.TwipsToPixelsX(7000)
					'Record the original control width for the custom multi-ques code
					mlControlWidth = VB6.PixelsToTwipsX(.Width)
					With goTest.Questions.Item(msQuestionID)
						Answered = .IsAnswered
					End With
					If Answered Then
						lCount = UBound(pvAnswerArray)
						MsReOrderListCtrl1.ShowAnswer(pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(lCount))
						Me.RecordXmlAnswer(False)
					Else
						MsReOrderListCtrl1.Init(pvAnswerArray(1), pvAnswerArray(2))
					End If
					If (goTest.TestOver) Or (Answered And (Not goTest.AllowAnswerChanges)) Then
						MsReOrderListCtrl1.EnabledState = False
					Else
						MsReOrderListCtrl1.EnabledState = True
					End If
					'UPGRADE_NOTE: Object Control may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
					.Visible = True
					'If graphics mode is enabled then display the user answer and the correct answer
					If mbGraphicsMode Or goTest.TestOver Then
						'Display the question answer for the user
						Call Me.DisplayCorrectAnswerHeader(120, VB6.PixelsToTwipsY((MsReOrderListCtrl1.Top)) + VB6.PixelsToTwipsY((MsReOrderListCtrl1.Height)) + 300)
						With MsReOrderListCtrl2
							.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Top)) + VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Height)) + 300)
							.Left = MsReOrderListCtrl1.Left
							.Height = MsReOrderListCtrl1.Height
							.Width = MsReOrderListCtrl1.Width
							Call .ShowAnswer(pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(3))
							.EnabledState = False
							'UPGRADE_NOTE: Object .Visible may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
							.Visible = True
						End With
					End If
					If (.Visible And .EnabledState) And Answered Then
						.Focus()
					End If
				End With
			Case QuestionTypeEnum.enuQuesBuildAndReorder
				With MsBuildAndReorderListCtrl1
					If imgQuestionGraphic.Visible Then
						.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 120 + (VB6.PixelsToTwipsY(imgQuestionGraphic.Height) + 150))
					Else
						.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 120)
					End If
					.Left = VB6.TwipsToPixelsX(120)
					.Height = VB6.TwipsToPixelsY(4300)
					.Width = VB6.TwipsToPixelsX(13400)
					'Record the original control width for the custom multi-ques code
					mlControlWidth = VB6.PixelsToTwipsX(.Width)
					With goTest.Questions.Item(msQuestionID)
						Answered = .IsAnswered
					End With
					If Answered Then
						lCount = UBound(pvAnswerArray)
						MsBuildAndReorderListCtrl1.ShowAnswer(pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(3), pvAnswerArray(lCount))
						Me.RecordXmlAnswer(False)
					Else
						MsBuildAndReorderListCtrl1.Init(pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(3))
					End If
					If (goTest.TestOver) Or (Answered And (Not goTest.AllowAnswerChanges)) Then
						MsBuildAndReorderListCtrl1.EnabledState = False
					Else
						MsBuildAndReorderListCtrl1.EnabledState = True
					End If
					'UPGRADE_NOTE: Object Control may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
					.Visible = True
					'If graphics mode is enabled then display the user answer and the correct answer
					If mbGraphicsMode Or goTest.TestOver Then
						'Display the question answer for the user
						Call Me.DisplayCorrectAnswerHeader(120, VB6.PixelsToTwipsY((MsBuildAndReorderListCtrl1.Top)) + VB6.PixelsToTwipsY((MsBuildAndReorderListCtrl1.Height)) + 300)
						With MsBuildAndReorderListCtrl2
							.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Top)) + VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Height)) + 300)
							.Left = MsBuildAndReorderListCtrl1.Left
							.Height = MsBuildAndReorderListCtrl1.Height
							.Width = MsBuildAndReorderListCtrl1.Width
							Call .ShowAnswer(pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(3), pvAnswerArray(4))
							.EnabledState = False
							'UPGRADE_NOTE: Object .Visible may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
							.Visible = True
						End With
					End If
					If (.Visible And .EnabledState) And Answered Then
						.Focus()
					End If
				End With
			Case QuestionTypeEnum.enuQuesCreateTree
				With MsCreateATreeCtrl1
					If imgQuestionGraphic.Visible Then
						.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 120 + (VB6.PixelsToTwipsY(imgQuestionGraphic.Height) + 150))
					Else
						.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 120)
					End If
					.Left = VB6.TwipsToPixelsX(120)
					.Height = VB6.TwipsToPixelsY(5000)
					.Width = VB6.TwipsToPixelsX(8295)
					'Record the original control width for the custom multi-ques code
					mlControlWidth = VB6.PixelsToTwipsX(.Width)
					With goTest.Questions.Item(msQuestionID)
						Answered = .IsAnswered
					End With
					If Answered Then
						lCount = UBound(pvAnswerArray)
						MsCreateATreeCtrl1.ShowAnswer(pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(3), pvAnswerArray(4), pvAnswerArray(lCount))
						Me.RecordXmlAnswer(False)
					Else
						MsCreateATreeCtrl1.Init(pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(3), pvAnswerArray(4))
					End If
					If (goTest.TestOver) Or (Answered And (Not goTest.AllowAnswerChanges)) Then
						MsCreateATreeCtrl1.EnabledState = False
					Else
						MsCreateATreeCtrl1.EnabledState = True
					End If
					'UPGRADE_NOTE: Object Control may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
					.Visible = True
					'If graphics mode is enabled then display the user answer and the correct answer
					If mbGraphicsMode Or goTest.TestOver Then
						'Display the question answer for the user
						Call Me.DisplayCorrectAnswerHeader(120, VB6.PixelsToTwipsY((MsCreateATreeCtrl1.Top)) + VB6.PixelsToTwipsY((MsCreateATreeCtrl1.Height)) + 300)
						With MsCreateATreeCtrl2
							.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Top)) + VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Height)) + 300)
							.Left = MsCreateATreeCtrl1.Left
							.Height = MsCreateATreeCtrl1.Height
							.Width = MsCreateATreeCtrl1.Width
							Call .ShowAnswer(pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(3), pvAnswerArray(4), pvAnswerArray(5))
							.EnabledState = False
							'UPGRADE_NOTE: Object .Visible may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
							.Visible = True
						End With
					End If
					If (.Visible And .EnabledState) And Answered Then
						.Focus()
					End If
				End With
			Case QuestionTypeEnum.enuQuesDropAndConnect
				With MsDropAndConnectCtrl1
					If imgQuestionGraphic.Visible Then
						.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 120 + (VB6.PixelsToTwipsY(imgQuestionGraphic.Height) + 150))
					Else
						.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 120)
					End If
					' DropAndConnect, SelectAndPlace and HotSpot start 50 twips from the left
					' edge; the other types start at 120.
					.Left = VB6.TwipsToPixelsX(50)
					.Height = VB6.TwipsToPixelsY(5000)
					.Width = VB6.TwipsToPixelsX(9570)
					'Record the original control width for the custom multi-ques code
					mlControlWidth = VB6.PixelsToTwipsX(.Width)
					With goTest.Questions.Item(msQuestionID)
						Answered = .IsAnswered
					End With
					If Answered Then
						lCount = UBound(pvAnswerArray)
						MsDropAndConnectCtrl1.ShowAnswer(pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(3), pvAnswerArray(lCount))
						Me.RecordXmlAnswer(False)
					Else
						MsDropAndConnectCtrl1.Init(pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(3))
					End If
					If (goTest.TestOver) Or (Answered And (Not goTest.AllowAnswerChanges)) Then
						MsDropAndConnectCtrl1.EnabledState = False
					Else
						MsDropAndConnectCtrl1.EnabledState = True
					End If
					'UPGRADE_NOTE: Object Control may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
					.Visible = True
					'If graphics mode is enabled then display the user answer and the correct answer
					If mbGraphicsMode Or goTest.TestOver Then
						'Display the question answer for the user
						Call Me.DisplayCorrectAnswerHeader(120, VB6.PixelsToTwipsY((MsDropAndConnectCtrl1.Top)) + VB6.PixelsToTwipsY((MsDropAndConnectCtrl1.Height)) + 300)
						With MsDropAndConnectCtrl2
							.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Top)) + VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Height)) + 300)
							.Left = MsDropAndConnectCtrl1.Left
							.Height = MsDropAndConnectCtrl1.Height
							.Width = MsDropAndConnectCtrl1.Width
							Call .ShowAnswer(pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(3), pvAnswerArray(4))
							.EnabledState = False
							'UPGRADE_NOTE: Object .Visible may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
							.Visible = True
						End With
					End If
					If (.Visible And .EnabledState) And Answered Then
						.Focus()
					End If
				End With
			Case QuestionTypeEnum.enuQuesSelectAndPlace
				With MsSelectPlaceCtrl1
					' SelectAndPlace, Console, HotSpot, HotArea and LiveScreen do not move down
					' for a visible question graphic. They always start 120 twips below the
					' divider.
					.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 120)
					.Left = VB6.TwipsToPixelsX(50)
					.Height = VB6.TwipsToPixelsY(5000)
					.Width = VB6.TwipsToPixelsX(9500)
					'Record the original control width for the custom multi-ques code
					mlControlWidth = VB6.PixelsToTwipsX(.Width)
					With goTest.Questions.Item(msQuestionID)
						' Forward slashes in GraphicsLocation are turned into backslashes, and the
						' result is appended after the application folder and "\Tests".
						sGraphicsPath = ReplaceCharacter(goTest.GraphicsLocation, "/", "\")
						AddFrontSlash(sGraphicsPath)
						sGraphicsPath = My.Application.Info.DirectoryPath & "\Tests" & sGraphicsPath
						Answered = .IsAnswered
					End With
					If Answered Then
						lCount = UBound(pvAnswerArray)
						MsSelectPlaceCtrl1.ShowAnswer(sGraphicsPath, pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(lCount), True, sGraphicsPath)
						Me.RecordXmlAnswer(False)
					Else
						' A fresh SelectAndPlace question reads slots 1 to 3. The answered path
						' replaces slot 3 with the last slot, and the correct-answer copy reads
						' slot 3.
						MsSelectPlaceCtrl1.Init(sGraphicsPath, pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(3), False, sGraphicsPath)
					End If
					If (goTest.TestOver) Or (Answered And (Not goTest.AllowAnswerChanges)) Then
						MsSelectPlaceCtrl1.EnabledState = False
					Else
						MsSelectPlaceCtrl1.EnabledState = True
					End If
					'UPGRADE_NOTE: Object Control may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
					.Visible = True
					'If graphics mode is enabled then display the user answer and the correct answer
					If mbGraphicsMode Or goTest.TestOver Then
						'Display the question answer for the user
						Call Me.DisplayCorrectAnswerHeader(120, VB6.PixelsToTwipsY((MsSelectPlaceCtrl1.Top)) + VB6.PixelsToTwipsY((MsSelectPlaceCtrl1.Height)) + 300)
						With MsSelectPlaceCtrl2
							.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Top)) + VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Height)) + 300)
							.Left = MsSelectPlaceCtrl1.Left
							.Height = MsSelectPlaceCtrl1.Height
							.Width = MsSelectPlaceCtrl1.Width
							Call .ShowAnswer(sGraphicsPath, pvAnswerArray(1), pvAnswerArray(2), pvAnswerArray(3), True, sGraphicsPath)
							.EnabledState = False
							'UPGRADE_NOTE: Object .Visible may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
							.Visible = True
						End With
					End If
					If (.Visible And .EnabledState) And Answered Then
						.Focus()
					End If
				End With
			Case QuestionTypeEnum.enuQuesConsole
				With MsConsoleCtrl1
					.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 120)
					.Left = VB6.TwipsToPixelsX(120)
					.Height = VB6.TwipsToPixelsY(5000)
					.Width = VB6.TwipsToPixelsX(13400)
					'Record the original control width for the custom multi-ques code
					mlControlWidth = VB6.PixelsToTwipsX(.Width)
					With goTest.Questions.Item(msQuestionID)
						sGraphicsPath = ReplaceCharacter(goTest.GraphicsLocation, "/", "\")
						AddFrontSlash(sGraphicsPath)
						sGraphicsPath = My.Application.Info.DirectoryPath & "\Tests" & sGraphicsPath
						Answered = .IsAnswered
					End With
					If Answered Then
						lCount = UBound(pvAnswerArray)
						' Console and LiveScreen read fixed slots: 1 for a fresh question, 3 for
						' the saved answer and 2 for the correct-answer copy. The last slot is not
						' used here.
						MsConsoleCtrl1.ShowAnswer(pvAnswerArray(3), True, sGraphicsPath)
						Me.RecordXmlAnswer(False)
					Else
						MsConsoleCtrl1.Init(pvAnswerArray(1), False, sGraphicsPath)
					End If
					If (goTest.TestOver) Or (Answered And (Not goTest.AllowAnswerChanges)) Then
						MsConsoleCtrl1.EnabledState = False
					Else
						MsConsoleCtrl1.EnabledState = True
					End If
					'UPGRADE_NOTE: Object Control may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
					.Visible = True
					'If graphics mode is enabled then display the user answer and the correct answer
					If mbGraphicsMode Or goTest.TestOver Then
						'Display the question answer for the user
						Call Me.DisplayCorrectAnswerHeader(120, VB6.PixelsToTwipsY((MsConsoleCtrl1.Top)) + VB6.PixelsToTwipsY((MsConsoleCtrl1.Height)) + 300)
						With MsConsoleCtrl2
							.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Top)) + VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Height)) + 300)
							.Left = MsConsoleCtrl1.Left
							.Height = MsConsoleCtrl1.Height
							.Width = MsConsoleCtrl1.Width
							Call .ShowAnswer(pvAnswerArray(2), True, sGraphicsPath)
							.EnabledState = False
							'UPGRADE_NOTE: Object .Visible may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
							.Visible = True
						End With
					End If
					If (.Visible And .EnabledState) And Answered Then
						.Focus()
					End If
				End With
			Case QuestionTypeEnum.enuQuesMultipleHotspot
				With LormeBexCtrl1
					.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 120)
					.Left = VB6.TwipsToPixelsX(50)
					' The control is sized to the question's graphic plus a 300-twip margin each
					' way. A 6000 x 4000 twip graphic gives a 6300 x 4300 twip control.
					.Height = VB6.TwipsToPixelsY(goTest.Questions.Item(msQuestionID).GraphicHeight + 300)
					.Width = VB6.TwipsToPixelsX(goTest.Questions.Item(msQuestionID).GraphicWidth + 300)
					'Record the original control width for the custom multi-ques code
					mlControlWidth = VB6.PixelsToTwipsX(.Width)
					With goTest.Questions.Item(msQuestionID)
						sGraphicsPath = ReplaceCharacter(goTest.GraphicsLocation, "/", "\")
						AddFrontSlash(sGraphicsPath)
						sGraphicsPath = My.Application.Info.DirectoryPath & "\Tests" & sGraphicsPath
						sBuildText = .GraphicFileName
						Answered = .IsAnswered
					End With
					If Answered Then
						lCount = UBound(pvAnswerArray)
						' HotSpot calls Init on both paths with the same arguments. When answered,
						' the saved answer from the last slot of pvAnswerArray is then laid over
						' the fresh control. The control's compiled answer goes into slot 1 of
						' mvAnswerArray, instead of going through RecordXmlAnswer as the other
						' types do.
						LormeBexCtrl1.Init(sGraphicsPath, sBuildText, sGraphicsPath, True, 6, 5)
						LormeBexCtrl1.ShowUserAnswerForMultiHotspot(pvAnswerArray(lCount), True)
						'Set the stored response to the answer compiled by the control
						If IsNothing(mvAnswerArray) Then
							ReDim mvAnswerArray(1)
						End If
						mvAnswerArray(1) = LormeBexCtrl1.CompileAnswer
					Else
						LormeBexCtrl1.Init(sGraphicsPath, sBuildText, sGraphicsPath, True, 6, 5)
					End If
					If (goTest.TestOver) Or (Answered And (Not goTest.AllowAnswerChanges)) Then
						LormeBexCtrl1.EnabledState = False
					Else
						LormeBexCtrl1.EnabledState = True
					End If
					'UPGRADE_NOTE: Object Control may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
					.Visible = True
					'If graphics mode is enabled then display the user answer and the correct answer
					If mbGraphicsMode Or goTest.TestOver Then
						'Display the question answer for the user
						Call Me.DisplayCorrectAnswerHeader(120, VB6.PixelsToTwipsY((LormeBexCtrl1.Top)) + VB6.PixelsToTwipsY((LormeBexCtrl1.Height)) + 300)
						With LormeBexCtrl2
							.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Top)) + VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Height)) + 300)
							.Left = LormeBexCtrl1.Left
							.Height = LormeBexCtrl1.Height
							.Width = LormeBexCtrl1.Width
							Call .ShowAnswerForMultiHotspot(sGraphicsPath, sBuildText, pvAnswerArray(2), sGraphicsPath, 6, 5)
							.EnabledState = False
							'UPGRADE_NOTE: Object .Visible may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
							.Visible = True
						End With
					End If
					If (.Visible And .EnabledState) And Answered Then
						.Focus()
					End If
				End With
			Case QuestionTypeEnum.enuQuesHotArea
				With MsHotAreaCtrl1
					.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 120)
					.Left = VB6.TwipsToPixelsX(120)
					.Height = VB6.TwipsToPixelsY(6300)
					.Width = VB6.TwipsToPixelsX(13400)
					'Record the original control width for the custom multi-ques code
					mlControlWidth = VB6.PixelsToTwipsX(.Width)
					With goTest.Questions.Item(msQuestionID)
						sGraphicsPath = ReplaceCharacter(goTest.GraphicsLocation, "/", "\")
						AddFrontSlash(sGraphicsPath)
						sGraphicsPath = My.Application.Info.DirectoryPath & "\Tests" & sGraphicsPath
						Answered = .IsAnswered
					End With
					' HotArea is the one type whose enabled state is set before the answer is
					' loaded. Every other type loads first and sets EnabledState afterwards, so
					' merging the cases into one routine would change this order.
					If (goTest.TestOver) Or (Answered And (Not goTest.AllowAnswerChanges)) Then
						MsHotAreaCtrl1.EnabledState = False
					Else
						MsHotAreaCtrl1.EnabledState = True
					End If
					If Answered Then
						lCount = UBound(pvAnswerArray)
						MsHotAreaCtrl1.ShowAnswer(sGraphicsPath, pvAnswerArray(2), pvAnswerArray(3), pvAnswerArray(lCount))
						Me.RecordXmlAnswer(False)
					Else
						MsHotAreaCtrl1.Init(sGraphicsPath, pvAnswerArray(2), pvAnswerArray(3))
					End If
					'UPGRADE_NOTE: Object Control may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
					.Visible = True
					'If graphics mode is enabled then display the user answer and the correct answer
					If mbGraphicsMode Or goTest.TestOver Then
						'Display the question answer for the user
						Call Me.DisplayCorrectAnswerHeader(120, VB6.PixelsToTwipsY((MsHotAreaCtrl1.Top)) + VB6.PixelsToTwipsY((MsHotAreaCtrl1.Height)) + 300)
						With MsHotAreaCtrl2
							.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Top)) + VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Height)) + 300)
							.Left = MsHotAreaCtrl1.Left
							.Height = MsHotAreaCtrl1.Height
							.Width = MsHotAreaCtrl1.Width
							.EnabledState = False
							'UPGRADE_NOTE: Object .Visible may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
							.Visible = True
							' Here the second control is made visible and disabled before
							' ShowAnswer runs. The other types call ShowAnswer first and show the
							' control after.
							Call .ShowAnswer(sGraphicsPath, pvAnswerArray(2), pvAnswerArray(3), pvAnswerArray(4))
						End With
					End If
					If (.Visible And .EnabledState) And Answered Then
						.Focus()
					End If
				End With
			Case QuestionTypeEnum.enuQuesLiveScreen
				With MsLiveScreenCtrl1
					.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 120)
					.Left = VB6.TwipsToPixelsX(120)
					.Height = VB6.TwipsToPixelsY(4300)
					.Width = VB6.TwipsToPixelsX(13400)
					'Record the original control width for the custom multi-ques code
					mlControlWidth = VB6.PixelsToTwipsX(.Width)
					With goTest.Questions.Item(msQuestionID)
						sGraphicsPath = ReplaceCharacter(goTest.GraphicsLocation, "/", "\")
						AddFrontSlash(sGraphicsPath)
						sGraphicsPath = My.Application.Info.DirectoryPath & "\Tests" & sGraphicsPath
						Answered = .IsAnswered
					End With
					If Answered Then
						lCount = UBound(pvAnswerArray)
						MsLiveScreenCtrl1.ShowAnswer(pvAnswerArray(3), True, sGraphicsPath)
						Me.RecordXmlAnswer(False)
					Else
						MsLiveScreenCtrl1.Init(pvAnswerArray(1), False, sGraphicsPath)
					End If
					If (goTest.TestOver) Or (Answered And (Not goTest.AllowAnswerChanges)) Then
						MsLiveScreenCtrl1.EnabledState = False
					Else
						MsLiveScreenCtrl1.EnabledState = True
					End If
					'UPGRADE_NOTE: Object Control may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
					.Visible = True
					'If graphics mode is enabled then display the user answer and the correct answer
					If mbGraphicsMode Or goTest.TestOver Then
						'Display the question answer for the user
						Call Me.DisplayCorrectAnswerHeader(120, VB6.PixelsToTwipsY((MsLiveScreenCtrl1.Top)) + VB6.PixelsToTwipsY((MsLiveScreenCtrl1.Height)) + 300)
						With MsLiveScreenCtrl2
							.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Top)) + VB6.PixelsToTwipsY((lblCorrectAnswerHeader.Height)) + 300)
							.Left = MsLiveScreenCtrl1.Left
							.Height = MsLiveScreenCtrl1.Height
							.Width = MsLiveScreenCtrl1.Width
							Call .ShowAnswer(pvAnswerArray(2), True, sGraphicsPath)
							.EnabledState = False
							'UPGRADE_NOTE: Object .Visible may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
							.Visible = True
						End With
					End If
					If (.Visible And .EnabledState) And Answered Then
						.Focus()
					End If
				End With
		End Select
		Exit Sub
		
' Errors from every case end up here. That includes reading an index past the end of pvAnswerArray
' when it holds fewer entries than the case reads.
DisplayAnswerQuesChoiceXml_Err: 
		With moError
			If .IsApplicationError(Err) Then
				Call .ReRaiseErr(Err)
			Else
				Call .RaiseError(Err, CLASS_NAME, PROC_NAME)
			End If
		End With
	End Sub
End Class
