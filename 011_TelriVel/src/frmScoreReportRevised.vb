' Shows the result of a finished test, or of a stored past attempt, in a maximized form with a
' score tab and a learning-plan tab. Display is the entry point. For a live test it ends the test,
' builds score rows from goTest, fills a fixed-slot string array and an objective matrix, and
' writes both, plus any learning plan, to the database. For history it renders arrays passed in by
' the caller. The score arrays and the plan matrix are module fields shared by the loading,
' printing and layout code, while the buttons on both tabs route to shared action methods and
' resize logic positions whichever frame the selected tab shows.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmScoreReportRevised
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Values match the 1-based positions at which Display adds the two tabs; LoadLearningPlan
	''' removes position 2 when there is no plan, so selecting a tab by these values relies on that
	''' order.
	''' </summary>
	Private Enum ScoreRepTabIndexEnum
		enuScoreTabNdx = 1
		enuLearningPlanNdx = 2
	End Enum
	Private Const CLASS_NAME As String = "frmScoreReportRevised"
	''' <summary>
	''' Highest slot index of mvarrScoreHistoryInfo: ReDim gives slots 0 to 13, and slots 1 to 13
	''' hold 1 user id, 2 test name, 3 start, 4 end, 5 elapsed text, 6 mode text, 7 total, 8
	''' correct, 9 percent, 10 passing count, 11 passing percent, 12 pass flag and 13 vendor code.
	''' </summary>
	Private Const SCORE_HISTORY_COLS As Short = 13
	Private Const SCORE_HISTORY_OBJ_COLS As Short = 6
	''' <summary>
	''' These captions double as mode markers: LoadHistoricalView sets them, and the print and
	''' take-different-test actions compare a button's Text against them to choose history
	''' behaviour.
	''' </summary>
	Private Const ALTERNATE_CAPTION1 As String = "Cl&ose"
	Private Const ALTERNATE_CAPTION2 As String = "&Print Score..."
	''' <summary>
	''' Character-length thresholds for growing grid rows: a score heading over 70 characters
	''' doubles its row, and learning-plan reference text over 105, 150, 225, 275 or 325 characters
	''' multiplies its row height by 2, 3, 4, 5 or 7.
	''' </summary>
	Private Const LARGE_OBJ_TEXT_COUNT As Short = 70
	Private Const MEDIUM_REF_TEXT_COUNT As Short = 105
	Private Const LARGE_REF_TEXT_COUNT As Short = 150
	Private Const EXTRA_LARGE_REF_TEXT_COUNT As Short = 225
	Private Const EXTRA_EXTRA_LARGE_REF_TEXT_COUNT As Short = 275
	Private Const EXTRA_EXTRA_EXTRA_LARGE_REF_TEXT_COUNT As Short = 325
	Private moError As New CError
	Private moCommon As New CCommon
	''' <summary>
	''' Layout exits early while any of these three flags is True.
	''' </summary>
	Private mblnIsInitializingForm As Boolean = True
	Private mblnIsClosingForm As Boolean
	Private mblnIsHidingForm As Boolean
	Private mblnIsBannerLoaded As Boolean
	Private mvarrScoreHistoryInfo() As String
	''' <summary>
	''' Objective matrix indexed (column, objective) from 1: column 1 name, 2 total, 3 correct, 4
	''' percent, 5 sequence number, 6 objective id.
	''' </summary>
	Private mvarrScoreHistoryObjInfo(,) As String
	''' <summary>
	''' Learning plan matrix indexed (field, entry); Nothing means no plan, which removes the plan
	''' tab, skips the database insert and tells printing that no plan is available.
	''' </summary>
	Private mvarrLearningPlan(,) As String
	''' <summary>
	''' Set from Display; it chooses database retrieval of the learning plan and the history-mode
	''' placement of the print buttons.
	''' </summary>
	Private mbTestHistoryRequest As Boolean
	Private mbEnableCopyCellMenu As Boolean
	
	
	''' <summary>
	''' With pblnTestHistoryRequest True, the two arrays must follow the slot layouts of
	''' mvarrScoreHistoryInfo and mvarrScoreHistoryObjInfo; otherwise they are ignored and the
	''' current test is scored and saved. The tabs are rebuilt first so the load step can drop the
	''' plan tab, and the form is shown and maximized before loading. Errors go back to the caller.
	''' </summary>
	Public Sub Display(Optional ByRef pblnTestHistoryRequest As Boolean = False, _
	Optional ByRef pvScoreHistory() As String = Nothing, _
	Optional ByRef pvScoreHistoryObjs(,) As String = Nothing)
		On Error GoTo ErrorHandler
		
		mbTestHistoryRequest = pblnTestHistoryRequest
		' The tab strip's two tabs, at the indexes of ScoreRepTabIndexEnum.
		With tabstripScoreReport.Tabs
			.Clear()
			.Add(, , "Score Report")
			.Add(, , "Learning Plan")
		End With
		If pblnTestHistoryRequest Then
			mvarrScoreHistoryInfo = pvScoreHistory
			mvarrScoreHistoryObjInfo = pvScoreHistoryObjs
			With Me
				.Show()
				.WindowState = System.Windows.Forms.FormWindowState.Maximized
				.BringToFront()
				LoadHistoricalView()
			End With
		Else
			' Fresh 0..13 slot array for the live path; LoadNonHistoricalView and the score
			' loaders fill it before the insert below reads it.
			ReDim mvarrScoreHistoryInfo(SCORE_HISTORY_COLS)
			With Me
				.Show()
				.WindowState = System.Windows.Forms.FormWindowState.Maximized
				.BringToFront()
				LoadNonHistoricalView()
			End With
			Dim lScoreID As Integer
			' The insert returns the new score record id, which keys the learning plan rows; the
			' plan is saved only when LoadLearningPlan found one.
			lScoreID = goDbAccess.InsertScoreHistory(goUserProfile.UniqueID, mvarrScoreHistoryInfo, mvarrScoreHistoryObjInfo)
			If Not IsNothing(mvarrLearningPlan) Then
				Call goDbAccess.InsertLearningPlan(lScoreID, mvarrLearningPlan)
			End If
		End If
		
		
		' Selecting the first tab after loading makes the score tab the opening view, whether or
		' not the plan tab survived.
		tabstripScoreReport.Tabs.Item(ScoreRepTabIndexEnum.enuScoreTabNdx).Selected = True
		Exit Sub
ErrorHandler: 
		' Shared error pattern: application errors are re-raised unchanged, and others are raised
		' again tagged with the class and method name, so the caller decides how to report them.
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "Display")
		End If
	End Sub
	
	Private Sub btnPrintOnScoreTab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrintOnScoreTab.Click
        DoPrintButtonClickedAction(Me.btnPrintOnScoreTab)
	End Sub
	
	Private Sub btnPrintOnLPTab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrintOnLPTab.Click
        DoPrintButtonClickedAction(Me.btnPrintOnLPTab)
	End Sub
	
	''' <summary>
	''' The button is used only for its caption. "&amp;Print Score..." appears only after
	''' LoadHistoricalView, so that path prints the stored score arrays and the plan, while the
	''' live-test path passes no score arrays. Errors are shown to the user here rather than
	''' re-raised.
	''' </summary>
	Private Sub DoPrintButtonClickedAction(ByRef pobjCmdButton As System.Windows.Forms.Button)
		On Error GoTo ErrorHandler
		
		Dim blnHaveALearningPlanAvailable As Boolean
		If pobjCmdButton.Text = ALTERNATE_CAPTION2 Then
			If IsNothing(mvarrLearningPlan) Then 'no learning plan exists
				blnHaveALearningPlanAvailable = False
			Else
				blnHaveALearningPlanAvailable = True
			End If
			
			' The flag tells MenuPrint whether mvarrLearningPlan holds a plan; the arrays are
			' passed as they stand.
			Call frmMain.MenuPrint(False, True, True, mvarrScoreHistoryInfo, mvarrScoreHistoryObjInfo, blnHaveALearningPlanAvailable, mvarrLearningPlan)
		Else
			Call frmMain.MenuPrint(False, False, False, Nothing, Nothing, False, mvarrLearningPlan)
		End If
		
		Exit Sub
ErrorHandler: 
		If moError.IsApplicationError(Err) Then
			' Click-level actions display errors instead of re-raising, since no caller of this
			' form is waiting on them.
			Call moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			Call moError.DisplayErrMessage(Err, CLASS_NAME, "DoPrintButtonClickedAction", vbInformation)
		End If
	End Sub
	
	Private Sub btnRetakeOnScoreTab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRetakeOnScoreTab.Click
        DoRetakeButtonClickedAction(Me.btnRetakeOnScoreTab)
	End Sub
	
	Private Sub btnRetakeOnLPTab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRetakeOnLPTab.Click
        DoRetakeButtonClickedAction(Me.btnRetakeOnLPTab)
	End Sub
	
	Private Sub DoRetakeButtonClickedAction(Optional ByRef pobjCmdButton As System.Windows.Forms.Button = Nothing)
		On Error GoTo ErrorHandler
		
		Dim lvbResponse As Short
		' Only a result of Yes continues; any other answer leaves the form open and unchanged.
		lvbResponse = MsgBox("Are you sure you want to close this test?" & vbCrLf & "You will no longer be able to review your answers.", MsgBoxStyle.OKCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton1, "Cancel Test?")
		If lvbResponse <> MsgBoxResult.Yes Then
			Exit Sub
		End If
		
		' The current test is removed and this form closed before the test at gsTestFilePath is
		' loaded again.
		Call frmMain.RemoveExistingTest(Me.Name)
		Call Me.Close()
		Call frmMain.RetrieveTest(gsTestFilePath, gbDemoTest)
		Exit Sub
		
		
ErrorHandler: 
		If moError.IsApplicationError(Err) Then
			Call moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			Call moError.DisplayErrMessage(Err, CLASS_NAME, "DoRetakeButtonClickedAction", vbInformation)
		End If
	End Sub
	
	Private Sub btnReviewAnswersOnScoreTab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnReviewAnswersOnScoreTab.Click
        DoReviewAnswersButtonClickedAction(Me.btnReviewAnswersOnScoreTab)
	End Sub
	
	Private Sub btnReviewAnswersOnLPTab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnReviewAnswersOnLPTab.Click
        DoReviewAnswersButtonClickedAction(Me.btnReviewAnswersOnLPTab)
	End Sub
	
	Private Sub DoReviewAnswersButtonClickedAction(Optional ByRef pobjCmdButton As System.Windows.Forms.Button = Nothing)
		On Error GoTo ErrorHandler
		
		' The question list opens at the test's current question before this form closes.
		Call frmQuestionListRevised.Display(goTest.Questions.GetCurrentQuestionID(""))
		Me.Close()
		
		Exit Sub
		
ErrorHandler: 
		If moError.IsApplicationError(Err) Then
			Call moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			Call moError.DisplayErrMessage(Err, CLASS_NAME, "DoReviewAnswersButtonClickedAction", vbInformation)
		End If
	End Sub
	
	Private Sub btnTakeDifferentTestOnScoreTab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnTakeDifferentTestOnScoreTab.Click
        DoTakeDifferentTestButtonClickedAction(Me.btnTakeDifferentTestOnScoreTab)
	End Sub
	
	Private Sub btnTakeDifferentTestOnLPTab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnTakeDifferentTestOnLPTab.Click
        DoTakeDifferentTestButtonClickedAction(Me.btnTakeDifferentTestOnLPTab)
	End Sub
	
	Private Sub DoTakeDifferentTestButtonClickedAction(Optional ByRef pobjCmdButton As System.Windows.Forms.Button = Nothing)
		On Error GoTo ErrorHandler
		
		' In history mode the button reads "Cl&ose" and only closes the form; otherwise it starts
		' a new test through the main form.
		If pobjCmdButton.Text = ALTERNATE_CAPTION1 Then
			Call Me.Close()
		Else
			Call frmMain.TestStartNewTest()
		End If
		Exit Sub
		
ErrorHandler: 
		If moError.IsApplicationError(Err) Then
			Call moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			Call moError.DisplayErrMessage(Err, CLASS_NAME, "DoTakeDifferentTestButtonClickedAction", vbInformation)
		End If
	End Sub

    Private Sub frmScoreReportRevised_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        'Actions For Closing Form
        mblnIsClosingForm = False
        Dispose()
    End Sub
	
	Private Sub frmScoreReportRevised_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' Stops Layout from repositioning controls while the form is closing.
		mblnIsClosingForm = True
	End Sub
	
	''' <summary>
	''' Loads the banner once, fits the tab strip to the client area, then positions the visible
	''' frame. Sizes are computed in twips and converted back to pixels, and only positive results
	''' are applied, so a minimized or tiny client area leaves sizes unchanged.
	''' </summary>
	Private Sub frmScoreReportRevised_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
		On Error GoTo ErrorHandler
		If mblnIsInitializingForm Or mblnIsClosingForm Or mblnIsHidingForm Then Exit Sub
		If mblnIsBannerLoaded Then
			'do nothing
		Else
			With picPrivateLabelLargeLogo
				' LargeLogo is replaced at once by the review-mode or practice logo, so the image
				' shown depends only on giApplicationMode.
				.Image = goPrivateLabel.LargeLogo
				If giApplicationMode = AppExecutionModeEnum.enuAppObjectiveReviewMode Or giApplicationMode = AppExecutionModeEnum.enuAppLessonReviewMode Then
					.Image = goPrivateLabel.ObjReviewLogo
				Else
					.Image = goPrivateLabel.PracticeLogo
				End If
			End With
			' Marks the banner as loaded so later layout passes skip the image assignment.
			mblnIsBannerLoaded = True
		End If
		
		If PixelsToTwipsX(Me.ClientRectangle.Width) > 0 Then
			tabstripScoreReport.Width = Me.ClientRectangle.Width
		End If
		
		If PixelsToTwipsY(Me.ClientRectangle.Height) - PixelsToTwipsY(tabstripScoreReport.Top) > 0 Then
			' Tab strip height is client height minus the strip's top, e.g. a 600-pixel client
			' with the strip at 40 pixels gives about 560 pixels after the twips round trip.
			tabstripScoreReport.Height = TwipsToPixelsY(PixelsToTwipsY(Me.ClientRectangle.Height) - PixelsToTwipsY(tabstripScoreReport.Top))
		End If
		
		Call PosAndResizeTheRequiredFrame()
		
		Exit Sub
ErrorHandler: 
		If moError.IsApplicationError(Err) Then
			Call moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			Call moError.DisplayErrMessage(Err, CLASS_NAME, "frmScoreReportRevised_Layout", vbInformation)
		End If
	End Sub
	
	''' <summary>
	''' Scores the current test. The main form's timer is stopped and the test ended if not already
	''' over, so GetScoreByTest reads a final score. In varScoreHistoryInfo, row 2 holds the test
	''' name and rows 4 and 5 the correct and total counts, all in column 1. Both paths load the
	''' plan after the scores.
	''' </summary>
	Private Sub LoadNonHistoricalView()
		On Error GoTo ErrorHandler
		
		Dim iPercentScore As Short
		Dim strTestName As String
		Dim varScoreHistoryInfo(,) As String
		
		strTestName = ""
		Call InitGrids()
		frmMain.Timer1.Enabled = False
		If Not goTest.TestOver Then
			Call goTest.EndTest(False, "")
		End If
		Call goTest.GetScoreByTest(varScoreHistoryInfo, iPercentScore, False, "")
		If goTest.VendorTest = "" Then 
			lblTestNameOnScoreTab.Text = varScoreHistoryInfo(2, 1)
			lblTestNameOnLPTab.Text = varScoreHistoryInfo(2, 1)
		Else
			If giApplicationMode = AppExecutionModeEnum.enuAppObjectiveReviewMode Or giApplicationMode = AppExecutionModeEnum.enuAppLessonReviewMode Then
				' In review modes an "OR-" or "OR_" prefix is dropped from the label, so vendor
				' code "OR-ABC" with name "Basics" shows "(ABC) Basics"; slot 13 still stores the
				' full code.
				If Mid(goTest.VendorTest, 1, 3) = "OR-" Or Mid(goTest.VendorTest, 1, 3) = "OR_" Then
					strTestName = Mid(goTest.VendorTest, 4)
				Else
					strTestName = goTest.VendorTest
				End If
			Else
				strTestName = goTest.VendorTest
			End If
			strTestName = "(" & strTestName & ") " & varScoreHistoryInfo(2, 1)
			lblTestNameOnScoreTab.Text = strTestName
			lblTestNameOnLPTab.Text = strTestName
		End If
		lblStudent.Text = goUserProfile.FirstName & " " & goUserProfile.LastName
		lblDate.Text = CStr(Today)
		lblElapsed.Text = GetElapsedTime()
		' Slots 1 to 6 and 13 are filled here; the score loaders fill slots 7 to 12.
		mvarrScoreHistoryInfo(1) = CStr(goUserProfile.UniqueID)
		mvarrScoreHistoryInfo(2) = varScoreHistoryInfo(2, 1)
		mvarrScoreHistoryInfo(3) = goTest.TestStartTime
		mvarrScoreHistoryInfo(4) = goTest.TestEndTime
		mvarrScoreHistoryInfo(5) = lblElapsed.Text
		' The mode text goes to slot 6 and is read back by LoadScoresFromHistory, which skips the
		' passing-score row for "adaptive"; a mode not listed here leaves the label's previous
		' text.
		Select Case goTest.TestingMode
			Case Cenumerators.TestingModeEnum.tstCert
				lblTestMode.Text = "Certification"
			Case Cenumerators.TestingModeEnum.tstStudy
				lblTestMode.Text = "Study"
			Case Cenumerators.TestingModeEnum.tstCustom
				lblTestMode.Text = "Custom"
			Case Cenumerators.TestingModeEnum.tstAdaptive
				lblTestMode.Text = "Adaptive"
		End Select
		mvarrScoreHistoryInfo(6) = lblTestMode.Text
		mvarrScoreHistoryInfo(13) = goTest.VendorTest
		' Adaptive tests hide the review-answers buttons on both tabs and use the adaptive score
		' loader.
		If goTest.TestingMode = Cenumerators.TestingModeEnum.tstAdaptive Then
			btnReviewAnswersOnScoreTab.Visible = False
			btnReviewAnswersOnLPTab.Visible = False
			Call LoadAdaptiveScores(varScoreHistoryInfo, iPercentScore)
			Call LoadLearningPlan()
		Else
			btnReviewAnswersOnScoreTab.Visible = True
			btnReviewAnswersOnLPTab.Visible = True
			Call LoadScores(varScoreHistoryInfo, iPercentScore)
			Call LoadLearningPlan()
		End If
		
		
		Exit Sub
ErrorHandler: 
		If moError.IsApplicationError(Err) Then
			Call moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			Call moError.DisplayErrMessage(Err, CLASS_NAME, "LoadNonHistoricalView", vbInformation)
		End If
	End Sub
	
	''' <summary>
	''' Renders a stored attempt from the arrays Display received. Retake and review buttons are
	''' hidden, print and close take their alternate captions, and the print buttons move to the
	''' retake position. Labels come from slots 2, 3, 5, 6 and 13 rather than from goTest, and the
	''' date label shows the stored start time.
	''' </summary>
	Private Sub LoadHistoricalView()
		On Error GoTo ErrorHandler
		
		Dim strTestName As String
		
		btnPrintOnScoreTab.Text = ALTERNATE_CAPTION2
		btnPrintOnScoreTab.Left = btnRetakeOnScoreTab.Left
		btnPrintOnLPTab.Text = ALTERNATE_CAPTION2
		btnPrintOnLPTab.Left = btnRetakeOnLPTab.Left
		btnRetakeOnScoreTab.Visible = False
		btnRetakeOnLPTab.Visible = False
		btnReviewAnswersOnScoreTab.Visible = False
		btnReviewAnswersOnLPTab.Visible = False
		btnTakeDifferentTestOnScoreTab.Text = ALTERNATE_CAPTION1
		btnTakeDifferentTestOnLPTab.Text = ALTERNATE_CAPTION1
		Call InitGrids()
		frmMain.Timer1.Enabled = False
		' Same vendor-prefix rule as the live view, applied to the stored slot 13.
		If Len(mvarrScoreHistoryInfo(13)) = 0 Then 
			lblTestNameOnScoreTab.Text = mvarrScoreHistoryInfo(2)
			lblTestNameOnLPTab.Text = mvarrScoreHistoryInfo(2)
		Else
			If giApplicationMode = AppExecutionModeEnum.enuAppObjectiveReviewMode Or giApplicationMode = AppExecutionModeEnum.enuAppLessonReviewMode Then
				If Mid(mvarrScoreHistoryInfo(13), 1, 3) = "OR-" Or Mid(mvarrScoreHistoryInfo(13), 1, 3) = "OR_" Then
					strTestName = Mid(mvarrScoreHistoryInfo(13), 4)
				Else
					strTestName = mvarrScoreHistoryInfo(13)
				End If
			Else
				strTestName = mvarrScoreHistoryInfo(13)
			End If
			strTestName = "(" & strTestName & ") " & mvarrScoreHistoryInfo(2)
			lblTestNameOnScoreTab.Text = strTestName
			lblTestNameOnLPTab.Text = strTestName
		End If
		lblStudent.Text = goUserProfile.FirstName & " " & goUserProfile.LastName
		lblHeaderDate.Text = "Date Started:"
		lblDate.Text = mvarrScoreHistoryInfo(3)
		lblElapsed.Text = mvarrScoreHistoryInfo(5)
		lblTestMode.Text = mvarrScoreHistoryInfo(6)
		Call LoadScoresFromHistory()
		Call LoadLearningPlan()
		
		Exit Sub
ErrorHandler: 
		If moError.IsApplicationError(Err) Then
			Call moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			Call moError.DisplayErrMessage(Err, CLASS_NAME, "LoadHistoricalView", vbInformation)
		End If
	End Sub
	
	''' <summary>
	''' Reference rows drawn underlined carry a target in the zero-width column 3. Clicking such a
	''' cell reads that column and passes it, with the form's window handle, to Execute under a wait
	''' cursor. Column 1 is restored afterwards, and the error path resets the cursor before showing
	''' the message.
	''' </summary>
	Private Sub grdLearningPlan_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdLearningPlan.ClickEvent
		On Error GoTo ErrorHandler
		
		Dim strText As String
		With grdLearningPlan
			If .CellFontUnderline Then
				.Col = 3
				strText = .Text
				If strText > "" Then
					Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
					Call Execute(Me.Handle.ToInt32, strText)
					Me.Cursor = System.Windows.Forms.Cursors.Default
				End If
				.Col = 1
			End If
		End With
		
		Exit Sub
ErrorHandler: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
		If moError.IsApplicationError(Err) Then
			Call moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
		Else
			Call moError.DisplayErrMessage(Err, CLASS_NAME, "grdLearningPlan_Click", vbInformation)
		End If
	End Sub
	
	''' <summary>
	''' Returns elapsed time as m:ss from the timer start to the test end. A time beyond TimerLength
	''' minutes is capped, so TimerLength 30 with 1900 seconds returns "30:00". Otherwise 125
	''' seconds gives "2:05": seconds under 10 get a leading zero, and minutes are not padded.
	''' </summary>
	Private Function GetElapsedTime() As String
		On Error GoTo ErrorHandler
		
		Dim lTotalSecondsDiff As Integer
		Dim iSeconds As Short
		Dim iMinutes As Short
		lTotalSecondsDiff = DateDiff(Microsoft.VisualBasic.DateInterval.Second, CDate(goTest.TimerStartTime), CDate(goTest.TestEndTime))
		If lTotalSecondsDiff > goTest.TimerLength * 60 Then
			GetElapsedTime = CStr(goTest.TimerLength) & ":" & "00"
		Else
			If lTotalSecondsDiff >= 60 Then
				iMinutes = lTotalSecondsDiff \ 60
				iSeconds = lTotalSecondsDiff Mod 60
			Else
				iMinutes = 0
				iSeconds = lTotalSecondsDiff
			End If
			If iSeconds < 10 Then
				GetElapsedTime = CStr(iMinutes) & ":0" & CStr(iSeconds)
			Else
				GetElapsedTime = CStr(iMinutes) & ":" & CStr(iSeconds)
			End If
		End If
		Exit Function
ErrorHandler: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "GetElapsedTime")
		End If
	End Function
	
	''' <summary>
	''' Scores a non-adaptive test; piPercentScore and goTest.PassingScore are both in tenths of a
	''' percent (700 means 70%). The passing count is the total times the passing fraction, stored
	''' in a Short, then raised by one if it falls short. For 43 questions at 700, 30.1 is stored as
	''' 30, and 30/43 is below 0.7, so 31 are needed.
	''' </summary>
	Private Sub LoadScores(ByRef pvScoreArray(,) As String, ByRef piPercentScore As Short)
		On Error GoTo ErrorHandler
		
		Dim iPassScoreNum As Short
		Dim i As Short
		
		iPassScoreNum = CShort(pvScoreArray(5, 1)) * (goTest.PassingScore / 1000)
		If iPassScoreNum / CShort(pvScoreArray(5, 1)) < goTest.PassingScore / 1000 Then
			iPassScoreNum = iPassScoreNum + 1
		End If
        ' Scores from 99.5% to 99.9% are truncated to 99, so they never display as 100%; other
        ' scores round, e.g. 994 shows 99% and 876 shows 88%.
        If piPercentScore >= 995 And piPercentScore <= 999 Then
            lblScore.Text = CStr(Fix(piPercentScore / 10)) & "% "
            mvarrScoreHistoryInfo(9) = CStr(Fix(piPercentScore / 10))
        Else
            lblScore.Text = CStr(CShort(piPercentScore / 10)) & "% "
            mvarrScoreHistoryInfo(9) = CStr(CShort(piPercentScore / 10))
        End If

		mvarrScoreHistoryInfo(10) = CStr(iPassScoreNum)
		
		' Pass when the correct count reaches the passing count; slot 12 stores 1 for pass and 0
		' for fail.
		If pvScoreArray(4, 1) >= iPassScoreNum Then
			lblScore.Text = lblScore.Text & "(PASS)"
			mvarrScoreHistoryInfo(12) = CStr(1)
		Else
			lblScore.Text = lblScore.Text & "(FAIL)"
			mvarrScoreHistoryInfo(12) = CStr(0)
		End If
		
		Call AddToGrid("Overall Score (All Objectives):", True, CShort(pvScoreArray(4, 1)), CShort(pvScoreArray(5, 1)))
		
		mvarrScoreHistoryInfo(7) = CStr(CShort(pvScoreArray(5, 1)))
		mvarrScoreHistoryInfo(8) = CStr(CShort(pvScoreArray(4, 1)))
		
		
		' The passing row shows the needed count out of the total; GetScoreValue ignores the
		' passing-percent argument and draws the bar from these counts.
		Call AddToGrid("Passing Score:", True, iPassScoreNum, CShort(pvScoreArray(5, 1)), 0, CShort(goTest.PassingScore / 10))

		' Slot 11 is the passing count as a whole percentage (31 of 43 gives 72); a zero total
		' stores 0 instead of dividing.
		If CShort(pvScoreArray(5, 1)) > 0 Then
			mvarrScoreHistoryInfo(11) = CStr(CShort(iPassScoreNum / CShort(pvScoreArray(5, 1)) * 100))
		Else
			mvarrScoreHistoryInfo(11) = CStr(0)
		End If
		
		' Empty heading with zero counts adds a spacer row between the overall rows and the
		' objective rows.
		Call AddToGrid("", False, 0, 0)
		' GetScoreByObjective overwrites the passed array with per-objective data: row 1 id, 2
		' name, 4 correct, 5 total, with objectives in columns from 1. The objective matrix is
		' redimensioned only when at least one objective exists.
		Call goTest.GetScoreByObjective(pvScoreArray, "")
		If UBound(pvScoreArray, 2) > 0 Then
			ReDim mvarrScoreHistoryObjInfo(6, UBound(pvScoreArray, 2))
		End If
		' Each objective adds a grid row and a matrix column; its percent is rounded from the
		' counts, or 0 when the total is 0, and column 5 records the display order i.
		For i = 1 To UBound(pvScoreArray, 2)
			Call AddToGrid(pvScoreArray(2, i), False, CShort(pvScoreArray(4, i)), CShort(pvScoreArray(5, i)))
			mvarrScoreHistoryObjInfo(1, i) = pvScoreArray(2, i)
			mvarrScoreHistoryObjInfo(3, i) = CStr(CShort(pvScoreArray(4, i)))
			mvarrScoreHistoryObjInfo(2, i) = CStr(CShort(pvScoreArray(5, i)))
			If mvarrScoreHistoryObjInfo(2, i) > 0 Then
				mvarrScoreHistoryObjInfo(4, i) = CStr(CShort(CShort(pvScoreArray(4, i)) / CShort(pvScoreArray(5, i)) * 100))
			Else
				mvarrScoreHistoryObjInfo(4, i) = CStr(0)
			End If
			mvarrScoreHistoryObjInfo(5, i) = CStr(i)
			mvarrScoreHistoryObjInfo(6, i) = pvScoreArray(1, i)
		Next i
		
		
		Exit Sub
ErrorHandler: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "LoadScores")
		End If
	End Sub
	
	''' <summary>
	''' Adaptive tests supply a whole percentage in piPercentScore, compared with PassingScore / 10
	''' (700 gives 70). No passing-score row is added and slots 10 and 11 are not set. Per-objective
	''' percentages come from row 6 of the objective array and go to AddToGrid as the adaptive
	''' percent, so the bars use them instead of the counts.
	''' </summary>
	Private Sub LoadAdaptiveScores(ByRef pvScoreArray(,) As String, ByRef piPercentScore As Short)
		On Error GoTo ErrorHandler
		
		Dim i As Short
		
		lblScore.Text = CStr(CShort(piPercentScore)) & "% "
		mvarrScoreHistoryInfo(9) = CStr(CShort(piPercentScore))
		If CSng(piPercentScore) >= goTest.PassingScore / 10 Then
			lblScore.Text = lblScore.Text & "(PASS)"
			mvarrScoreHistoryInfo(12) = CStr(1)
		Else
			lblScore.Text = lblScore.Text & "(FAIL)"
			mvarrScoreHistoryInfo(12) = CStr(0)
		End If
		
		' Passing the percent as the adaptive argument makes the overall bar show piPercentScore,
		' e.g. 82 draws about 66 characters, whatever the counts are; a 0 falls back to the
		' counts.
		Call AddToGrid("Overall Score (All Objectives):", True, CShort(pvScoreArray(4, 1)), CShort(CSng(pvScoreArray(5, 1))), CSng(piPercentScore))
		
		mvarrScoreHistoryInfo(7) = CStr(CShort(pvScoreArray(5, 1)))
		mvarrScoreHistoryInfo(8) = CStr(CShort(pvScoreArray(4, 1)))
		
		
		Call AddToGrid("", False, 0, 0)
		'display score by objectives
		Call goTest.GetScoreByObjective(pvScoreArray, "")
		If UBound(pvScoreArray, 2) > 0 Then
			ReDim mvarrScoreHistoryObjInfo(6, UBound(pvScoreArray, 2))
		End If
		For i = 1 To UBound(pvScoreArray, 2)
			Call AddToGrid(pvScoreArray(2, i), False, CShort(pvScoreArray(4, i)), CShort(pvScoreArray(5, i)), CSng(pvScoreArray(6, i)))
			mvarrScoreHistoryObjInfo(1, i) = pvScoreArray(2, i)
			mvarrScoreHistoryObjInfo(3, i) = CStr(CShort(pvScoreArray(4, i)))
			mvarrScoreHistoryObjInfo(2, i) = CStr(CShort(pvScoreArray(5, i)))
			' A row 6 value of zero or less is stored as 0.
			If CShort(pvScoreArray(6, i)) > 0 Then
				mvarrScoreHistoryObjInfo(4, i) = CStr(CShort(pvScoreArray(6, i)))
			Else
				mvarrScoreHistoryObjInfo(4, i) = CStr(0)
			End If
			mvarrScoreHistoryObjInfo(5, i) = CStr(i)
			mvarrScoreHistoryObjInfo(6, i) = pvScoreArray(1, i)
		Next i
		
		Exit Sub
ErrorHandler: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "LoadAdaptiveScores")
		End If
	End Sub
	
	''' <summary>
	''' Returns the percentage drawn on a score row. A positive adaptive percent wins outright;
	''' otherwise a zero total gives 0. Results in the 99s are truncated, so 199 of 200 (99.5) gives
	''' 99 instead of rounding to 100, while other values round, e.g. 2 of 3 gives 67. The
	''' passing-percent argument has no effect on the result.
	''' </summary>
	Private Function GetScoreValue(ByRef piNumCorrect As Short, ByRef piTotalNum As Short, Optional ByRef psngAdaptivePercent As Single = 0, Optional ByRef piPassingPercent As Short = 0) As Object
		On Error GoTo ErrorHandler
		
		If psngAdaptivePercent > 0 Then
			GetScoreValue = psngAdaptivePercent
		Else
			If piTotalNum = 0 Then
				GetScoreValue = 0
			Else
				If Fix(piNumCorrect / piTotalNum * 100) = 99 Then
					GetScoreValue = Fix(piNumCorrect / piTotalNum * 100)
				Else
					GetScoreValue = CShort(piNumCorrect / piTotalNum * 100)
				End If
			End If
		End If
		Exit Function
ErrorHandler: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "GetScoreValue")
		End If
	End Function
	
	''' <summary>
	''' Resets both grids to one fixed header row and four columns, discarding earlier rows, so the
	''' loaders append from row 1. Widths are in twips; the plan grid's column 3 has width 0, so the
	''' link target stored there stays hidden.
	''' </summary>
	Private Sub InitGrids()
		On Error GoTo ErrorHandler
		
		With grdScores
			.SelectionMode = MSFlexGridLib.SelectionModeSettings.flexSelectionByRow
			.BackColorSel = System.Drawing.ColorTranslator.FromOle(0)
			.BackColorBkg = System.Drawing.Color.White
			.AllowBigSelection = False
			.AllowUserResizing = MSFlexGridLib.AllowUserResizeSettings.flexResizeColumns
			.BorderStyle = MSFlexGridLib.BorderStyleSettings.flexBorderSingle
			.HighLight = MSFlexGridLib.HighLightSettings.flexHighlightNever
			.ScrollBars = MSFlexGridLib.ScrollBarsSettings.flexScrollBarBoth
			.ScrollTrack = False
			.FocusRect = MSFlexGridLib.FocusRectSettings.flexFocusNone
			.WordWrap = True
			.FixedCols = 0
			.FixedRows = 1
			.Rows = 1
			.Cols = 4
			.set_ColWidth(0, 5000)
			.set_ColWidth(1, 5000)
			.set_ColWidth(2, 1000)
			.set_ColWidth(3, 1000)
		End With
		
		With grdLearningPlan
			.SelectionMode = MSFlexGridLib.SelectionModeSettings.flexSelectionFree
			.BackColorSel = System.Drawing.ColorTranslator.FromOle(0)
			.BackColorBkg = System.Drawing.Color.White
			.AllowBigSelection = False
			.AllowUserResizing = MSFlexGridLib.AllowUserResizeSettings.flexResizeColumns
			.BorderStyle = MSFlexGridLib.BorderStyleSettings.flexBorderSingle
			.HighLight = MSFlexGridLib.HighLightSettings.flexHighlightWithFocus
			.ScrollBars = MSFlexGridLib.ScrollBarsSettings.flexScrollBarBoth
			.ScrollTrack = False
			.FocusRect = MSFlexGridLib.FocusRectSettings.flexFocusNone
			.WordWrap = True
			' Errors while setting the plan grid's fixed rows and columns are ignored; the normal
			' handler resumes for the remaining settings.
			On Error Resume Next
			.FixedCols = 0
			.FixedRows = 1
			On Error GoTo ErrorHandler
			.Rows = 1
			.Cols = 4
			.set_ColWidth(0, 3000)
			.set_ColWidth(1, 7890)
			.set_ColWidth(2, 700)
			.set_ColWidth(3, 0)
		End With
		
		Exit Sub
ErrorHandler: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "InitGrids")
		End If
	End Sub
	
	''' <summary>
	''' Appends one score row. A heading with 0 correct and 0 total becomes a label-only or blank
	''' row. Otherwise the row is tab-separated into heading, bar, percent and "(correct/total)",
	''' matching the four grid columns. The bar has about 0.8 characters per percent point, so 75%
	''' draws 60 copies of character 149.
	''' </summary>
	Private Sub AddToGrid(ByRef psHeading As String, ByRef pbBoldHeading As Boolean, ByRef piNumCorrect As Short, ByRef piTotalNum As Short, Optional ByRef psingAdaptivePercent As Single = 0, Optional ByRef pintPassingPercent As Short = 0)
		On Error GoTo ErrorHandler
		
		Dim intpercent As Short
		Dim i As Short
		Dim strBarText As String
		Dim strResult As String
		
		' build bar graph string
		strBarText = ""
		strResult = ""
		If piNumCorrect = 0 And piTotalNum = 0 Then
			strResult = psHeading
		Else
			intpercent = CShort(GetScoreValue(piNumCorrect, piTotalNum, psingAdaptivePercent, pintPassingPercent))
			For i = 1 To intpercent * 0.8
				strBarText = strBarText & Chr(149)
			Next i
			strResult = psHeading & vbTab & strBarText & vbTab & CStr(intpercent) & "%" & vbTab & "(" & piNumCorrect & "/" & piTotalNum & ")"
		End If
		grdScores.AddItem(strResult)
		' AddItem appends at the end, so the current row is moved there before the cell formatting
		' below applies.
		grdScores.Row = grdScores.Rows - 1
		With grdScores
			.Col = 0
			' Headings over 70 characters get a double-height row so the wrapped text fits.
			If Len(.Text) > LARGE_OBJ_TEXT_COUNT Then
				.set_RowHeight(grdScores.Row, .get_RowHeight(grdScores.Row) * 2)
			End If
			' The bar column is blue, and bold is applied to the heading cell only when requested.
			.Col = 1
			.CellForeColor = System.Drawing.Color.Blue
			If pbBoldHeading Then
				.Col = 0
				.CellFontBold = True
			End If
		End With
		
		Exit Sub

ErrorHandler:
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "AddToGrid")
		End If
	End Sub
	
	''' <summary>
	''' Fills the plan grid from mvarrLearningPlan, read from the database for history or from
	''' goTest otherwise. Entries are grouped by column 1: each new group gets a bold header row
	''' with the name and percent, preceded by a blank row after the first group, and each entry
	''' then gets a reference row. Column 6 selects the source label and how the text is built;
	''' column 9 goes into hidden column 3.
	''' </summary>
	Private Sub LoadLearningPlan() 'rev. 8.0.2
		On Error GoTo ErrorHandler
		Dim iArrayNdx As Integer
		Dim iGridNdx As Integer
		Dim strModList As String
		Dim strPrevObj As String = ""
		Dim sSource As String = ""
		
		' Cleared first so that no plan from an earlier call remains when none is returned.
		mvarrLearningPlan = Nothing
		lblLearningPlanExplanation.Text = "Find the objectives for which you need to improve your skills. "
		lblLearningPlanExplanation.Text = lblLearningPlanExplanation.Text & "The learning plan below provides recommended "
		lblLearningPlanExplanation.Text = lblLearningPlanExplanation.Text & "references to content published by Microsoft to increase "
		lblLearningPlanExplanation.Text = lblLearningPlanExplanation.Text & "your knowledge and give you the skills you need to meet your goals. "
		If mbTestHistoryRequest Then
			'this is the case where we're retrieving a previous learning plan
			'must load previous learning plan info from Db
			Call goDbAccess.RetrieveLearningPlan(CInt(mvarrScoreHistoryInfo(0)), mvarrLearningPlan)
		Else
			Call goTest.GetLearningPlan(mvarrLearningPlan, "")
		End If
		
		' Without a plan the second tab is removed, leaving only the score tab.
		If IsNothing(mvarrLearningPlan) Then
			'there is no learning plan, 'remove tab if exists
			If tabstripScoreReport.Tabs.Count >= 2 Then
				tabstripScoreReport.Tabs.Remove(ScoreRepTabIndexEnum.enuLearningPlanNdx)
			End If
		Else
			' Rows grows one at a time and the current row follows the newest row, because the
			' cell properties set below apply to the current row and column.
			iGridNdx = grdLearningPlan.Rows
			For iArrayNdx = 1 To UBound(mvarrLearningPlan, 2)
				iGridNdx = iGridNdx + 1
				grdLearningPlan.Rows = iGridNdx
				grdLearningPlan.Row = iGridNdx - 1
				' Consecutive entries with the same column 1 value share one header, so entries
				' must arrive grouped; a value that returns after another group starts a new
				' header.
				If mvarrLearningPlan(1, iArrayNdx) = strPrevObj Then
					'do nothing because we've already printed the obj. name
				Else
					If iArrayNdx > 1 Then
						iGridNdx = iGridNdx + 1
						grdLearningPlan.Rows = iGridNdx
						grdLearningPlan.Row = iGridNdx - 1
					End If
					strPrevObj = mvarrLearningPlan(1, iArrayNdx)
					grdLearningPlan.Col = 1
					grdLearningPlan.CellFontBold = True
					grdLearningPlan.Text = FixTextBeginningWithPeriodOrNumber(mvarrLearningPlan(2, iArrayNdx))
					' Header rows are double height, and an empty percent field shows "0%".
					grdLearningPlan.set_RowHeight(iGridNdx - 1, grdLearningPlan.get_RowHeight(iGridNdx - 1) * 2)
					grdLearningPlan.Col = 2
					grdLearningPlan.CellFontBold = True
					If Len(mvarrLearningPlan(3, iArrayNdx)) = 0 Then
						grdLearningPlan.Text = "0%"
					Else
						grdLearningPlan.Text = mvarrLearningPlan(3, iArrayNdx) & "%"
					End If
					iGridNdx = iGridNdx + 1
					grdLearningPlan.Rows = iGridNdx
					grdLearningPlan.Row = iGridNdx - 1
				End If
				
				' Source codes 0 and 11 to 15 map to fixed labels shown bold in column 0; for code
				' 0, column 12 equal to "WEB" in any letter case gives the web label, anything
				' else "Other". A code outside these keeps sSource from the previous entry.
				Select Case CInt(mvarrLearningPlan(6, iArrayNdx))
					Case 11 'ILTExternalRef
						sSource = "Official Microsoft Learning Product: Instructor-Led Courses"
					Case 12 'MKSExternalRef
						sSource = "Microsoft Press Books"
					Case 0
						'references that have not yet been categorized
						If UCase(mvarrLearningPlan(12, iArrayNdx)) = UCase("WEB") Then
							sSource = "Web"
						Else
							sSource = "Other"
						End If
					Case 15 'OtbRefSrc
						sSource = "Other"
					Case 13 'TechNet
						sSource = "Microsoft TechNet"
					Case 14 'MSDN (and "MSDN" is used to refer to the MSDN Library, we're not referring to subscriptions here)
						sSource = "MSDN"
				End Select
				With grdLearningPlan
					.Col = 0
					.CellFontBold = True
					.Text = sSource
					
					' Uncategorized entries whose trimmed column 10 equals a fixed publisher
					' string are dropped by removing the row just added and stepping the index
					' back. Web entries show column 7, as a link when column 9 has a target, and
					' other entries show column 10 with column 11 after a colon.
					If CInt(mvarrLearningPlan(6, iArrayNdx)) = 0 Then
						If UCase(Trim(mvarrLearningPlan(10, iArrayNdx))) = "MICROSOFT" Then
							grdLearningPlan.RemoveItem(iGridNdx - 1)
							iGridNdx = iGridNdx - 1
						ElseIf sSource = "Web" Then
							.Col = 1
							If Len(mvarrLearningPlan(9, iArrayNdx)) > 0 Then
								.CellFontUnderline = True
								.CellForeColor = System.Drawing.Color.Blue
							End If
							.Text = FixTextBeginningWithPeriodOrNumber(mvarrLearningPlan(7, iArrayNdx))
							' Row height grows in steps with text length: 200 characters is over
							' 150 but not 225, so the row becomes three times as tall.
							If Len(.Text) > EXTRA_EXTRA_EXTRA_LARGE_REF_TEXT_COUNT Then
								.set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 7)
							ElseIf Len(.Text) > EXTRA_EXTRA_LARGE_REF_TEXT_COUNT Then
								.set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 5)
							ElseIf Len(.Text) > EXTRA_LARGE_REF_TEXT_COUNT Then
								.set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 4)
							ElseIf Len(.Text) > LARGE_REF_TEXT_COUNT Then
								.set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 3)
							ElseIf Len(.Text) > MEDIUM_REF_TEXT_COUNT Then
								.set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 2)
							End If
							If Len(mvarrLearningPlan(9, iArrayNdx)) > 0 Then
								.Col = 3
								.Text = mvarrLearningPlan(9, iArrayNdx)
							End If
						Else
							.Col = 1
							.Text = FixTextBeginningWithPeriodOrNumber(mvarrLearningPlan(10, iArrayNdx))
							If Len(mvarrLearningPlan(11, iArrayNdx)) > 0 Then
								.Text = .Text & ": " & mvarrLearningPlan(11, iArrayNdx)
							End If
							If Len(.Text) > EXTRA_EXTRA_EXTRA_LARGE_REF_TEXT_COUNT Then
								.set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 7)
							ElseIf Len(.Text) > EXTRA_EXTRA_LARGE_REF_TEXT_COUNT Then
								.set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 5)
							ElseIf Len(.Text) > EXTRA_LARGE_REF_TEXT_COUNT Then
								.set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 4)
							ElseIf Len(.Text) > LARGE_REF_TEXT_COUNT Then
								.set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 3)
							ElseIf Len(.Text) > MEDIUM_REF_TEXT_COUNT Then
								.set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 2)
							End If
						End If
					ElseIf CInt(mvarrLearningPlan(6, iArrayNdx)) = 11 Then 'ILTExternalRef
						.Col = 1
						If Len(mvarrLearningPlan(9, iArrayNdx)) > 0 Then
							.CellFontUnderline = True
							.CellForeColor = System.Drawing.Color.Blue
						End If
						
						If Len(mvarrLearningPlan(11, iArrayNdx)) = 0 Then
							.Text = FixTextBeginningWithPeriodOrNumber(mvarrLearningPlan(10, iArrayNdx))
						ElseIf InStr(1, mvarrLearningPlan(11, iArrayNdx), ",") > 0 Then
							'cases like "Module 6: Instructions and Installations"
							strModList = mvarrLearningPlan(11, iArrayNdx)
							Call AddChapterOrModuleWord(strModList, "Module ")
							strModList = Replace(strModList, ",", ", ")
							strModList = Replace(strModList, ":", ",")
							If UCase(Mid(strModList, 1, 6)) = "MODULE" Then
								.Text = FixTextBeginningWithPeriodOrNumber(mvarrLearningPlan(10, iArrayNdx)) & ", with a focus on Module" & Mid(strModList, 7)
							Else
								.Text = FixTextBeginningWithPeriodOrNumber(mvarrLearningPlan(10, iArrayNdx)) & ", with a focus on " & strModList
							End If
						Else
							'cases like "5: Microsoft Office Server Dependencies"
							strModList = mvarrLearningPlan(11, iArrayNdx)
							Call AddChapterOrModuleWord(strModList, "Module ")
							strModList = Replace(strModList, ",", ", ")
							strModList = Replace(strModList, ":", ",")
							If UCase(Mid(strModList, 1, 6)) = "MODULE" Then
								.Text = FixTextBeginningWithPeriodOrNumber(mvarrLearningPlan(10, iArrayNdx)) & ", with a focus on Module" & Mid(strModList, 7)
							Else
								.Text = FixTextBeginningWithPeriodOrNumber(mvarrLearningPlan(10, iArrayNdx)) & ", with a focus on " & strModList
							End If
						End If
						If Len(.Text) > EXTRA_EXTRA_EXTRA_LARGE_REF_TEXT_COUNT Then
							.set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 7)
						ElseIf Len(.Text) > EXTRA_EXTRA_LARGE_REF_TEXT_COUNT Then
							.set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 5)
						ElseIf Len(.Text) > EXTRA_LARGE_REF_TEXT_COUNT Then
							.set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 4)
						ElseIf Len(.Text) > LARGE_REF_TEXT_COUNT Then
							.set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 3)
						ElseIf Len(.Text) > MEDIUM_REF_TEXT_COUNT Then
							.set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 2)
						End If
						If Len(mvarrLearningPlan(9, iArrayNdx)) > 0 Then
							.Col = 3
							.Text = mvarrLearningPlan(9, iArrayNdx)
						End If
                    ElseIf CInt(mvarrLearningPlan(6, iArrayNdx)) = 12 Then 'case when it is a MKS Reference
                        .Col = 1
                        If Len(mvarrLearningPlan(9, iArrayNdx)) > 0 Then
                            .CellFontUnderline = True
                            .CellForeColor = System.Drawing.Color.Blue
                        End If

                        If Len(mvarrLearningPlan(11, iArrayNdx)) = 0 Then
                            ' RemoveTrailingComma drops a comma that ends the column 10 title.
                            .Text = FixTextBeginningWithPeriodOrNumber(RemoveTrailingComma(mvarrLearningPlan(10, iArrayNdx)))
                        ElseIf InStr(1, mvarrLearningPlan(11, iArrayNdx), ",") > 0 Then
                            'cases like "Chapter 1: New Window, Function, and Features in Office 2007, 2:The Security Shell,5:Installation" --> Chapter 1: New Window, Function, and Features in Office 2007, Chapter 2: The Security Shell, Chapter 5: Installation
                            strModList = mvarrLearningPlan(11, iArrayNdx)
                            Call AddChapterOrModuleWord(strModList, "Chapter ")
                            strModList = Replace(strModList, ",", ", ")
                            strModList = Replace(strModList, ":", ",")
                            strModList = StrConv(strModList, VbStrConv.ProperCase)
                            If UCase(Mid(strModList, 1, 6)) = "CHAPTER" Then
                                .Text = FixTextBeginningWithPeriodOrNumber(RemoveTrailingComma(mvarrLearningPlan(10, iArrayNdx) & ", with a focus on Chapter" & Mid(strModList, 8)))
                            Else
                                .Text = FixTextBeginningWithPeriodOrNumber(RemoveTrailingComma(mvarrLearningPlan(10, iArrayNdx) & ", with a focus on " & strModList))
                            End If
                        Else
                            strModList = mvarrLearningPlan(11, iArrayNdx)
                            Call AddChapterOrModuleWord(strModList, "Chapter ")
                            strModList = Replace(strModList, ",", ", ")
                            strModList = Replace(strModList, ":", ",")
                            strModList = StrConv(strModList, VbStrConv.ProperCase)
                            If UCase(Mid(strModList, 1, 6)) = "CHAPTER" Then
                                .Text = RemoveTrailingComma(mvarrLearningPlan(10, iArrayNdx) & ", with a focus on Chapter" & Mid(strModList, 8))
                            Else
                                .Text = RemoveTrailingComma(mvarrLearningPlan(10, iArrayNdx) & ", with a focus on " & strModList)
                            End If
                        End If
                        If Len(.Text) > EXTRA_EXTRA_EXTRA_LARGE_REF_TEXT_COUNT Then
                            .set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 7)
                        ElseIf Len(.Text) > EXTRA_EXTRA_LARGE_REF_TEXT_COUNT Then
                            .set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 5)
                        ElseIf Len(.Text) > EXTRA_LARGE_REF_TEXT_COUNT Then
                            .set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 4)
                        ElseIf Len(.Text) > LARGE_REF_TEXT_COUNT Then
                            .set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 3)
                        ElseIf Len(.Text) > MEDIUM_REF_TEXT_COUNT Then
                            .set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 2)
                        End If
                        If Len(mvarrLearningPlan(9, iArrayNdx)) > 0 Then
                            .Col = 3
                            .Text = mvarrLearningPlan(9, iArrayNdx)
                        End If
                    Else
                        ' The remaining codes are always underlined and blue. Text is column 7, or
                        ' column 8 when 7 is empty, and codes 13 and 14 append column 11 after a
                        ' colon and two spaces. Column 9 is copied to hidden column 3 even when
                        ' empty.
                        .Col = 1
                        .CellFontUnderline = True
                        .CellForeColor = System.Drawing.Color.Blue
                        If Len(mvarrLearningPlan(7, iArrayNdx)) > 0 Then
                            .Text = FixTextBeginningWithPeriodOrNumber(mvarrLearningPlan(7, iArrayNdx))
                        Else
                            .Text = FixTextBeginningWithPeriodOrNumber(mvarrLearningPlan(8, iArrayNdx))
                        End If
                        If CInt(mvarrLearningPlan(6, iArrayNdx)) = 14 Or _
                                CInt(mvarrLearningPlan(6, iArrayNdx)) = 13 Then
                            If mvarrLearningPlan(11, iArrayNdx) <> "" Then
                                .Text = .Text & ":  " & mvarrLearningPlan(11, iArrayNdx)
                            End If
                        End If
                        If Len(.Text) > EXTRA_EXTRA_EXTRA_LARGE_REF_TEXT_COUNT Then
                            .set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 7)
                        ElseIf Len(.Text) > EXTRA_EXTRA_LARGE_REF_TEXT_COUNT Then
                            .set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 5)
                        ElseIf Len(.Text) > EXTRA_LARGE_REF_TEXT_COUNT Then
                            .set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 4)
                        ElseIf Len(.Text) > LARGE_REF_TEXT_COUNT Then
                            .set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 3)
                        ElseIf Len(.Text) > MEDIUM_REF_TEXT_COUNT Then
                            .set_RowHeight(iGridNdx - 1, .get_RowHeight(iGridNdx - 1) * 2)
                        End If
                        .Col = 3
                        .Text = mvarrLearningPlan(9, iArrayNdx)
                    End If
                End With
            Next iArrayNdx
        End If
        
        Exit Sub
ErrorHandler:
        ' Any error while building the plan is cleared and only removes the plan tab, so the score
        ' tab still shows; the grid keeps rows added so far, and mvarrLearningPlan keeps what was
        ' loaded.
        Err.Clear()
        If tabstripScoreReport.Tabs.Count >= 2 Then
            tabstripScoreReport.Tabs.Remove(ScoreRepTabIndexEnum.enuLearningPlanNdx)
        End If
    End Sub

    Private Sub grdScores_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdScores.ClickEvent

    End Sub
	
	''' <summary>
	''' Rebuilds the score grid from stored slots. PASS or FAIL comes from slot 12 being 1, and the
	''' overall and passing rows use the stored percents in slots 9 and 11 instead of recomputing.
	''' The passing row is skipped for modes stored as "adaptive" or "certification/adaptive" in any
	''' letter case.
	''' </summary>
	Private Sub LoadScoresFromHistory()
		On Error GoTo ErrorHandler
		
		Dim i As Short
		
		lblScore.Text = mvarrScoreHistoryInfo(9) & "% "
		If mvarrScoreHistoryInfo(12) = 1 Then
			lblScore.Text = lblScore.Text & "(PASS)"
		Else
			lblScore.Text = lblScore.Text & "(FAIL)"
		End If
		
		Call AddToGridFromHistory("Overall Score (All Objectives):", True, CShort(mvarrScoreHistoryInfo(8)), CShort(mvarrScoreHistoryInfo(7)), CShort(mvarrScoreHistoryInfo(9)))
		
		If LCase(mvarrScoreHistoryInfo(6)) = "certification/adaptive" Or _
			LCase(mvarrScoreHistoryInfo(6)) = "adaptive" Then
			'do nothing
		Else
			Call AddToGridFromHistory("Passing Score:", True, CShort(mvarrScoreHistoryInfo(10)), CShort(mvarrScoreHistoryInfo(7)), CShort(mvarrScoreHistoryInfo(11)))
		End If
		
		Call AddToGridFromHistory("", False, 0, 0, 0)
		' The objective matrix must start at index 1 in its second dimension, as LoadScores and
		' LoadAdaptiveScores build it. Column 4 goes to AddToGrid as the adaptive percent, so a
		' stored 0 falls back to the counts.
		For i = 1 To UBound(mvarrScoreHistoryObjInfo, 2)
			Call AddToGrid(mvarrScoreHistoryObjInfo(1, i), False, CShort(mvarrScoreHistoryObjInfo(3, i)), CShort(mvarrScoreHistoryObjInfo(2, i)), CShort(mvarrScoreHistoryObjInfo(4, i)))
		Next i
		
		Exit Sub
ErrorHandler: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "LoadScoresFromHistory")
		End If
	End Sub
	
	''' <summary>
	''' Like AddToGrid, but it draws the bar from the given percent, e.g. 60 gives 48 characters,
	''' and never doubles the row height for long headings.
	''' </summary>
	Private Sub AddToGridFromHistory(ByRef psHeading As String, ByRef pbBoldHeading As Boolean, ByRef piNumCorrect As Short, ByRef piTotalNum As Short, ByRef piPercent As Short)
		On Error GoTo ErrorHandler
		
		Dim i As Short
		Dim strBarText As String
		Dim strResult As String
		
		' build bar graph string
		strBarText = ""
		strResult = ""
		If piNumCorrect = 0 And piTotalNum = 0 Then
			strResult = psHeading
		Else
			For i = 1 To piPercent * 0.8
				strBarText = strBarText & Chr(149)
			Next i
			strResult = psHeading & vbTab & strBarText & vbTab & CStr(piPercent) & "%" & vbTab & "(" & piNumCorrect & "/" & piTotalNum & ")"
		End If
		grdScores.AddItem(strResult)
		grdScores.Row = grdScores.Rows - 1
		With grdScores
			.Col = 1
			.CellForeColor = System.Drawing.Color.Blue
			If pbBoldHeading Then
				.Col = 0
				.CellFontBold = True
			End If
		End With
		
		Exit Sub
		
ErrorHandler: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "AddToGridFromHistory")
		End If
	End Sub
	
	''' <summary>
	''' Clears the clipboard on every call and copies the current cell text only on the plan tab, so
	''' on the score tab the clipboard ends up empty.
	''' </summary>
	Public Sub CopyGridCellContents()
		My.Computer.Clipboard.Clear()
		If tabstripScoreReport.SelectedItem.Index = ScoreRepTabIndexEnum.enuScoreTabNdx Then
			'do nothing, we don't want to allow this for the grid on the score tab
		ElseIf tabstripScoreReport.SelectedItem.Index = ScoreRepTabIndexEnum.enuLearningPlanNdx Then
			Call My.Computer.Clipboard.SetText(grdLearningPlan.Text)
		End If
	End Sub
	
	Public ReadOnly Property EnableCopyCellMenu() As Boolean
		Get
			EnableCopyCellMenu = mbEnableCopyCellMenu
		End Get
	End Property
	
	''' <summary>
	''' Rewrites a comma-separated chapter or module list in place. Entries starting with a digit
	''' get the prefix, and entries starting with "appendix" are moved to the end. Unless an entry
	''' mentions "lesson", each number is zero-padded in the hidden list box, read back unpadded and
	''' rejoined in the order the list box holds. With "Chapter ", "5:Intro,Appendix A" becomes
	''' "Chapter 5:Intro,Appendix A".
	''' </summary>
	Private Sub AddChapterOrModuleWord(ByRef pstrTemp As String, ByRef pstrPrefixChapterOrModuleWord As String)
		Dim i As Short
		Dim strOneCharacter As String
		Dim strAppendix As String
		Dim strChapter As String
		Dim strItem As String
		Dim varArray() As Object
		Dim lItem As Integer
		Dim lColon As Short
		Dim lComma As Short
		Dim iChNo As Short
		
		strOneCharacter = ""
		
		strChapter = ""
		strAppendix = ""
		lColon = 0
		lComma = 0
		iChNo = 0
		' The hidden list box serves as scratch storage, so it is emptied on each call.
		lstboxLearningPlanSort.Items.Clear()
		
		varArray = Split(pstrTemp, ",")
		For i = LBound(varArray) To UBound(varArray)
			strOneCharacter = Mid(varArray(i), 1, 1)
			If IsNumeric(strOneCharacter) Then
				' Only the first character is tested, so "12:Intro" gets the prefix, while "
				' 12:Intro" with a leading space is kept as typed.
				varArray(i) = pstrPrefixChapterOrModuleWord & varArray(i)
				strChapter = strChapter & varArray(i) & ","
			Else
				If LCase(Mid(varArray(i), 1, Len("appendix"))) = "appendix" Then
					strAppendix = strAppendix & varArray(i) & ","
				Else
					strChapter = strChapter & varArray(i) & ","
				End If
			End If
		Next i
		
		If strChapter <> "" Then
			' When "lesson" appears anywhere, strChapter keeps its first-pass order and its
			' trailing comma.
			If InStr(LCase(strChapter), "lesson") > 0 Then
				'in case a lesson is added by accident then by lessons only, exclude chapters, etc
			Else
				varArray = Nothing
				' Splitting on the prefix gives one piece per chapter, each ending with the comma
				' added above; blank pieces, such as the one before the first prefix, are skipped.
				varArray = Split(strChapter, pstrPrefixChapterOrModuleWord)
				For i = LBound(varArray) To UBound(varArray)
					If Trim(varArray(i)) = "" Then
						'do nothing
					Else
						strChapter = ""
						lColon = InStr(1, varArray(i), ":")
						lComma = 0
						strChapter = varArray(i)
						If lColon = 0 Then 
							lComma = InStr(1, varArray(i), ",")
							' The number and its colon, or the number alone when there is no
							' colon, are left-padded with zeros to six characters: "5:Intro,"
							' becomes "00005:Intro," and "3," becomes "000003,".
							varArray(i) = Strings.Right("000000" & Mid(strChapter, 1, lComma - 1), 6) & Mid(strChapter, lComma)
						Else
							varArray(i) = Strings.Right("000000" & Mid(strChapter, 1, lColon), 6) & Mid(strChapter, lColon + 1)
						End If
						lstboxLearningPlanSort.Items.Add(varArray(i))
					End If
				Next i
				
				strChapter = ""
				For lItem = 0 To lstboxLearningPlanSort.Items.Count - 1
					lColon = InStr(1, GetItemString(lstboxLearningPlanSort, lItem), ":")
					lComma = 0
					If lColon = 0 Then 
						lComma = InStr(1, GetItemString(lstboxLearningPlanSort, lItem), ",")
						' CShort drops the padding, so "00005" becomes 5 again, and the prefix is
						' put back, giving "Chapter 5:Intro,".
						iChNo = CShort(Mid(GetItemString(lstboxLearningPlanSort, lItem), 1, lComma - 1))
						strItem = pstrPrefixChapterOrModuleWord & CStr(iChNo) & Mid(GetItemString(lstboxLearningPlanSort, lItem), lComma)
					Else
						iChNo = CShort(Mid(GetItemString(lstboxLearningPlanSort, lItem), 1, lColon - 1))
						strItem = pstrPrefixChapterOrModuleWord & CStr(iChNo) & Mid(GetItemString(lstboxLearningPlanSort, lItem), lColon)
					End If
					' Items normally end with the comma carried from the first pass and are joined
					' directly; otherwise a comma is inserted before the item. The final trailing
					' comma is cut below.
					If Mid(strItem, Len(strItem), 1) = "," Then
						strChapter = strChapter & strItem
					Else
						strChapter = strChapter & "," & strItem
					End If
				Next lItem
				If Mid(strChapter, Len(strChapter), 1) = "," Then
					strChapter = Mid(strChapter, 1, Len(strChapter) - 1)
				End If
			End If
		End If
		
		If strAppendix <> "" Then
			If Mid(strAppendix, Len(strAppendix), 1) = "," Then
				strAppendix = Mid(strAppendix, 1, Len(strAppendix) - 1)
			End If
			' Appendix entries follow the chapters after one comma; when there are neither
			' chapters nor appendices, pstrTemp is left as it was.
			pstrTemp = strChapter & "," & strAppendix
		Else
			If strChapter <> "" Then
				pstrTemp = strChapter
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Trims trailing spaces and then removes one final comma, so "Title, " returns "Title". An
	''' empty string is returned unchanged, and only a single comma is removed.
	''' </summary>
	Private Function RemoveTrailingComma(ByVal pstrTemp As String) As String
		
		If Len(pstrTemp) = 0 Then
			RemoveTrailingComma = pstrTemp
		Else
			pstrTemp = RTrim(pstrTemp)
			Dim pstrOneCharacter As String = Mid(pstrTemp, Len(pstrTemp), 1)
			If pstrOneCharacter = "," Then
				RemoveTrailingComma = Mid(pstrTemp, 1, Len(pstrTemp) - 1)
			Else
				RemoveTrailingComma = pstrTemp
			End If
		End If
		
	End Function
	
	''' <summary>
	''' Maps 1 to the score-tab print button and 3 to the plan-tab one; any other value, or an
	''' error, returns Nothing.
	''' </summary>
	Private Function GetPrintButtonReference(ByRef pintWhichPrintButton As Short) As System.Windows.Forms.Button
		On Error GoTo ErrorHandler
		
		GetPrintButtonReference = Nothing
		If pintWhichPrintButton = 1 Then
			GetPrintButtonReference = btnPrintOnScoreTab
		ElseIf pintWhichPrintButton = 3 Then 
			GetPrintButtonReference = btnPrintOnLPTab
		End If
		
		Exit Function
ErrorHandler: 
		
	End Function
	
	''' <summary>
	''' Shows the selected tab's frame and hides the other before resizing, so only one frame is
	''' visible at a time.
	''' </summary>
	Private Sub tabstripScoreReport_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tabstripScoreReport.ClickEvent
		On Error GoTo ErrorHandler
		
		If tabstripScoreReport.SelectedItem.Index = ScoreRepTabIndexEnum.enuScoreTabNdx Then
			fraFrameOnScoreTab.Visible = True
			fraFrameOnLearningPlanTab.Visible = False
		ElseIf tabstripScoreReport.SelectedItem.Index = ScoreRepTabIndexEnum.enuLearningPlanNdx Then
			fraFrameOnLearningPlanTab.Visible = True
			fraFrameOnScoreTab.Visible = False
		End If
		Call PosAndResizeTheRequiredFrame()
		Exit Sub
ErrorHandler: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "tabstripScoreReport_Click")
		End If
	End Sub
	
	''' <summary>
	''' Positions the selected tab's frame below the tab strip and fits its grid and buttons;
	''' nothing moves when no tab is selected. Offsets are in twips: the frame starts 320 below the
	''' strip's top, the grid leaves 1100 at the bottom and 300 at the right, and buttons sit 800
	''' above the frame bottom. Layout is suspended while controls move.
	''' </summary>
	Private Sub PosAndResizeTheRequiredFrame()
		On Error GoTo ErrorHandler
		
		Me.SuspendLayout()
		
		If tabstripScoreReport.SelectedItem Is Nothing Then
			'do nothing
		ElseIf tabstripScoreReport.SelectedItem.Index = ScoreRepTabIndexEnum.enuScoreTabNdx Then
			With fraFrameOnScoreTab
				.Top = TwipsToPixelsY(PixelsToTwipsY(tabstripScoreReport.Top) + 320)
				'320 is the Top offset for both the Frames.
				.Left = tabstripScoreReport.Left
				.Width = Me.ClientRectangle.Width
				If TwipsToPixelsY(PixelsToTwipsY(Me.ClientRectangle.Height) - PixelsToTwipsY(tabstripScoreReport.Top) - 320) > 0 Then
					.Height = TwipsToPixelsY(PixelsToTwipsY(Me.ClientRectangle.Height) - PixelsToTwipsY(tabstripScoreReport.Top) - 320)
				End If
				
				If PixelsToTwipsY(.Height) - PixelsToTwipsY(grdScores.Top) - 1100 > 0 Then
					grdScores.Height = TwipsToPixelsY(PixelsToTwipsY(.Height) - PixelsToTwipsY(grdScores.Top) - 1100)
				End If
				If PixelsToTwipsX(.Width) - PixelsToTwipsX(grdScores.Left) - 300 > 0 Then
					grdScores.Width = TwipsToPixelsX(PixelsToTwipsX(.Width) - PixelsToTwipsX(grdScores.Left) - 300)
				End If
				btnPrintOnScoreTab.Top = TwipsToPixelsY(PixelsToTwipsY(.Height) - 800)
				btnRetakeOnScoreTab.Top = TwipsToPixelsY(PixelsToTwipsY(.Height) - 800)
				btnReviewAnswersOnScoreTab.Top = TwipsToPixelsY(PixelsToTwipsY(.Height) - 800)
				btnTakeDifferentTestOnScoreTab.Top = TwipsToPixelsY(PixelsToTwipsY(.Height) - 800)
				' Buttons are placed right to left with 400-twip gaps: take-different-test 2500
				' from the right edge, then retake, then review answers, spaced using the retake
				' button's width.
				btnTakeDifferentTestOnScoreTab.Left = TwipsToPixelsX(PixelsToTwipsX(.Width) - 2500)
				btnRetakeOnScoreTab.Left = TwipsToPixelsX(PixelsToTwipsX(btnTakeDifferentTestOnScoreTab.Left) - PixelsToTwipsX(btnRetakeOnScoreTab.Width) - 400)
				btnReviewAnswersOnScoreTab.Left = TwipsToPixelsX(PixelsToTwipsX(btnRetakeOnScoreTab.Left) - PixelsToTwipsX(btnRetakeOnScoreTab.Width) - 400)
				
				' In history mode retake and review are hidden, so print takes the retake slot
				' next to close; otherwise it sits to the left of review answers.
				If mbTestHistoryRequest Then
					btnPrintOnScoreTab.Left = TwipsToPixelsX(PixelsToTwipsX(btnTakeDifferentTestOnScoreTab.Left) - PixelsToTwipsX(btnRetakeOnScoreTab.Width) - 400)
				Else
					btnPrintOnScoreTab.Left = TwipsToPixelsX(PixelsToTwipsX(btnReviewAnswersOnScoreTab.Left) - PixelsToTwipsX(btnPrintOnScoreTab.Width) - 400)
				End If
				
				.Visible = True
				.BringToFront()
			End With
			
			fraFrameOnLearningPlanTab.Visible = False
		ElseIf tabstripScoreReport.SelectedItem.Index = ScoreRepTabIndexEnum.enuLearningPlanNdx Then 
			' Same arrangement as the score tab, plus the explanation label widened to leave 300
			' twips at the right.
			With fraFrameOnLearningPlanTab
				.Top = TwipsToPixelsY(PixelsToTwipsY(tabstripScoreReport.Top) + 320)
				.Left = tabstripScoreReport.Left
				.Width = Me.ClientRectangle.Width
				If TwipsToPixelsY(PixelsToTwipsY(Me.ClientRectangle.Height) - PixelsToTwipsY(tabstripScoreReport.Top) - 320) > 0 Then
					.Height = TwipsToPixelsY((PixelsToTwipsY(Me.ClientRectangle.Height) - PixelsToTwipsY(tabstripScoreReport.Top) - 320))
				End If
				
				If PixelsToTwipsX(.Width) - PixelsToTwipsX(lblLearningPlanExplanation.Left) - 300 > 0 Then
					lblLearningPlanExplanation.Width = TwipsToPixelsX(PixelsToTwipsX(.Width) - PixelsToTwipsX(lblLearningPlanExplanation.Left) - 300)
				End If
				
				If PixelsToTwipsY(.Height) - PixelsToTwipsY(grdLearningPlan.Top) - 1100 > 0 Then
					grdLearningPlan.Height = TwipsToPixelsY(PixelsToTwipsY(.Height) - PixelsToTwipsY(grdLearningPlan.Top) - 1100)
				End If
				If PixelsToTwipsX(.Width) - PixelsToTwipsX(grdLearningPlan.Left) - 300 > 0 Then
					grdLearningPlan.Width = TwipsToPixelsX(PixelsToTwipsX(.Width) - PixelsToTwipsX(grdLearningPlan.Left) - 300)
				End If
				btnPrintOnLPTab.Top = TwipsToPixelsY(PixelsToTwipsY(.Height) - 800)
				btnRetakeOnLPTab.Top = TwipsToPixelsY(PixelsToTwipsY(.Height) - 800)
				btnReviewAnswersOnLPTab.Top = TwipsToPixelsY(PixelsToTwipsY(.Height) - 800)
				btnTakeDifferentTestOnLPTab.Top = TwipsToPixelsY(PixelsToTwipsY(.Height) - 800)
				btnTakeDifferentTestOnLPTab.Left = TwipsToPixelsX(PixelsToTwipsX(.Width) - 2500)
				btnRetakeOnLPTab.Left = TwipsToPixelsX(PixelsToTwipsX(btnTakeDifferentTestOnLPTab.Left) - PixelsToTwipsX(btnRetakeOnLPTab.Width) - 400)
				btnReviewAnswersOnLPTab.Left = TwipsToPixelsX(PixelsToTwipsX(btnRetakeOnLPTab.Left) - PixelsToTwipsX(btnRetakeOnLPTab.Width) - 400)
				
				If mbTestHistoryRequest Then
					btnPrintOnLPTab.Left = TwipsToPixelsX(PixelsToTwipsX(btnTakeDifferentTestOnLPTab.Left) - PixelsToTwipsX(btnRetakeOnLPTab.Width) - 400)
				Else
					btnPrintOnLPTab.Left = TwipsToPixelsX(PixelsToTwipsX(btnReviewAnswersOnLPTab.Left) - PixelsToTwipsX(btnPrintOnLPTab.Width) - 400)
				End If
				
				.Visible = True
				.BringToFront()
			End With
			fraFrameOnScoreTab.Visible = False
			
		End If
		Me.ResumeLayout()
		
		
		Exit Sub
		
ErrorHandler: 
		If moError.IsApplicationError(Err) Then
			Call moError.ReRaiseErr(Err)
		Else
			Call moError.RaiseError(Err, CLASS_NAME, "PosAndResizeTheRequiredFrame")
		End If
	End Sub
	
	''' <summary>
	''' Prefixes a space to text whose first character is a period or a digit, so "5 Steps" becomes
	''' " 5 Steps". Empty text and other text are returned unchanged, and on an error the input is
	''' returned as given.
	''' </summary>
	Public Function FixTextBeginningWithPeriodOrNumber(ByVal pstrText As String) As String
		'Fix text beginning with a period or a number.
		On Error GoTo ErrorHandler
		
		If pstrText = "" Then
			'return blank as there is no fixing to do
		ElseIf Mid(pstrText, 1, 1) = "." Or IsNumeric(Mid(pstrText, 1, 1)) Then
			pstrText = " " & pstrText
		End If
		FixTextBeginningWithPeriodOrNumber = pstrText
		Exit Function
		
ErrorHandler: 
		FixTextBeginningWithPeriodOrNumber = pstrText
		
	End Function
End Class
