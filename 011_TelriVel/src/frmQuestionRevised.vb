Option Strict Off
Option Explicit On

Imports LMNet_Engine
Imports LMNet_DataAccess
Imports Microsoft.VisualBasic.Compatibility

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmQuestionRevised
	Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	
	Public WithEvents picPrivateLabel As System.Windows.Forms.PictureBox
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			' The container is disposed only on the explicit Dispose path. During finalization
			' Disposing is False, and other managed objects may already have been collected.
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			' Runs in Finally so the base Form still releases its handle and child controls even
			' when disposing the components container throws.
			MyBase.Dispose(Disposing)
		End Try
	End Sub
#End Region

	Friend WithEvents panelBottom As System.Windows.Forms.Panel
    Friend WithEvents MsHotAreaCtrl1 As AxMsHotArea.AxMsHotAreaCtl
    Friend WithEvents MsHotAreaCtrl2 As AxMsHotArea.AxMsHotAreaCtl
    Friend WithEvents MsLiveScreenCtrl1 As AxMsLiveScreen.AxMsLiveScreenControl
    Friend WithEvents MsConsoleCtrl2 As AxMsConsole.AxMsConsoleControl
    Friend WithEvents MsConsoleCtrl1 As AxMsConsole.AxMsConsoleControl
    Friend WithEvents MsLiveScreenCtrl2 As AxMsLiveScreen.AxMsLiveScreenControl

    '././ The Constant CLASS_NAME holds this Form's name

    '././ This block of Private Constants are examples of
    '././ Private Constants which might be helpful to the
    '././ developer who is unfamiliar with this Form.

    Private Const QUESTION_ICON_HEIGHT As Short = 470
    Private Const QUESTION_ICON_WIDTH As Short = 450
    Private Const CTRL_NDX_USER_ANSWER As Short = 1
    ''' <summary>
    ''' Each interactive ActiveX control is declared twice, with suffixes 1 and 2. These are the
    ''' same two values as CTRL_NDX_USER_ANSWER and this constant.
    ''' </summary>
    Private Const CTRL_NDX_CORRECT_ANSWER As Short = 2
    Private Const AUTHORING_HOTSPOT_TOP_OFFSET As Short = 5
    Private Const AUTHORING_HOTSPOT_LEFT_OFFSET As Short = 6
    ''' <summary>
    ''' Short constants must stay within -32768 to 32767. Widening any of these values past that
    ''' range needs a wider type.
    ''' </summary>
    Private Const MAX_LABEL_WIDTH_TO_USE As Short = 14000
    ''' <summary>
    ''' Twelve reference labels are declared. This bound falls out of step if a label is added or
    ''' removed without changing it.
    ''' </summary>
    Private Const MAX_REFERENCE_LBL_NDX As Short = 12
    ''' <summary>
    ''' Ten option buttons, ten check boxes and ten enhanced answer labels are declared, matching
    ''' this bound and the next two.
    ''' </summary>
    Private Const MAX_ANSWER_OPT_BUTTON_NDX As Short = 10
    Private Const MAX_ANSWER_CHKBOX_NDX As Short = 10
    Private Const MAX_ANSWER_ENHANCED_LABEL_NDX As Short = 10
    Private Const ANSWER_ENHANCED_LABEL_INITIAL_HEIGHT As Short = 255
    Private Const ANSWER_ENHANCED_LABEL_INITIAL_WIDTH As Short = 1815

    ''' <summary>
    ''' These two tag values must stay distinct, or a Tag comparison cannot tell the two states
    ''' apart.
    ''' </summary>
    Private Const LABEL_IS_VISIBLE_TAG_VALUE As String = "VISIBLE"
    Private Const LABEL_IS_NOT_VISIBLE_TAG_VALUE As String = ""

    Private moError As CError '/// error handeling object
    ''' <summary>
    ''' Boolean fields start False, so every state flag here begins cleared until code sets it.
    ''' </summary>
    Private mblnIsInitializingForm As Boolean '/// if TRUE, then the form is initializing
    Private mblnIsClosingForm As Boolean '/// if TRUE, then the form is closing
    Private mblnIsHidingForm As Boolean '/// if TRUE, hiding the Form
    Private mblnIsBannerLoaded As Boolean '/// if TRUE, the form's banner has been loaded
    Private mblnIsNewlyCreatedForm As Boolean
    Private mblnCloseInvokedFromCode As Boolean

	Private msQuestionID As String
	Private miQuestionType As Short
	''' <summary>
	''' This array and mvReferenceArray are Nothing until allocated, so reading either one before a
	''' ReDim or assignment throws NullReferenceException.
	''' </summary>
	Private mvAnswerArray() As String
	Private mbGraphicsMode As Boolean
	Private mvReferenceArray(,) As String
	Private msCaseStudyID As String
    Private mlControlWidth As Integer
    Private miGotFocusQuestionType As Short
    Private miGenAdaptiveQuestionNumOrder As Short

    ''' <summary>
    ''' Point is a structure, so this holds (0, 0) until assigned and is never Nothing.
    ''' </summary>
    Private mobjPanelResetPoint As Point

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        moError = New CError
        mblnIsInitializingForm = True
        'This call is required by the Windows Form Designer
        InitializeComponent()
        mblnIsInitializingForm = False
        mblnIsNewlyCreatedForm = True
        ' As the other test forms, the question form is an MDI child of frmMain.
        Me.MdiParent = frmMain
    End Sub

    ''' <summary>
    ''' Shows the test's current question: its number, ID, case study, text, graphic and the answer
    ''' controls of its type, with the answers given so far. pbGraphicsMode shows the correct
    ''' answer beside the user's, pbShowExplanation the explanation and references. psCaseStudyID
    ''' names the case study when the question's own is not to be used. pbNewTest is True for the
    ''' first question of a test, pbFromList when the question list chose the question.
    ''' </summary>
    Public Sub Display(ByVal pbGraphicsMode As Boolean, ByVal pbShowExplanation As Boolean, ByVal psCaseStudyID As String, ByVal pbNewTest As Boolean, ByVal pbFromList As Boolean)
        On Error GoTo ErrorHandler

        Dim lobjQuestion As VeldaNix.CQuestion
        Dim liQuestionNumber As Short
        Dim liWidth As Integer
        Dim liHeight As Integer
        Dim liTop As Integer
        Dim liIndex As Short
        Dim llblReference As System.Windows.Forms.Label
        Dim lobjControl As System.Windows.Forms.Control

        ' Check boxes and option buttons set here must not record answers.
        mblnIsInitializingForm = True
        Me.SuspendLayout()
        mbGraphicsMode = pbGraphicsMode
        If pbNewTest Then
            miGenAdaptiveQuestionNumOrder = 0
        End If

        msQuestionID = goTest.Questions.GetCurrentQuestionID("")
        lobjQuestion = goTest.Questions.Item(msQuestionID, "")
        miQuestionType = lobjQuestion.QuestionType
        If psCaseStudyID = "" Then
            msCaseStudyID = lobjQuestion.CaseStudyID
        Else
            msCaseStudyID = psCaseStudyID
        End If

        ' In adaptive mode the questions are numbered in the order they are shown.
        If goTest.TestingMode = Cenumerators.TestingModeEnum.tstAdaptive And Not goTest.TestOver Then
            If Not pbGraphicsMode Then miGenAdaptiveQuestionNumOrder = miGenAdaptiveQuestionNumOrder + 1
            liQuestionNumber = miGenAdaptiveQuestionNumOrder
        ElseIf goTest.Questions.UseOriginalNavOrder Then
            liQuestionNumber = lobjQuestion.OriginalNavPosition
        Else
            liQuestionNumber = lobjQuestion.CustomNavPosition
        End If
        lblQuestionHeader.Text = "Question " & CStr(liQuestionNumber) & " of " & CStr(goTest.Questions.Count)
        lblQuestionID.Text = "Question ID: " & msQuestionID
        lblQuestionID.Visible = goPrivateLabel.InFennovioDebugMode()
        If msCaseStudyID = "" Then
            lblCaseStudyID.Visible = False
        Else
            lblCaseStudyID.Text = CASESTUDY_BEGIN_FORM_CAPTION & msCaseStudyID
            lblCaseStudyID.Visible = True
        End If
        DisplayMarked(lobjQuestion.IsMarked)
        DisplayModeLabel()
        DisplaySortLabel()

        ' The question text sits right of the question icon; the divider goes below the lower of
        ' the two.
        With lblEnhancedQuestion
            .Left = lblQuestion.Left
            .Top = imgQuestion.Top
            liWidth = VB6.PixelsToTwipsX(panelTop.ClientSize.Width - .Left) - 300
            If liWidth > MAX_LABEL_WIDTH_TO_USE Then liWidth = MAX_LABEL_WIDTH_TO_USE
            liHeight = QUESTION_ICON_HEIGHT
            .Fill(lobjQuestion.Question, liWidth, liHeight)
            .Visible = True
        End With
        If lblEnhancedQuestion.Top + lblEnhancedQuestion.Height > imgQuestion.Top + imgQuestion.Height Then
            lblLabelUsedAsTopDividerLine.Top = lblEnhancedQuestion.Top + lblEnhancedQuestion.Height + VB6.TwipsToPixelsY(100)
        Else
            lblLabelUsedAsTopDividerLine.Top = imgQuestion.Top + imgQuestion.Height + VB6.TwipsToPixelsY(100)
        End If

        lblCorrectAnswerHeader.Visible = False
        lblFIB.Visible = False
        DisplayQuestionGraphic()
        DisplayAnswers()

        ' The explanation and references go below the lowest control the answers left showing.
        If pbShowExplanation Or goTest.TestOver Then
            ' The controls of a form not yet shown all read Visible False, so a new form shows first.
            If Not Me.Visible Then Me.Show()
            liTop = 0
            For Each lobjControl In panelTop.Controls
                If lobjControl.Visible And lobjControl.Top + lobjControl.Height > liTop Then liTop = lobjControl.Top + lobjControl.Height
            Next
            ClearReferences()
            lblExplanationHeader.Top = liTop + VB6.TwipsToPixelsY(200)
            lblExplanationHeader.Left = imgQuestion.Left
            lblExplanationHeader.AutoSize = True
            lblExplanationHeader.Visible = True
            With lblEnhancedExplanation
                .Left = imgQuestion.Left
                .Top = lblExplanationHeader.Top + lblExplanationHeader.Height + VB6.TwipsToPixelsY(50)
                liWidth = VB6.PixelsToTwipsX(panelTop.ClientSize.Width - .Left) - 300
                If liWidth > MAX_LABEL_WIDTH_TO_USE Then liWidth = MAX_LABEL_WIDTH_TO_USE
                liHeight = ANSWER_ENHANCED_LABEL_INITIAL_HEIGHT
                .Fill(lobjQuestion.Explanation, liWidth, liHeight)
                .Visible = True
                liTop = .Top + .Height
            End With
            ' Row 3 of the reference array is the text, row 4 the link, row 2 the reference product.
            mvReferenceArray = lobjQuestion.References.ReturnFullReferencesArray("VB")
            If Not mvReferenceArray Is Nothing Then
                lblReferenceHeader.Top = liTop + VB6.TwipsToPixelsY(200)
                lblReferenceHeader.Left = imgQuestion.Left
                lblReferenceHeader.AutoSize = True
                lblReferenceHeader.Visible = True
                liTop = lblReferenceHeader.Top + lblReferenceHeader.Height
                For liIndex = 1 To UBound(mvReferenceArray, 2)
                    If liIndex > MAX_REFERENCE_LBL_NDX Then Exit For
                    llblReference = GetReferenceLabelReference(liIndex)
                    With llblReference
                        .Text = mvReferenceArray(3, liIndex)
                        If GetReferenceLinkFile(mvReferenceArray, liIndex) <> "" Then
                            .Tag = GetReferenceLinkFile(mvReferenceArray, liIndex)
                        ElseIf Val(mvReferenceArray(2, liIndex)) > 0 Then
                            .Tag = "RP:" & mvReferenceArray(2, liIndex)
                        End If
                        .Left = imgQuestion.Left
                        .Top = liTop + VB6.TwipsToPixelsY(50)
                        .Visible = True
                        liTop = .Top + .Height
                    End With
                Next liIndex
            End If
        Else
            HideExplanation()
        End If

        ' The timer shows only in a timed test that is still running.
        If goTest.TimerMode <> Cenumerators.TimerModeEnum.timrOff And Not goTest.TestOver Then
            prbTimer.Min = 0
            prbTimer.Max = goTest.TimerLength * 60
            framTimer.Visible = True
        Else
            framTimer.Visible = False
        End If
        EnableButtons()

        Me.ResumeLayout()
        mblnIsInitializingForm = False
        With Me
            .WindowState = System.Windows.Forms.FormWindowState.Maximized
            .Show()
            .BringToFront()
        End With
        If mblnIsNewlyCreatedForm Then
            mblnIsNewlyCreatedForm = False
            frmQuestionRevised_Layout(Me, Nothing)
        End If
        panelTop.AutoScrollPosition = New System.Drawing.Point(0, 0)
        lobjQuestion = Nothing

        Exit Sub
ErrorHandler:
        mblnIsInitializingForm = False
        With moError
            .CacheErr(Err.Number, Err.Source, Err.Description)
            .RestoreError(Err)
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "Display")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Forgets the answer recorded for the question on screen and hides the choice answers (option
    ''' buttons, check boxes and their labels). The fill-in box is left as it is, since its own
    ''' changes call this.
    ''' </summary>
    Private Sub ClearAnswers()
        On Error GoTo ErrHnd

        Dim liIndex As Short
        Dim lblnWasInitializing As Boolean

        Erase mvAnswerArray
        lblnWasInitializing = mblnIsInitializingForm
        mblnIsInitializingForm = True
        For liIndex = 1 To MAX_ANSWER_OPT_BUTTON_NDX
            With GetAnswerOptionButtonReference(liIndex)
                .Checked = False
                .Image = Nothing
                .Visible = False
            End With
            With GetAnswerChkboxReference(liIndex)
                .CheckState = System.Windows.Forms.CheckState.Unchecked
                .Image = Nothing
                .Visible = False
            End With
            With GetAnswerEnhancedLabelReference(liIndex)
                .Tag = LABEL_IS_NOT_VISIBLE_TAG_VALUE
                .Visible = False
            End With
        Next liIndex
        mblnIsInitializingForm = lblnWasInitializing

        Exit Sub
ErrHnd:
        mblnIsInitializingForm = lblnWasInitializing
        With moError
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "ClearAnswers")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shows a single (option buttons) or multiple (check boxes) choice question's answers from
    ''' GetAnswerText: row 1 the text, row 2 the HTML input whose value is the answer key and which
    ''' says "checked" when chosen, row 3 "True" for a correct answer. The answers chosen are
    ''' recorded again. When the correct answer shows, each button also carries the picture of the
    ''' correct choice.
    ''' </summary>
    Private Sub DisplayAnswerQuesChoice(ByRef pvAnswerArray(,) As String)
        On Error GoTo ErrHnd

        Dim liIndex As Short
        Dim liTop As Integer
        Dim liWidth As Integer
        Dim liHeight As Integer
        Dim lblnLocked As Boolean
        Dim lblnCorrect As Boolean
        Dim lblnChosen As Boolean
        Dim lobjButton As System.Windows.Forms.ButtonBase
        Dim lobjLabel As AxGarteZa.AxGarteZaControl

        txtAnswer.Visible = False
        HideAllNewQuestControls()
        lblnLocked = goTest.TestOver Or (goTest.Questions(msQuestionID).IsAnswered And Not goTest.AllowAnswerChanges)
        If imgQuestionGraphic.Visible Then
            liTop = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(imgQuestionGraphic.Top) + VB6.PixelsToTwipsY(imgQuestionGraphic.Height) + 100)
        Else
            liTop = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblLabelUsedAsTopDividerLine.Top) + 200)
        End If

        For liIndex = 1 To UBound(pvAnswerArray, 2)
            If liIndex > MAX_ANSWER_OPT_BUTTON_NDX Then Exit For
            lobjLabel = GetAnswerEnhancedLabelReference(liIndex)
            With lobjLabel
                .Left = lblAnswerForPositioningPurposeOnly.Left
                .Top = liTop
                liWidth = VB6.PixelsToTwipsX(panelTop.ClientSize.Width - .Left) - 300
                If liWidth > MAX_LABEL_WIDTH_TO_USE Then liWidth = MAX_LABEL_WIDTH_TO_USE
                liHeight = ANSWER_ENHANCED_LABEL_INITIAL_HEIGHT
                .Fill(pvAnswerArray(1, liIndex), liWidth, liHeight)
                .Tag = LABEL_IS_VISIBLE_TAG_VALUE
                .Visible = True
            End With

            lblnCorrect = (pvAnswerArray(3, liIndex) = CStr(True))
            lblnChosen = InStr(1, pvAnswerArray(2, liIndex), " checked ") > 0
            If miQuestionType = Cenumerators.QuestionTypeEnum.enuQuesSingle Then
                lobjButton = GetAnswerOptionButtonReference(liIndex)
                CType(lobjButton, System.Windows.Forms.RadioButton).Checked = lblnChosen
                If mbGraphicsMode Or goTest.TestOver Then
                    If lblnCorrect Then lobjButton.Image = GetApplicationImage(AppImagesEnum.enuSelectedGrey) Else lobjButton.Image = GetApplicationImage(AppImagesEnum.enuUnSelectedGrey)
                End If
            Else
                lobjButton = GetAnswerChkboxReference(liIndex)
                CType(lobjButton, System.Windows.Forms.CheckBox).Checked = lblnChosen
                If mbGraphicsMode Or goTest.TestOver Then
                    If lblnCorrect Then lobjButton.Image = GetApplicationImage(AppImagesEnum.enuCheckedGrey) Else lobjButton.Image = GetApplicationImage(AppImagesEnum.enuUnCheckedGrey)
                End If
            End If
            With lobjButton
                .Tag = GetIDFromHtml(pvAnswerArray(2, liIndex))
                .Left = imgQuestion.Left
                .Top = liTop
                ' The button is widened to its label when it carries the correct-answer picture.
                If .Image Is Nothing Then
                    .Width = VB6.TwipsToPixelsX(210)
                Else
                    .ImageAlign = System.Drawing.ContentAlignment.MiddleRight
                    .Width = lblAnswerForPositioningPurposeOnly.Left - .Left
                End If
                .Enabled = Not lblnLocked
                .Visible = True
                If lblnChosen Then RecordAnswer("ADD", CStr(.Tag))
            End With
            liTop = lobjLabel.Top + lobjLabel.Height + VB6.TwipsToPixelsY(100)
        Next liIndex

        Exit Sub
ErrHnd:
        With moError
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "DisplayAnswerQuesChoice")
            End If
        End With
    End Sub

End Class
