' Shows one case study inside the main MDI window. On Load it reads the case study ID from the
' question form, and BuildTabs fetches that case study from goTest, fills the description box and
' creates one tab per scenario plus a final combined tab. Clicking a scenario tab looks that
' scenario up by its caption and lays out up to ten radio buttons, one per subscenario, each with
' the subscenario key in its Tag; checking a button shows that subscenario's description in the
' rich text box. Clicking the last tab instead writes every scenario and subscenario into the box,
' then formats the text in a second pass. The layout handler and ResizeRichTextbox size everything
' in twips from the form and tab strip, using shared fields that record how many buttons and rows
' the last layout produced.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmCaseStudy
	Inherits System.Windows.Forms.Form
	
	Private Const CLASS_NAME As String = "frmCaseStudy"
	
	''' <summary>
	''' Caption and key of the combined tab, which is added after all scenario tabs; its trailing
	''' spaces are part of the key.
	''' </summary>
	Private Const ALL_TAB_CAPTION As String = "All  "
    ''' <summary>
    ''' Number of radio buttons on the form: SetupSubScenarioOptions shows at most this many
    ''' subscenarios, and HideAllOptionButtons resets buttons 1 through this value.
    ''' </summary>
    Private Const MAX_OPT_BUTTON_NDX As Short = 10
	
	Private moError As New CError
	
	''' <summary>
	''' Scenarios of the current case study, set by BuildTabs and walked by CreateCombinedData.
	''' </summary>
	Private mobjScenarios As VeldaNix.CScenarios
	''' <summary>
	''' Scenario of the selected scenario tab. DoSubscenarioCtrlOptionClickedAction looks
	''' subscenarios up in it, so a scenario tab must have been clicked before any button can act.
	''' </summary>
	Private mobjScenario As VeldaNix.CScenario
	
	''' <summary>
	''' Stays True until InitializeComponent returns, so layout and CheckedChanged events raised
	''' while the controls are built are ignored.
	''' </summary>
	Private mblnIsInitializingForm As Boolean = True
	''' <summary>
	''' True from FormClosing onward, so layout events during closing skip resizing; FormClosed
	''' resets it.
	''' </summary>
	Private mblnIsClosingForm As Boolean
	Private mblnIsHidingForm As Boolean
	''' <summary>
	''' True only while Load runs BuildTabs; during that time the tab click handler uses tab 1
	''' instead of reading SelectedItem.
	''' </summary>
	Private mblnIsFirstTimeShowingForm As Boolean
	
	''' <summary>
	''' 1-based index of the selected tab. mintLastTab holds the index of the combined tab, which is
	''' the scenario count plus one, and is left unchanged when the case study has no scenarios.
	''' </summary>
	Private mintTopTab As Short
	Private mintLastTab As Short
	Private mstrCaseStudyID As String
	''' <summary>
	''' Index of the last button laid out for the current scenario tab (0 for the combined tab or
	''' for no subscenarios), and the number of button rows; ResizeRichTextbox places and sizes the
	''' text box from both.
	''' </summary>
	Private mintNdxOfLastSubscenarioCtrl As Short
	Private mintNumOfSubscenarioCtrlRows As Short
	
	Private mblnIsPrinting As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
        mblnIsInitializingForm = False
        ' Makes this form an MDI child of the main form's default instance and shows that main
        ' form, so creating this form also brings up the main window.
        Me.MdiParent = My.Forms.frmMain
        My.Forms.frmMain.Show()
        mintTopTab = 1
    End Sub

    ''' <summary>
    ''' Can be set from outside, but the tab click handler overwrites it with the selected index on
    ''' every click.
    ''' </summary>
    Public Property TopTab() As Short
        Get
            Return mintTopTab
        End Get
        Set(ByVal Value As Short)
            mintTopTab = Value
        End Set
    End Property

    Public ReadOnly Property LastTab() As Short
        Get
            Return mintLastTab
        End Get
    End Property

    Public ReadOnly Property CaseStudyID() As String
        Get
            Return mstrCaseStudyID
        End Get
    End Property
    ''' <summary>
    ''' Rebuilds the tab strip from the case study named by mstrCaseStudyID: one tab per scenario,
    ''' keyed and captioned by the scenario caption, then the combined tab. With three scenarios the
    ''' tabs are 1 to 3 and the combined tab is 4, which becomes mintLastTab.
    ''' </summary>
    Private Sub BuildTabs()
        On Error GoTo ProcErr

        Dim lintCtr As Short
        Dim lobjCaseStudy As VeldaNix.CCaseStudy
        Dim lobjScenario As VeldaNix.CScenario
        With tabstripCaseStudy
            lobjCaseStudy = goTest.CaseStudys.Item(mstrCaseStudyID, "")
            Me.Text = "Case Study: " & CStr(lobjCaseStudy.CaseStudyID)
            Me.txtCaseDescription.Text = lobjCaseStudy.Description
            mobjScenarios = lobjCaseStudy.Scenarios
            .Tabs.Clear() 'Remove all tabs in case we're recreating the form
            lintCtr = 0

            ' Scenario captions serve as tab keys, and the click handler later looks the scenario
            ' up again by the tab caption.
            For Each lobjScenario In mobjScenarios
                lintCtr = lintCtr + 1
                .Tabs.Add(, lobjScenario.Caption, lobjScenario.Caption)
            Next

            'Add the Combined tab if there is at least 1 scenario
            If lintCtr >= 1 Then
                lintCtr = lintCtr + 1
                .Tabs.Add(, ALL_TAB_CAPTION, ALL_TAB_CAPTION)
                mintLastTab = lintCtr
            End If

            .Visible = True

        End With

        'disable the exhibits button if the count is 0
        If lobjCaseStudy.Exhibits.Count > 0 Then
            btnExhibits.Enabled = True
        Else
            btnExhibits.Enabled = False
        End If
        If goTest.TestingMode = VeldaNix.Cenumerators.TestingModeEnum.tstStudy Then
        End If

        lobjCaseStudy = Nothing
        lobjScenario = Nothing


        'Select the first tab
        tabstripCaseStudy.Tabs.Item(1).Selected = True
        Exit Sub

' Every handler in this form follows this pattern. An error that moError classes as an application
' error is shown by its number and description; any other error is shown with the class and
' procedure name. The rest of the procedure is then skipped.
ProcErr:
        With moError : If .IsApplicationError(VB.Err) Then : .DisplayApplicationMessage(VB.Err.Number, 1, 0, VB.Err.Description)
        Else : .DisplayErrMessage(VB.Err, CLASS_NAME, "BuildTabs", MsgBoxStyle.Information)
        End If : End With

    End Sub


    Private Sub frmCaseStudy_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        On Error GoTo ProcErr

        ' Resets the flag set in FormClosing and drops the scenario references before the form is
        ' disposed.
        mblnIsClosingForm = False
        mobjScenario = Nothing
        mobjScenarios = Nothing
        Me.Dispose()

        Exit Sub

ProcErr:
        With moError : If .IsApplicationError(VB.Err) Then : .DisplayApplicationMessage(VB.Err.Number, 1, 0, VB.Err.Description)
            Else : .DisplayErrMessage(VB.Err, CLASS_NAME, "frmCaseStudy_FormClosed", MsgBoxStyle.Information)
            End If : End With
    End Sub

    Private Sub frmCaseStudy_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.mblnIsClosingForm = True
    End Sub
	
	''' <summary>
	''' Keeps the tab strip, description box and navigation frame 500 twips narrower than the form,
	''' puts the frame 1440 twips above the form's bottom edge, and gives the tab strip the height
	''' left over. For a form 6000 twips high with a 1000-twip description and an 800-twip frame,
	''' the tab strip becomes 6000 - 1000 - 1000 - 800 = 3200. Each size is set only when positive,
	''' so a very small form keeps the previous sizes.
	''' </summary>
	Private Sub frmCaseStudy_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
		On Error GoTo ProcErr
		
        If mblnIsInitializingForm Or mblnIsClosingForm Or mblnIsHidingForm Then Exit Sub
		
		With Me
            If PixelsToTwipsX(.Width) - 500 > 0 Then
                tabstripCaseStudy.Width = TwipsToPixelsX(PixelsToTwipsX(.Width) - 500)
                txtCaseDescription.Width = TwipsToPixelsX(PixelsToTwipsX(.Width) - 500)
                fraCaseNav.Width = TwipsToPixelsX(PixelsToTwipsX(.Width) - 500)
            End If
            If PixelsToTwipsY(.Height) - 1440 > 0 Then fraCaseNav.Top = TwipsToPixelsY(PixelsToTwipsY(.Height) - 1440)
            If PixelsToTwipsY(.Height) - 1000 - PixelsToTwipsY(txtCaseDescription.Height) - PixelsToTwipsY(fraCaseNav.Height) > 0 Then
                tabstripCaseStudy.Height = TwipsToPixelsY(PixelsToTwipsY(.Height) - 1000 - PixelsToTwipsY(txtCaseDescription.Height) - PixelsToTwipsY(fraCaseNav.Height))
            End If
            ' The rich text box is sized from the tab strip, so it has to be placed after the tab
            ' strip gets its new size.
            ResizeRichTextbox()
        End With
        Exit Sub
		
ProcErr: 
		With moError: If .IsApplicationError(VB.Err) Then .DisplayApplicationMessage(VB.Err.Number, 1, 0, VB.Err.Description) Else .DisplayErrMessage(VB.Err, CLASS_NAME, "frmCaseStudy_Layout", MsgBoxStyle.Information)
        End With
	End Sub
	
    ''' <summary>
    ''' Precondition: the question form's CaseStudyID must already name a case study in
    ''' goTest.CaseStudys, because BuildTabs looks it up there.
    ''' </summary>
    Private Sub frmCaseStudy_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ProcErr

        mblnIsFirstTimeShowingForm = True

        mstrCaseStudyID = My.Forms.frmQuestionRevised.CaseStudyID

        BuildTabs()

        mblnIsFirstTimeShowingForm = False

        Exit Sub

ProcErr:
        With moError : If .IsApplicationError(VB.Err) Then : .DisplayApplicationMessage(VB.Err.Number, 1, 0, VB.Err.Description)
            Else : .DisplayErrMessage(VB.Err, CLASS_NAME, "frmCaseStudy_Load", MsgBoxStyle.Information)
            End If : End With
    End Sub
    Private Sub btnQuestion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnQuestion.Click
        On Error GoTo ProcErr

        ' Brings the question form forward and leaves this form open.
        My.Forms.frmQuestionRevised.Activate()

        Exit Sub

ProcErr:
        With moError : If .IsApplicationError(VB.Err) Then : .DisplayApplicationMessage(VB.Err.Number, 1, 0, VB.Err.Description)
            Else : .DisplayErrMessage(VB.Err, CLASS_NAME, "btnQuestion_Click", MsgBoxStyle.Information)
            End If : End With
    End Sub
	
	Private Sub btnExhibits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExhibits.Click
		On Error GoTo ProcErr
        ' Show comes before Activate so the exhibit form is loaded and visible before it gets
        ' focus.
        My.Forms.frmExhibitRevised.Show()
        My.Forms.frmExhibitRevised.Activate()
		
		Exit Sub
		
ProcErr: 
		With moError: If .IsApplicationError(VB.Err) Then .DisplayApplicationMessage(VB.Err.Number, 1, 0, VB.Err.Description) Else .DisplayErrMessage(VB.Err, CLASS_NAME, "btnExhibits_Click", MsgBoxStyle.Information)
        End With
	End Sub
	
	Private Sub btnPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrint.Click
		On Error GoTo ProcErr
		
		Exit Sub
		
ProcErr: 
		With moError: If .IsApplicationError(VB.Err) Then .DisplayApplicationMessage(VB.Err.Number, 1, 0, VB.Err.Description) Else .DisplayErrMessage(VB.Err, CLASS_NAME, "btnPrint_Click", MsgBoxStyle.Information)
        End With
	End Sub
	
	''' <summary>
	''' Empties and hides the rich text box, then fills it for the selected tab. The combined tab
	''' gets all scenarios through CreateCombinedData; any other tab gets its scenario's buttons
	''' through SetupSubScenarioOptions. The box becomes visible again only when text is put into
	''' it.
	''' </summary>
	Private Sub tabstripCaseStudy_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tabstripCaseStudy.ClickEvent
		On Error GoTo ProcErr
		
		Dim lstrTabCaption As String
        With rtxtText1
            .Text = ""
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
        ' Clears bold, italic, strikeout and underline on the empty selection, removing formatting
        ' left over from an earlier CreateCombinedData.
        Call RemoveAllFormatting(rtxtText1)
        rtxtText1.Visible = False
        rtxtText1.BringToFront()
        With tabstripCaseStudy

            If mblnIsFirstTimeShowingForm = True Then
                mintTopTab = 1
            Else
                mintTopTab = .SelectedItem.Index
            End If

            ' The combined tab is always the last tab, so comparing the index with mintLastTab
            ' separates it from the scenario tabs.
            If mintTopTab = mintLastTab Then
                Call CreateCombinedData()

            Else
                lstrTabCaption = .Tabs(mintTopTab).Caption
                ' The tab caption is also the scenario's key in mobjScenarios, as BuildTabs set it
                ' up.
                mobjScenario = mobjScenarios(lstrTabCaption, "")
                Call SetupSubScenarioOptions()

            End If

            Call ResizeRichTextbox()
        End With

        Exit Sub

ProcErr:
        With moError : If .IsApplicationError(VB.Err) Then : .DisplayApplicationMessage(VB.Err.Number, 1, 0, VB.Err.Description)
            Else : .DisplayErrMessage(VB.Err, CLASS_NAME, "tabstripCaseStudy_Click", MsgBoxStyle.Information)
            End If : End With

    End Sub

	''' <summary>
	''' All ten button handlers work the same way. They ignore events during InitializeComponent and
	''' act only when their button becomes checked, so the event raised when the previous button
	''' unchecks, or when HideAllOptionButtons clears Checked, does nothing.
	''' </summary>
	Private Sub optSubscenarioCtrl1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSubscenarioCtrl1.CheckedChanged
        If mblnIsInitializingForm = True Then Exit Sub
		
        If eventSender.Checked Then
			Call DoSubscenarioCtrlOptionClickedAction(optSubscenarioCtrl1)
		End If
	End Sub

	Private Sub optSubscenarioCtrl2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSubscenarioCtrl2.CheckedChanged
        If mblnIsInitializingForm = True Then Exit Sub
		
        If eventSender.Checked Then
			Call DoSubscenarioCtrlOptionClickedAction(optSubscenarioCtrl2)
		End If
	End Sub

	Private Sub optSubscenarioCtrl3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSubscenarioCtrl3.CheckedChanged
        If mblnIsInitializingForm = True Then Exit Sub
		
        If eventSender.Checked Then
			Call DoSubscenarioCtrlOptionClickedAction(optSubscenarioCtrl3)
		End If
	End Sub

	Private Sub optSubscenarioCtrl4_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSubscenarioCtrl4.CheckedChanged
        If mblnIsInitializingForm = True Then Exit Sub
		
        If eventSender.Checked Then
			Call DoSubscenarioCtrlOptionClickedAction(optSubscenarioCtrl4)
		End If
	End Sub

	Private Sub optSubscenarioCtrl5_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSubscenarioCtrl5.CheckedChanged
        If mblnIsInitializingForm = True Then Exit Sub
		
        If eventSender.Checked Then
			Call DoSubscenarioCtrlOptionClickedAction(optSubscenarioCtrl5)
		End If
	End Sub

	Private Sub optSubscenarioCtrl6_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSubscenarioCtrl6.CheckedChanged
        If mblnIsInitializingForm = True Then Exit Sub
		
        If eventSender.Checked Then
			Call DoSubscenarioCtrlOptionClickedAction(optSubscenarioCtrl6)
		End If
	End Sub

	Private Sub optSubscenarioCtrl7_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSubscenarioCtrl7.CheckedChanged
        If mblnIsInitializingForm = True Then Exit Sub
		
        If eventSender.Checked Then
			Call DoSubscenarioCtrlOptionClickedAction(optSubscenarioCtrl7)
		End If
	End Sub

	Private Sub optSubscenarioCtrl8_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSubscenarioCtrl8.CheckedChanged
        If mblnIsInitializingForm = True Then Exit Sub
		
        If eventSender.Checked Then
			Call DoSubscenarioCtrlOptionClickedAction(optSubscenarioCtrl8)
		End If
	End Sub

	Private Sub optSubscenarioCtrl9_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSubscenarioCtrl9.CheckedChanged
        If mblnIsInitializingForm = True Then Exit Sub
		
        If eventSender.Checked Then
			Call DoSubscenarioCtrlOptionClickedAction(optSubscenarioCtrl9)
		End If
	End Sub

	Private Sub optSubscenarioCtrl10_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSubscenarioCtrl10.CheckedChanged
        If mblnIsInitializingForm = True Then Exit Sub
		
        If eventSender.Checked Then
			Call DoSubscenarioCtrlOptionClickedAction(optSubscenarioCtrl10)
		End If
	End Sub
	
	''' <summary>
	''' Looks up the subscenario whose key SetupSubScenarioOptions stored in the button's Tag,
	''' searching the current tab's scenario. It then puts that subscenario's description into the
	''' box as plain text and makes the box visible.
	''' </summary>
	Private Sub DoSubscenarioCtrlOptionClickedAction(ByRef pobjOptionButton As System.Windows.Forms.RadioButton)
		On Error GoTo ProcErr
		
		Dim lstrSubScenKey As String
		Dim lobjSubScenario As VeldaNix.CSubScenario
		
		lstrSubScenKey = pobjOptionButton.Tag
		lobjSubScenario = mobjScenario.SubScenarios(lstrSubScenKey, True)
		With lobjSubScenario
			rtxtText1.Text = .Description
			rtxtText1.Visible = True
		End With
		lobjSubScenario = Nothing
		
		Exit Sub
		
ProcErr: 
		With moError: If .IsApplicationError(VB.Err) Then .DisplayApplicationMessage(VB.Err.Number, 1, 0, VB.Err.Description) Else .DisplayErrMessage(VB.Err, CLASS_NAME, "DoSubscenarioCtrlOptionClickedAction", MsgBoxStyle.Information)
        End With
	End Sub
	
	''' <summary>
	''' Lays out one radio button per subscenario of mobjScenario, at most MAX_OPT_BUTTON_NDX of
	''' them. The buttons flow left to right from near the top of the tab strip and wrap to a new
	''' row when the next one does not fit. Every button gets the same width, taken from the longest
	''' caption. The last button index and the row count are saved for ResizeRichTextbox, and then
	''' the button of the subscenario marked Selected is checked.
	''' </summary>
	Private Sub SetupSubScenarioOptions()
		On Error GoTo ProcErr
		
		Dim lintCtr As Short
		Dim lintXPos As Short
		Dim lintYPos As Short
		Dim lintPrevWid As Short
		Dim lintPrevHgt As Short
		Dim lobjSubScenario As VeldaNix.CSubScenario
		Dim lstrCaption As String
		Dim lstrSubScenKey As String
		Dim llngMaxPos As Short
		Dim llngSaveXPos As Short
		Dim lobjSelectedOptionButton As System.Windows.Forms.RadioButton
		Dim lintNdxOfSelectedOptionButton As Short
		Dim lobjOptionButtonToDisplay As System.Windows.Forms.RadioButton
		Dim lintRoomLeftOnRow As Integer
		
		mintNdxOfLastSubscenarioCtrl = 0
		mintNumOfSubscenarioCtrlRows = 1
		lobjSubScenario = Nothing
		lobjOptionButtonToDisplay = Nothing
		lobjSelectedOptionButton = Nothing
		Call HideAllOptionButtons()

        ' Each row starts 240 twips right of the tab strip's left edge, and llngMaxPos keeps that
        ' start for wrapping. The first row sits 600 twips below the tab strip's top.
        llngSaveXPos = PixelsToTwipsX(tabstripCaseStudy.Left) + 240
        llngMaxPos = llngSaveXPos
        lintYPos = PixelsToTwipsY(tabstripCaseStudy.Top) + 600

		lintPrevWid = 0
		lintPrevHgt = 0
		
		With lblUsedForSizing
			' Sets the label to a run of P characters two longer than the longest caption; the
			' label's width plus 300 twips then becomes the width of every button.
			.Text = VB.Replace(Space(mobjScenario.SubScenarios.GetLenOfMaxCaption(False, "VB") + 2), " ", "P")
			lintXPos = PixelsToTwipsX(.Width) + 300
		End With
		
		lintCtr = 0
		For Each lobjSubScenario In mobjScenario.SubScenarios
			' Subscenarios after the tenth get no button.
			If lintCtr = MAX_OPT_BUTTON_NDX Then
				Exit For
			End If
			lintCtr = lintCtr + 1
			lobjOptionButtonToDisplay = GetSubscenarioCtrlOptionButtonReference(lintCtr)
			With lobjOptionButtonToDisplay
				.Width = TwipsToPixelsX(lintXPos)
				lstrCaption = lobjSubScenario.Caption
				lstrSubScenKey = lobjSubScenario.Key
				If lobjSubScenario.Selected = True Then
					lintNdxOfSelectedOptionButton = lintCtr
					lobjSelectedOptionButton = lobjOptionButtonToDisplay
				End If
                .Text = lstrCaption
				.Tag = lstrSubScenKey
                ' The horizontal room left on the current row, in twips. For example, a 9000-twip tab
                ' strip less 500, with x at 500 and a previous button of 2000, leaves 6000. When the
                ' room is less than this button's width, the button wraps to a new row.
                lintRoomLeftOnRow = PixelsToTwipsX(tabstripCaseStudy.Width) - 500 - (llngSaveXPos + lintPrevWid)
				' Worked case with a tab strip 9000 twips wide at left 0 and buttons 3000 twips
				' wide. The first button goes at x 240 and the second at 3240. For the third, the
				' room is 9000 - 500 - 6240 = 2260, which is less than 3000, so it wraps to x 240,
				' one button height plus 20 twips lower, and the row count becomes 2.
				If lintRoomLeftOnRow < PixelsToTwipsX(.Width) Then
					lintPrevHgt = PixelsToTwipsY(.Height) + 20
					lintYPos = lintYPos + lintPrevHgt
					llngSaveXPos = llngMaxPos
					lintPrevWid = PixelsToTwipsX(.Width)
					mintNumOfSubscenarioCtrlRows = mintNumOfSubscenarioCtrlRows + 1
				Else
					llngSaveXPos = llngSaveXPos + lintPrevWid
					lintPrevWid = PixelsToTwipsX(.Width)
				End If
				.Left = TwipsToPixelsX(llngSaveXPos)
				.Top = TwipsToPixelsY(lintYPos)
				.Visible = True
				.BringToFront()
			End With
			' Ends as the number of buttons shown, or 0 when the scenario has no subscenarios.
			mintNdxOfLastSubscenarioCtrl = lintCtr
		Next 
		
		'If there was only 1 control, then don't show the control since it's the only one and it's show the same info as what would appear if there wasn't
        'a control
		If mintNdxOfLastSubscenarioCtrl = 1 Then
            ' The lone button is hidden, but it still counts in mintNdxOfLastSubscenarioCtrl and
            ' can still be checked below, which puts its description in the box.
            lobjOptionButtonToDisplay.Visible = False
		End If
		
		If lobjSelectedOptionButton Is Nothing Then
		Else
			' Checking the button raises its CheckedChanged handler, which shows that
			' subscenario's description. If several subscenarios are marked Selected, the last one
			' wins; if none is marked, the text box stays hidden.
			lobjSelectedOptionButton.Checked = True
		End If

        lobjSubScenario = Nothing
        lobjOptionButtonToDisplay = Nothing
        lobjSelectedOptionButton = Nothing
		
		Exit Sub
		
ProcErr: 
		With moError: If .IsApplicationError(VB.Err) Then .DisplayApplicationMessage(VB.Err.Number, 1, 0, VB.Err.Description) Else .DisplayErrMessage(VB.Err, CLASS_NAME, "SetupSubScenarioOptions", MsgBoxStyle.Information)
        End With
	End Sub
	
	''' <summary>
	''' Writes every scenario into the rich text box: a bold scenario heading, then each
	''' subscenario's description. When a scenario has more than one subscenario, each description
	''' also gets a bold heading, and both are indented 30. Reassigning Text on each append would
	''' lose formatting, so the text is built first while SaveFormatInfo records the start, length
	''' and style of each run, and the styles are applied in a second pass. There is no error
	''' handler here, so an error goes to the tab click handler's handler.
	''' </summary>
	Private Sub CreateCombinedData()
		Dim lobjScenario As VeldaNix.CScenario
		Dim lobjSubScenario As VeldaNix.CSubScenario
		Dim lintNameStartPos As Short
		Dim lintNameLength As Short
		Dim lvarInfoArray(,) As Object
		Dim lintLastArrayElement As Short
		
		Dim lblnThereAreSubscenariosInTheScenario As Boolean
		
		Dim vntLineArray() As String
		Dim lintCtr As Short
		Dim lintInnerCtr As Short
		Dim lstrCaption As String
		
		Call HideAllOptionButtons()
		
		' Zero buttons and zero rows make ResizeRichTextbox place the box as if no buttons were
		' shown.
		mintNdxOfLastSubscenarioCtrl = 0
		mintNumOfSubscenarioCtrlRows = 0
		
		' Shaped as (field, entry) because ReDim Preserve can grow only the last dimension. Fields
		' 1 to 3 hold start, length and style, and entry 0 stays unused.
		ReDim lvarInfoArray(3, 0)
		
		For Each lobjScenario In mobjScenarios
			' Start positions are read from the box's own text, so they match its character
			' positions when these runs are selected later.
			lintNameStartPos = Len(rtxtText1.Text)
			lstrCaption = lobjScenario.Caption & ":"
			rtxtText1.Text = rtxtText1.Text & lstrCaption & vbCrLf & vbCrLf
			lintNameLength = Len(lstrCaption)
			Call SaveFormatInfo(lvarInfoArray, lintLastArrayElement, lintNameStartPos, lintNameLength, "b")
			
			' A scenario with exactly one subscenario shows only the description, with no
			' subheading and no indent.
			If lobjScenario.SubScenarios.Count = 1 Then
				lblnThereAreSubscenariosInTheScenario = False
			Else
				lblnThereAreSubscenariosInTheScenario = True
			End If
			
			For Each lobjSubScenario In lobjScenario.SubScenarios
				If lblnThereAreSubscenariosInTheScenario = True Then
					lintNameStartPos = Len(rtxtText1.Text)
					lstrCaption = lobjSubScenario.Caption & ":"
					rtxtText1.Text = rtxtText1.Text & lstrCaption & vbCrLf & vbCrLf
					lintNameLength = Len(lstrCaption)
                    Call SaveFormatInfo(lvarInfoArray, lintLastArrayElement, lintNameStartPos, lintNameLength, "b,n30")
				End If
				
				lintNameStartPos = Len(rtxtText1.Text)
				rtxtText1.Text = rtxtText1.Text & lobjSubScenario.Description & vbCrLf & vbCrLf
				lintNameLength = Len(lobjSubScenario.Description)
				If lblnThereAreSubscenariosInTheScenario = True Then
                    Call SaveFormatInfo(lvarInfoArray, lintLastArrayElement, lintNameStartPos, lintNameLength, "n30")
				End If
			Next 
		Next 
		
		lobjScenario = Nothing
		lobjSubScenario = Nothing
		
		For lintCtr = 1 To lintLastArrayElement
			' A style is a comma-separated list of codes: b sets bold, and n followed by a number
			' sets SelectionIndent to that number. So "b,n30" makes a bold heading indented 30.
			vntLineArray = Split(lvarInfoArray(3, lintCtr), ",")
			If IsNothing(vntLineArray) = True Then
			Else
				For lintInnerCtr = 0 To UBound(vntLineArray)
					With rtxtText1
						.SelectionStart = lvarInfoArray(1, lintCtr)
						.SelectionLength = lvarInfoArray(2, lintCtr)
						Select Case Mid(vntLineArray(lintInnerCtr), 1, 1)
							Case "b"
                                .SelectionFont = FontChangeBold(.SelectionFont, True)
							Case "n"
								.SelectionIndent = CShort(Mid(vntLineArray(lintInnerCtr), 2))
						End Select
					End With
				Next 
			End If
		Next 
		
		' Moves the caret back to the start after the last formatting selection.
		rtxtText1.SelectionStart = 0
		rtxtText1.Visible = True
	End Sub
	
    ''' <summary>
    ''' Appends one formatting entry. The count is incremented first, so entries are numbered from
    ''' 1, and CreateCombinedData loops up to this count.
    ''' </summary>
    Private Sub SaveFormatInfo(ByRef pvarInfoArray(,) As Object, ByRef pintLastIndex As Short, ByRef pintStartPos As Short, ByRef pintLength As Short, ByRef pstrFormatStyle As String)
        On Error GoTo ProcErr

        pintLastIndex = pintLastIndex + 1
        ReDim Preserve pvarInfoArray(3, pintLastIndex)

        pvarInfoArray(1, pintLastIndex) = pintStartPos
        pvarInfoArray(2, pintLastIndex) = pintLength
        pvarInfoArray(3, pintLastIndex) = pstrFormatStyle

        Exit Sub

ProcErr:
        With moError : If .IsApplicationError(VB.Err) Then : .DisplayApplicationMessage(VB.Err.Number, 1, 0, VB.Err.Description)
            Else : .DisplayErrMessage(VB.Err, CLASS_NAME, "SaveFormatInfo", MsgBoxStyle.Information)
            End If : End With
    End Sub
    ''' <summary>
    ''' Clears the caption, key and check of all ten buttons and hides them; any index that returns
    ''' Nothing is skipped.
    ''' </summary>
    Private Sub HideAllOptionButtons()
        Dim lintCtr As Short
        Dim lobjOptionButtonToResetAndHide As System.Windows.Forms.RadioButton

        For lintCtr = 1 To MAX_OPT_BUTTON_NDX
            lobjOptionButtonToResetAndHide = GetSubscenarioCtrlOptionButtonReference(lintCtr)
            If lobjOptionButtonToResetAndHide Is Nothing Then
            Else
                With lobjOptionButtonToResetAndHide
                    .Text = ""
                    .Tag = ""
                    .Checked = False
                    .Visible = False
                End With
            End If
        Next
    End Sub

	''' <summary>
	''' Places the rich text box 300 twips right of the tab strip's left edge and 1000 twips below
	''' either the tab strip's top or, when buttons exist, the last button's bottom. It makes the
	''' box 800 twips narrower than the tab strip. Its height is the tab strip height less 800, less
	''' the description height, and less the button rows. Example: a tab strip 5000 high, a
	''' description 1000 high and two rows of 300-twip buttons give 5000 - 800 - 1000 - (2 × 300 +
	''' 1000) = 1600. A height is set only when it is positive.
	''' </summary>
	Private Sub ResizeRichTextbox()
		On Error GoTo ProcErr
		
		Dim lintNewHeight As Short
		Dim lintSubCtrlHeight As Short
        Dim lobjOptionButtonToCheckLocation As System.Windows.Forms.RadioButton

        lobjOptionButtonToCheckLocation = Nothing
        ' Groups the position and size changes into one layout pass.
        Me.SuspendLayout()

		With tabstripCaseStudy
			rtxtText1.Left = TwipsToPixelsX(PixelsToTwipsX(.Left) + 300)
			If mintNdxOfLastSubscenarioCtrl = 0 Then
			Else
				lobjOptionButtonToCheckLocation = GetSubscenarioCtrlOptionButtonReference(mintNdxOfLastSubscenarioCtrl)
			End If
			If mintNdxOfLastSubscenarioCtrl = 0 Then
				rtxtText1.Top = TwipsToPixelsY(PixelsToTwipsY(.Top) + 1000)
			Else
				With lobjOptionButtonToCheckLocation
					rtxtText1.Top = TwipsToPixelsY(PixelsToTwipsY(.Top) + PixelsToTwipsY(.Height) + 1000)
				End With
			End If
			If PixelsToTwipsX(.Width) - 800 > 0 Then
				rtxtText1.Width = TwipsToPixelsX(PixelsToTwipsX(.Width) - 800)
			End If
			If PixelsToTwipsY(.Height) - 800 > 0 Then
				If mintNdxOfLastSubscenarioCtrl = 0 Then
					lintNewHeight = PixelsToTwipsY(.Height) - 800 - PixelsToTwipsY(txtCaseDescription.Height)
					If lintNewHeight > 0 Then
						rtxtText1.Height = TwipsToPixelsY(lintNewHeight)
					End If
				Else
					lintSubCtrlHeight = (PixelsToTwipsY(lobjOptionButtonToCheckLocation.Height) * mintNumOfSubscenarioCtrlRows) + 1000
					lintNewHeight = PixelsToTwipsY(.Height) - 800 - PixelsToTwipsY(txtCaseDescription.Height) - lintSubCtrlHeight
					If lintNewHeight > 0 Then
						rtxtText1.Height = TwipsToPixelsY(lintNewHeight)
					End If
				End If
			End If
        End With
        Me.ResumeLayout()
		
		Exit Sub
		
ProcErr: 
		With moError: If .IsApplicationError(VB.Err) Then .DisplayApplicationMessage(VB.Err.Number, 1, 0, VB.Err.Description) Else .DisplayErrMessage(VB.Err, CLASS_NAME, "ResizeRichTextbox", MsgBoxStyle.Information)
        End With
    End Sub
	
    ''' <summary>
    ''' Turns off bold, italic, strikeout and underline for the given box's selection by passing
    ''' False to each FontChange helper in turn.
    ''' </summary>
    Private Sub RemoveAllFormatting(ByRef poRtxtbox As System.Windows.Forms.RichTextBox)
        On Error GoTo ProcErr

        With poRtxtbox
            .SelectionFont = FontChangeBold(.SelectionFont, False)
            .SelectionFont = FontChangeItalic(.SelectionFont, False)
            .SelectionFont = FontChangeStrikeout(.SelectionFont, False)
            .SelectionFont = FontChangeUnderline(.SelectionFont, False)
        End With

        Exit Sub

ProcErr:
        With moError : If .IsApplicationError(VB.Err) Then : .DisplayApplicationMessage(VB.Err.Number, 1, 0, VB.Err.Description)
            Else : .DisplayErrMessage(VB.Err, CLASS_NAME, "RemoveAllFormatting", MsgBoxStyle.Information)
            End If : End With
    End Sub

    ''' <summary>
    ''' Maps 1 to 10 onto the ten subscenario buttons. Any other value, or an error, returns
    ''' Nothing, which HideAllOptionButtons checks for.
    ''' </summary>
    Private Function GetSubscenarioCtrlOptionButtonReference(ByRef pintWhichOptionButton As Short) As System.Windows.Forms.RadioButton
        On Error GoTo ProcErr

        GetSubscenarioCtrlOptionButtonReference = Nothing

        If pintWhichOptionButton = 1 Then
            GetSubscenarioCtrlOptionButtonReference = optSubscenarioCtrl1
        ElseIf pintWhichOptionButton = 2 Then
            GetSubscenarioCtrlOptionButtonReference = optSubscenarioCtrl2
        ElseIf pintWhichOptionButton = 3 Then
            GetSubscenarioCtrlOptionButtonReference = optSubscenarioCtrl3
        ElseIf pintWhichOptionButton = 4 Then
            GetSubscenarioCtrlOptionButtonReference = optSubscenarioCtrl4
        ElseIf pintWhichOptionButton = 5 Then
            GetSubscenarioCtrlOptionButtonReference = optSubscenarioCtrl5
        ElseIf pintWhichOptionButton = 6 Then
            GetSubscenarioCtrlOptionButtonReference = optSubscenarioCtrl6
        ElseIf pintWhichOptionButton = 7 Then
            GetSubscenarioCtrlOptionButtonReference = optSubscenarioCtrl7
        ElseIf pintWhichOptionButton = 8 Then
            GetSubscenarioCtrlOptionButtonReference = optSubscenarioCtrl8
        ElseIf pintWhichOptionButton = 9 Then
            GetSubscenarioCtrlOptionButtonReference = optSubscenarioCtrl9
        ElseIf pintWhichOptionButton = 10 Then
            GetSubscenarioCtrlOptionButtonReference = optSubscenarioCtrl10
        End If

        Exit Function

ProcErr:
        Exit Function

    End Function

End Class
