' Lets the user choose a printer, orientation, duplex and which questions of a test to print, then
' prints the text the collector builds. Display stores the request flags and calls
' DisplayForTestEngine for a history request or a collector with TestType 1; that method fills the
' printer list, shapes the form and shows it modally. The Print button validates the choices,
' hides the form and runs ProcessPrintUI. ProcessPrintUI gets a PrintDocument for the chosen
' printer, asks the collector for the text and prints it through the BeginPrint, PrintPage and
' EndPrint handlers. The reader, carried-over line and draw position are form fields, so their
' state carries from one PrintPage call to the next within a print.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmPrintTestOptions
	Inherits System.Windows.Forms.Form
	
	' Constants for class name
	Private Const CLASS_NAME As String = "frmPrintTestOptions"

	''' <summary>
	''' Form heights in twips, converted to pixels when the form is shaped; the partial height fits
	''' a history request, which hides the question options.
	''' </summary>
	Private Const FULL_FORM_HEIGHT As Short = 6100
	Private Const PARTIAL_FORM_HEIGHT As Short = 2700
	
	' Declaration of common component to use routines in CCommon
	Dim moCommon As New CCommon

	' Delclaration of error component to use CError
	Dim moError As New CError
	''' <summary>
	''' Set by Display; supplies the test, the sorting and the text to print.
	''' </summary>
	Private moTestPrintCollector As CMsTestPrintCollector
	
	''' <summary>
	''' A new document for each print, taken from GetSelectedPrinter in ProcessPrintUI.
	''' </summary>
	Private moPrintDocument As System.Drawing.Printing.PrintDocument
	''' <summary>
	''' Reads mstrTextToPrint line by line; PrintPage calls share it, so its position marks where
	''' the next page resumes.
	''' </summary>
	Private mobjStringReader As System.IO.StringReader
	''' <summary>
	''' While true, the custom-question option's CheckedChanged handler returns at once.
	''' </summary>
	Private mblnIsInitializingForm As Boolean
	Private mblnIsClosingForm As Boolean
	Private mblnIsHidingForm As Boolean
	''' <summary>
	''' Question count from Display; the upper bound for the start and end numbers in
	''' Validate_Print_Options.
	''' </summary>
	Private miNumQuestions As Short
	Private mbTestHistoryRequest As Boolean
	Private mbHistoricalPrintScoreRequest As Boolean
	Private mbHistoricalPrintLearningPlanRequest As Boolean
	
	''' <summary>
	''' True from BeginPrint to EndPrint; ProcessPrintUI loops until it turns false.
	''' </summary>
	Private mblnPrintingInProgress As Boolean
	Private mstrTextToPrint As String
	''' <summary>
	''' Nothing means PrintPage reads a fresh line next; otherwise this text, left over from
	''' wrapping or a full page, is drawn first.
	''' </summary>
	Private mstrPartialLine As String = Nothing
	Private mobjPrintFontToUse As Font
	Private mblnIsPageOverflowAction As Boolean
	Private msngLinesPerPage As Single = 0
	Private msngYDrawPosition As Single = 0
	Private mintCountLinesDrawn As Integer = 0
	Private mstrCurrentLineRead As String = Nothing
	
	
	' Declarations for TextRenderer class
	Private mobjRegFont As New Font("Arial", 9)
	Private mobjMedFont As New Font("Arial", 12)
	Private mobjBigFont As New Font("Arial", 16)
	Private mobjRegBoldFont As New Font("Arial", 9, FontStyle.Bold)
	Private mobjMedBoldFont As New Font("Arial", 12, FontStyle.Bold)
	Private mobjBigBoldFont As New Font("Arial", 16, FontStyle.Bold)
	Private mobjBrush As New SolidBrush(Color.Black)
	Private mobjLayoutRect As RectangleF
	Private mintCharsFitted As Integer
	Private mintLinesFilled As Integer
	Private mblnCenterLine As Boolean
	Private mintWidthOfChars As Integer
	Private mobjStringFormat As New StringFormat
	''' <summary>
	''' The last tab stop repeats, so tabs fall 30, 130, 230 and so on units from the line start.
	''' </summary>
	Private mobjTabStopsArray() As Single = {30, 100}
	Private mobjSizeF As SizeF
	
	''' <summary>
	''' All arguments are ByRef but only read. When the request is not a history request and
	''' TestType is not 1, the form is never shown.
	''' </summary>
	Public Sub Display(ByRef poTestPrintCollector As CMsTestPrintCollector, Optional ByRef pbPrintCurrent As Boolean = False, Optional ByRef pbTestHistoryRequest As Boolean = False, Optional ByRef pbHistoricalPrintScores As Boolean = False, Optional ByRef pbHistoricalPrintLearningPlan As Boolean = False)
		On Error GoTo ErrHandler
		
		' pbPrintCurrent is used as the default value for the Current Question Radio Btn
		moTestPrintCollector = poTestPrintCollector
		mbTestHistoryRequest = pbTestHistoryRequest
		mbHistoricalPrintScoreRequest = pbHistoricalPrintScores
		mbHistoricalPrintLearningPlanRequest = pbHistoricalPrintLearningPlan
		
		Dim lblnScoreAvailable As Boolean
		Dim lblnPrintLearningPlan As Boolean
		
		If pbTestHistoryRequest Then
			' A history request has no question range, so the count is 0 and the score checkbox
			' takes the historical-score flag.
			DisplayForTestEngine(0, pbHistoricalPrintScores, False, pbTestHistoryRequest, pbHistoricalPrintLearningPlan)
		Else
			lblnScoreAvailable = False
			lblnPrintLearningPlan = False
			With moTestPrintCollector
				' A score can be printed only after the test is over, and a learning plan only
				' when the test is over and the collector reports one available.
				If .TestType = 1 Then
					If .Test.Testover Then
						lblnScoreAvailable = True
						If .LearningPlanAvailable Then
							lblnPrintLearningPlan = True
						Else
							lblnPrintLearningPlan = False
						End If
					End If
					DisplayForTestEngine(.Test.Questions.Count, lblnScoreAvailable, pbPrintCurrent, False, lblnPrintLearningPlan)
				End If
			End With
		End If
		
		Exit Sub
ErrHandler: 
		With moError
			' The default member of moError decides whether the error is re-raised as is or raised
			' again with this class and method name.
			If moError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, "Display")
			End If
		End With
	End Sub
	
	''' <summary>
	''' LoadPrinterCombo runs before ShowDialog so the default printer is already selected when the
	''' dialog appears.
	''' </summary>
	Private Sub DisplayForTestEngine(ByRef piNumQuestions As Short, ByRef pbPrintScore As Boolean, Optional ByRef pbPrintCurrent As Boolean = False, Optional ByRef pbTestHistoryRequest As Boolean = False, Optional ByRef pbPrintLearningPlan As Boolean = False)
		On Error GoTo ErrHandler
		
		' pbPrintCurrent is used as the default value for the Current Question Radio Btn
		LoadPrinterCombo()
		If pbTestHistoryRequest Then
			' The Cancel, Print and Help buttons move up to the sort frame's top, so they stay
			' visible on the shorter form.
			Me.Height = CInt(VB6.TwipsToPixelsY(PARTIAL_FORM_HEIGHT))
			miNumQuestions = piNumQuestions
			txtStartQuestion.Text = "0"
			txtEndQuestion.Text = "0"
			btnCancel.Top = framSortByOrder.Top
			btnPrint.Top = framSortByOrder.Top
			btnHelp.Top = framSortByOrder.Top
			framSortByOrder.Visible = False
			framWhichQuestions.Visible = False
			chkScoreReport.Visible = False
			chkRecommendations.Visible = False
			chkLearningPlan.Visible = False
		Else
			Me.Height = CInt(VB6.TwipsToPixelsY(FULL_FORM_HEIGHT))
			framSortByOrder.Visible = True
			framWhichQuestions.Visible = True
			chkScoreReport.Visible = True
			
			miNumQuestions = piNumQuestions
			' Defaults to printing the whole test, questions 1 to the count.
			txtStartQuestion.Text = "1"
			txtEndQuestion.Text = CStr(piNumQuestions)
			optSortByQuestionNumber.Checked = True
			optPrintNnThruNnQuestion.Checked = True
			' Checking the current-question option after the range option lets it replace the
			' range as the selected option.
			If pbPrintCurrent Then
				optPrintCurrentQuestion.Checked = True
			End If
			
			chkScoreReport.Enabled = pbPrintScore
			chkLearningPlan.Enabled = pbPrintLearningPlan
			chkRecommendations.Visible = False
		End If
		
		' ShowDialog blocks until the form closes, either through Cancel or through ProcessPrintUI
		' closing it after printing.
		Me.ShowDialog()
		
		Exit Sub
ErrHandler: 
		With moError
			If moError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, "DisplayForTestEngine")
			End If
		End With
	End Sub
	
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		On Error GoTo ErrHandler
		Me.Close()
		Exit Sub
ErrHandler: 
		With moError
			If moError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "btnCancel_Click", MsgBoxStyle.Information)
			End If
		End With
	End Sub
	
	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		On Error GoTo ErrHandler
		
		Dim lstrHelpFile As String
		
		'Generate the file to be displayed
		lstrHelpFile = My.Application.Info.DirectoryPath & "\MSFennovioTestPrinter.hlp"
		' Execute, given the form handle and the help file path, opens that file.
		Execute(Me.Handle.ToInt32, lstrHelpFile)
		
		Exit Sub
ErrHandler: 
		With moError
			If moError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "btnHelp_Click", MsgBoxStyle.Information)
			End If
		End With
	End Sub
	
	Private Sub btnPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrint.Click
		On Error GoTo ErrHandler
		
		' On a failed check the form stays open with focus on the field at fault. Otherwise the
		' form is hidden, with mblnIsHidingForm true during Hide, and printing runs while the
		' modal call is still active.
		If Validate_Print_Options() Then
			mblnIsHidingForm = True
			Me.Hide()
			mblnIsHidingForm = False
			ProcessPrintUI()
		End If
		
		Exit Sub
ErrHandler: 
		With moError
			If moError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "btnPrint_Click", MsgBoxStyle.Information)
			End If
		End With
	End Sub
	
	Private Sub frmPrintTestOptions_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Set form property used to determine if okay to close
		mblnIsClosingForm = False
		
		' Disposing here ends the form after any close, so each Display call needs a new instance.
		Me.Dispose()
	End Sub
	
	Private Sub frmPrintTestOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		mblnIsClosingForm = True
	End Sub

	Private Sub optPrintOtherQuestion_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPrintOtherQuestion.CheckedChanged
		On Error GoTo ErrHandler

		If mblnIsInitializingForm Then Exit Sub

		' Any change of this option resets the four type checkboxes through EnableCustom, so
		' switching away and back clears earlier choices.
		If eventSender.Checked = True Then
			EnableCustom(True)
		Else
			EnableCustom(False)
		End If

		Exit Sub
ErrHandler:
		With moError
			If moError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "optPrintOtherQuestion_CheckedChanged", MsgBoxStyle.Information)
			End If
		End With
	End Sub

	Private Sub txtEndQuestion_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtEndQuestion.KeyPress
		On Error GoTo ErrHandler

		' The key is handled as a character code so RestrictToNumeric can work on it; on return, a
		' 0 code cancels the key.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		' Typing a number in either range box selects the range option.
		optPrintNnThruNnQuestion.Checked = True
		moCommon.RestrictToNumeric(KeyAscii)

		' The jump skips the handler, but both the normal and the error path reach EventExitSub,
		' so the key result is always written back.
		GoTo EventExitSub
ErrHandler:
		With moError
			If moError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "txtStartQuestion_KeyPress", MsgBoxStyle.Information)
			End If
		End With
EventExitSub:
		eventArgs.KeyChar = Chr(KeyAscii)
		' Handled stops the text box from receiving a rejected key.
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtStartQuestion_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtStartQuestion.KeyPress
		On Error GoTo ErrHandler

		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		optPrintNnThruNnQuestion.Checked = True
		moCommon.RestrictToNumeric(KeyAscii)

		GoTo EventExitSub
ErrHandler:
		With moError
			If moError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "txtStartQuestion_KeyPress", MsgBoxStyle.Information)
			End If
		End With
EventExitSub:
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' Checks run in order and stop at the first failure, which shows a message, focuses the field
	''' and returns False. CShort on text that is not a number raises an error; this function has no
	''' handler, so the error reaches the caller's handler.
	''' </summary>
	Private Function Validate_Print_Options() As Boolean
		Validate_Print_Options = True
		
		' GetSelectedPrinter returns Nothing only when no combo entry is selected.
		If GetSelectedPrinter() Is Nothing Then
			Validate_Print_Options = False
			MsgBox("Please select a printer", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Invalid printer selection")
			cboPrinters.Focus()
			Exit Function
		End If
		
		If optPrintNnThruNnQuestion.Checked Then
			If txtStartQuestion.Text = vbNullString Then
				Validate_Print_Options = False
				MsgBox("Starting question number is required.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Missing value")
				txtStartQuestion.Focus()
				Exit Function
			End If
			If txtEndQuestion.Text = vbNullString Then
				Validate_Print_Options = False
				MsgBox("Ending question number is required.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Missing value")
				txtEndQuestion.Focus()
				Exit Function
			End If
			' With 20 questions, a start of 0 or 21 fails here; a start of 5 with an end of 3
			' passes the bound checks and fails the order check below.
			If CShort(txtStartQuestion.Text) <= 0 Or CShort(txtStartQuestion.Text) > miNumQuestions Then
				Validate_Print_Options = False
				MsgBox("Starting question number must be between 1 and " & miNumQuestions & ".", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Invalid value")
				txtStartQuestion.Focus()
				Exit Function
			End If
			If CShort(txtEndQuestion.Text) <= 0 Or CShort(txtEndQuestion.Text) > miNumQuestions Then
				Validate_Print_Options = False
				MsgBox("Ending question number must be between 1 and " & miNumQuestions & ".", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Invalid value")
				txtEndQuestion.Focus()
				Exit Function
			End If
			If CShort(txtEndQuestion.Text) < CShort(txtStartQuestion.Text) Then
				Validate_Print_Options = False
				MsgBox("Ending question number must be greater than or equal to the Starting question number.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Invalid value")
				txtEndQuestion.Focus()
				Exit Function
			End If
		End If
		
		If optPrintOtherQuestion.Checked Then
			' At least one of unanswered, correct, incorrect or marked must be checked for a
			' custom print.
			If chkUnanswered.CheckState = System.Windows.Forms.CheckState.Unchecked And chkCorrect.CheckState = System.Windows.Forms.CheckState.Unchecked And chkIncorrect.CheckState = System.Windows.Forms.CheckState.Unchecked And chkMarked.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				Validate_Print_Options = False
				MsgBox("Select which types of questions to print.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Incomplete print selection")
				chkUnanswered.Focus()
				Exit Function
			End If
		End If
	End Function
	
	Private Sub EnableCustom(ByRef pbEnable As Boolean)
		
		On Error GoTo ErrHandler
		
		chkUnanswered.Enabled = pbEnable
		chkIncorrect.Enabled = pbEnable
		chkCorrect.Enabled = pbEnable
		chkMarked.Enabled = pbEnable
		' The boxes are cleared whether they are enabled or disabled.
		chkUnanswered.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkIncorrect.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkCorrect.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkMarked.CheckState = System.Windows.Forms.CheckState.Unchecked
		framCustom.Enabled = pbEnable
		
		Exit Sub
ErrHandler: 
		With moError
			If moError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, "EnableCustom")
			End If
		End With
	End Sub
	
	Private Sub LoadPrinterCombo()
		
		On Error GoTo ErrHandler
		
		Dim mstrPrinters As String
		Dim lobjPrinter As System.Drawing.Printing.PrintDocument
		Dim lintDefaultPrinter As Integer
		
		lintDefaultPrinter = -1
		Me.cboPrinters.Items.Clear()
		
		' Printers go into the combo in the same order as InstalledPrinters, so a loop index is
		' also a combo index.
		For lintprintercounter As Integer = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
			lobjPrinter = New System.Drawing.Printing.PrintDocument
			mstrPrinters = System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(lintprintercounter)
			Me.cboPrinters.Items.Add(mstrPrinters)
			lobjPrinter.PrinterSettings.PrinterName = mstrPrinters
			
			' A PrintDocument with its PrinterName set reports whether that printer is the
			' default.
			If lobjPrinter.PrinterSettings.IsDefaultPrinter Then
				lintDefaultPrinter = lintprintercounter
			End If
			lobjPrinter = Nothing
		Next 
		
		' When no printer is the default, nothing is selected and validation asks the user to
		' choose.
		If lintDefaultPrinter >= 0 Then
			Me.cboPrinters.SelectedIndex = lintDefaultPrinter
		End If
		
		
		Exit Sub
ErrHandler: 
		lobjPrinter = Nothing
		With moError
			If moError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, "LoadPrinterCombo")
			End If
		End With
	End Sub
	
	''' <summary>
	''' Returns a new PrintDocument aimed at the selected printer, or Nothing when none is selected.
	''' </summary>
	Public Function GetSelectedPrinter() As System.Drawing.Printing.PrintDocument
		
		On Error GoTo ErrHandler
		
		Dim lobjNewPrintDocument As System.Drawing.Printing.PrintDocument
		Dim lintPrinterIndex As Integer
		
		lobjNewPrintDocument = New System.Drawing.Printing.PrintDocument
		
		If Me.cboPrinters.SelectedIndex >= 0 Then
			lintPrinterIndex = Me.cboPrinters.SelectedIndex
			With lobjNewPrintDocument.PrinterSettings
				.PrinterName = Me.cboPrinters.Items(lintPrinterIndex).ToString
			End With
		Else
			lobjNewPrintDocument = Nothing
		End If
		
		GetSelectedPrinter = lobjNewPrintDocument
		
		Exit Function
ErrHandler: 
		lobjNewPrintDocument = Nothing
		With moError
			If moError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, "GetSelectedPrinter")
			End If
		End With
	End Function
	
	''' <summary>
	''' Runs once per Print click and closes the form when done, whether or not any text was
	''' printed.
	''' </summary>
	Public Sub ProcessPrintUI()
		
		On Error GoTo ErrHandler
		
		Dim lblnPrintLandscape As Boolean
		Dim lblnPrintScoreRequest As Boolean
		Dim lblnLearningPlanRequest As Boolean
		Dim lintStartQuestion As Integer
		Dim lintEndQuestion As Integer
		Dim lintTextHistoryRequest As Short
						
		' This routine is only called when the user hits the Print button
		mstrTextToPrint = vbNullString
		
		' Keep reference of the string object for future references
		mobjStringReader = Nothing
		
		' Initialize the variables
		lblnPrintScoreRequest = False
		lblnLearningPlanRequest = False
		lintStartQuestion = 0
		lintEndQuestion = 0

		' Declare the orientation for the printout
		If Me.optLandscape.Checked = True Then
			lblnPrintLandscape = True
		Else
			lblnPrintLandscape = False
		End If
		
		' Initialize the print document for this test doc
		moPrintDocument = GetSelectedPrinter
		' InitPrinter must follow GetSelectedPrinter, since it sets the margins and attaches the
		' print handlers on that document.
		InitPrinter(lblnPrintLandscape)
		
		' If this is a duplex print request, turn it on
		If Me.chkDuplex.CheckState = System.Windows.Forms.CheckState.Checked Then
			SetDuplexPrintingOn()
		End If
		
		' Gather input from form on what to print
		If mbHistoricalPrintScoreRequest Then
		Else
			' Sort code 2 orders by test objectives and 1 by question number; a historical score
			' request leaves the order as it is.
			If Me.optSortByTestObjectives.Checked Then
				moTestPrintCollector.SortQuestions(2)
			Else
				moTestPrintCollector.SortQuestions(1)
			End If
		End If
		
		With Me
			
			If moTestPrintCollector.TestType = 1 Then
				'call method PrepareTestOutput
				If mbTestHistoryRequest Then
					' Mode codes passed to the collector: -99 history, 0 current question, 1 the
					' start-to-end range, 2 the custom types.
					lintTextHistoryRequest = -99
				Else
					If .optPrintCurrentQuestion.Checked Then
						lintTextHistoryRequest = 0
					ElseIf .optPrintNnThruNnQuestion.Checked Then
						lintTextHistoryRequest = 1
					Else
						lintTextHistoryRequest = 2
					End If
				End If
				If ((.chkScoreReport.CheckState) = System.Windows.Forms.CheckState.Checked) Or mbHistoricalPrintScoreRequest Then
					lblnPrintScoreRequest = True
				End If
				If ((.chkLearningPlan.CheckState) = System.Windows.Forms.CheckState.Checked) Or mbHistoricalPrintLearningPlanRequest Then
					lblnLearningPlanRequest = True
				End If
				If mbHistoricalPrintScoreRequest Or mbHistoricalPrintLearningPlanRequest Then
					' Historical requests pass 0 for start and end and False for every question
					' type, so only the score, history and learning plan flags matter.
					mstrTextToPrint = moTestPrintCollector.PrepareTestEngineTestOutput(lintTextHistoryRequest, lintStartQuestion, lintEndQuestion, False, False, False, False, lblnPrintScoreRequest, mbTestHistoryRequest, lblnLearningPlanRequest)
				Else
					If Trim(CStr(.txtStartQuestion.Text)) = "" Then
						lintStartQuestion = 0
					Else
						' A blank start or end box becomes 0; with the range option the boxes were
						' already checked, and with other options they still pass their text.
						lintStartQuestion = CInt(.txtStartQuestion.Text)
					End If
					If Trim(.txtEndQuestion.Text) = "" Then
						lintEndQuestion = 0
					Else
						lintEndQuestion = CInt(.txtEndQuestion.Text)
					End If
					mstrTextToPrint = moTestPrintCollector.PrepareTestEngineTestOutput(lintTextHistoryRequest, lintStartQuestion, lintEndQuestion, (.chkUnanswered.CheckState) = System.Windows.Forms.CheckState.Checked, (.chkCorrect.CheckState) = System.Windows.Forms.CheckState.Checked, (.chkIncorrect.CheckState) = System.Windows.Forms.CheckState.Checked, (.chkMarked.CheckState) = System.Windows.Forms.CheckState.Checked, lblnPrintScoreRequest, False, lblnLearningPlanRequest)
				End If
				
				mobjStringReader = New System.IO.StringReader(mstrTextToPrint)
				' Empty text prints nothing, so no blank page is sent to the printer.
				If mstrTextToPrint = "" Then
					'just skip over if mstrTextToPrint is empty & move on
				Else
					moPrintDocument.Print()
					' The loop ends once EndPrint clears mblnPrintingInProgress.
					Do
					Loop Until mblnPrintingInProgress = False
				End If
				mobjStringReader.Close()
			End If
		End With
		
		mstrTextToPrint = vbNullString
		
		mobjStringReader = Nothing
		moPrintDocument = Nothing
		Me.Close()
		
		
		Exit Sub
ErrHandler: 
		With moError
			If moError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, "ProcessPrintUI")
			End If
		End With
	End Sub
	
	''' <summary>
	''' PrintDocument margins are in hundredths of an inch, so 50 is half an inch; landscape keeps a
	''' one-inch bottom margin against the half inch in portrait.
	''' </summary>
	Public Sub InitPrinter(Optional ByRef pbLandscapeOrientation As Boolean = False)
		
		On Error GoTo ErrHandler
		' This method initializes the print document settings.
		
		Dim lstrMsg As String
		
		moPrintDocument.DocumentName = "Test documents"
		
		If pbLandscapeOrientation = True Then
			With moPrintDocument.DefaultPageSettings
				.Landscape = True
				.Margins.Top = 25
				.Margins.Left = 50
				.Margins.Right = 50
				.Margins.Bottom = 100
			End With
		Else
			With moPrintDocument.DefaultPageSettings
				.Landscape = False
				.Margins.Top = 25
				.Margins.Left = 50
				.Margins.Right = 50
				.Margins.Bottom = 50
			End With
		End If
		
		' The handlers are attached to the new document of this print; PrintPage does all the
		' drawing and BeginPrint and EndPrint drive the in-progress flag.
		AddHandler moPrintDocument.BeginPrint, AddressOf PrintDocument1_BeginPrint
		AddHandler moPrintDocument.PrintPage, AddressOf PrintDocument1_PrintPage
		AddHandler moPrintDocument.EndPrint, AddressOf PrintDocument1_EndPrint
		
		Exit Sub
ErrHandler: 
		' Any failure here surfaces as an application error asking for a default printer.
		lstrMsg = "The Printer could not be initialized.  Please make sure you have" & vbNewLine & "a Default Printer set up through Control Panel."
		With moError
			.RaiseApplicationErr(CLASS_NAME, "InitPrinter", CError.ErrorCodesEnum.errNotInitialized, lstrMsg)
		End With
	End Sub
	
	Public Sub SetDuplexPrintingOn()
		
		On Error GoTo ErrHandlerIgnore
		
		' Vertical duplex is set only where the printer reports it can duplex; otherwise simplex.
		' Errors here are ignored and the print goes ahead with what was set.
		If moPrintDocument.PrinterSettings.CanDuplex Then
			moPrintDocument.PrinterSettings.Duplex = Drawing.Printing.Duplex.Vertical
		Else
			moPrintDocument.PrinterSettings.Duplex = Drawing.Printing.Duplex.Simplex
		End If
		
		Exit Sub
ErrHandlerIgnore: 
	End Sub

	Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
		mblnPrintingInProgress = True
	End Sub

	''' <summary>
	''' Draws the collector's text from mobjStringReader, one line at a time down the page. The tags
	''' of a line pick its font ([BigHeader], [MedBold], ...) and centring ([Ctr]) and are not
	''' printed; [PageBreak] starts a new page, unless the page is still empty or no text follows. A
	''' long line wraps at the margin, a rule line is cut there. The rest of a line that is wrapped,
	''' or that does not fit on the page, is kept in mstrPartialLine and printed next.
	''' </summary>
	Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
		Dim lstrLine As String
		Dim lintSpace As Integer

		' Each page starts at the top margin with no lines drawn; the line count decides whether a
		' page break or an overflow may end this page.
		msngYDrawPosition = e.MarginBounds.Top
		mintCountLinesDrawn = 0
		mobjStringFormat.SetTabStops(0, mobjTabStopsArray)
		' Mono's printer draws text in points where the page is laid out in hundredths of an inch,
		' so text came out 100/72 too large and too far from the corner; this scale (set anew on
		' each page, as the pages share one Graphics) puts it right.
		If Type.GetType("Mono.Runtime") IsNot Nothing Then e.Graphics.Transform = New Drawing2D.Matrix(0.72, 0, 0, 0.72, 0, 0)
		Do
			If mstrPartialLine Is Nothing Then
				mstrCurrentLineRead = mobjStringReader.ReadLine()
				If mstrCurrentLineRead Is Nothing Then
					e.HasMorePages = False
					Exit Sub
				End If
				' The whole line holding the break tag is dropped. A break on an empty page, or
				' with no text after it, is skipped so no blank page is made.
				If InStr(1, mstrCurrentLineRead, TAG_PAGE_BREAK) > 0 Then
					If mintCountLinesDrawn > 0 And mobjStringReader.Peek() <> -1 Then
						e.HasMorePages = True
						Exit Sub
					End If
					Continue Do
				End If
				' Tags are tested big before medium before regular, so a line with several size
				' tags takes the largest; a header tag and its bold tag give the same font.
				If InStr(1, mstrCurrentLineRead, TAG_BIG_HEADER) > 0 Or InStr(1, mstrCurrentLineRead, TAG_BIG_BOLD_FONT) > 0 Then
					mobjPrintFontToUse = mobjBigBoldFont
				ElseIf InStr(1, mstrCurrentLineRead, TAG_MEDIUM_HEADER) > 0 Or InStr(1, mstrCurrentLineRead, TAG_MEDIUM_BOLD_FONT) > 0 Then
					mobjPrintFontToUse = mobjMedBoldFont
				ElseIf InStr(1, mstrCurrentLineRead, TAG_REGULAR_HEADER) > 0 Or InStr(1, mstrCurrentLineRead, TAG_REGULAR_BOLD_FONT) > 0 Then
					mobjPrintFontToUse = mobjRegBoldFont
				ElseIf InStr(1, mstrCurrentLineRead, TAG_BIG_FONT) > 0 Then
					mobjPrintFontToUse = mobjBigFont
				ElseIf InStr(1, mstrCurrentLineRead, TAG_MEDIUM_FONT) > 0 Then
					mobjPrintFontToUse = mobjMedFont
				Else
					mobjPrintFontToUse = mobjRegFont
				End If
				' The font and centring stay set for a carried-over line, since they change only
				' when a new line is read.
				mblnCenterLine = InStr(1, mstrCurrentLineRead, TAG_CENTER_LINE) > 0
				lstrLine = mstrCurrentLineRead
				For Each lstrTag As String In New String() {TAG_CENTER_LINE, TAG_REGULAR_HEADER, TAG_MEDIUM_HEADER, TAG_BIG_HEADER, TAG_REGULAR_FONT, TAG_MEDIUM_FONT, TAG_BIG_FONT, TAG_REGULAR_BOLD_FONT, TAG_MEDIUM_BOLD_FONT, TAG_BIG_BOLD_FONT}
					lstrLine = Replace(lstrLine, lstrTag, "")
				Next
			Else
				lstrLine = mstrPartialLine
				mstrPartialLine = Nothing
			End If
			' A blank line becomes one space so MeasureString returns a line height and the blank
			' line still moves the draw position down.
			If lstrLine = "" Then lstrLine = " "

			' The words that fit the width of the page are found by measuring, cutting a word at a time
			' (a word wider than the page where it overflows); the rest is the next line. Each line is
			' drawn at a point, as Mono's printer clips and wraps text in a layout box short of the box.
			mintCharsFitted = Len(lstrLine)
			Do
				mobjSizeF = e.Graphics.MeasureString(Strings.Left(lstrLine, mintCharsFitted), mobjPrintFontToUse, New PointF(0, 0), mobjStringFormat)
				If mobjSizeF.Width <= e.MarginBounds.Width Or mintCharsFitted = 1 Then Exit Do
				' Example: for "alpha beta gamma" (16 characters) that is too wide, the last space
				' in the first 15 is at 11, so 11 characters "alpha beta " are tried next. With no
				' space, one character is cut per pass, down to at least one.
				lintSpace = InStrRev(Strings.Left(lstrLine, mintCharsFitted - 1), " ")
				If lintSpace > 0 Then mintCharsFitted = lintSpace Else mintCharsFitted = mintCharsFitted - 1
			Loop
			' The whole uncut line moves to the next page and is measured again there. The
			' line-count test lets a page always take at least one line, so a line taller than the
			' page still gets drawn.
			If msngYDrawPosition + mobjSizeF.Height > e.MarginBounds.Bottom And mintCountLinesDrawn > 0 Then
				' The page is full: the line goes to the next one.
				mstrPartialLine = lstrLine
				e.HasMorePages = True
				Exit Sub
			End If
			mobjLayoutRect = New RectangleF(e.MarginBounds.Left, msngYDrawPosition, mobjSizeF.Width, mobjSizeF.Height)
			' Example: with a margin width of 750 and text 350 wide, the line starts 200 to the
			' right of the left margin.
			If mblnCenterLine Then mobjLayoutRect.X = mobjLayoutRect.X + (e.MarginBounds.Width - mobjSizeF.Width) / 2
			e.Graphics.DrawString(Strings.Left(lstrLine, mintCharsFitted), mobjPrintFontToUse, mobjBrush, mobjLayoutRect.Location, mobjStringFormat)
			msngYDrawPosition = msngYDrawPosition + mobjSizeF.Height
			mintCountLinesDrawn = mintCountLinesDrawn + 1
			' A rule line (underscores only) ends at the margin.
			If mintCharsFitted < Len(lstrLine) And Replace(lstrLine, "_", "") <> "" Then
				' The rest starts after the character where the line was cut, so a space kept at
				' the end of the drawn part does not open the next line.
				mstrPartialLine = Mid(lstrLine, mintCharsFitted + 1)
			End If
		Loop
	End Sub

	Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
		mblnPrintingInProgress = False
	End Sub

End Class
