Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmMsTestOptionsRevised
	Inherits System.Windows.Forms.Form

    '*********************************************************************
    '   Template:           class.dot
    '       Description:    This module class is used to display and collect the data the user
    '           wishes to customize the test
    '*********************************************************************

    Const CLASS_NAME As String = "frmMsTestOptionsRevised"
    ''' <summary>
    ''' These captions are the match keys in TabStrip1_ClickEvent and RemoveTabItem. They must equal
    ''' the tab captions character for character, ampersands included, or no frame shows and no tab
    ''' is removed.
    ''' </summary>
    Const STUDY_CAPTION As String = "&Study Mode"
    Const CERT_CAPTION As String = "C&ertification Mode"
    Const CUSTOM_CAPTION As String = "C&ustom Mode"
    Const ADAPTIVE_CAPTION As String = "&Adaptive Mode"
    Dim moCommon As New CCommon
    Dim moError As New CError
    ''' <summary>
    ''' This is True only while InitializeComponent runs in New. Handlers test it to skip work
    ''' during designer setup.
    ''' </summary>
    Dim mblnIsInitializingForm As Boolean
    Dim mblnIsClosingForm As Boolean
    Dim mblnIsHidingForm As Boolean
    ''' <summary>
    ''' The banner is loaded only on the first Layout that is not skipped. Later layouts keep the
    ''' same image.
    ''' </summary>
    Dim mblnIsBannerLoaded As Boolean

    ''' <summary>
    ''' The flag covers InitializeComponent only, so the designer's Checked and SelectedIndex
    ''' assignments do not run the handlers. Once it is cleared, changes made in Display do run
    ''' them.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        mblnIsInitializingForm = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        mblnIsInitializingForm = False
        ' This form becomes an MDI child of frmMain, and frmMain is shown so the child has a
        ' visible parent.
        Me.MdiParent = frmMain
        frmMain.Show()
    End Sub

    ''' <summary>
    ''' This needs goTest set before it is called. psPermittedModes is searched for the decimal text
    ''' of each ATNet_ModePermission code.
    ''' </summary>
    Public Sub Display(ByRef psPermittedModes As String)
        '*********************************************************************
        '    Description:       This function is used to display this form
        '*********************************************************************
        On Error GoTo ERR_HANDLER

        Dim AdaptiveTest As VeldaNix.CTest
        Dim lCalcResult As Short

        'Fill the combos with all of the options that are available

        FillCombos()

        'custom tab, what happens?
        optCustomChangeAnswersYes.Checked = True
        optCustomRandomizeYes.Checked = True

        ' AdaptiveTest is only a local alias. Setting it to Nothing later leaves goTest as it is.
        AdaptiveTest = goTest

        'Fill custom text
        FillCustomText(False)

        txtCustomDefaultQuestions.Text = CStr(AdaptiveTest.DefaultQuestions)

        'objects
        lstObjectives.BeginUpdate()
        AdaptiveTest.Objectives.FillAllObjectiveIDs(lstObjectives)

        ' The extent is computed after filling so the scrollbar covers the widest objective.
        ' BeginUpdate and EndUpdate avoid a redraw per item.
        lstObjectives.HorizontalExtent = moCommon.CalcListboxHorizontalExtent(lstObjectives, True, moCommon.ListBoxDelimeter, True)
        lstObjectives.EndUpdate()
        ' The flag is False here, so OptCustomObjectivesAll_CheckedChanged runs and checks every
        ' objective. It must come after the list is filled, and it fires only when the button was
        ' not already checked.
        OptCustomObjectivesAll.Checked = True


        txtTimerLength.Text = CStr(AdaptiveTest.TimerLength)

        'study tab, what happens?
        FillStudyText(False)

        txtStudyDefaultQuestions.Text = CStr(AdaptiveTest.DefaultQuestions)
        lblStudyTotalQuestions.Text = "of " & CStr(AdaptiveTest.TotalQuestions)

        'cert tab, what happens?
        FillCertText()

        FillCertAdaptiveText()

        AdaptiveTest = Nothing

        'Decide if they may use the missed question mode
        If goLastSessionTestRecord Is Nothing Then
            lCalcResult = 0
        Else
            lCalcResult = goLastSessionTestRecord.MissedQuestionTotal
        End If
        ' With no missed questions, or no last record, both pairs are disabled and No stays
        ' checked. GetMissedQuestionMode then returns False.
        If lCalcResult = 0 Then
            optStudyMissedQuestsYes.Enabled = False
            optStudyMissedQuestsNo.Enabled = False
            optCustomMissedQuestsYes.Enabled = False
            optCustomMissedQuestsNo.Enabled = False
        Else
            lblStudyMissedQuests.Visible = True
            framStudyMissedQuests.Visible = True
            lblCustomMissedQuests.Visible = True
            framCustomMissedQuests.Visible = True
        End If
        ' These raise their CheckedChanged handlers only if the value actually changes. The
        ' designer already checks No.
        optStudyMissedQuestsNo.Checked = True
        optCustomMissedQuestsNo.Checked = True

        ' The tab strip's four mode tabs; ProcessPermittedModes keeps those the test permits.
        With TabStrip1.Tabs
            .Clear()
            .Add(, , STUDY_CAPTION)
            .Add(, , CERT_CAPTION)
            .Add(, , CUSTOM_CAPTION)
            .Add(, , ADAPTIVE_CAPTION)
        End With
        ' This runs after all tab texts are filled. It also removes tabs and selects the first
        ' remaining one.
        ProcessPermittedModes(psPermittedModes)

        frmMain.MenuEnable("TESTOPTIONS")
        'Set them to display the calculator button for each question.
        chkDisplayCalculator.CheckState = System.Windows.Forms.CheckState.Checked

        'Display this form
        With Me
            ' The form is maximized before Show so it first appears at full size.
            .WindowState = System.Windows.Forms.FormWindowState.Maximized
            .Show()
        End With

        Exit Sub
        '*********************************************************************
        '   End of Display
        '*********************************************************************

ERR_HANDLER:
        ' Display has no caller-facing handler of its own, so errors are passed up to the caller.
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "Display")
        End If
    End Sub
    Private Sub FillCombos()
        '*********************************************************************
        '     Description:       This sub is used to fill the combo boxes on the form
        '*********************************************************************

        On Error GoTo ERR_HANDLER

        ' Each entry's ItemData is the answer-display code read back by GetDisplayAnswerMode. The
        ' codes do not follow list order: 0→2, 1→1, 2→3, 3→4. If the items are reordered, their
        ' codes must move with them.
        With cboAnswers
            .Items.Clear()
            .Items.Add("Let me ask for each answer.")
            ' SetItemData needs the index to exist, so it always follows the matching Add.
            VB6.SetItemData(cboAnswers, 0, 2)

            .Items.Add("Do not display any answers until the test is complete.")
            VB6.SetItemData(cboAnswers, 1, 1)

            .Items.Add("Autodisplay answers to incorrect responses.")
            VB6.SetItemData(cboAnswers, 2, 3)

            .Items.Add("Autodisplay answers to any response.")
            VB6.SetItemData(cboAnswers, 3, 4)

            'Set the default to the first one
            .SelectedIndex = 0
        End With

        ' ItemData 1 means no timer. cboTimerSettings_SelectedIndexChanged tests for 1, but
        ' CheckTimer tests for ATNet_Timer_Off, so the two agree only while ATNet_Timer_Off equals
        ' 1. "On" carries 3, the same value GetTimerMode returns for certification mode.
        With cboTimerSettings
            .Items.Clear()
            .Items.Add("On")
            VB6.SetItemData(cboTimerSettings, 0, 3)

            .Items.Add("Off")
            VB6.SetItemData(cboTimerSettings, 1, 1)

            'Set the default to the first one
            .SelectedIndex = 0
        End With

        With cboGraphics
            .Items.Clear()
            .Items.Add("Include graphics on same page as question (inline)")
            VB6.SetItemData(cboGraphics, 0, 1)

            .Items.Add("Display graphics in a separate window")
            VB6.SetItemData(cboGraphics, 1, 2)

            'Set the default to the first one
            .SelectedIndex = 0
        End With
        Exit Sub

        '*********************************************************************
        '   End of FillCombos
        '*********************************************************************

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "FillOptions")
        End If
    End Sub
    Private Sub btnStudyCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnStudyCancel.Click
        DoCancelButtonClickedAction(btnStudyCancel)
    End Sub
    Private Sub btnCustomCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCustomCancel.Click
        DoCancelButtonClickedAction(btnCustomCancel)
    End Sub
    Private Sub btnCertCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCertCancel.Click
        DoCancelButtonClickedAction(btnCertCancel)
    End Sub
    Private Sub btnAdaptiveCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAdaptiveCancel.Click
        DoCancelButtonClickedAction(btnAdaptiveCancel)
    End Sub
    ''' <summary>
    ''' The optional button argument is not read. Every cancel does the same thing, whichever tab it
    ''' is on.
    ''' </summary>
    Private Sub DoCancelButtonClickedAction(Optional ByRef pobjCmdButton As System.Windows.Forms.Button = Nothing)
        '*********************************************************************
        '   Description: This function is used when the users click the cancel button
        '       on any of the command buttons on this form
        '   Parameters: The tab that the cancel button is on if any
        '*********************************************************************
        On Error GoTo ERR_HANDLER

        If goTest Is Nothing Then
            'everything is set to nothing when a test terminates, in HiddenEvents PreInitializeApp
        Else
            ' Resources are released before the global reference is cleared, while the object can
            ' still be reached.
            goTest.ReleaseResources()
        End If
        goTest = Nothing
        ' Close runs FormClosed, which disposes this form. The next line does not touch its
        ' controls.
        Me.Close()
        frmMsOpenRevised.Display()

        Exit Sub

        '*********************************************************************
        '   End of DoCancelButtonClickedAction
        '*********************************************************************

ERR_HANDLER:
        ' This is a top-level event handler, so errors are shown to the user here instead of being
        ' raised.
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, MsgBoxStyle.OkCancel, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "DoCancelButtonClickedAction", MsgBoxStyle.Information)
        End If
    End Sub
    Private Sub btnStudyStartTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnStudyStartTest.Click
        DoStartButtonClickedAction(1)
    End Sub
    Private Sub btnCustomStartTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCustomStartTest.Click
        DoStartButtonClickedAction(3)
    End Sub
    Private Sub btnCertStartTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCertStartTest.Click
        DoStartButtonClickedAction(2)
    End Sub
    Private Sub btnAdaptiveStartTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAdaptiveStartTest.Click
        DoStartButtonClickedAction(4)
    End Sub
    ''' <summary>
    ''' Button codes are 1 study, 2 certification, 3 custom and 4 adaptive.
    ''' Module1.STUDY_OPTIONS_MODE and CUSTOM_OPTIONS_MODE are compared against these same numbers,
    ''' so they must stay 1 and 3.
    ''' </summary>
    Private Sub DoStartButtonClickedAction(Optional ByRef pintWhichButtonClicked As Short = 0)
        '*********************************************************************
        '     Description: This subroutine is used to start the test for the user
        '       after they have gone through the main dialog and all of the sub menus
        '*********************************************************************

        Dim lRetVal As Short

        On Error GoTo ERR_HANDLER
        'Global variable to determine whether the calculator will be displayed
        If chkDisplayCalculator.CheckState = System.Windows.Forms.CheckState.Checked Then
            gbShowCalculator = True
        Else
            gbShowCalculator = False
        End If

        'Check the default number of questions
        CheckDefaultQuestions(pintWhichButtonClicked)
        'Check to ensure we have a good timer setting
        CheckTimer(pintWhichButtonClicked)

        ' The modeless busy form lets this code go on building the test while it shows.
        frmBusy.Display("Creating your test...", VB6.FormShowConstants.Modeless)

        ' lRetVal of 0 is treated as success below.
        Select Case pintWhichButtonClicked
            Case 1
                'Study button
                lRetVal = StartTest(1, GetMissedQuestionMode(1))

            Case 2
                'cert button
                lRetVal = StartTest(2, False)

            Case 3
                'custom button
                lRetVal = StartTest(3, GetMissedQuestionMode(3))
            Case 4
                'adaptive button
                lRetVal = StartTest(4, False)
        End Select

        frmBusy.UnDisplay()

        'If it worked, display to the user
        If lRetVal = 0 And goTest.Questions.Count > 0 Then
            'Don't start the timer if the test is untimed
            If goTest.TimerMode <> Cenumerators.TimerModeEnum.timrOff Then
                ' The start time is stored as text in the current culture's date format.
                goTest.TimerStartTime = CStr(Now)
                frmMain.Timer1.Enabled = True
            End If

            frmMain.MenuEnable("STARTTEST")

            'write the test record before letting the user do anything
            goTest.WriteTestRecord()

            'let the user know that a test is running
            frmMain.TestInProgress = True
            frmQuestionRevised.Display(False, False, "", True, False)
        Else
            MsgBox("Errors were encountered while starting this test." & vbNewLine & "Please check the errorlog.")
        End If

        ' The form closes whether the test started or not, and FormClosed then disposes it.
        Me.Close()

        Exit Sub
        '*********************************************************************
        '   End of DoStartButtonClickedAction
        '*********************************************************************

ERR_HANDLER:
        ' The error is cached before frmBusy.UnDisplay, because that call can reset Err.
        ' RestoreError then brings it back, so the message shows the original failure.
        moError.CacheErr(Err.Number, Err.Source, Err.Description)
        frmBusy.UnDisplay()
        moError.RestoreError(Err)
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, MsgBoxStyle.Exclamation, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "DoStartButtonClickedAction", MsgBoxStyle.Information)
        End If
    End Sub
    Private Sub cboTimerSettings_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTimerSettings.SelectedIndexChanged

        '*********************************************************************
        '      Template for cboxes         
        '     Description: See what the user is trying to do
        '*********************************************************************

        'Are we initializing?
        If mblnIsInitializingForm = True Then
            Exit Sub
        End If

        'No Timer
        If VB6.GetItemData(cboTimerSettings, cboTimerSettings.SelectedIndex) <> 1 Then
            ' Switching the timer on refills an empty duration with the test's own length.
            txtTimerLength.Enabled = True
            If txtTimerLength.Text = "" Then
                txtTimerLength.Text = CStr(goTest.TimerLength)
            End If
        Else
            txtTimerLength.Enabled = False
        End If
    End Sub

    Private Sub frmMsTestOptionsRevised_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '*********************************************************************
        '   Description: remove all references to the current form.
        '       Cause the current form's resources to be released.
        '*********************************************************************

        mblnIsClosingForm = False

        ' The form is disposed on every close, so a later display needs a new instance.
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Layout reads this flag to skip repositioning while the form closes.
    ''' </summary>
    Private Sub frmMsTestOptionsRevised_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '*********************************************************************
        '   Description: Set flag to denote that the form is being closed.
        '*********************************************************************

        mblnIsClosingForm = True

    End Sub

    Private Sub frmMsTestOptionsRevised_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        '*********************************************************************
        '   Description: Stuff to do when the form layout is re-set
        '*********************************************************************
        On Error GoTo ERR_HANDLER

        If mblnIsInitializingForm = True Or mblnIsClosingForm = True Or mblnIsHidingForm = True Then
            Exit Sub
        End If

        If mblnIsBannerLoaded = False Then
            'Load the shown element with the proper picture
            With picPrivateLabel
                .Image = goPrivateLabel.LargeLogo
                ' Only one of these two images remains on the picture box.
                If giApplicationMode = AppExecutionModeEnum.enuAppObjectiveReviewMode Or giApplicationMode = AppExecutionModeEnum.enuAppLessonReviewMode Then
                    .Image = goPrivateLabel.ObjReviewLogo
                Else
                    .Image = goPrivateLabel.PracticeLogo
                End If

                ' The picture box is AutoSize, so its height follows the image and drives the
                ' panel placement below.
                mblnIsBannerLoaded = True
            End With
        End If

        With panelTabstripContainedIn
            If picPrivateLabel.Height = 0 Then
                ' A height of 0 means no banner image, so the panel uses a fixed top of 50.
                .Top = 50
            Else
                .Top = picPrivateLabel.Height + 5
            End If
            ' Taking the designer banner height of 63 and a form height of 640, the panel top is
            ' 68 and its height is 640 − 68 − 20 = 552.
            .Height = Me.Height - (picPrivateLabel.Height + 5) - 20
            .Width = Me.Width - 10
        End With

        With TabStrip1
            .Top = 5
            ' The tab strip is centered only when the panel is wider than it is. For example, a
            ' 666 px panel and a 654 px strip give a Left of 6; a narrower panel keeps the current
            ' Left.
            If (panelTabstripContainedIn.Width / 2) - (.Width / 2) >= 0 Then
                .Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(panelTabstripContainedIn.Width) / 2 - VB6.PixelsToTwipsX(.Width) / 2)
            End If
            .TabWidthStyle = ComctlLib.TabWidthStyleConstants.tabFixed
        End With

        ' The frames are placed from TabStrip1's Top, Left and Width, so this must follow the tab
        ' strip positioning.
        CenterFrames()

        Exit Sub

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, MsgBoxStyle.OkCancel, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "frmMsTestOptionsRevised_Layout", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub lstObjectives_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstObjectives.SelectedIndexChanged
        '*********************************************************************
        '     Description: See what the user is trying to do
        '*********************************************************************
        On Error GoTo ERR_HANDLER
        'Are we initializing?
        If mblnIsInitializingForm = True Then
            Exit Sub
        End If
        ' Any selection, including one made in code, switches the objective choice to "selected".
        OptCustomObjectivesSelected.Checked = True
        Exit Sub

        '*********************************************************************
        '   End of lstObjectives_Click
        '*********************************************************************

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, MsgBoxStyle.OkCancel, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "lstObjectives_Click", MsgBoxStyle.Information)
        End If
    End Sub
    Private Sub optCustomMissedQuestsYes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCustomMissedQuestsYes.CheckedChanged
        '********************************************************************************
        '     Description: Template for option buttons. Tell the user what the
        '  buttons mean
        '********************************************************************************

        'Are we initializing?
        If mblnIsInitializingForm = True Then
            Exit Sub
        End If

        ' CheckedChanged fires for the button being cleared and for the one being set. Acting only
        ' on the checked one keeps the action from running twice. eventSender is late bound.
        If eventSender.Checked Then
            DoCustomMissedQuestsOptionClickedAction(0)
        End If
    End Sub
    Private Sub optCustomMissedQuestsNo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCustomMissedQuestsNo.CheckedChanged
        '********************************************************************************
        '     Description: Template for option buttons. Tell the user what the
        '  buttons mean
        '********************************************************************************

        'Are we initializing?
        If mblnIsInitializingForm = True Then
            Exit Sub
        End If

        If eventSender.Checked Then
            DoCustomMissedQuestsOptionClickedAction(1)
        End If
    End Sub
    Private Sub DoCustomMissedQuestsOptionClickedAction(Optional ByRef pintWhichOptionClicked As Short = 0)
        '*********************************************************************************
        '     Description: This sub is used to change tell
        '   the user about what the option they have chosen does
        '*********************************************************************************
        On Error GoTo ERR_HANDLER

        ' The text is refreshed before the controls are enabled or disabled. In missed mode it
        ' hides the question-count box.
        FillCustomText((optCustomMissedQuestsYes.Checked))
        If optCustomMissedQuestsYes.Checked = True Then
            ' Checking All runs its handler, which checks every objective, so a missed-question
            ' test always draws from the whole list.
            OptCustomObjectivesAll.Checked = True
            OptCustomObjectivesAll.Enabled = False
            OptCustomObjectivesSelected.Enabled = False
            lstObjectives.Enabled = False

            ' cause VB to invoke the listbox's click event
            'without this next line, a user can change the objectives manually
            ' in the listbox even though the listbox is disabled
            If lstObjectives.SelectedIndex <> -1 Then
                ' Clearing the selection raises lstObjectives_SelectedIndexChanged, which checks
                ' OptCustomObjectivesSelected. That is why All is checked again right after.
                lstObjectives.SelectedIndex = -1

                'Need to make sure the OptCustomObjectivesAll is still checked
                ' since the listbox is disabled and it should not uncheck
                OptCustomObjectivesAll.Checked = True
            End If
        Else
            OptCustomObjectivesAll.Enabled = True
            OptCustomObjectivesSelected.Enabled = True
            lstObjectives.Enabled = True
        End If

        Exit Sub

        '*********************************************************************
        '   End of DoCustomMissedQuestsOptionAction
        '*********************************************************************

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, MsgBoxStyle.OkCancel, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "DoCustomMissedQuestsOptionAction", MsgBoxStyle.Information)
        End If
    End Sub
    Private Sub OptCustomObjectivesAll_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptCustomObjectivesAll.CheckedChanged
        '********************************************************************************
        '     Description: Check all of the objectives in the listbox
        '********************************************************************************
        If eventSender.Checked Then
            ' The handler does nothing when the button is cleared. Checking Selected does not
            ' uncheck any item, and an empty list simply skips the loop.
            On Error GoTo ERR_HANDLER

            'Are we initializing?
            If mblnIsInitializingForm = True Then
                Exit Sub
            End If

            Dim iCount As Short

            For iCount = 0 To lstObjectives.Items.Count - 1
                lstObjectives.SetItemChecked(iCount, True)
                OptCustomObjectivesAll.Checked = True
            Next iCount

            Exit Sub

ERR_HANDLER:
            If moError.IsApplicationError(Err) Then
                moError.DisplayApplicationMessage(Err.Number, MsgBoxStyle.OkCancel, 0, Err.Description)
            Else
                moError.DisplayErrMessage(Err, CLASS_NAME, "OptCustomObjectivesAll_Click", MsgBoxStyle.Information)
            End If
        End If
    End Sub
    Private Sub optStudyMissedQuestsYes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optStudyMissedQuestsYes.CheckedChanged
        '********************************************************************************
        '     Description: Template for option buttons. Tell the user what the
        '  buttons mean
        '********************************************************************************

        'Are we initializing?
        If mblnIsInitializingForm = True Then
            Exit Sub
        End If

        If eventSender.Checked Then
            DoStudyMissedQuestsOptionClickedAction(0)
        End If
    End Sub
    Private Sub optStudyMissedQuestsNo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optStudyMissedQuestsNo.CheckedChanged
        '********************************************************************************
        '     Description: Template for option buttons. Tell the user what the
        '  buttons mean
        '********************************************************************************

        'Are we initializing?
        If mblnIsInitializingForm = True Then
            Exit Sub
        End If

        If eventSender.Checked Then
            DoStudyMissedQuestsOptionClickedAction(1)
        End If
    End Sub
    Private Sub DoStudyMissedQuestsOptionClickedAction(Optional ByRef pintWhichOptionClicked As Short = 0)
        '*********************************************************************************
        '     Description: This sub is used to change tell
        '   the user about what the option they have chosen does
        '*********************************************************************************
        On Error GoTo ERR_HANDLER

        FillStudyText((optStudyMissedQuestsYes.Checked))

        Exit Sub

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, MsgBoxStyle.OkCancel, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "DoStudyMissedQuestsOptionClickedAction", MsgBoxStyle.Information)
        End If
    End Sub
    Private Sub TabStrip1_ClickEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabStrip1.ClickEvent
        '**************************************************************
        '       Description:        This subroutine is used to change the tabs
        '               in the tab control
        '**************************************************************
        On Error GoTo ERR_HANDLER

        ' Only the chosen frame is shown and brought to front. Its OK button becomes the default,
        ' so Enter starts that mode. An unmatched caption changes nothing.
        Select Case DirectCast(TabStrip1.SelectedItem, ComctlLib.ITab).Caption
            Case STUDY_CAPTION
                framStudy.Visible = True
                framStudy.BringToFront()
                framCustom.Visible = False
                framCert.Visible = False
                framAdaptive.Visible = False
                VB6.SetDefault(btnStudyStartTest, True)


            Case CERT_CAPTION
                framCert.Visible = True
                framCert.BringToFront()
                framStudy.Visible = False
                framCustom.Visible = False
                framAdaptive.Visible = False
                VB6.SetDefault(btnCertStartTest, True)

            Case CUSTOM_CAPTION
                framCustom.Visible = True
                framCustom.BringToFront()
                framCert.Visible = False
                framStudy.Visible = False
                framAdaptive.Visible = False
                VB6.SetDefault(btnCustomStartTest, True)

            Case ADAPTIVE_CAPTION
                framAdaptive.Visible = True
                framAdaptive.BringToFront()
                framCert.Visible = False
                framStudy.Visible = False
                framCustom.Visible = False
                VB6.SetDefault(btnAdaptiveStartTest, True)
        End Select

        Exit Sub

        '*********************************************************************
        '   End of TabStrip1_Click
        '*********************************************************************

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, MsgBoxStyle.OkCancel, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "TabStrip1_Click", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub CheckDefaultQuestions(ByRef piMode As Short)
        '*********************************************************************
        '   Description: This function is used to set the default number of
        '       questions
        '   Parameters: Using which tab
        '*********************************************************************
        On Error GoTo ERR_HANDLER
        Dim iDefaultQuestions As Short
        Dim lTotalObjectives As Short
        Dim sMsg As String
        Dim sTextBox As System.Windows.Forms.TextBox

        'If the cert options were selected, check the # of questions
        If piMode = 2 Or piMode = 4 Then
            Exit Sub
        End If

        ' In missed-question mode the count comes from the last session record, so the typed count
        ' is not checked.
        If GetMissedQuestionMode(piMode) Then Exit Sub

        If piMode = Module1.STUDY_OPTIONS_MODE Then
            sTextBox = txtStudyDefaultQuestions
        ElseIf piMode = Module1.CUSTOM_OPTIONS_MODE Then
            sTextBox = txtCustomDefaultQuestions
        End If

        ' An empty box is left for GetDefaultQuestions, which raises its own message.
        If sTextBox.Text = vbNullString Then
            Exit Sub
        End If

        ' MaxLength 4 keeps a numeric entry at 9999 or less, which fits in a Short.
        iDefaultQuestions = CShort(sTextBox.Text)
        If iDefaultQuestions = goTest.DefaultQuestions Then
            'Do nothing
            Exit Sub
        End If

        Select Case piMode
            Case CUSTOM_OPTIONS_MODE
                'User selected objectives, use length of Listbox for check
                lTotalObjectives = CShort(lstObjectives.CheckedIndices.Count)
                ' The minimum is enforced only when the entry is below the objective count and the
                ' test has more questions than objectives. For example, with 5 objectives checked,
                ' 40 questions and an entry of 3, the box is set to 5 and an error is raised. If
                ' the test has no more questions than objectives, no minimum applies.
                If iDefaultQuestions < lTotalObjectives And lTotalObjectives < goTest.TotalQuestions Then
                    'Force the minimum # of questions based upon the number of selected objectives
                    sTextBox.Text = CStr(lTotalObjectives)
                    sMsg = "This test engine returns a minimum of one question per test objective.  The test you requested contains " & CStr(lTotalObjectives) & " selected objectives." & vbNewLine & "Your test must contain at least " & CStr(lTotalObjectives) & " questions (instead of " & CStr(iDefaultQuestions) & ")."
                    ' The box is corrected before raising, so the corrected count is already there
                    ' when the user tries again. The raise ends DoStartButtonClickedAction in its
                    ' handler before any test is built.
                    moError.RaiseApplicationErr(CLASS_NAME, "CheckDefaultQuestions", CError.ErrorCodesEnum.errNotInitialized, sMsg)
                End If

            Case STUDY_OPTIONS_MODE
                'Use the total number of objectives in the test
                lTotalObjectives = CShort(goTest.Objectives.Count)
                If iDefaultQuestions < lTotalObjectives And lTotalObjectives < goTest.TotalQuestions Then
                    'Force the minimum # of questions based upon the total # of objectives in the test
                    sTextBox.Text = CStr(lTotalObjectives)
                    sMsg = "This test engine returns a minimum of one question per test objective.  The test you requested contains " & CStr(lTotalObjectives) & " objectives." & vbNewLine & "Your test must contain at least " & CStr(lTotalObjectives) & " questions (instead of " & CStr(iDefaultQuestions) & ")."
                    moError.RaiseApplicationErr(CLASS_NAME, "CheckDefaultQuestions", CError.ErrorCodesEnum.errNotInitialized, sMsg)
                End If
        End Select

        Exit Sub
        '*********************************************************************
        '   End of CheckDefaultQuestions
        '*********************************************************************

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "CheckDefaultQuestions")
        End If
    End Sub

    Private Sub txtStudyDefaultQuestions_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtStudyDefaultQuestions.KeyPress
        '*********************************************************************
        '     Description: This is used to restrict input to numbers only.
        '     Parameters: Only numbers can go into the textbox
        '*********************************************************************
        Dim sKeyAscii As Short

        ' RestrictToNumeric signals a rejected key by zeroing the code. Handled then drops the
        ' keystroke.
        sKeyAscii = Asc(eventArgs.KeyChar)
        moCommon.RestrictToNumeric(sKeyAscii)
        eventArgs.KeyChar = Chr(sKeyAscii)
        If sKeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtCustomDefaultQuestions_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCustomDefaultQuestions.KeyPress
        '*********************************************************************
        '     Description: This is used to restrict input to numbers only.
        '     Parameters: Only numbers can go into the textbox
        '*********************************************************************
        Dim sKeyAscii As Short

        sKeyAscii = Asc(eventArgs.KeyChar)
        moCommon.RestrictToNumeric(sKeyAscii)
        eventArgs.KeyChar = Chr(sKeyAscii)
        If sKeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtTimerLength_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTimerLength.KeyPress
        '*********************************************************************
        '   Description: This is used to restrict input to numbers only.
        '   Parameters: Only numbers can go into the textbox
        '*********************************************************************
        Dim sKeyAscii As Short

        sKeyAscii = Asc(eventArgs.KeyChar)
        moCommon.RestrictToNumeric(sKeyAscii)
        eventArgs.KeyChar = Chr(sKeyAscii)
        If sKeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Function GetObjectiveArray(ByRef piMode As Short) As String()
        '*********************************************************************
        '       Description:  This function is used to get a string delimited by
        '           commas of the objectives that the user wants
        '       Parameters: Which tab the user clicked on
        '*********************************************************************
        On Error GoTo ERR_HANDLER
        Dim iCounter As Short
        Dim iArrayCounter As Short
        Dim objectivesArray() As String
        Dim AdaptiveObjectives As VeldaNix.CObjectives
        Dim iObjectiveCount As Short
        Const ENTIRE_TEST As Short = 2

        'Declare an object array
        objectivesArray = Nothing
        ' ENTIRE_TEST has the same value as certification mode. Every mode other than 2 and study
        ' reads the checked items of lstObjectives.
        If piMode = ENTIRE_TEST Or piMode = Module1.STUDY_OPTIONS_MODE Then 'it is the entire test just get it
            AdaptiveObjectives = goTest.Objectives
            ' ReDim (n) gives slots 0 to n, and only 1 to n are filled, so slot 0 stays Nothing.
            ' For example, 3 objectives produce slots 0..3 with IDs in 1..3, and callers must
            ' start at index 1.
            ReDim objectivesArray(AdaptiveObjectives.Count)
            'Fill the array
            For iObjectiveCount = 1 To AdaptiveObjectives.Count
                objectivesArray(iObjectiveCount) = AdaptiveObjectives.Item(iObjectiveCount, "").ObjectiveID
            Next iObjectiveCount
            AdaptiveObjectives = Nothing
        Else
            'Get the number of checked objectives
            If lstObjectives.CheckedIndices.Count > 0 Then
                ReDim objectivesArray(lstObjectives.CheckedIndices.Count)
                iArrayCounter = 1
                lstObjectives.BeginUpdate()
                For iCounter = 0 To lstObjectives.Items.Count - 1
                    If lstObjectives.GetItemChecked(iCounter) Then
                        ' FindStringIDFromListIndex gets only the list box, so each checked item
                        ' is made the selected one before the call. Each change also runs
                        ' lstObjectives_SelectedIndexChanged, and the last checked item stays
                        ' selected afterward.
                        lstObjectives.SelectedIndex = iCounter
                        objectivesArray(iArrayCounter) = moCommon.FindStringIDFromListIndex(lstObjectives)
                        iArrayCounter = iArrayCounter + 1
                    End If
                Next iCounter
                lstObjectives.EndUpdate()
            Else
                'This should never be raised due to validation of at least one checked when user clicks Start Test...
                'The user did not select any objectives
                On Error GoTo 0
                moError.RaiseApplicationErr(CLASS_NAME, "GetObjectiveArray", CError.ErrorCodesEnum.errNotInitialized, "You must select at least one objective.")
            End If
        End If

        GetObjectiveArray = objectivesArray
        Exit Function
        '*********************************************************************
        '   End of GetObjectiveArray
        '*********************************************************************
ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "GetObjectiveArray")
        End If
    End Function
    Private Function GetRandomize(ByRef piMode As Short) As Boolean
        '*********************************************************************
        '     Description: This function is used to get whether or not the user
        '       wants to simulate or randomize
        '     Parameters: Which tab was used to make this selection
        '*********************************************************************
        On Error GoTo ERR_HANDLER
        'Randomize is defaulted to true
        If piMode = 2 Or piMode = Module1.STUDY_OPTIONS_MODE Then 'Certification mode
            GetRandomize = True
        Else
            If optCustomRandomizeYes.Checked = True Then
                GetRandomize = True
            Else
                GetRandomize = False
            End If
        End If
        Exit Function

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "GetRandomize")
        End If
    End Function

    Private Function GetTimerLength(ByRef piMode As Short) As Short
        '*********************************************************************
        '   Description: This function is used to return the timer length the
        '   Parameters: user wants
        '*********************************************************************
        On Error GoTo ERR_HANDLER

        ' Mode 4 matches no case and returns 0.
        Select Case piMode
            Case 2  'Certification mode
                GetTimerLength = goTest.TimerLength

            Case Module1.STUDY_OPTIONS_MODE 'study mode
                GetTimerLength = 0
            Case 3  'Custom mode
                If txtTimerLength.Text = "" Then
                    GetTimerLength = 0
                ElseIf CInt(txtTimerLength.Text) > 500 Then
                    GetTimerLength = 500
                Else
                    GetTimerLength = CShort(txtTimerLength.Text)
                End If
        End Select


        Exit Function
        '*********************************************************************
        '   End of Function GetTimerLength
        '*********************************************************************

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "GetTimerLength")
        End If
    End Function

    Private Function GetChangeAnswers(ByRef piMode As Short) As Boolean
        '*********************************************************************
        '    Description: This function is used to tell if the user wants to
        '   be able to change their answer after the question has been checked
        '   Return Value: A boolean
        '*********************************************************************
        On Error GoTo ERR_HANDLER

        ' Mode 4 matches no case and returns False.
        Select Case piMode
            Case 2 'Cert Mode
                GetChangeAnswers = True
            Case Module1.STUDY_OPTIONS_MODE 'Study mode
                GetChangeAnswers = True
            Case 3 'Custom mode
                If optCustomChangeAnswersYes.Checked = True Then
                    GetChangeAnswers = True
                Else
                    GetChangeAnswers = False
                End If
        End Select
        Exit Function

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "GetChangeAnswers")
        End If
    End Function

    Private Function GetDisplayAnswerMode(ByRef piMode As Short) As Short
        '*********************************************************************
        '     Description: This sub is used to return whether or not the
        '       user wants to display an answer to each question
        '*********************************************************************
        On Error GoTo ERR_HANDLER
        Select Case piMode
            Case 2  'Cert mode
                ' Certification's 1 and study's 2 are the same codes cboAnswers uses for "do not
                ' display until complete" and "let me ask". Mode 4 returns 0.
                GetDisplayAnswerMode = 1

            Case Module1.STUDY_OPTIONS_MODE 'this is study mode
                GetDisplayAnswerMode = 2

            Case 3  'Custom procedure
                GetDisplayAnswerMode = VB6.GetItemData(cboAnswers, cboAnswers.SelectedIndex)
        End Select


        Exit Function
        '*********************************************************************
        '   End of Function GetDisplayAnswerMode
        '*********************************************************************

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "GetDisplayAnswerMode")
        End If
    End Function
    Private Function GetDefaultQuestions(ByRef piMode As Short) As Short
        '*********************************************************************
        '   Description: This function is used to get the total number of questions
        '       the user wants for the test
        '   Parameters: Which tab the user selected this from
        '*********************************************************************
        On Error GoTo ERR_HANDLER

        Select Case piMode
            Case 2 'cert mode
                GetDefaultQuestions = goTest.DefaultQuestions
            Case Module1.STUDY_OPTIONS_MODE
                'We dont use the check box, we use a textbox
                If GetMissedQuestionMode(1) Then
                    ' This runs only in missed-question mode. That mode needs the Yes button
                    ' checked, and Display enables it only when goLastSessionTestRecord exists and
                    ' has a nonzero MissedQuestionTotal.
                    GetDefaultQuestions = goLastSessionTestRecord.MissedQuestionTotal
                Else
                    If txtStudyDefaultQuestions.Text = vbNullString Then
                        ' Trapping is off so the message reaches the caller unchanged. Focus is
                        ' set first, so the user lands on the empty box.
                        On Error GoTo 0
                        txtStudyDefaultQuestions.Focus()
                        moError.RaiseApplicationErr(CLASS_NAME, "GetDefaultQuestions", CError.ErrorCodesEnum.errNotInitialized, "Number of questions must have a numeric value.")
                    Else
                        GetDefaultQuestions = CShort(txtStudyDefaultQuestions.Text)
                    End If
                End If

            Case 3  'custom procedure
                If GetMissedQuestionMode(3) Then
                    GetDefaultQuestions = goLastSessionTestRecord.MissedQuestionTotal
                Else
                    If txtCustomDefaultQuestions.Text = vbNullString Then
                        On Error GoTo 0
                        txtCustomDefaultQuestions.Focus()
                        moError.RaiseApplicationErr(CLASS_NAME, "GetDefaultQuestions", CError.ErrorCodesEnum.errNotInitialized, "Number of questions must have a numeric value.")
                    Else
                        GetDefaultQuestions = CShort(txtCustomDefaultQuestions.Text)
                    End If
                End If
        End Select
        Exit Function

        '*********************************************************************
        '   End of GetDefaultQuestions
        '*********************************************************************

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "GetDefaultQuestions")
        End If
    End Function

    Private Function GetTimerMode(ByRef piMode As Short) As Short
        '*********************************************************************
        '   Description: This sub is used to tell whether to have a time running
        '       while the user is in the test or not
        '   Parameters: Which tab was selected
        '*********************************************************************
        On Error GoTo ERR_HANDLER
        Select Case piMode
            Case 2 'cert mode
                ' 3 is the code cboTimerSettings uses for "On".
                GetTimerMode = 3
            Case Module1.STUDY_OPTIONS_MODE 'study mode
                GetTimerMode = Cenumerators.TimerModeEnum.timrOff
            Case 3  'custom
                GetTimerMode = VB6.GetItemData(cboTimerSettings, cboTimerSettings.SelectedIndex)
        End Select
        Exit Function

        '*********************************************************************
        '   End of GetTimerMode
        '*********************************************************************

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "GetTimerMode")
        End If
    End Function

    Public Function GetGraphicsInline(ByRef piMode As Short) As Boolean
        '*********************************************************************
        '     Description: This function is used to get which way the uses wants
        '         the graphics displayed. Currently the user only has one option
        '         here. Therefore it is always false
        '     Parameters: Which tab the question was asked the
        '*********************************************************************
        On Error GoTo ERR_HANDLER

        GetGraphicsInline = False

        Exit Function
        '*********************************************************************
        'End of Function GetGraphicsInline
        '*********************************************************************

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "GetGraphicsInline")
        End If
    End Function
    Private Sub FillCertText()
        '*********************************************************************\
        '   Description: This function is used to fill the cert label.
        '*********************************************************************
        Dim msTmp As String

        On Error GoTo ERR_HANDLER

        msTmp = "Tests administered in Certification Mode are timed. You can request answers and explanations only after you have completed the test. You can customize your test environment only in Study Mode and Custom Mode." & vbNewLine & _
            vbNewLine & "This test will include a number of questions, which you must complete in " & CStr(goTest.TimerLength) & " minutes. As in an actual exam, you cannot pause or stop the timer. You may, however, end the test early." & _
            vbNewLine & vbNewLine & "Click OK to begin or click Cancel to return to the Welcome Page."

        rtxtCertText.Text = msTmp

        If InStr(1, rtxtCertText.Text, "OK") > 0 Then
            ' InStr is 1-based and SelectionStart is 0-based. The first "OK" at position 10 gives
            ' a SelectionStart of 9.
            rtxtCertText.SelectionStart = InStr(1, rtxtCertText.Text, "OK") - 1
        End If
        rtxtCertText.SelectionLength = Len("OK")
        rtxtCertText.SelectionFont = VB6.FontChangeBold(rtxtCertText.SelectionFont, True)

        If InStr(1, rtxtCertText.Text, "Cancel") > 0 Then
            rtxtCertText.SelectionStart = InStr(1, rtxtCertText.Text, "Cancel") - 1
        End If
        rtxtCertText.SelectionLength = Len("Cancel")
        rtxtCertText.SelectionFont = VB6.FontChangeBold(rtxtCertText.SelectionFont, True)

        ' The caret goes back to the start so the box shows from the top.
        rtxtCertText.SelectionStart = 0

        Exit Sub
        '*********************************************************************
        '   End of FillCertText
        '*********************************************************************

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "FillCertText")
        End If
    End Sub
    Private Sub FillCertAdaptiveText()
        '*********************************************************************\
        '   Description: This function is used to fill the adaptive label.
        '*********************************************************************
        Dim msTmp As String

        On Error GoTo ERR_HANDLER

        msTmp = "Tests administered in Adaptive Mode closely simulate the testing environment you will encounter when taking an adaptive exam. During the exam, you are only allowed to answer a question and move forward to the next question." & vbNewLine & _
            vbNewLine & "It is not possible to score 100% on an Adaptive exam. Adaptive exams will evaulate your response and present a question of higher or lower difficulty based on the correctness of each answer. Your exam score is not based on the number of questions answered correctly, but is derived from the weight given to correct and incorrect answers given to questions of varying levels of difficulty." & vbNewLine & _
            vbNewLine & "The number of questions which you must complete in " & CStr(goTest.TimerLength) & " minutes varies depending on the number of correct and incorrect responses given. As in an actual exam, you cannot pause or stop the timer. You may, however, end the test early."

        ' The long text goes in the label. Only the designer text of rtxtCertAdaptiveExtraText is
        ' bolded below.
        lblCertAdaptiveText.Text = msTmp

        If InStr(1, rtxtCertAdaptiveExtraText.Text, "OK") > 0 Then
            rtxtCertAdaptiveExtraText.SelectionStart = InStr(1, rtxtCertAdaptiveExtraText.Text, "OK") - 1
        End If
        rtxtCertAdaptiveExtraText.SelectionLength = Len("OK")
        rtxtCertAdaptiveExtraText.SelectionFont = VB6.FontChangeBold(rtxtCertAdaptiveExtraText.SelectionFont, True)

        If InStr(1, rtxtCertAdaptiveExtraText.Text, "Cancel") > 0 Then
            rtxtCertAdaptiveExtraText.SelectionStart = InStr(1, rtxtCertAdaptiveExtraText.Text, "Cancel") - 1
        End If
        rtxtCertAdaptiveExtraText.SelectionLength = Len("Cancel")
        rtxtCertAdaptiveExtraText.SelectionFont = VB6.FontChangeBold(rtxtCertAdaptiveExtraText.SelectionFont, True)

        rtxtCertAdaptiveExtraText.SelectionStart = 0
        ' The extra text is placed 200 twips, about 13 px, below the label's bottom. A label at
        ' top 24 and height 101 puts it near 138.
        rtxtCertAdaptiveExtraText.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblCertAdaptiveText.Top) + VB6.PixelsToTwipsY(lblCertAdaptiveText.Height) + 200)

        Exit Sub
        '*********************************************************************
        '   End of FillCertAdaptiveText
        '*********************************************************************

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "FillCertAdaptiveText")
        End If
    End Sub

    Private Sub FillCustomText(ByRef pblnMissedQuestMode As Boolean)
        '**************************************************************
        '       Description:        This function is used to fill the custom mode label
        '       Parameters:         pblnMissedQuestMode - True if don't want them to be able
        '                           to set defaultquest, but instead say how many missed quest
        '                           they will go thru
        '       Returns:            Nothing
        '**************************************************************
        On Error GoTo ERR_HANDLER
        Dim myTest As VeldaNix.CTest

        myTest = goTest

        'Build the message
        lblCustomText.Text = ("Tests administered in Custom Mode allow you to customize your test environment. To take a test in Custom mode, answer the questions below:")

        If pblnMissedQuestMode = True Then
            ' AutoSize is set before the text, so the label's width fits the message. SetBounds
            ' keeps that width but takes lblCustomHowManyQuests's place and height.
            lblCustomMissedQueIncluded.AutoSize = True
            ' This needs goLastSessionTestRecord. It is called with True only from the
            ' missed-question handler, which is reachable only when that record has missed
            ' questions.
            lblCustomMissedQueIncluded.Text = "There will be " & goLastSessionTestRecord.MissedQuestionTotal & " questions in your test."
            lblCustomTotalQuestions.Visible = False
            txtCustomDefaultQuestions.Visible = False
            lblCustomMissedQueIncluded.Visible = True
            lblCustomMissedQueIncluded.SetBounds((lblCustomHowManyQuests.Left), (lblCustomHowManyQuests.Top), (lblCustomMissedQueIncluded.Width), (lblCustomHowManyQuests.Height))
            lblCustomHowManyQuests.Visible = False
        Else
            lblCustomMissedQueIncluded.Visible = False
            lblCustomHowManyQuests.Visible = True
            lblCustomTotalQuestions.Text = "of " & myTest.TotalQuestions
            lblCustomTotalQuestions.Visible = True
            txtCustomDefaultQuestions.Visible = True
        End If

        myTest = Nothing
        Exit Sub
        '******************************************************************************
        '   End of FillCustomText
        '******************************************************************************
ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "FillCustomText")
        End If
    End Sub
    Private Sub FillStudyText(ByRef pblnMissedQuestMode As Boolean)
        '**************************************************************
        '       Description:        This function is used to fill the study mode label
        '       Parameters:         pblnMissedQuestMode - True if don't want them to be able
        '                           to set defaultquest, but instead say how many missed quest
        '                           they will go thru
        '       Returns:            Nothing
        '**************************************************************
        On Error GoTo ERR_HANDLER
        Dim sMessage As String

        'Build the message
        sMessage = "Tests administered in Study Mode allow you to request correct answers and explanations while you are taking the test. These tests are not timed. To take a test in Study Mode, answer the following questions:"

        If pblnMissedQuestMode = True Then
            ' In missed mode the count box and its label are hidden, and the sentence states the
            ' fixed number instead.
            sMessage = sMessage & vbNewLine & vbNewLine & vbNewLine & vbNewLine & "There will be " & CStr(goLastSessionTestRecord.MissedQuestionTotal) & " questions in your test. "
            lblStudyTotalQuestions.Visible = False
            txtStudyDefaultQuestions.Visible = False
        Else
            sMessage = sMessage & vbNewLine & vbNewLine & vbNewLine & vbNewLine & "How many questions do you want to include in your test?"
            lblStudyTotalQuestions.Visible = True
            ' lblStudyTotalQuestions lies inside lblStudyText's area, so it must sit in front to
            ' stay visible.
            lblStudyTotalQuestions.BringToFront()
            txtStudyDefaultQuestions.Visible = True
        End If

        lblStudyText.Text = sMessage

        If InStr(1, rtxtStudyExtraText.Text, "OK") > 0 Then
            rtxtStudyExtraText.SelectionStart = InStr(1, rtxtStudyExtraText.Text, "OK") - 1
        End If
        rtxtStudyExtraText.SelectionLength = Len("OK")
        rtxtStudyExtraText.SelectionFont = VB6.FontChangeBold(rtxtStudyExtraText.SelectionFont, True)

        If InStr(1, rtxtStudyExtraText.Text, "Cancel") > 0 Then
            rtxtStudyExtraText.SelectionStart = InStr(1, rtxtStudyExtraText.Text, "Cancel") - 1
        End If
        rtxtStudyExtraText.SelectionLength = Len("Cancel")
        rtxtStudyExtraText.SelectionFont = VB6.FontChangeBold(rtxtStudyExtraText.SelectionFont, True)

        rtxtStudyExtraText.SelectionStart = 0

        Exit Sub
        '******************************************************************************
        '   End of FillStudyText
        '******************************************************************************
ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "FillStudyText")
        End If
    End Sub
    Private Sub ProcessPermittedModes(ByRef psModes As String)
        '*********************************************************************************
        '   Description: This sub is used to show only
        '      those tabs that are permitted for a given product
        '   Parameters: psModes - a string of permitted modes
        '*********************************************************************************
        Dim iCaseStudyCount As Short

        On Error GoTo ERR_HANDLER

        iCaseStudyCount = goTest.CaseStudys.Count 'adaptive mode is not offered when the test contains case studies

        ' InStr finds the code's digits anywhere in psModes. If one permission code's digits
        ' appear inside another code, the shorter one also counts as permitted.
        If InStr(1, psModes, CStr(Cenumerators.TestingModeEnum.tstCert)) <= 0 Then
            RemoveTabItem(CERT_CAPTION)
        End If

        If InStr(1, psModes, CStr(Cenumerators.TestingModeEnum.tstCustom)) <= 0 Then
            RemoveTabItem(CUSTOM_CAPTION)
        End If
        If InStr(1, psModes, CStr(Cenumerators.TestingModeEnum.tstStudy)) <= 0 Then
            RemoveTabItem(STUDY_CAPTION)
        End If
        If InStr(1, psModes, CStr(Cenumerators.TestingModeEnum.tstAdaptive)) <= 0 Or iCaseStudyCount > 0 Then
            RemoveTabItem(ADAPTIVE_CAPTION)
        End If
        ' This selects whatever tab is now first. If every tab was removed, the call fails and the
        ' error goes back to Display.
        TabStrip1.SelectedItem = TabStrip1.Tabs.ControlDefault(1)


        Exit Sub

        '*********************************************************************
        '   End of ProcessPermittedModes
        '*********************************************************************
ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "ProcessPermittedModes")
        End If
    End Sub
    Private Sub RemoveTabItem(ByRef psName As String)
        '*********************************************************************************
        '   Description: This sub is used to remove TabItems when specified in acc.ini
        '   Parameters: psName - the name of the tab item to be removed
        '*********************************************************************************
        On Error GoTo ERR_HANDLER

        Dim iIndex As Short

        With TabStrip1.Tabs
            For iIndex = 1 To .Count
                If DirectCast(.Item(iIndex), ComctlLib.ITab).Caption = psName Then
                    ' Removing a tab shifts the later indexes down and shortens the collection.
                    ' Leaving the loop right away avoids reading past the new end, and only the
                    ' first tab with that caption is removed.
                    .Remove(iIndex)
                    Exit For
                End If
            Next
        End With

        Exit Sub
        '*********************************************************************
        '   End of RemoveTabItem
        '*********************************************************************
ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "RemoveTabItem")
        End If
    End Sub
    ''' <summary>
    ''' Starts the test in the mode of the tab whose Start button was pressed (1 study, 2
    ''' certification, 3 custom, 4 adaptive) with the options chosen on it. With
    ''' pbMissedQuestionMode the test holds the questions missed in the last session. Returns 0
    ''' when the test started.
    ''' </summary>
    Private Function StartTest(ByRef piMode As Short, ByRef pbMissedQuestionMode As Boolean) As Short
        On Error GoTo ERR_HANDLER

        Dim sMissedQuestionIDs As String = ""

        If pbMissedQuestionMode Then
            sMissedQuestionIDs = goLastSessionTestRecord.MissedQuestionIDList
        End If
        StartTest = goTest.StartTest(piMode, GetChangeAnswers(piMode), GetDisplayAnswerMode(piMode), GetGraphicsInline(piMode), goTest.ResellerID, GetObjectiveArray(piMode), GetDefaultQuestions(piMode), GetTimerLength(piMode), GetTimerMode(piMode), goUserProfile.UniqueID, goTest.PurchasedTestID, GetRandomize(piMode), pbMissedQuestionMode, sMissedQuestionIDs, "VB")

        Exit Function

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "StartTest")
        End If
    End Function
    Private Function GetMissedQuestionMode(ByRef piMode As Short) As Boolean
        '*********************************************************************
        '     Description: This function is used to get whether or not the user
        '       wants only the questions missed in the previous attempt
        '     Parameters: Which tab was used to make this selection
        '*********************************************************************
        On Error GoTo ERR_HANDLER

        Select Case piMode
            Case Module1.STUDY_OPTIONS_MODE
                ' Both the Yes choice and the frame's visibility are required.
                GetMissedQuestionMode = optStudyMissedQuestsYes.Checked And framStudyMissedQuests.Visible
            Case 3 'Custom mode
                GetMissedQuestionMode = optCustomMissedQuestsYes.Checked And framCustomMissedQuests.Visible
            Case Else
                GetMissedQuestionMode = False
        End Select


        Exit Function

        '*********************************************************************
        '   End of GetMissedQuestionMode
        '*********************************************************************
ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "GetMissedQuestionMode")
        End If
    End Function
    ''' <summary>
    ''' framCustom is the reference, and the other three frames copy its size and position. That way
    ''' every tab shows its frame in the same spot.
    ''' </summary>
    Public Sub CenterFrames()

        Me.SuspendLayout()

        With framCustom
            ' The offsets are 400 twips down and 200 twips right, with 200 twips trimmed from each
            ' side. At 15 twips per pixel, a strip at Left 6 and 654 wide gives a frame Left of
            ' about 19 and a Width of about 627.
            .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(TabStrip1.Top) + 400)
            .Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(TabStrip1.Left) + 200)
            .Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(TabStrip1.Width) - 400)
        End With

        framCert.Height = framCustom.Height
        framCert.Width = framCustom.Width
        framCert.Top = framCustom.Top
        framCert.Left = framCustom.Left

        framStudy.Height = framCustom.Height
        framStudy.Width = framCustom.Width
        framStudy.Top = framCustom.Top
        framStudy.Left = framCustom.Left

        framAdaptive.Height = framCustom.Height
        framAdaptive.Width = framCustom.Width
        framAdaptive.Top = framCustom.Top
        framAdaptive.Left = framCustom.Left

        Me.ResumeLayout()
    End Sub
    Private Sub CheckTimer(ByRef piMode As Short)
        '*********************************************************************
        '   Description: This function is used to check the timer length
        '       entered by the user
        '   Parameters: Using which tab
        '*********************************************************************
        On Error GoTo ERR_HANDLER
        Dim iDefaultQuestions As Short

        ' Only the custom tab lets the user set a timer.
        If piMode = 1 Or piMode = 2 Or piMode = 4 Then 'no timer in these modes
            Exit Sub
        End If

        'Check the custom timer
        If VB6.GetItemData(cboTimerSettings, cboTimerSettings.SelectedIndex) <> Cenumerators.TimerModeEnum.timrOff Then
            If txtTimerLength.Text = vbNullString Then
                Dim sMsg As String
                sMsg = "Please enter the desired number of minutes for the timer."
                txtTimerLength.Focus()
                moError.RaiseApplicationErr(CLASS_NAME, "CheckTimer", CError.ErrorCodesEnum.errNotInitialized, sMsg)
            Else
                ' MaxLength 3 keeps the entry within Short range. Values from 1 to 500 are
                ' accepted.
                iDefaultQuestions = CShort(txtTimerLength.Text)
                If iDefaultQuestions <= 0 Or iDefaultQuestions > 500 Then
                    Dim sMsg As String
                    sMsg = "Please enter a value from 0 to 500 for the timer minutes."
                    ' The whole entry is selected and focused so the user can retype it at once.
                    txtTimerLength.SelectionStart = 0
                    txtTimerLength.SelectionLength = Len(txtTimerLength.Text)
                    txtTimerLength.Focus()
                    moError.RaiseApplicationErr(CLASS_NAME, "CheckTimer", CError.ErrorCodesEnum.errNotInitialized, sMsg)
                End If
            End If
        End If

        Exit Sub

        '*********************************************************************
        '   End of CheckTimer
        '*********************************************************************

ERR_HANDLER:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "CheckTimer")
        End If
    End Sub

End Class
