' Lists the test's questions in a maximized form, one grid row each, with a status picture, a mark
' box, an underlined number and shortened text, plus bold objective or case-study header rows
' where the order calls for them. Display is the entry point: it formats the grid, records the
' current question and its case study, and refreshes the sort caption, legend and marked button.
' It then fills the grid and sets which buttons are shown. FillGrid walks the test's shared
' question cursor from question 1 and afterwards jumps it back to the current question, so it must
' not be interleaved with other cursor moves. Grid clicks and key presses toggle marks or hide
' this form and open the question form, while the other buttons hand off to frmMain.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing

''' <summary>
''' Every question fact shown here is read live from Module1.goTest; the form keeps only the few IDs
''' and flags below between calls.
''' </summary>
Friend Class frmQuestionListRevised
    Inherits System.Windows.Forms.Form

	'************************************************************************************
	' Description:   Handles the loading and display of the QuestionListRevised list box
	'                and includes methods and function to help load it.
	'************************************************************************************

	Const CLASS_NAME As String = "frmQuestionListRevised"

    'Error Handling variables
    Private moError As New CError
    ''' <summary>
    ''' Used only to strip the RemoveSpecialFennovioFormatTags tags from question text before it is
    ''' shortened for column 3.
    ''' </summary>
    Private moCommon As New CCommon

    ''' <summary>
    ''' The Layout handler does nothing while this flag or either of the next two is True, so sizing
    ''' code never runs against a half-built, closing or hiding form.
    ''' </summary>
    Private mblnIsInitializingForm As Boolean = True
    ''' <summary>
    ''' Set True in FormClosing and cleared again in FormClosed, covering the Layout events raised
    ''' while the form shuts down.
    ''' </summary>
    Private mblnIsClosingForm As Boolean
    ''' <summary>
    ''' Raised only around Me.Hide calls, so the Layout event that hiding triggers is ignored.
    ''' </summary>
    Private mblnIsHidingForm As Boolean

    ''' <summary>
    ''' Keeps the banner image from being reassigned on every Layout; only the first Layout that
    ''' gets past the guard flags loads it.
    ''' </summary>
    Private mblnIsBannerLoaded As Boolean
    ''' <summary>
    ''' ID handed to Display; FillGrid paints its row yellow and jumps the question cursor back to
    ''' it when the walk ends.
    ''' </summary>
    Private msCurrentQuestion As String

    ''' <summary>
    ''' Cleared when Display starts and set once FillGrid has finished writing every row.
    ''' </summary>
    Private mbGridLoaded As Boolean
    ''' <summary>
    ''' While the test is not over, FillGrid lists only questions whose CaseStudyID equals this
    ''' value; it stays as it was when Display receives an empty ID.
    ''' </summary>
    Private msCurrentCaseStudy As String
    ''' <summary>
    ''' ID of the last question row FillGrid wrote; it also ends the fill loop early and is the
    ''' starting point for btnNextCase.
    ''' </summary>
    Private msLastLoadedQuestionID As String
    ''' <summary>
    ''' Set by FillGrid when, in a test that includes case-study questions, a listed question's
    ''' original position equals the question count; EnableButtons then hides Next Case.
    ''' </summary>
    Private mbNoMoreCaseStudys As Boolean

    '************************************************************************************
    ' Description: Main place to begin the form
    ' Parameters:  psCurrentQuestion - the ID of the current question
    ' Returns:     none
    '************************************************************************************
    Public Sub Display(ByRef psCurrentQuestion As String)

        On Error GoTo ErrHnd
        On Error Resume Next
        ' Only the last On Error statement is in force, so any error in the body below lands at
        ' ErrHnd.
        On Error GoTo ErrHnd

		'--------------------------------------------------------------------------------
		'Initialize the grid level cell parameters
		InitGrid()

		'--------------------------------------------------------------------------------
		'Set the private variables
        mbGridLoaded = False
        ' Must be stored before FillGrid runs, because FillGrid uses it both to highlight a row
        ' and to restore the cursor.
        msCurrentQuestion = psCurrentQuestion

        ' An empty ID skips the lookup, so the case-study filter keeps whatever value an earlier
        ' Display left.
        If msCurrentQuestion <> "" Then
            With Module1.goTest.Questions.Item(msCurrentQuestion, "")
                msCurrentCaseStudy = .CaseStudyID
            End With
        End If

        '--------------------------------------------------------------------------------
        'Reset anything that is possibly changed in this form
        ResetSortButton()
        ' ResetSortButton has just settled NavOrderTypeInUse, which FillGrid relies on to choose
        ' header rows; the legend reads the cursor's current question before FillGrid moves it.
        DisplayLegend()
        ' EnableButtons must wait until after FillGrid, because it reads mbNoMoreCaseStudys, which
        ' FillGrid sets.
        ShowMarkedButton()
        '--------------------------------------------------------------------------------
        'Fill the grid
        FillGrid()

        '--------------------------------------------------------------------------------
        'enable/disable any other buttons
        EnableButtons()

        '--------------------------------------------------------------------------------
        'Set the form size
        With Me
            ' Maximized before Show so the form appears at full size instead of resizing after it
            ' becomes visible.
            .WindowState = System.Windows.Forms.FormWindowState.Maximized
            .Show()
            ' Shown again, the list is already first among the MDI children, so BringToFront alone
            ' leaves it behind the question form that Show restores; sent back first, it comes up.
            .SendToBack()
            .BringToFront()
        End With

        ' Keeps the normal path out of the error handler below.
        Exit Sub

' When moError(Err()) is True the error goes to ReRaiseErr, otherwise to RaiseError with
' CLASS_NAME and the method name; the other non-event methods here end the same way, so errors
' travel back to the caller.
ErrHnd:
		If moError(Err()) Then
			moError.ReRaiseErr(Err())
		Else
			moError.RaiseError(Err(), CLASS_NAME, "Display")
		End If

    End Sub

    '************************************************************************************
    ' Description: Sets the caption of the sort button based on the nav type in use.
    ' Parameters:  none
    ' Returns:     none
    '************************************************************************************
    Private Sub ResetSortButton()

    On Error GoTo ErrHnd

    ' Both the order reset and the caption choice read the same Questions collection through this
    ' With block.
    With Module1.goTest.Questions
        '--------------------------------------------------------------------------------
        'Switch off any current method of case study sorting before displaying the list
        If .NavOrderTypeInUse = 3 Then
            ' Nav order type 3 is replaced by 1, with UseOriginalNavOrder set, before the caption
            ' test, so the list never opens while type 3 is in use.
            Module1.goTest.Questions.UseOriginalNavOrder = True
            Module1.goTest.Questions.NavOrderTypeInUse = 1
        End If

        ' The button always offers the order not in use: under enuDefault it reads "Sort By
        ' Objective" and the label says Question; any other value gives the reverse pair.
        If .NavOrderTypeInUse = VeldaNix.Cenumerators.NavOrderTypeEnum.enuDefault Then
            btnSortBy.Text = "&Sort By Objective"
            lblSort.Text = "Sorted by: Question"
        Else
            btnSortBy.Text = "&Sort By Question"
            lblSort.Text = " Sorted by: Objective"
        End If
    End With

    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.ReRaiseErr(Err())
        Else
            moError.RaiseError(Err(), CLASS_NAME, "ResetSortButton")
        End If

    End Sub

    '************************************************************************************
    ' Description: Enables the appropriate buttons
    ' Parameters:  none
    ' Returns:     none
    '************************************************************************************
    Private Sub EnableButtons()

    On Error GoTo ErrHnd

    ' The score button's caption and the print and sort enabled states copy the matching frmMain
    ' menu items, so the list and the menu offer the same actions.
    btnEndTest.Text = frmMain.mnuScore.Text
    btnPrint.Enabled = frmMain.mnuPrint.Enabled
    btnSortBy.Enabled = frmMain.mnuSort.Enabled

    ' Once the test is over, End is shown in place of Next Case.
    If Module1.goTest.TestOver Then
        btnNextCase.Visible = False
        btnEnd.Visible = True
    Else
        btnEnd.Visible = False
        ' In a test without case-study questions, Next Case's visibility is left as it already
        ' was.
        If Module1.goTest.Questions.IncludesCaseStudyQuestions Then
            If mbNoMoreCaseStudys Then
                btnNextCase.Visible = False
            Else
                ' Next Case takes End's position because only one of the two is shown at a time.
                btnNextCase.Top = btnEnd.Top
                btnNextCase.Left = btnEnd.Left
                btnNextCase.Visible = True
                btnNextCase.Enabled = True
            End If
        End If
    End If

    ' Sorting is disabled while a test with case-study questions is still running and enabled in
    ' every other case, which replaces the menu-based value set above.
    If Module1.goTest.Questions.IncludesCaseStudyQuestions And Not Module1.goTest.TestOver Then
        btnSortBy.Enabled = False
    Else
        btnSortBy.Enabled = True
    End If

    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.ReRaiseErr(Err())
        Else
            moError.RaiseError(Err(), CLASS_NAME, "EnableButtons")
        End If

    End Sub

    '************************************************************************************
    ' Description: Enables the marked button if questions are Marked
    ' Parameters:  none
    ' Returns:     none
    '************************************************************************************
    Private Sub ShowMarkedButton()

    On Error GoTo ErrHnd
    ' MarkedQuestions("") is compared with zero as a count, so the review button is live only
    ' while at least one question is marked.
    If Module1.goTest.Questions.MarkedQuestions("") = 0 Then
        btnReviewMarked.Enabled = False
    Else
        btnReviewMarked.Enabled = True
    End If

    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.ReRaiseErr(Err())
        Else
            moError.RaiseError(Err(), CLASS_NAME, "ShowMarkedButton")
        End If

    End Sub

    '************************************************************************************
    ' Description: Stores values to be displayed in the legend for the question list
    ' Parameters:  none
    ' Returns:     none
    '************************************************************************************
    Private Sub DisplayLegend()

    On Error GoTo ErrHnd

    ' Filled only in the test-over branch by GetScoreByTest; only column 1 of rows 3, 4 and 5 is
    ' read.
    Dim asScoreByObjective(,) As String
    Dim lNumObjectives As Short

    With Module1.goTest.Questions

        If Not Module1.goTest.TestOver Then
            lblAnsweredOrCorrectLegendDescr.Text = "Answered"
            ' Answered is total minus unanswered; for example, 40 questions with 7 unanswered
            ' shows 33.
            lblAnsweredOrCorrectLegendNumber.Text = CStr(.TotalQuestions - .UnansweredQuestions(""))
            picAnsweredOrCorrectLegend.Image = GetApplicationImage(AppImagesEnum.enuBoxChecked)

            ' The incorrect line has no meaning before scoring, so all three of its controls are
            ' hidden.
            lblIncorrectLegendDescr.Visible = False
            picIncorrectLegend.Visible = False
            lblIncorrectLegendNumber.Visible = False

            lblIncompleteLegendDescr.Text = "Incomplete"
            lblIncompleteLegendNumber.Text = CStr(.UnansweredQuestions(""))
            picIncompleteLegend.Image = GetApplicationImage(AppImagesEnum.enuUnAnswered)

            lblMarkedLegendDescr.Text = "Marked"
            lblMarkedLegendNumber.Text = CStr(.MarkedQuestions(""))
            picMarkedLegend.Image = GetApplicationImage(AppImagesEnum.enuCheckedWhite)

            ' The label shows the original position of the cursor's current question, not its row
            ' in the grid.
            lblCurrentQuestLegend.Text = "Current Question  (" _
                & .Item(.GetCurrentQuestionID(""), "").OriginalNavPosition & ")"
            lblCurrentQuestLegend.BackColor = System.Drawing.Color.Yellow


            ' The timer controls appear only while the test runs with a timer mode other than
            ' timrOff.
            If Module1.goTest.TimerMode <> VeldaNix.Cenumerators.TimerModeEnum.timrOff Then
                lblTimer.Visible = True
                prbTimer.Visible = True
                lblTimerHeading.Visible = True
                fraTimer.Visible = True
            Else
                lblTimer.Visible = False
                prbTimer.Visible = False
                lblTimerHeading.Visible = False
                fraTimer.Visible = False
            End If

        Else

            ' The array's string entries are subtracted below as numbers, which Option Strict Off
            ' allows through implicit conversion.
            Module1.goTest.GetScoreByTest(asScoreByObjective, lNumObjectives, False, "")

            lblAnsweredOrCorrectLegendDescr.Text = "Correct"
            lblAnsweredOrCorrectLegendNumber.Text = asScoreByObjective(4, 1)
            picAnsweredOrCorrectLegend.Image = GetApplicationImage(AppImagesEnum.enuCorrect)

            lblIncorrectLegendDescr.Visible = True
            picIncorrectLegend.Visible = True
            lblIncorrectLegendNumber.Visible = True
            lblIncorrectLegendDescr.Text = "Incorrect"
            ' Row5 - Row4 - (Row5 - Row3) reduces to Row3 - Row4; with row 5 = 50, row 4 = 30 and
            ' row 3 = 45 the label shows 15.
            lblIncorrectLegendNumber.Text = CStr(asScoreByObjective(5, 1) - asScoreByObjective(4, 1) - _
                                              (asScoreByObjective(5, 1) - asScoreByObjective(3, 1)))
            picIncorrectLegend.Image = GetApplicationImage(AppImagesEnum.enuInCorrect)

            lblIncompleteLegendDescr.Text = "Incomplete"
            ' Incomplete is row 5 minus row 3; the same numbers give 5, so 30 + 15 + 5 adds back
            ' up to row 5's 50.
            lblIncompleteLegendNumber.Text = CStr(asScoreByObjective(5, 1) - asScoreByObjective(3, 1))
            picIncompleteLegend.Image = GetApplicationImage(AppImagesEnum.enuInCorrectUnAns)

            lblMarkedLegendDescr.Text = "Marked"
            lblMarkedLegendNumber.Text = CStr(.MarkedQuestions(""))
            picMarkedLegend.Image = GetApplicationImage(AppImagesEnum.enuCheckedWhite)

            lblCurrentQuestLegend.Text = "Current Question (" _
                & .Item(.GetCurrentQuestionID(""), "").OriginalNavPosition & ")"
            lblCurrentQuestLegend.BackColor = System.Drawing.Color.Yellow

            ' The timer controls are always hidden once the test is over.
            lblTimer.Visible = False
            prbTimer.Visible = False
            lblTimerHeading.Visible = False
            fraTimer.Visible = False

        End If
    End With

    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.ReRaiseErr(Err())
        Else
            moError.RaiseError(Err(), CLASS_NAME, "DisplayLegend")
        End If

    End Sub

    '************************************************************************************
    ' Description: End the test
    ' Parameters:  eventSender As System.Object, eventArgs As System.EventArgs
    ' Returns:     none
    '************************************************************************************
    Private Sub btnEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEnd.Click

    On Error GoTo ErrHnd

    ' Reached only after the test is over, because EnableButtons shows btnEnd only in that state.
    frmMain.TestStartNewTest()
    Exit Sub

' Event handlers show the error as a message instead of raising it, since no caller of theirs
' could catch it.
ErrHnd:
        If moError(Err()) Then
            moError.DisplayApplicationMessage(Err().Number, 1, 0, Err().Description)
        Else
            moError.DisplayErrMessage(Err(), CLASS_NAME, "btnEnd_Click", MsgBoxStyle.Information)
        End If

    End Sub

    '************************************************************************************
    ' Description: Calls the Test menu Score method
    ' Parameters:  eventSender As System.Object, eventArgs As System.EventArgs
    ' Returns:     none
    '************************************************************************************
    Private Sub btnEndTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEndTest.Click

    On Error GoTo ErrHnd

    ' Scoring is left entirely to frmMain; this form is refreshed only when Display or
    ' ReDisplayAfterSort is called again.
    frmMain.TestScoreTest()
    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.DisplayApplicationMessage(Err().Number, 1, 0, Err().Description)
        Else
            moError.DisplayErrMessage(Err(), CLASS_NAME, "btnEndTest_Click", MsgBoxStyle.Information)
        End If

    End Sub

    '************************************************************************************
    ' Description: Show the intro for the next case study
    ' Parameters:  eventSender As System.Object, eventArgs As System.EventArgs
    ' Returns:     none
    '************************************************************************************
    Private Sub btnNextCase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNextCase.Click

    On Error GoTo ErrHnd

    ' Does nothing until FillGrid has listed at least one row; otherwise the cursor moves to the
    ' last listed question and then one step further, so the question form opens just past the
    ' listed case study.
    If msLastLoadedQuestionID <> "" Then
        Module1.goTest.Questions.JumpToQuestionID(msLastLoadedQuestionID, "")
        Module1.goTest.Questions.GetNextQuestionID("")

        ' Flag wrapped around Hide so the Layout event that hiding raises is skipped.
        mblnIsHidingForm = True
        Me.Hide()
        mblnIsHidingForm = False

        ' The test-over state is passed as the first two arguments, the same call that
        ' lblCurrentQuestLegend_Click makes.
        frmQuestionRevised.Display(Module1.goTest.TestOver, Module1.goTest.TestOver, "", False, False)
    End If

    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.DisplayApplicationMessage(Err().Number, 1, 0, Err().Description)
        Else
            moError.DisplayErrMessage(Err(), CLASS_NAME, "btnNextCase_Click", MsgBoxStyle.Information)
        End If

    End Sub

    '************************************************************************************
    ' Description: Call the options dialog box
    ' Parameters:  eventSender As System.Object, eventArgs As System.EventArgs
    ' Returns:     none
    '************************************************************************************
    Private Sub btnOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOptions.Click

    On Error GoTo ErrHnd

    ' Options are handled by frmMain; this form does not refresh itself afterwards.
    frmMain.OptionsTestOptions()
    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.DisplayApplicationMessage(Err().Number, 1, 0, Err().Description)
        Else
            moError.DisplayErrMessage(Err(), CLASS_NAME, "btnOptions_Click", MsgBoxStyle.Information)
        End If

    End Sub

    '************************************************************************************
    ' Description: Review Marked questions
    ' Parameters:  eventSender As System.Object, eventArgs As System.EventArgs
    ' Returns:     none
    '************************************************************************************
    Private Sub btnReviewMarked_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnReviewMarked.Click

    On Error GoTo ErrHnd

    ' Reviewing marked questions is driven from frmMain; the button is enabled only while
    ' ShowMarkedButton finds marks.
    frmMain.NavigateReviewMarked()
    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.DisplayApplicationMessage(Err().Number, 1, 0, Err().Description)
        Else
            moError.DisplayErrMessage(Err(), CLASS_NAME, "btnReviewMarked_Click", MsgBoxStyle.Information)
        End If

    End Sub

    '************************************************************************************
    ' Description: Call the locally provided Sort method
    ' Parameters:  eventSender As System.Object, eventArgs As System.EventArgs
    ' Returns:     none
    '************************************************************************************
    Private Sub btnSortBy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSortBy.Click

    On Error GoTo ErrHnd

    ' Asks frmMain for whichever order is not in use, matching the caption ResetSortButton chose.
    If Module1.goTest.Questions.NavOrderTypeInUse = VeldaNix.Cenumerators.NavOrderTypeEnum.enuDefault Then
        Call frmMain.NavigateSortByObjectives()
    Else
        Call frmMain.NavigateSortByQuestions()
    End If
    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.DisplayApplicationMessage(Err().Number, 1, 0, Err().Description)
        Else
            moError.DisplayErrMessage(Err(), CLASS_NAME, "btnSortBy_Click", MsgBoxStyle.Information)
        End If

    End Sub

    '************************************************************************************
    ' Description: Initialize a grid's formatting properties
    ' Parameters:  none
    ' Returns:     none
    '************************************************************************************
    Private Sub InitGrid()

    On Error GoTo ErrHnd

    ' Column 0 holds the status picture, 1 the mark box, 2 the underlined number and 3 the text;
    ' the fill and click code depends on these indices.
    With Me.grdQuestionList
        .AllowUserResizing = MSFlexGridLib.AllowUserResizeSettings.flexResizeNone
        .AllowBigSelection = False    '-- Turn of row selection by clicking column header
        .Appearance = MSFlexGridLib.AppearanceSettings.flex3D
        .BackColor = System.Drawing.Color.White
        .BackColorSel = System.Drawing.Color.Blue
        .BorderStyle = MSFlexGridLib.BorderStyleSettings.flexBorderSingle
        .Cols = 4
        .set_ColWidth(0, 500)
        .set_ColWidth(1, 500)
        .set_ColWidth(2, 500)
        .set_ColWidth(3, 5000)
        ' With no fixed rows or columns, row 0 is an ordinary data row and can be selected.
        .FixedCols = 0
        .FixedRows = 0

        .GridLines = MSFlexGridLib.GridLineSettings.flexGridNone
        .ScrollBars = MSFlexGridLib.ScrollBarsSettings.flexScrollBarBoth
        .WordWrap = True
        .SelectionMode = MSFlexGridLib.SelectionModeSettings.flexSelectionFree
		' FillGrid uses this minimum as the one-line row height and doubles it for long header
		' rows.
		.RowHeightMin = 300
    End With

    Exit Sub

ErrHnd:
		If moError(Err()) Then
            moError.ReRaiseErr(Err())
        Else
            moError.RaiseError(Err(), CLASS_NAME, "InitGrid")
        End If

    End Sub


    Private Sub frmQuestionListRevised_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closing is over, so the flag that blocked Layout is cleared before the form is disposed.
        mblnIsClosingForm = False

        Me.Dispose()
    End Sub
    Private Sub frmQuestionListRevised_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Blocks the Layout events raised while the form closes.
        mblnIsClosingForm = True
    End Sub

    '************************************************************************************
    ' Description: Resize the form to align properly with the description objects
    ' Parameters:  sender As System.Object, e As System.Windows.Forms.LayoutEventArgs
    ' Returns:     none
    '************************************************************************************
    Private Sub frmQuestionListRevised_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout

        On Error GoTo ErrHnd

        ' Sizing is skipped during setup, closing and hiding, as the three flags mark.
        If mblnIsInitializingForm Or mblnIsClosingForm Or mblnIsHidingForm Then Exit Sub

        ' Review modes show ObjReviewLogo and every other mode shows PracticeLogo; the choice is
        ' made once per form instance.
        If Not mblnIsBannerLoaded Then
            With picPrivateLabel
                If (giApplicationMode = AppExecutionModeEnum.enuAppObjectiveReviewMode) _
                Or (giApplicationMode = AppExecutionModeEnum.enuAppLessonReviewMode) Then
                    .Image = goPrivateLabel.ObjReviewLogo
                Else
                    .Image = goPrivateLabel.PracticeLogo
                End If

                mblnIsBannerLoaded = True
            End With
        End If

        ' The timer bar height is fixed at 315 twips, converted to pixels for the control.
        prbTimer.Height = VB6.TwipsToPixelsY(315)

        ' The grid fills the client width minus its left offset and a 900-twip margin, and is left
        ' unchanged when that is not positive; a 12000-twip client with the grid at 600 gives
        ' 10500.
        If (VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(grdQuestionList.Left) - 900) > 0 Then
            grdQuestionList.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(grdQuestionList.Left) - 900)
        End If

        ' The same rule applies to height, using the grid's top offset and a 900-twip margin.
        If (VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(grdQuestionList.Top) - 900) > 0 Then
            grdQuestionList.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(grdQuestionList.Top) - 900)
        End If

        Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.DisplayApplicationMessage(Err().Number, 1, 0, Err().Description)
        Else
            moError.DisplayErrMessage(Err(), CLASS_NAME, "frmQuestionListRevised_Layout", MsgBoxStyle.Information)
        End If

    End Sub


    '************************************************************************************
    ' Description: Go to the selected question
    ' Parameters:  eventSender As System.Object, eventArgs As System.EventArgs
    ' Returns:     none
    '************************************************************************************
    Private Sub grdQuestionList_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdQuestionList.ClickEvent

    On Error GoTo ErrHnd

    ' A click in column 0 moves the selection to column 3, column 1 toggles the mark, column 2
    ' opens the question, and column 3 does nothing.
    Select Case grdQuestionList.Col
        Case 0
            grdQuestionList.Col = 3
        Case 1
            CheckMarkClicked()
        Case 2
            GoToQuestionSelected()
    End Select
    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.DisplayApplicationMessage(Err().Number, 1, 0, Err().Description)
        Else
            moError.DisplayErrMessage(Err(), CLASS_NAME, "grdQuestionList_Click", MsgBoxStyle.Information)
        End If

    End Sub

    '************************************************************************************
    ' Description: Go to the selected question
    ' Parameters:  eventSender As System.Object, eventArgs As System.EventArgs
    ' Returns:     none
    '************************************************************************************
    Private Sub grdQuestionList_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdQuestionList.DblClick

    On Error GoTo ErrHnd

    ' A double click opens the question in any column; header rows are ignored because their
    ' number cell is empty.
    GoToQuestionSelected()
    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.DisplayApplicationMessage(Err().Number, 1, 0, Err().Description)
        Else
            moError.DisplayErrMessage(Err(), CLASS_NAME, "grdQuestionList_DblClick", MsgBoxStyle.Information)
        End If

    End Sub

    '************************************************************************************
    ' Description: Process key stroke
    ' Parameters:  eventSender   - sender object
    '               eventArgs    - Contains keystroke
    ' Returns:     none
    '************************************************************************************
    Private Sub grdQuestionList_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSFlexGridLib.DMSFlexGridEvents_KeyPressEvent) Handles grdQuestionList.KeyPressEvent

    On Error GoTo ErrHnd

    ' In the mark column any key toggles the mark; elsewhere only Enter opens the question.
    Select Case grdQuestionList.Col
        Case 1
            CheckMarkClicked()

        Case Else
            ' keyAscii is compared with Keys.Return, whose value 13 is also the Enter character
            ' code.
            If eventArgs.keyAscii = System.Windows.Forms.Keys.Return Then
                GoToQuestionSelected()
            End If

    End Select
    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.DisplayApplicationMessage(Err().Number, 1, 0, Err().Description)
        Else
            moError.DisplayErrMessage(Err(), CLASS_NAME, "grdQuestionList_KeyPress", MsgBoxStyle.Information)
        End If

    End Sub

    '************************************************************************************
    ' Description: Go back to the question currently being displayed
    ' Parameters:  sender, e
    ' Returns:     none
    '************************************************************************************
    Private Sub lblCurrentQuestLegend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCurrentQuestLegend.Click

    On Error GoTo ErrHnd

    ' Reopens the question form without hiding this form or moving the cursor.
    frmQuestionRevised.Display(Module1.goTest.TestOver, Module1.goTest.TestOver, "", False, False)

    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.DisplayApplicationMessage(Err().Number, 1, 0, Err().Description)
        Else
            moError.DisplayErrMessage(Err(), CLASS_NAME, "lblCurrentQuestLegend_Click", MsgBoxStyle.Information)
        End If

    End Sub

    '************************************************************************************
    ' Description: Redisplay the question list after a sort
    ' Parameters:  none
    ' Returns:     none
    '************************************************************************************
    Public Sub ReDisplayAfterSort()

    On Error GoTo ErrHnd

    ' Only the sort caption and the grid are redone; the legend and buttons keep their state.
    ResetSortButton()
    FillGrid()

    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.ReRaiseErr(Err())
        Else
            moError.RaiseError(Err(), CLASS_NAME, "ReDisplayAfterSort")
        End If

    End Sub

    '************************************************************************************
    ' Description: Fills the grid with questions
    ' Parameters:  none
    ' Returns:     none
    '************************************************************************************
    Private Sub FillGrid()

    On Error GoTo ErrHnd

    Dim lTotalQuestsInTest As Short

    Dim sObjectiveID As String

    Dim sCaseStudyID As String

    Dim oQuestion As VeldaNix.CQuestion
    Dim lCurrentRow As Short
    Dim sQuestionID As String

    Dim sTempString As String

    Dim sCurrentQuestionID As String
    Dim lCurrentQuestIndex As Short

    ' Under Option Strict Off the 0 is stored as the string "0", so the first listed question
    ' whose ObjectiveID differs from it gets a header.
    sObjectiveID = 0
    lCurrentRow = 0

    sTempString = ""
    sCaseStudyID = ""

    ' Cleared on every fill so that only the questions listed this time can set it.
    mbNoMoreCaseStudys = False

    grdQuestionList.Clear()
    ' Outside objective order, every row is reset to the minimum height; -1 addresses all rows.
    If Module1.goTest.Questions.NavOrderTypeInUse <> VeldaNix.Cenumerators.NavOrderTypeEnum.enuObjective Then
        With grdQuestionList
            .set_RowHeight(-1, .RowHeightMin)
        End With
    End If

    ' The walk always starts from question number 1, whatever the cursor held before.
    sQuestionID = Module1.goTest.Questions.GetIDForQuestionNumber(1, False, "")
    Module1.goTest.Questions.JumpToQuestionID(sQuestionID, "")

    msLastLoadedQuestionID = ""

    ' The loop runs at most Count times, and each pass advances the cursor once at the end.
    For lTotalQuestsInTest = 1 To Module1.goTest.Questions.Count

        ' The busy message is shown again on every pass; a test with case-study questions that is
        ' still running is said to load only this section.
        If Module1.goTest.Questions.IncludesCaseStudyQuestions Then
            If Module1.goTest.TestOver Then
                frmBusy.Display("Loading Complete Question List", VB6.FormShowConstants.Modeless)
            Else
                frmBusy.Display("Loading Question List for this Section", VB6.FormShowConstants.Modeless)
            End If
        Else
            frmBusy.Display("Loading Complete Question List", VB6.FormShowConstants.Modeless)
        End If

        sCurrentQuestionID = Module1.goTest.Questions.GetCurrentQuestionID("")
        ' Ends the walk early when the cursor yields the same ID as the row written last.
        If sCurrentQuestionID = msLastLoadedQuestionID Then Exit For

        oQuestion = Module1.goTest.Questions.Item(sCurrentQuestionID, "")

        ' After the test all questions are listed; before that, only those in the current
        ' question's case study.
        If Module1.goTest.TestOver Or (Not Module1.goTest.TestOver And oQuestion.CaseStudyID = msCurrentCaseStudy) Then

            ' Rows grow one at a time, and Row is zero-based, so the new row's index is
            ' lCurrentRow - 1.
            lCurrentRow = lCurrentRow + 1
            grdQuestionList.Rows = lCurrentRow
            grdQuestionList.Row = lCurrentRow - 1

            'Handle the objective line
            With oQuestion
                'Check to see if we are in objective sort
                If (.ObjectiveID <> sObjectiveID) And Module1.goTest.Questions.NavOrderTypeInUse = VeldaNix.Cenumerators.NavOrderTypeEnum.enuObjective Then

                    ' In objective order, a bold header row goes above the first question of each
                    ' new objective, and a fresh row is then added for the question itself.
                    sTempString = GetObjectiveText(.ObjectiveID)
                    sObjectiveID = .ObjectiveID

                    grdQuestionList.Col = 3
                    grdQuestionList.CellFontBold = True

                    grdQuestionList.Text = sTempString
                    ' Header text longer than 43 characters gets a double-height row; for example,
                    ' a 50-character header gets 600 instead of 300.
                    If Len(grdQuestionList.Text) > 43 Then
                        grdQuestionList.set_RowHeight(grdQuestionList.Row, grdQuestionList.RowHeightMin * 2)
                    Else
                        grdQuestionList.set_RowHeight(grdQuestionList.Row, grdQuestionList.RowHeightMin)
                    End If
                    lCurrentRow = lCurrentRow + 1
                    grdQuestionList.Rows = lCurrentRow
                    grdQuestionList.Row = lCurrentRow - 1

                End If


                'Handle the case study line
                If .CaseStudyID <> sCaseStudyID And .CaseStudyID <> "" And Not (Module1.goTest.Questions.NavOrderTypeInUse = VeldaNix.Cenumerators.NavOrderTypeEnum.enuObjective) Then

                    ' Outside objective order, a bold case-study header goes above the first
                    ' question of each non-empty case study that differs from the previous one.
                    sTempString = GetCaseStudyText(.CaseStudyID)
                    sCaseStudyID = .CaseStudyID

                    grdQuestionList.Col = 3
                    grdQuestionList.CellFontBold = True

                    grdQuestionList.Text = sTempString
                    If Len(sTempString) > 43 Then
                        grdQuestionList.set_RowHeight(grdQuestionList.Row, grdQuestionList.RowHeightMin * 2)
                    Else
                        grdQuestionList.set_RowHeight(grdQuestionList.Row, grdQuestionList.RowHeightMin)
                    End If
                    lCurrentRow = lCurrentRow + 1
                    grdQuestionList.Rows = lCurrentRow
                    grdQuestionList.Row = lCurrentRow - 1


                End If

                ' Each helper sets Col itself, filling columns 0, 1 and 2 of the current row
                ' before column 3 is written here.
                SetGridRowGraphic(sCurrentQuestionID)
                SetGridRowMarked(sCurrentQuestionID)
                SetGridRowQuestionNumber(sCurrentQuestionID)

                grdQuestionList.Col = 3
                ' The text is cut to 40 characters after tag removal, and "..." is always
                ' appended, even to short questions.
                grdQuestionList.Text = VB.Left(moCommon.RemoveSpecialFennovioFormatTags(.Question), 40) + "..."
                grdQuestionList.CellAlignment = 1

                ' The current question's text cell is painted yellow and its row is remembered so
                ' the selection can return to it.
                If sCurrentQuestionID = msCurrentQuestion Then
                    grdQuestionList.CellBackColor = System.Drawing.Color.Yellow
                    lCurrentQuestIndex = grdQuestionList.Row
                Else
                    grdQuestionList.CellBackColor = System.Drawing.Color.White
                End If
                msLastLoadedQuestionID = sCurrentQuestionID

                ' The question in the last original position ends the case-study sequence, which
                ' later hides Next Case.
                If .OriginalNavPosition = Module1.goTest.Questions.Count And Module1.goTest.Questions.IncludesCaseStudyQuestions Then
                    mbNoMoreCaseStudys = True
                End If

            End With

        End If
        ' The cursor advances on every pass, including questions the filter skipped.
        Module1.goTest.Questions.GetNextQuestionID("")
    Next lTotalQuestsInTest

    ' Restores the cursor that the walk moved, so the rest of the program sees the current
    ' question again.
    Module1.goTest.Questions.JumpToQuestionID(msCurrentQuestion, "")
    ' If the current question was not listed, lCurrentQuestIndex keeps its default 0 and row 0 is
    ' selected.
    grdQuestionList.Row = lCurrentQuestIndex

    mbGridLoaded = True

    frmBusy.UnDisplay()

    Exit Sub

ErrHnd:
		' The error is cached before UnDisplay runs and restored afterwards, so the busy form's
		' code cannot replace the Err details that are raised below.
		moError.CacheErr(Err().Number, Err().Source, Err().Description)

		frmBusy.UnDisplay()

		moError.RestoreError(Err())
		If moError(Err()) Then
			moError.ReRaiseErr(Err())
		Else
			moError.RaiseError(Err(), CLASS_NAME, "FillGrid")
		End If

    End Sub


    '************************************************************************************
    ' Description: Get a new header for the Objective 
    ' Parameters:  psObjectiveID - the current objective that needs a new header
    ' Returns:     the new obective text
    '************************************************************************************
    Private Function GetObjectiveText(ByRef psObjectiveID As String) As String

    On Error GoTo ErrHnd

    Dim lIndex As Short

    Dim lNumCorrect As Short
    Dim lNumAttempted As Short
    Dim lPercentage As Short

    Dim asScoreByObjective(,) As String
    Dim sDisplayName As String

    sDisplayName = ""

    ' Each column of the filled array is one objective; rows 1, 2, 4 and 5 supply its ID, name,
    ' correct count and attempted count.
    Call Module1.goTest.GetScoreByObjective(asScoreByObjective, "")

    ' The first column whose ID matches is used.
    For lIndex = 1 To UBound(asScoreByObjective, 2)
        If asScoreByObjective(1, lIndex) = psObjectiveID Then
            sDisplayName = asScoreByObjective(2, lIndex)
            lNumCorrect = CShort(asScoreByObjective(4, lIndex))
            lNumAttempted = CShort(asScoreByObjective(5, lIndex))
            Exit For
        End If

    Next lIndex

    ' CShort rounds the percentage: 7 correct of 9 gives 77.78, shown as 78.
    lPercentage = CShort(lNumCorrect / lNumAttempted * 100)

    ' After the test the header reads like "Name (7/9) 78%"; during it, only "Name (9)".
    If Module1.goTest.TestOver Then
        GetObjectiveText = sDisplayName & " (" & lNumCorrect & "/" & lNumAttempted & ") " & lPercentage & "%"
    Else
        GetObjectiveText = sDisplayName & " (" & lNumAttempted & ")"
    End If

    Exit Function

ErrHnd:
        If moError(Err()) Then
            moError.ReRaiseErr(Err())
        Else
            moError.RaiseError(Err(), CLASS_NAME, "GetObjectiveText")
        End If

    End Function

    '************************************************************************************
    ' Description: Get a new header for the Case Study 
    ' Parameters:  psCaseStudyID - the current case study that needs a new header
    ' Returns:     the new case study header
    '************************************************************************************
    Private Function GetCaseStudyText(ByRef psCaseStudyID As String) As String

    On Error GoTo ErrHnd

    Dim oCaseStudy As VeldaNix.CCaseStudy
    Dim sShortDescr As String

    oCaseStudy = Module1.goTest.CaseStudys(psCaseStudyID, "")

    With oCaseStudy

        ' Descriptions over 28 characters are cut to 28 and get "..."; a 35-character description
        ' becomes 31 characters after the "Case Study: " prefix.
        If Len(.Description) > 28 Then
            sShortDescr = VB.Left(.Description, 28) + "..."
        Else
            sShortDescr = .Description
        End If
        GetCaseStudyText = "Case Study: " & sShortDescr

    End With

    Exit Function

ErrHnd:
        If moError(Err()) Then
            moError.ReRaiseErr(Err())
        Else
            moError.RaiseError(Err(), CLASS_NAME, "GetCaseStudyText")
        End If

    End Function

    '************************************************************************************
    ' Description: Toggle the marked flag for particular question
    ' Parameters:  none
    ' Returns:     none
    '************************************************************************************
    Private Sub CheckMarkClicked()

    On Error GoTo ErrHnd

    Dim sQuestionID As String

    ' Marks cannot be toggled in adaptive testing mode, where SetGridRowMarked also leaves the
    ' column blank.
    If Module1.goTest.TestingMode = VeldaNix.Cenumerators.TestingModeEnum.tstAdaptive Then Exit Sub

    ' The question is identified from the number text in column 2 of the selected row; header rows
    ' leave that cell empty and are ignored.
    grdQuestionList.Col = 2

    If grdQuestionList.Text <> "" Then

        'Find that question in the Test
        If Module1.goTest.Questions.NavOrderTypeInUse = VeldaNix.Cenumerators.NavOrderTypeEnum.enuDefault Then
            ' The number is read back from text like "12." written by SetGridRowQuestionNumber;
            ' the lookup flags differ between default order and the other orders.
            sQuestionID = Module1.goTest.Questions.GetIDForQuestionNumber(CShort(grdQuestionList.Text), False, "")
        Else
            sQuestionID = Module1.goTest.Questions.GetIDForQuestionNumber(CShort(grdQuestionList.Text), True, "VB")
        End If

        ' Column 1 of the same row receives the picture that matches the new flag.
        grdQuestionList.Col = 1

        'If it is marked then UnMark it
        If Module1.goTest.Questions.Item(sQuestionID, "").IsMarked Then
            grdQuestionList.CellPicture = GetApplicationImage(AppImagesEnum.enuUnCheckedWhite)
            Module1.goTest.Questions.Item(sQuestionID, "").IsMarked = False
        Else
            'Otherwise, Mark it
            grdQuestionList.CellPicture = GetApplicationImage(AppImagesEnum.enuCheckedWhite)
            Module1.goTest.Questions.Item(sQuestionID, "").IsMarked = True
        End If

        ' The menu, the review button and the legend's marked count are refreshed so they agree
        ' with the new flag.
        Call frmMain.MenuEnable("MARKED")
        ShowMarkedButton()
        DisplayLegend()
    End If
    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.DisplayApplicationMessage(Err().Number, 1, 0, Err().Description)
        Else
            moError.DisplayErrMessage(Err(), CLASS_NAME, "CheckMarkClicked", MsgBoxStyle.Information)
        End If

    End Sub


    '*************************************************************************************
    'PURPOSE:     Go to the selected question
    '*************************************************************************************
    Private Sub GoToQuestionSelected()
        Dim sQuestionID As String

        On Error GoTo ErrHnd
        On Error GoTo ErrHnd

        '--------------------------------------------------------------------------------
        'Get the number of the question selected and jump to that question
        '--------------------------------------------------------------------------------
        grdQuestionList.Col = 2

        ' Header rows have no number in column 2, so clicking one opens nothing.
        If grdQuestionList.Text <> "" Then
            'Find that question in the Test
            sQuestionID = Module1.goTest.Questions.GetIDForQuestionNumber(CShort(grdQuestionList.Text), True, "")

            '--------------------------------------------------------------------------------
            'Jump the Test to the selected question
            Module1.goTest.Questions.JumpToQuestionID(sQuestionID, "")
            ' Hide is wrapped in the flag so Layout ignores it, and the question form is opened
            ' only after this form is hidden.
            mblnIsHidingForm = True
            Me.Hide()
            mblnIsHidingForm = False
            ' The last argument is True here but False in the other two calls to
            ' frmQuestionRevised.Display.
            frmQuestionRevised.Display(Module1.goTest.TestOver, Module1.goTest.TestOver, "", False, True)
        End If

        Exit Sub

ErrHnd:
		If moError(Err()) Then
			moError.ReRaiseErr(Err())
		Else
			moError.RaiseError(Err(), CLASS_NAME, "GoToQuestionSelected")
		End If

    End Sub

    '************************************************************************************
    ' Description: Set the graphic for the grid
    ' Parameters:  psQuestionID - the current question that needs to be marked
    ' Returns:     none
    '************************************************************************************
    Private Sub SetGridRowGraphic(ByRef psQuestionID As String)

    On Error GoTo ErrHnd

    Dim oQuestion As VeldaNix.CQuestion

    ' Callers pass the ID of the row currently selected by FillGrid; this method writes column 0
    ' of that row only.
    oQuestion = Module1.goTest.Questions.Item(psQuestionID, "")

    grdQuestionList.Col = 0

    ' After the test, correct, wrong and unanswered each get their own picture; while it runs,
    ' only answered and unanswered are shown.
    If Module1.goTest.TestOver Then
        If oQuestion.IsAnswered And oQuestion.IsCorrect Then
            grdQuestionList.CellPicture = GetApplicationImage(AppImagesEnum.enuCorrect)
        ElseIf oQuestion.IsAnswered And Not oQuestion.IsCorrect Then
            grdQuestionList.CellPicture = GetApplicationImage(AppImagesEnum.enuInCorrect)
        Else
            grdQuestionList.CellPicture = GetApplicationImage(AppImagesEnum.enuInCorrectUnAns)
        End If
    Else
        If oQuestion.IsAnswered Then
            grdQuestionList.CellPicture = GetApplicationImage(AppImagesEnum.enuBoxChecked)
        Else
            grdQuestionList.CellPicture = GetApplicationImage(AppImagesEnum.enuUnAnswered)
        End If
    End If

	oQuestion = Nothing

    ' Alignment and white background are set on every call so reused rows lose any earlier
    ' formatting.
    grdQuestionList.CellPictureAlignment = 4
    grdQuestionList.CellBackColor = System.Drawing.Color.White
    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.ReRaiseErr(Err())
        Else
            moError.RaiseError(Err(), CLASS_NAME, "SetGridGraphic")
        End If

    End Sub

    '************************************************************************************
    ' Description: Mark a grid row with the marked question graphic
    ' Parameters:  psQuestionID - current question to mark
    ' Returns:     none
    '************************************************************************************
    Private Sub SetGridRowMarked(ByRef psQuestionID As String)

    On Error GoTo ErrHnd

    Dim oQuestion As VeldaNix.CQuestion

    ' In adaptive mode column 1 is left empty, matching CheckMarkClicked's refusal to toggle
    ' marks.
    If Module1.goTest.TestingMode = VeldaNix.Cenumerators.TestingModeEnum.tstAdaptive Then Exit Sub

    grdQuestionList.Col = 1
    oQuestion = Module1.goTest.Questions.Item(psQuestionID, "")

    ' The picture mirrors IsMarked at fill time; CheckMarkClicked updates it when the flag changes
    ' later.
    If oQuestion.IsMarked Then
        grdQuestionList.CellPicture = GetApplicationImage(AppImagesEnum.enuCheckedWhite)
    Else
        grdQuestionList.CellPicture = GetApplicationImage(AppImagesEnum.enuUnCheckedWhite)
    End If

    oQuestion = Nothing

    grdQuestionList.CellPictureAlignment = 4
    grdQuestionList.CellBackColor = System.Drawing.Color.White

    Exit Sub

ErrHnd:
        If moError(Err()) Then
            moError.ReRaiseErr(Err())
        Else
            moError.RaiseError(Err(), CLASS_NAME, "SetGridRowMarked")
        End If

    End Sub


    '************************************************************************************
    ' Description: Set the question number and its formatting in the grid row
    ' Parameters:  psQuestionID- the current question to display
    ' Returns:     none
    '************************************************************************************
    Private Sub SetGridRowQuestionNumber(ByRef psQuestionID As String)

    On Error GoTo ErrHnd

    Dim oQuestion As VeldaNix.CQuestion

    oQuestion = Module1.goTest.Questions.Item(psQuestionID, "")

    With grdQuestionList

        '--------------------------------------------------------------------------------
        'Set the Question number
        .Col = 2

        ' The number cell is styled like a link, blue and underlined, since clicking it opens the
        ' question.
        .CellAlignment = 4
        .CellBackColor = System.Drawing.Color.White
        .CellForeColor = System.Drawing.Color.Blue
        .CellFontUnderline = True
    End With

    ' The text is the original position plus a period, such as "12.", which CheckMarkClicked and
    ' GoToQuestionSelected read back to find the question.
    grdQuestionList.Text = oQuestion.OriginalNavPosition & "."

    oQuestion = Nothing
    Exit Sub

ErrHnd:
		If moError(Err()) Then
			moError.ReRaiseErr(Err())
		Else
			moError.RaiseError(Err(), CLASS_NAME, "SetGridRowQuestionNumber")
		End If

	End Sub

End Class
