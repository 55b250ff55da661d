' Moves the question form from the current question to another one after the user's answer has
' been recorded. AdvanceQuestion first insists on an answer in adaptive mode while the test is
' running, then calls ProcessQuestion. If that succeeds, or graphics mode is on, it either opens
' the go-to dialog or steps the shared goTest.Questions collection forward or back. It then
' compares the collection's current ID with msQuestionID to tell whether anything moved. If
' nothing moved, adaptive mode scores the test and other modes show the question list; otherwise
' Display redraws the form.
Option Strict Off
Option Explicit On

Partial Friend Class frmQuestionRevised
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	''' <summary>
	''' Designer-declared controls; WithEvents lets handlers elsewhere in the partial class attach
	''' to them through Handles clauses.
	''' </summary>
	Public WithEvents lblReference12 As System.Windows.Forms.Label
	Public WithEvents lblReference11 As System.Windows.Forms.Label
	Public WithEvents lblReference10 As System.Windows.Forms.Label
	Public WithEvents lblReference9 As System.Windows.Forms.Label
	Public WithEvents lblReference8 As System.Windows.Forms.Label
	Public WithEvents lblReference7 As System.Windows.Forms.Label
	Public WithEvents lblReference6 As System.Windows.Forms.Label
	Public WithEvents lblReference5 As System.Windows.Forms.Label
	Public WithEvents lblReference4 As System.Windows.Forms.Label
	Public WithEvents lblReference3 As System.Windows.Forms.Label
	Public WithEvents lblReference2 As System.Windows.Forms.Label
	Public WithEvents lblReference1 As System.Windows.Forms.Label
	Public WithEvents lblCorrectAnswerHeader As System.Windows.Forms.Label
	Public WithEvents lblExplanation As System.Windows.Forms.Label
	Public WithEvents lblMode As System.Windows.Forms.Label
	Public WithEvents lblFIB As System.Windows.Forms.Label
	Public WithEvents lblQuestionHeader As System.Windows.Forms.Label
	Public WithEvents lblReferenceHeader As System.Windows.Forms.Label
	Public WithEvents lblExplanationHeader As System.Windows.Forms.Label
	Public WithEvents lblAnswerForPositioningPurposeOnly As System.Windows.Forms.Label
	Public WithEvents imgQuestion As System.Windows.Forms.PictureBox
	Public WithEvents lblSort As System.Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents imgQuestionGraphic As System.Windows.Forms.PictureBox
    Public WithEvents lblQuestion As System.Windows.Forms.Label
    Public WithEvents lblLabelUsedAsTopDividerLine As System.Windows.Forms.Label

    Public WithEvents btnJumpToGraphic As System.Windows.Forms.Button
    Public WithEvents btnInstructions As System.Windows.Forms.Button
    Public WithEvents btnCalculator As System.Windows.Forms.Button
    Public WithEvents btnCaseStudy As System.Windows.Forms.Button
    Public WithEvents btnEnd As System.Windows.Forms.Button
    Public WithEvents btnOptions As System.Windows.Forms.Button
    Public WithEvents framTimer As System.Windows.Forms.GroupBox
    Public WithEvents prbTimer As AxComctlLib.AxProgressBar
    Public WithEvents lblTimer As System.Windows.Forms.Label
    Public WithEvents btnPrevious As System.Windows.Forms.Button
    Public WithEvents btnGoTo As System.Windows.Forms.Button
    Public WithEvents btnNext As System.Windows.Forms.Button
    Public WithEvents btnExplanation As System.Windows.Forms.Button
    Public WithEvents btnQuestionList As System.Windows.Forms.Button
    Public WithEvents btnEndTest As System.Windows.Forms.Button
    Public WithEvents lblCaseStudyID As System.Windows.Forms.Label
    Public WithEvents lblQuestionID As System.Windows.Forms.Label
    Public WithEvents btnPrint As System.Windows.Forms.Button
    Public WithEvents lblLabelUsedAsBottomDividerLine As System.Windows.Forms.Label
#End Region

    ''' <summary>
    ''' Exposes the mblnCloseInvokedFromCode field to other code, reading and writing it with no
    ''' checks.
    ''' </summary>
    Public Property CloseInvokedFromCode() As Boolean
        Get
            Return mblnCloseInvokedFromCode
        End Get
        Set(ByVal value As Boolean)
            mblnCloseInvokedFromCode = value
        End Set
    End Property

	''' <summary>
	''' psDirection is matched case-insensitively through UCase, so "next" and "NEXT" act alike. An
	''' empty value opens the go-to dialog. Any other text moves nothing, so the current ID still
	''' equals msQuestionID and the "no further question" branch runs.
	''' </summary>
	Public Sub AdvanceQuestion(Optional ByRef psDirection As String = "")

		' Starts as False, so an empty preview ID or question ID leaves the ordinary step to run.
		Dim lblIsFirstQuestionInCaseStudy As Boolean

        On Error GoTo ErrorHandler

		Dim blUpdateOK As Boolean
		Dim lsNextQuestionID As String

        'An answer is required before moving on in the pre-licensing exam.
		If goTest.TestingMode = Cenumerators.TestingModeEnum.tstAdaptive And Not goTest.TestOver Then
            ' Called ahead of the Nothing check on mvAnswerArray, so the check sees whatever this
            ' call changes.
            ProcessHotKeyBugFix()

			If IsNothing(mvAnswerArray) Then
				' Turns the error handler off before the message box and early exit, so these run
				' without the handler below.
				On Error GoTo 0
				MsgBox("You must select at least 1 answer before proceeding to the next question.", MsgBoxStyle.OkOnly, "Answer required")
				Exit Sub
			End If
		End If

		'  processes the answer returns true/false if answer recorded
		blUpdateOK = ProcessQuestion

        ' When ProcessQuestion reports no recorded answer and graphics mode is off, the form
        ' redisplays the current question instead of moving.
        If blUpdateOK Or mbGraphicsMode Then
            'If no direction is given, let the user go to a particular question.
            If psDirection = "" Then
                frmMsGoTo.Display()
            Else
                'User just hit next or previous.
                Select Case UCase(psDirection)
                    Case "NEXT"
                        ' The preview ID is used only to test whether the next question opens a
                        ' case study. The actual step is the GetNextQuestionID call below.
                        lsNextQuestionID = goTest.Questions.PreviewNextQuestionID("")
                        If lsNextQuestionID <> "" Then
                            lblIsFirstQuestionInCaseStudy = goTest.Questions.Item(lsNextQuestionID, "").FirstQuestionInCaseStudy
                        End If
                        ' When the target opens a case study during a running test, no step is
                        ' taken. The current ID then still equals msQuestionID, and the code below
                        ' treats it as having no further question.
                        If lblIsFirstQuestionInCaseStudy And Not goTest.TestOver Then
                            'Next question is the first question of a case study and the test is not over.
                        Else
                            Call goTest.Questions.GetNextQuestionID("")
                        End If
                    Case "PREVIOUS"
                        ' Going back checks the current question rather than the target. This
                        ' blocks stepping backward out of a case study's first question while the
                        ' test runs.
                        If msQuestionID <> "" Then
                            lblIsFirstQuestionInCaseStudy = goTest.Questions.Item(msQuestionID, "").FirstQuestionInCaseStudy
                        End If
                        If lblIsFirstQuestionInCaseStudy And Not goTest.TestOver Then
                            'Current question is the first question of a case study and the test is not over.
                        Else
                            Call goTest.Questions.GetPreviousQuestionID("")
                        End If
                End Select

                '********************************************************************************
                'DISPLAY NEXT QUESTION
                '********************************************************************************
                If goTest.Questions.GetCurrentQuestionID("") = msQuestionID Then
                    'No further question to move to.
                    If goTest.TestingMode = Cenumerators.TestingModeEnum.tstAdaptive Then
                        ' In adaptive mode, running out of questions ends in scoring. Other modes
                        ' send the user to the question list, positioned on the current question.
                        frmMain.TestScoreTest()
                    Else
                        frmQuestionListRevised.Display(msQuestionID)
                    End If
                Else
                    ' TestOver is passed for both leading arguments, so the new question is shown
                    ' the same way the failed-update branch below shows the current one, but only
                    ' once the test is over.
                    Call Display(goTest.TestOver, goTest.TestOver, "", False, False)
                End If
            End If
        Else
            Call Display(True, True, "", False, False)
        End If

        ' Keeps the normal path from falling into the error handler.
        Exit Sub

    ErrorHandler:

        '******************************************************************************
        'FATAL ERROR
        '******************************************************************************
        With moError
            ' Errors for which IsApplicationError holds are passed on unchanged. The rest are raised again
            ' with this class and method name.
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "AdvanceQuestion")
            End If
        End With

    End Sub

End Class
