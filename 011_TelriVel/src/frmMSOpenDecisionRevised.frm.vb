' Shows a launch screen that lists the test variants paired with a chosen decision vendor number,
' and starts the one the user picks. Display walks the global test tree table and asks
' IsDecisionTypeTestVendorNum whether each entry's vendor number pairs with the chosen one. That
' check also fills the header's [testname] slot and supplies a radio-button caption. Display fills
' up to three radio buttons in table order, then places the visible ones in alphabetical order of
' caption. Checking a button enables Start Test: btnOK_Click loads that button's tagged test file
' through frmMain, while btnExit_Click releases the global test and returns to frmMsOpenRevised.
' Four Boolean flags stop the CheckedChanged and Layout handlers from acting during setup, hiding
' and closing.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmMSOpenDecisionRevised
	Inherits System.Windows.Forms.Form
	
	'---------------------------------------------------------------------------------------
	' Module    : frmMSOpenDecisionRevised
	' DateTime  : 6/28/04 11:17
	' Purpose   : Form called when user selects a Decision event test to launch
	'---------------------------------------------------------------------------------------
	
	Private Const CLASS_NAME As String = "frmMSOpenDecisionRevised"
	''' <summary>
	''' The header text set in Display must contain this exact token, because Display bolds it and
	''' IsDecisionTypeTestVendorNum searches for it and overwrites it with a title; changing the
	''' token or the header sentence affects both.
	''' </summary>
	Private Const TESTNAME_PLACEHOLDER As String = "[testname]"
	''' <summary>
	''' Number of test radio buttons on the form (optTestToStart1 to 3). Display stops adding tests
	''' once this many are filled, and btnOK_Click scans this many. The placement loop in Display
	''' uses a literal 3, so a fourth button means changing both places and
	''' GetTestSelectedOptionButtonReference.
	''' </summary>
	Private Const MAX_OPT_BUTTON_NDX As Short = 3
	''' <summary>
	''' Shared error helper used by the ErrorHandler blocks of Display and the event handlers,
	''' either to pass errors on to the caller or to show them in a message box.
	''' </summary>
	Private moError As New CError
	''' <summary>
	''' While True, the three CheckedChanged handlers and the Layout handler return at once, so
	''' setting Checked or moving controls from code neither enables Start Test nor resizes the
	''' header.
	''' </summary>
	Private mblnIsInitializingForm As Boolean = True
	''' <summary>
	''' Set in FormClosing and cleared in FormClosed, so Layout events raised while the form is torn
	''' down skip the banner and resize work.
	''' </summary>
	Private mblnIsClosingForm As Boolean
	''' <summary>
	''' Read only by the Layout handler, as a third reason to skip the banner and resize work.
	''' </summary>
	Private mblnIsHidingForm As Boolean
	''' <summary>
	''' Makes the banner image load from goPrivateLabel only on the first Layout pass that gets past
	''' the guard flags.
	''' </summary>
	Private mblnIsBannerLoaded As Boolean
	
	''' <summary>
	''' Builds and shows the screen for pstrDecisionVendorNum. Layout is suspended for the whole
	''' rebuild. Buttons are first filled while invisible at 0,0, and only the sorted second pass
	''' positions them and makes them visible. Errors are passed back to the caller rather than
	''' shown here.
	''' </summary>
	Public Sub Display(ByVal pstrDecisionVendorNum As String)
        On Error GoTo ErrorHandler
		
		Dim vintCount As Short
		Dim vintNumOfOptions As Integer
		Dim vintTestCount As Short
		Dim vintTestNum As Short
		Dim vintTestShown As Short
		Dim vstrDispTestName As String
		Dim vobjOptButton As System.Windows.Forms.RadioButton
		Dim vstrTestNameArray() As String
		Dim vobjLastOptButtonShown As System.Windows.Forms.RadioButton
		
		' prevent the repainting of the form until all the controls are placed and sized according to their new images/text
		Me.SuspendLayout()
		
		' Cleared because IsDecisionTypeTestVendorNum writes the caption only on a match. All
		' three buttons start hidden, so buttons left over from an earlier call stay hidden unless
		' they are filled again.
		vstrDispTestName = ""
		optTestToStart1.Visible = False
		optTestToStart2.Visible = False
		optTestToStart3.Visible = False
		vobjOptButton = Nothing
		vobjLastOptButtonShown = Nothing
		
		' The header text is rebuilt on each call, so the [testname] token exists again for
		' IsDecisionTypeTestVendorNum to replace.
		With rtxtHeader
			' we need to set the font before we reset the text otherwise the inner lines
			' will be in the original font while the remainder will be changed
			'UPGRADE_WARNING: Couldn't resolve default property of object rtxtHeader.Font. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			.Font = VB6.FontChangeName(.Font, "Verdana")
			'UPGRADE_WARNING: Couldn't resolve default property of object rtxtHeader.Font. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			.Font = VB6.FontChangeSize(.Font, CDec("10"))
			.Text = "Select the version of [testname] and then click Start Test."
			' Worked example: "Select the version of " is 22 characters, so InStr returns 23 and
			' SelectionStart becomes 22, the 0-based start of the 10-character token that is then
			' bolded.
			If InStr(1, .Text, TESTNAME_PLACEHOLDER) > 0 Then
				'UPGRADE_WARNING: Couldn't resolve default property of object rtxtHeader.SelectionStart. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				.SelectionStart = InStr(1, .Text, TESTNAME_PLACEHOLDER) - 1
			End If
			'UPGRADE_WARNING: Couldn't resolve default property of object rtxtHeader.SelectionLength. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			.SelectionLength = Len(TESTNAME_PLACEHOLDER)
			'UPGRADE_WARNING: Couldn't resolve default property of object rtxtHeader.SelectionFont. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			.SelectionFont = VB6.FontChangeBold(.SelectionFont, True)
			'UPGRADE_WARNING: Couldn't resolve default property of object rtxtHeader.Text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If InStr(1, .Text, "Start Test") > 0 Then
				'UPGRADE_WARNING: Couldn't resolve default property of object rtxtHeader.SelectionStart. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				.SelectionStart = InStr(1, .Text, "Start Test") - 1
			End If
			'UPGRADE_WARNING: Couldn't resolve default property of object rtxtHeader.SelectionLength. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			.SelectionLength = Len("Start Test")
			'UPGRADE_WARNING: Couldn't resolve default property of object rtxtHeader.SelectionFont. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			.SelectionFont = VB6.FontChangeBold(.SelectionFont, True)
		End With
		
		frmMain.SetCaption("")
		' gvarrTestTreeInfo is read as a two-dimensional table whose second index is the entry.
		' Row 1 holds the entry name, later stored in Tag and used as the file name, and row 2
		' holds its vendor number. Column 0 is never read because the loop starts at 1.
		vintTestCount = UBound(gvarrTestTreeInfo, 2)
		vintTestShown = 0
		vintNumOfOptions = 0
		For vintTestNum = 1 To vintTestCount
			' Names starting with one or two underscores mark category rows and are skipped; only
			' the remaining rows are matched against the vendor number.
			If VB.Left(gvarrTestTreeInfo(1, vintTestNum), 2) = "__" Then
				' category name
			ElseIf VB.Left(gvarrTestTreeInfo(1, vintTestNum), 1) = "_" Then 
				' category name
				' 8/1/02 - changed to _ from * to avoid conflict with Access character for 1 or many characters
			Else
				' moved code to its own function
				If IsDecisionTypeTestVendorNum(pstrDecisionVendorNum, gvarrTestTreeInfo(2, vintTestNum), vstrDispTestName) Then
					' The cap is checked only after a match. With three or fewer matches the whole
					' table is scanned; a fourth match ends the loop and is not listed.
					If vintTestShown = MAX_OPT_BUTTON_NDX Then
						Exit For
					End If
					
					vintTestShown = vintTestShown + 1
					' Buttons are filled in table order: the first match goes to optTestToStart1,
					' the second to 2 and the third to 3. The argument is wrapped in parentheses
					' so the ByRef parameter receives a copy.
					vobjOptButton = GetTestSelectedOptionButtonReference((vintTestShown))
					
					With vobjOptButton
						' The caption comes from IsDecisionTypeTestVendorNum. The Tag keeps the
						' row-1 entry name, which btnOK_Click appends to the Tests folder path.
						.Text = vstrDispTestName
						'UPGRADE_WARNING: Couldn't resolve default property of object gvarrTestTreeInfo(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						.Tag = gvarrTestTreeInfo(1, vintTestNum)
						' this is for gaphic resizing purposes
						.Left = 0
						.Top = 0
						' Kept hidden at 0,0 here; the second pass below decides the order and
						' position on screen.
						.Visible = False
					End With
					vobjLastOptButtonShown = vobjOptButton
					vobjOptButton = Nothing
					
					' The names array is 1-based. ReDim Preserve grows it to vintNumOfOptions + 1
					' slots and leaves slot 0 as Nothing.
					vintNumOfOptions = vintNumOfOptions + 1
					ReDim Preserve vstrTestNameArray(vintNumOfOptions)
					vstrTestNameArray(vintNumOfOptions) = vstrDispTestName
				End If
			End If
		Next vintTestNum
		
		' set the ok button
		btnOK.Enabled = False
		
		' set all the sizes and location of the radio boxes
		vobjOptButton = Nothing
		vobjLastOptButtonShown = Nothing
		
		' Sorting moves the empty slot 0 first, since Nothing sorts before any string, so slots 1
		' to vintNumOfOptions hold the captions in alphabetical order. Example: if button 1 got
		' "(70-315) Visual C# .NET" and button 2 got "(70-305) Visual Basic .NET", button 2 is
		' placed on top.
		Array.Sort(vstrTestNameArray)
		' For each sorted caption, find the button whose Text equals it and stack it under the
		' previously placed one. The on-screen order is alphabetical while the button numbering
		' stays in table order.
		For vintCount = 1 To vintNumOfOptions
			For vintTestNum = 1 To 3
				vobjOptButton = GetTestSelectedOptionButtonReference((vintTestNum))
				If vstrTestNameArray(vintCount) = vobjOptButton.Text Then
					' The first placed button goes 2500 twips right of the header's left edge,
					' about 167 pixels at 96 DPI where one pixel is 15 twips, and 200 twips below
					' the header's bottom.
					If vobjLastOptButtonShown Is Nothing Then
						With vobjOptButton
							.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(CDbl((rtxtHeader.Left))) + 2500)
							.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(CDbl((rtxtHeader.Top))) + VB6.PixelsToTwipsY(CDbl((rtxtHeader.Height))) + 200)
							.Visible = True
						End With
					Else
						With vobjOptButton
							.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(CDbl((rtxtHeader.Left))) + 2500)
							' Each later button keeps the same left edge and sits 500 twips below
							' the top of the button placed before it.
							.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(vobjLastOptButtonShown.Top) + 500)
							.Visible = True
						End With
					End If
					' Remembered so the next button, and afterwards the OK button, are placed
					' relative to it.
					vobjLastOptButtonShown = vobjOptButton
					Exit For
				End If
			Next vintTestNum
		Next vintCount
		' With no test shown, the OK button keeps its current top. Otherwise it goes 1500 twips
		' below the bottom of the last placed button.
		If vobjLastOptButtonShown Is Nothing Then
		Else
			btnOK.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(vobjLastOptButtonShown.Top) + VB6.PixelsToTwipsY(vobjLastOptButtonShown.Height) + 1500)
		End If
		' OK sits 2000 twips right of the header's left edge. Exit shares OK's top and starts 300
		' twips past OK's right edge.
		btnOK.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(CDbl((rtxtHeader.Left))) + 2000)
		btnExit.Top = btnOK.Top
		btnExit.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(btnOK.Left) + VB6.PixelsToTwipsX(btnOK.Width) + 300)
		
		' Puts frmMain's menus into the state named TESTLAUNCH before this form appears.
		frmMain.MenuEnable("TESTLAUNCH")
		'UPGRADE_WARNING: Couldn't resolve default property of object goPrivateLabel.ApplicationName. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Form property frmMSOpenDecisionRevised.Caption has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0EED7A8F-6852-474C-BAD3-0D1D3F7DEEE3"'
		Me.Text = goPrivateLabel.ApplicationName
		' resume the painting of the form
		Me.ResumeLayout()
		With Me
			.WindowState = Windows.Forms.FormWindowState.Maximized
			.Show()
			.BringToFront()
		End With
		
		Exit Sub
		'UPGRADE_WARNING: Label ErrorHandler has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
ErrorHandler: 
		' Errors go back to the caller. The error is cached and restored, then re-raised as it
		' stands when moError(Err) is True, or otherwise raised again tagged with this class and
		' Display.
		With moError
			.CacheErr(Err.Number, Err.Source, Err.Description)
			.RestoreError(Err)
			If moError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, "Display")
			End If
		End With
	End Sub
	
	''' <summary>
	''' Finds the checked test button and loads its test file. Start Test is only enabled after a
	''' check, but the scan still handles the case where nothing is checked by showing a message.
	''' </summary>
	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        On Error GoTo ErrorHandler
		
		Dim vintCount As Short
		Dim vobjOptButton As System.Windows.Forms.RadioButton
		
		vobjOptButton = Nothing
		' loop thru the 3 option boxes on the frame to find the one that is selected
		For vintCount = 1 To MAX_OPT_BUTTON_NDX
			vobjOptButton = GetTestSelectedOptionButtonReference(vintCount)
			If vobjOptButton Is Nothing Then
			Else
				If vobjOptButton.Checked Then
					Exit For
				End If
			End If
			' Cleared at the end of each pass, so after the loop vobjOptButton is non-Nothing only
			' when Exit For fired on a checked button.
			vobjOptButton = Nothing
		Next vintCount
		
		' The test path is the application folder, then Tests, then the Tag set by Display: a Tag
		' of T gives <application folder>\Tests\T.
		If vobjOptButton Is Nothing Then
			MsgBox("A Test must be selected.")
		Else
			'UPGRADE_WARNING: Couldn't resolve default property of object vobjOptButton.Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			frmMain.RetrieveTest(My.Application.Info.DirectoryPath & "\Tests\" & vobjOptButton.Tag, False)
			
			' The form closes only after RetrieveTest returns. If that call raises, the handler
			' shows the error and the form stays open.
			Me.Close()
		End If
		
		Exit Sub
		'UPGRADE_WARNING: Label ErrorHandler has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
ErrorHandler: 
		' As an event handler it shows the error instead of raising it. It uses an application
		' message when moError(Err) is True, or else a detailed message naming this class and
		' handler.
		With moError
			If moError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "btnOK_Click", MsgBoxStyle.Information)
			End If
		End With
	End Sub
	
	''' <summary>
	''' Leaves without starting a test. It releases the resources held by the global goTest if one
	''' exists, clears it, closes this form and shows frmMsOpenRevised.
	''' </summary>
	Private Sub btnExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExit.Click
        On Error GoTo ErrorHandler
		
		If goTest Is Nothing Then
		Else
			goTest.ReleaseResources()
		End If
		' Cleared even when already Nothing, so later screens find no test loaded.
		goTest = Nothing
		
		Me.Close()
		' Nothing on this form is touched after Close, because FormClosed disposes it.
		frmMsOpenRevised.Display()
		
		Exit Sub
		'UPGRADE_WARNING: Label ErrorHandler has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
ErrorHandler: 
		With moError
			If moError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "btnExit_Click", MsgBoxStyle.Information)
			End If
		End With
	End Sub
	
	''' <summary>
	''' Returns True when the selected vendor number and the table entry's vendor number both belong
	''' to the pair tested in the same branch. On a match it also writes that pair's title into the
	''' header's [testname] slot and sets the ByRef caption to the entry's number in parentheses
	''' plus a language label. With no match it returns False and leaves the caption unchanged.
	''' Example: selected 70-306 with entry 70-316 gives True and "(70-316) Visual C# .NET".
	''' Matching is plain string equality, so 70-536-CS and 70-536CS fall into different branches.
	''' </summary>
	Private Function IsDecisionTypeTestVendorNum(ByVal pstrVendorNumSelected As String, ByVal pstrTestVendorNumInArray As String, ByRef pstrCaptionForRadioButton As String) As Boolean
		
		Dim vintPositionOfTestName As Short
		
		If (pstrVendorNumSelected = "70-305" Or pstrVendorNumSelected = "70-315") And (pstrTestVendorNumInArray = "70-305" Or pstrTestVendorNumInArray = "70-315") Then
			' Find searches from character 1 and returns a 0-based index or -1. Within one Display
			' run every match belongs to the same pair, so the first match replaces the token and
			' later calls no longer find it.
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				' Replacing SelectedText swaps the 10-character token for the title in place
				' inside the header.
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "Developing Web Applications"
			End If
			' Accept Decision test types to view
			IsDecisionTypeTestVendorNum = True
			' The caption depends on which member of the pair the table entry is, not on which one
			' the user chose, so both variants are listed whichever was selected.
			If pstrTestVendorNumInArray = "70-305" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual Basic .NET"
			ElseIf pstrTestVendorNumInArray = "70-315" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual C# .NET"
			End If
		ElseIf (pstrVendorNumSelected = "70-306" Or pstrVendorNumSelected = "70-316") And (pstrTestVendorNumInArray = "70-306" Or pstrTestVendorNumInArray = "70-316") Then 
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "Developing Windows-based Applications"
			End If
			' Accept Decision test types to view
			IsDecisionTypeTestVendorNum = True
			If pstrTestVendorNumInArray = "70-306" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual Basic .NET"
			ElseIf pstrTestVendorNumInArray = "70-316" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual C# .NET"
			End If
		ElseIf (pstrVendorNumSelected = "70-310" Or pstrVendorNumSelected = "70-320") And (pstrTestVendorNumInArray = "70-310" Or pstrTestVendorNumInArray = "70-320") Then 
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "Developing XML Web Services"
			End If
			' Accept Decision test types to view
			IsDecisionTypeTestVendorNum = True
			If pstrTestVendorNumInArray = "70-310" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual Basic .NET"
			ElseIf pstrTestVendorNumInArray = "70-320" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual C# .NET"
			End If
		ElseIf (pstrVendorNumSelected = "70-330" Or pstrVendorNumSelected = "70-340") And (pstrTestVendorNumInArray = "70-330" Or pstrTestVendorNumInArray = "70-340") Then 
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "Implementing Security for Applications"
			End If
			' Accept Decision test types to view
			IsDecisionTypeTestVendorNum = True
			If pstrTestVendorNumInArray = "70-330" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Microsoft Visual Basic .NET"
			ElseIf pstrTestVendorNumInArray = "70-340" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Microsoft Visual C# .NET"
			End If
			' .NET 2005 Updates
		ElseIf (pstrVendorNumSelected = "70-505CS" Or pstrVendorNumSelected = "70-505VB") And (pstrTestVendorNumInArray = "70-505CS" Or pstrTestVendorNumInArray = "70-505VB") Then 
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "TS: Microsoft .NET Framework 3.5, Windows Forms Application Development"
			End If
			' Accept Decision test types to view
			IsDecisionTypeTestVendorNum = True
			If pstrTestVendorNumInArray = "70-505CS" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual C#"
			ElseIf pstrTestVendorNumInArray = "70-505VB" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual Basic"
			End If
		ElseIf (pstrVendorNumSelected = "70-526CS" Or pstrVendorNumSelected = "70-526VB") And (pstrTestVendorNumInArray = "70-526CS" Or pstrTestVendorNumInArray = "70-526VB") Then 
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "Microsoft .NET Framework 2.0 - Windows-based Client Development"
			End If
			IsDecisionTypeTestVendorNum = True
			If pstrTestVendorNumInArray = "70-526CS" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual C# 2005"
			ElseIf pstrTestVendorNumInArray = "70-526VB" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual Basic 2005"
			End If
		ElseIf (pstrVendorNumSelected = "70-528CS" Or pstrVendorNumSelected = "70-528VB") And (pstrTestVendorNumInArray = "70-528CS" Or pstrTestVendorNumInArray = "70-528VB") Then 
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "Microsoft .NET Framework 2.0 - Web-based Client Development"
			End If
			IsDecisionTypeTestVendorNum = True
			If pstrTestVendorNumInArray = "70-528CS" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual C# 2005"
			ElseIf pstrTestVendorNumInArray = "70-528VB" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual Basic 2005"
			End If
		ElseIf (pstrVendorNumSelected = "70-529CS" Or pstrVendorNumSelected = "70-529VB") And (pstrTestVendorNumInArray = "70-529CS" Or pstrTestVendorNumInArray = "70-529VB") Then 
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "Microsoft .NET Framework 2.0 - Distributed Application Development"
			End If
			IsDecisionTypeTestVendorNum = True
			If pstrTestVendorNumInArray = "70-529CS" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual C# 2005"
			ElseIf pstrTestVendorNumInArray = "70-529VB" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual Basic 2005"
			End If
		ElseIf (pstrVendorNumSelected = "70-536-CS" Or pstrVendorNumSelected = "70-536-VB") And (pstrTestVendorNumInArray = "70-536-CS" Or pstrTestVendorNumInArray = "70-536-VB") Then 
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "TS: Microsoft .NET Framework - Application Development Foundation, Second Edition"
			End If
			IsDecisionTypeTestVendorNum = True
			If pstrTestVendorNumInArray = "70-536-CS" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual C# 2008"
			ElseIf pstrTestVendorNumInArray = "70-536-VB" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual Basic 2008"
			End If
		ElseIf (pstrVendorNumSelected = "70-536CS" Or pstrVendorNumSelected = "70-536VB") And (pstrTestVendorNumInArray = "70-536CS" Or pstrTestVendorNumInArray = "70-536VB") Then 
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "Microsoft .NET Framework 2.0 - Application Development Foundation"
			End If
			IsDecisionTypeTestVendorNum = True
			If pstrTestVendorNumInArray = "70-536CS" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual C# 2005"
			ElseIf pstrTestVendorNumInArray = "70-536VB" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual Basic 2005"
			End If
		ElseIf (pstrVendorNumSelected = "70-547CS" Or pstrVendorNumSelected = "70-547VB") And (pstrTestVendorNumInArray = "70-547CS" Or pstrTestVendorNumInArray = "70-547VB") Then 
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "Designing and Developing Web-Based Applications Using the Microsoft .NET Framework"
			End If
			IsDecisionTypeTestVendorNum = True
			If pstrTestVendorNumInArray = "70-547CS" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual C# 2005"
			ElseIf pstrTestVendorNumInArray = "70-547VB" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual Basic 2005"
			End If
		ElseIf (pstrVendorNumSelected = "70-548CS" Or pstrVendorNumSelected = "70-548VB") And (pstrTestVendorNumInArray = "70-548CS" Or pstrTestVendorNumInArray = "70-548VB") Then 
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "Designing and Developing Windows-Based Applications Using the Microsoft .NET Framework"
			End If
			IsDecisionTypeTestVendorNum = True
			If pstrTestVendorNumInArray = "70-548CS" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual C# 2005"
			ElseIf pstrTestVendorNumInArray = "70-548VB" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual Basic 2005"
			End If
		ElseIf (pstrVendorNumSelected = "70-549CS" Or pstrVendorNumSelected = "70-549VB") And (pstrTestVendorNumInArray = "70-549CS" Or pstrTestVendorNumInArray = "70-549VB") Then 
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "Designing and Developing Enterprise Applications by Using the Microsoft .NET Framework"
			End If
			IsDecisionTypeTestVendorNum = True
			If pstrTestVendorNumInArray = "70-549CS" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual C# 2005"
			ElseIf pstrTestVendorNumInArray = "70-549VB" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual Basic 2005"
			End If
		ElseIf (pstrVendorNumSelected = "70-551CS" Or pstrVendorNumSelected = "70-551VB") And (pstrTestVendorNumInArray = "70-551CS" Or pstrTestVendorNumInArray = "70-551VB") Then 
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "MCAD Skills to MCPD Web Developer by Using the Microsoft .NET Framework"
			End If
			IsDecisionTypeTestVendorNum = True
			If pstrTestVendorNumInArray = "70-551CS" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual C# 2005"
			ElseIf pstrTestVendorNumInArray = "70-551VB" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual Basic 2005"
			End If
		ElseIf (pstrVendorNumSelected = "70-553CS" Or pstrVendorNumSelected = "70-553VB") And (pstrTestVendorNumInArray = "70-553CS" Or pstrTestVendorNumInArray = "70-553VB") Then 
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "MCSD Microsoft .NET Skills to MCPD Enterprise Application " & _
					"Developer by Using the Microsoft .NET Framework: Part 1"
			End If
			IsDecisionTypeTestVendorNum = True
			If pstrTestVendorNumInArray = "70-553CS" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual C# 2005"
			ElseIf pstrTestVendorNumInArray = "70-553VB" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual Basic 2005"
			End If
			' End .NET 2005 Updates
		ElseIf (pstrVendorNumSelected = "70-561-CS" Or pstrVendorNumSelected = "70-561-VB") And (pstrTestVendorNumInArray = "70-561-CS" Or pstrTestVendorNumInArray = "70-561-VB") Then 
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "Microsoft .NET Framework 3.5, ADO.NET Application Development"
			End If
			IsDecisionTypeTestVendorNum = True
			If pstrTestVendorNumInArray = "70-561-CS" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual C#"
			ElseIf pstrTestVendorNumInArray = "70-561-VB" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual Basic"
			End If
		ElseIf (pstrVendorNumSelected = "70-562-CS" Or pstrVendorNumSelected = "70-562-VB") And (pstrTestVendorNumInArray = "70-562-CS" Or pstrTestVendorNumInArray = "70-562-VB") Then 
			vintPositionOfTestName = rtxtHeader.Find(TESTNAME_PLACEHOLDER, 1, RichTextBoxFinds.NoHighlight)
			If vintPositionOfTestName > 0 Then
				rtxtHeader.SelectionStart = vintPositionOfTestName
				rtxtHeader.SelectionLength = Len(TESTNAME_PLACEHOLDER)
				rtxtHeader.SelectedText = "Microsoft .NET Framework 3.5 - ASP.NET Application Development"
			End If
			IsDecisionTypeTestVendorNum = True
			If pstrTestVendorNumInArray = "70-562-CS" Then
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual C#"
			ElseIf pstrTestVendorNumInArray = "70-562-VB" Then 
				pstrCaptionForRadioButton = "(" & pstrTestVendorNumInArray & ") Visual Basic"
			End If
		End If
		
	End Function
	
	''' <summary>
	''' Clears the closing flag set in FormClosing and disposes the form after it has closed.
	''' </summary>
	Private Sub frmMSOpenDecisionRevised_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		mblnIsClosingForm = False
		Me.Dispose()
	End Sub
	
	''' <summary>
	''' Set before the controls are torn down, so Layout events raised during closing return early.
	''' </summary>
	Private Sub frmMSOpenDecisionRevised_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		mblnIsClosingForm = True
	End Sub
	
	''' <summary>
	''' Skipped while initializing, closing or hiding. Otherwise it loads the banner once and
	''' stretches the header to the client width, leaving a 900-twip right margin. Example: a
	''' 1024-pixel client width is 15360 twips; with the header's left edge at 10 pixels (150
	''' twips), the width becomes 15360 - 150 - 900 = 14310 twips, about 954 pixels.
	''' </summary>
	Private Sub frmMSOpenDecisionRevised_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
		
		If mblnIsInitializingForm Or mblnIsClosingForm Or mblnIsHidingForm Then
			Exit Sub
		End If
		
		If Not mblnIsBannerLoaded Then
			With picPrivateLabel
				.Image = goPrivateLabel.LargeLogo
			End With
			mblnIsBannerLoaded = True
		End If
		' new width of the form is already reset when this code logic runs therefore
		' compare against the user controls to determine if resizing is allowed
		If (VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(CDbl((rtxtHeader.Left))) - 900) > 0 Then
			rtxtHeader.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(CDbl((Me.ClientRectangle.Width))) - VB6.PixelsToTwipsX(CDbl((rtxtHeader.Left))) - 900)
		End If
	End Sub
	
	''' <summary>
	''' Clicking the banner runs frmMain's help-about action. Errors are shown here rather than
	''' raised.
	''' </summary>
	Private Sub picPrivateLabel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picPrivateLabel.Click
        On Error GoTo ErrorHandler
		
		frmMain.DoHelpAboutAction()
		
		Exit Sub
		'UPGRADE_WARNING: Label ErrorHandler has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
ErrorHandler: 
		With moError
			If moError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "picPrivateLabel_Click", MsgBoxStyle.Information)
			End If
		End With
	End Sub
	
	''' <summary>
	''' Ignored while initializing. Radio grouping raises CheckedChanged on the button losing its
	''' check as well, so only the button becoming checked acts. eventSender.Checked is late-bound,
	''' which Option Strict Off allows.
	''' </summary>
	Private Sub optTestToStart1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTestToStart1.CheckedChanged
		If mblnIsInitializingForm Then
			Exit Sub
		End If
		
		If eventSender.Checked Then
			DoTestSelectedOptionClickedAction(optTestToStart1)
		End If
	End Sub
	
	''' <summary>
	''' Same handling as for the first button, applied to optTestToStart2.
	''' </summary>
	Private Sub optTestToStart2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTestToStart2.CheckedChanged
		If mblnIsInitializingForm Then
			Exit Sub
		End If
		
		If eventSender.Checked Then
			DoTestSelectedOptionClickedAction(optTestToStart2)
		End If
	End Sub
	
	''' <summary>
	''' Same handling as for the first button, applied to optTestToStart3.
	''' </summary>
	Private Sub optTestToStart3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTestToStart3.CheckedChanged
		If mblnIsInitializingForm Then
			Exit Sub
		End If
		
		If eventSender.Checked Then
			DoTestSelectedOptionClickedAction(optTestToStart3)
		End If
	End Sub
	
	''' <summary>
	''' Enables Start Test when the passed button is checked and disables it otherwise. All three
	''' callers pass only a button that is already checked.
	''' </summary>
	Private Sub DoTestSelectedOptionClickedAction(ByRef pobjOptButton As System.Windows.Forms.RadioButton)
        On Error GoTo ErrorHandler
		
		If pobjOptButton.Checked = True Then
			btnOK.Enabled = True
		Else
			btnOK.Enabled = False
		End If
		
		Exit Sub
		'UPGRADE_WARNING: Label ErrorHandler has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
ErrorHandler: 
		With moError
			If moError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "DoTestSelectedOptionClickedAction", MsgBoxStyle.Information)
			End If
		End With
	End Sub
	
	''' <summary>
	''' Maps 1, 2 and 3 to optTestToStart1 to 3 and any other number to Nothing; btnOK_Click treats
	''' Nothing as "no button". On an error it resumes at LeaveFast and returns whatever was
	''' assigned so far, which is Nothing if the error came before any assignment.
	''' </summary>
	Private Function GetTestSelectedOptionButtonReference(ByRef pintWhichOptionButton As Short) As System.Windows.Forms.RadioButton
		On Error GoTo ErrorHandler
		
		GetTestSelectedOptionButtonReference = Nothing
		
		If pintWhichOptionButton = 1 Then
			GetTestSelectedOptionButtonReference = optTestToStart1
		ElseIf pintWhichOptionButton = 2 Then 
			GetTestSelectedOptionButtonReference = optTestToStart2
		ElseIf pintWhichOptionButton = 3 Then 
			GetTestSelectedOptionButtonReference = optTestToStart3
		Else
			' do nothing
		End If
		
		Exit Function
		'UPGRADE_WARNING: Label ErrorHandler has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
ErrorHandler: 
		Resume LeaveFast
LeaveFast: 
	End Function
End Class
