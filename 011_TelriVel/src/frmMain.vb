' This is the main window of a local practice-test program. On load it builds connection strings
' to a password-protected Access database next to the executable, loads branding and custom menu
' items, makes sure a fixed local user profile exists, and opens the test picker. The menu click
' handlers are thin wrappers that forward to the public Navigate, Test, Options and Do methods,
' which drive the question, question list, score report and options forms through their default
' instances and through shared globals for the current test, user profile and database. MenuEnable
' switches menu state by phase, from STARTUP through STARTTEST to ENDTEST, while
' RemoveExistingTest and the close handlers tear down the test and the other open forms. Helper
' methods re-raise errors through the shared error object and event handlers catch and display
' them, so a failure in a helper is reported by the handler that called it.
Option Strict Off
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports VeldaNix
Imports VeldaNix.Cenumerators

Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed as the source name in every RaiseError and DisplayErrMessage call in this class.
    ''' </summary>
    Const CLASS_NAME As String = "frmMain"
    ''' <summary>
    ''' File name only; Load joins it to the executable's folder to form the full database path.
    ''' </summary>
    Const ACCESS_DB_NAME As String = "MsLocal.mdb"
    ''' <summary>
    ''' Inserted into both the ODBC and the Jet OLEDB connection strings built in Load.
    ''' </summary>
    Const ACCESS_DB_PWD As String = "<DB_PASSWORD>"

    ''' <summary>
    ''' Created in New before InitializeComponent runs; FormClosed sets it to Nothing as its last
    ''' cleanup step.
    ''' </summary>
    Dim moError As CError
    ''' <summary>
    ''' Late-bound print spooler, created on first use in MenuPrint and then reused; it is dropped
    ''' in RemoveExistingTest, after a MenuPrint error and on close, so the next print builds a
    ''' fresh CMsPrintSpooler.
    ''' </summary>
    Dim moPrintSpooler As Object
    ''' <summary>
    ''' True only while InitializeComponent runs inside New.
    ''' </summary>
    Dim mblnIsInitializingForm As Boolean

	' Added 9/7/99 - do not verify that test is to be closed.
	' this is because the QA sub form has told the user if they decide not to
	' close during the photoshoot, the launcher will close the LW silently to
	' minimize the confusion for the user.
	Dim mbUnloadNoVerify As Boolean
	
	' Added 9/7/99 - keeps track of whether or not a test is currently in progress.
	' This is to eliminate the confusion for the user of whether or not the are really
	' exiting the test (if test not taken it goes away, if taken should be able to return later)
	Dim mbTestInProgress As Boolean
	
	
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The error object is created first, so it exists before the designer code in
        ' InitializeComponent runs.
        Me.moError = New CError
        Me.mblnIsInitializingForm = True
        InitializeComponent()
        Me.mblnIsInitializingForm = False
    End Sub

    ''' <summary>
    ''' Backed by mbTestInProgress; RemoveExistingTest and TestScoreTest set it False, and
    ''' TestStartNewTest reads it to decide whether to ask before discarding a running test.
    ''' </summary>
    Public Property TestInProgress() As Boolean
        Get
            TestInProgress = mbTestInProgress
        End Get
        Set(ByVal Value As Boolean)
            mbTestInProgress = Value
        End Set
    End Property

    ''' <summary>
    ''' Startup order matters: the connection strings must exist before ProcessLoginInformation
    ''' initializes the profile, and goPrivateLabel must be loaded before the custom menu items and
    ''' the caption are built from it.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler

        ' Command returns the raw command line; every double quote is stripped before it is stored
        ' in the global.
        gsCommandlineArgs = Replace(Command, """", "")
        giApplicationMode = AppExecutionModeEnum.enuAppNormalMode

        Dim sLocalDbPath As String
        ' Avoids a doubled separator when the executable sits in a root folder: a folder of C:\
        ' gives C:\MsLocal.mdb, while C:\App gives C:\App\MsLocal.mdb.
        If Strings.Right(My.Application.Info.DirectoryPath, 1) = "\" Then
            sLocalDbPath = My.Application.Info.DirectoryPath & ACCESS_DB_NAME
        Else
            sLocalDbPath = My.Application.Info.DirectoryPath & "\" & ACCESS_DB_NAME
        End If
        ' Two forms of the same database connection are built, an ODBC driver string and a Jet
        ' OLEDB string; both go to CDbAccess here and to CUserProfile in ProcessLoginInformation.
        gsDbConnectStr = "Driver={Microsoft Access Driver (*.mdb)}; PWD=" & ACCESS_DB_PWD & "; DBQ=" & sLocalDbPath
        gsDbAltConnectStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sLocalDbPath & ";Jet OLEDB:Database Password=" & ACCESS_DB_PWD
        goDbAccess = New VeldaNix.CDbAccess
        Call goDbAccess.Initialize(gsDbConnectStr, gsDbAltConnectStr)

        ' The question timer starts off; AskUser and RemoveExistingTest also switch it while
        ' dialogs are up or a test is being torn down.
        Timer1.Enabled = False
        ' STARTUP disables navigation, scoring, printing, options, editing and Open until a test
        ' is chosen.
        Call MenuEnable("STARTUP")

        goPrivateLabel = New CPrivateLabel
        ' The command line is upper-cased, so /nologo matches in any letter case; the result
        ' becomes the second argument of Retrieve for the branding file next to the executable.
        If InStr(1, UCase(Command), "/NOLOGO", CompareMethod.Binary) > 0 Then
            Call goPrivateLabel.Retrieve(My.Application.Info.DirectoryPath & "\muplw.plf", True)
        Else
            Call goPrivateLabel.Retrieve(My.Application.Info.DirectoryPath & "\muplw.plf", False)
        End If
        ' Must follow Retrieve, since the About caption and the custom menu items are read from
        ' goPrivateLabel.
        Call LoadPrivateLabelCustomizedMenuItems()

        Call SetCaption()
        Me.Show()
        ' Every path in ProcessLoginInformation that returns normally sets True; a failure there
        ' raises instead, is shown by the handler below, and leaves the form open.
        If Not Me.ProcessLoginInformation Then
            Me.Close()
            Exit Sub
        End If

        ' Resets the shared test tree array to an empty second dimension (upper bound 0);
        ' PostDataProcess reads columns 1 to that bound, so with this value it sends no VendorNums
        ' entry.
        ReDim gvarrTestTreeInfo(3, 0)
        ' Opens the test picker at once; with no test loaded and TestInProgress False, no
        ' confirmation is asked.
        Call TestStartNewTest()

        Exit Sub
ErrorHandler:
        With moError
            ' Known application errors get the friendly message; any other error is shown together
            ' with the class and routine name.
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "MDIForm_Load", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Makes sure the fixed local profile exists with the expected password. A missing profile, or
    ''' one whose password differs, is rewritten through SaveSettings with the same fixed values, so
    ''' the function never needs to refuse a login.
    ''' </summary>
    Private Function ProcessLoginInformation() As Boolean
        On Error GoTo ErrorHandler

        goUserProfile = New CUserProfile
        With goUserProfile
            Call .Initialize(gsDbConnectStr, gsDbAltConnectStr)
            Call .RetrieveSettings("BrataRex")
            If .ProfileExists("BrataRex") Then
                ' Trim$ on a literal with no surrounding spaces leaves it unchanged, so this is a
                ' plain comparison against the fixed value.
                If .Password = Trim$("BrataRex") Then
                    ProcessLoginInformation = True
                Else
                    Call .SaveSettings("BrataRex", "BrataRex", "BrataRex", "BrataRex", "", "BrataRex", "BrataRex")
                    ProcessLoginInformation = True
                End If
            Else
                Call .SaveSettings("BrataRex", "BrataRex", "BrataRex", "BrataRex", "", "BrataRex", "BrataRex")
                ProcessLoginInformation = True
            End If
        End With

        Exit Function
ErrorHandler:
        With moError
            ' Errors are re-raised rather than shown, so frmMain_Load's handler reports them once.
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "ProcessLoginInformation")
            End If
        End With
    End Function

    Private Sub frmMain_FormClosing(ByVal eventSender As Object, ByVal eventArgs As FormClosingEventArgs) Handles MyBase.FormClosing
        On Error GoTo ErrorHandler

        Dim xResp As Integer
        Dim xReason As CloseReason = eventArgs.CloseReason
        ' Asks for confirmation unless mbUnloadNoVerify is set; 36 is the Yes/No buttons plus the
        ' question icon, so only Yes lets the close go on.
        If mbUnloadNoVerify = False Then
            xResp = Me.AskUser("Are you sure you want to exit?", 36, "Confirm Exit?")
            If xResp = MsgBoxResult.Yes Then
                eventArgs.Cancel = False
            Else
                eventArgs.Cancel = True
            End If
        End If

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "frmMain_FormClosing", MsgBoxStyle.Information)
            End If
        End With
        ' After an error the close goes ahead rather than being cancelled.
        eventArgs.Cancel = False
    End Sub

    Private Sub frmMain_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles MyBase.FormClosed
        On Error GoTo ErrorHandler

        'Release/cleanup things used in the app
        Dim col As New Collection, i As Integer
        ' Closes the other open forms except this one and the splash form, then releases the print
        ' spooler and the error object.
        Dim frmTemp As Form = Nothing

        'Get a collection of form names
        For i = 0 To My.Application.OpenForms.Count - 1
            frmTemp = My.Application.OpenForms(i)
            Select Case frmTemp.Name
                Case Me.Name, "frmMsSplash"
            Case Else
                ' The form name is also the collection key, so two open forms with the same Name
                ' would make Add raise and jump to the handler, skipping the rest of the cleanup.
                col.Add(frmTemp.Name, frmTemp.Name)
            End Select
            frmTemp = Nothing
        Next i
        frmTemp = Nothing

        'There is a bug in .NET concerning closing forms using the form's close method; closing child form from inside the parent form 
        'causes a crash when looping through the forms collection - have to unload all child forms before closing the parent form for
        'the same reason.
        For i = 1 To col.Count
            ' Each form is looked up again by name, because closing earlier ones shifts the
            ' OpenForms indexes.
            frmTemp = My.Application.OpenForms(col(i).ToString)
            ' The question form's flag is set before its Close, as every path in this class that
            ' closes that form from code does.
            If frmTemp.Name = "frmQuestionRevised" Then frmQuestionRevised.CloseInvokedFromCode = True
            frmTemp.Close()
            frmTemp = Nothing
        Next i
        frmTemp = Nothing

        col = Nothing
        moPrintSpooler = Nothing
        moError = Nothing
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "frmMain_FormClosed", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbout.Click
        On Error GoTo ErrorHandler

        ' Like the other menu handlers, this only forwards the click and displays any error,
        ' whether it is raised here or re-raised by the called helper.
        Call DoHelpAboutAction()
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuAbout_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuAboutTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAboutTest.Click
        On Error GoTo ErrorHandler

        Call DoHelpAboutCurrentTestAction()
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuAbout_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuAnswer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAnswer.Click
        On Error GoTo ErrorHandler

        Call NavigateAnswer()
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuAnswer_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuContents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuContents.Click
        On Error GoTo ErrorHandler

        ' Help number 2 selects HowTo.hlp in DoMenuShowHelpAction's table.
        Call Me.DoMenuShowHelpAction(2)
        Exit Sub
ErrorHandler:
        Call moError.DisplayErrMessage(Err, CLASS_NAME, "mnuContents_Click", MsgBoxStyle.Information)
    End Sub

    Public Sub mnuCopyCell_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCopyCell.Click
        On Error GoTo ErrorHandler

        ' Works on the score report form's default instance.
        Call frmScoreReportRevised.CopyGridCellContents()
        Exit Sub
ErrorHandler:
        Call moError.DisplayErrMessage(Err, CLASS_NAME, "mnuCopyCell_Click", MsgBoxStyle.Information)
    End Sub

    Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
        On Error GoTo ErrorHandler

        ' Exit closes through FormClosing, so the exit confirmation still applies.
        Call Me.Close()
        Exit Sub
ErrorHandler:
        Call moError.DisplayErrMessage(Err, CLASS_NAME, "mnuExit_Click", MsgBoxStyle.Information)
    End Sub

    Public Sub mnuGoTo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGoTo.Click
        On Error GoTo ErrorHandler

        Call NavigateGoTo()
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuGoTo_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuLogoff_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLogoff.Click
        On Error GoTo ErrorHandler

        Call TestLogoff()
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuLogoff_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuMsgBoardPolicy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMsgBoardPolicy.Click
        On Error GoTo ErrorHandler

        ' Help number 4 selects PolicyBBS.hlp in DoMenuShowHelpAction's table.
        Call DoMenuShowHelpAction(4)

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuMsgBoardPolicy_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNext.Click
        On Error GoTo ErrorHandler

        Call NavigateNext()
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuNext_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click
        On Error GoTo ErrorHandler

        ' In later MenuEnable modes this item is relabelled Cancel Test without Scoring or Return
        ' to Test List, and every label goes through the same confirmation in TestStartNewTest.
        Call TestStartNewTest()
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuOpen_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub TestStartNewTest()
        On Error GoTo ErrorHandler

        Dim iResponse As Short

        ' A running test needs confirmation first: 35 is Yes/No/Cancel with the question icon, and
        ' anything but Yes leaves the test alone.
        If Me.TestInProgress Then
            iResponse = Me.AskUser("Are you sure you want to cancel this test and start a new one?", 35, "Cancel Test?")
            If iResponse <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        Else
            ' With no test running but a scored test still loaded, confirmation is also asked,
            ' because closing ends the review of its answers; when no test is loaded the code goes
            ' straight on.
            If Not goTest Is Nothing Then
                If goTest.TestOver Then
                    iResponse = MsgBox("Are you sure you want to close this test?" & vbCrLf & "You will no longer be able to review your answers.", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "Cancel Test?")
                    If iResponse <> MsgBoxResult.Yes Then Exit Sub
                End If
            End If
        End If
        ' Passing this form's own name spares no extra form, so everything except this window and
        ' the splash is closed before the picker opens.
        Call RemoveExistingTest(Me.Name)
        Call frmMsOpenRevised.Display()

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "TestStartNewTest")
            End If
        End With
    End Sub

    Public Sub mnuPrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrevious.Click
        On Error GoTo ErrorHandler
        Call NavigatePrevious()
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuPrevious_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrint.Click
        On Error GoTo ErrorHandler

        Dim asLearningPlanData(,) As String = Nothing

        ' After scoring, the learning plan is fetched and passed as the last argument, with the
        ' sixth argument left at its default of False; during a test, printing goes through
        ' MenuPrint's active-test branch with no learning plan.
        If goTest.TestOver Then
            'POST "NEW" UI BUG FIX 7/28/00:   ####################################################################################
            'POST "NEW" UI BUG FIX 7/28/00:   Need to reword this but in the interest of time, reusing existing code
            'POST "NEW" UI BUG FIX 7/28/00:   This is the learning plan which can only be printed after the test is scored
            'POST "NEW" UI BUG FIX 7/28/00:   ####################################################################################
            goTest.GetLearningPlan(asLearningPlanData, "")

            ' printing may take place from score report or scoring after user clicks on the 2 "choose" buttons on the popup

            'POST "NEW" UI BUG FIX 7/28/00:   ####################################################################################
            'POST "NEW" UI BUG FIX 7/28/00:   causes core of legacy printing behavior where nothing prints except the learning plan
            'POST "NEW" UI BUG FIX 7/28/00:   pbHistoricalPrintScoreRequest was originally set to true but caused blank page
            'POST "NEW" UI BUG FIX 7/28/00:   ####################################################################################
            Me.MenuPrint(False, False, False, Nothing, Nothing, , asLearningPlanData)

        Else
            ' for Question Printing
            'POST "NEW" UI BUG FIX 7/28/00:   ####################################################################################
            'POST "NEW" UI BUG FIX 7/28/00:   this determines if data prints in both lower frames
            'POST "NEW" UI BUG FIX 7/28/00:   ####################################################################################
            Me.MenuPrint(False, False, False, Nothing, Nothing, False)

        End If

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuPrint_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuPrivateLabel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrivateLabel1.Click
        On Error GoTo ErrorHandler

        ' The five private label handlers differ only in the slot number, which
        ' DoMenuPrivateLabelAction turns back into the menu caption.
        Call Me.DoMenuPrivateLabelAction(1)
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuPrivateLabel1_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuPrivateLabel2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrivateLabel2.Click
        On Error GoTo ErrorHandler

        Call Me.DoMenuPrivateLabelAction(2)
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuPrivateLabel2_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuPrivateLabel3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrivateLabel3.Click
        On Error GoTo ErrorHandler

        Call Me.DoMenuPrivateLabelAction(3)
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuPrivateLabel3_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuPrivateLabel4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrivateLabel4.Click
        On Error GoTo ErrorHandler

        Call Me.DoMenuPrivateLabelAction(4)
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuPrivateLabel4_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuPrivateLabel5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrivateLabel5.Click
        On Error GoTo ErrorHandler

        Call Me.DoMenuPrivateLabelAction(5)
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuPrivateLabel5_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuQuestionList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuQuestionList.Click
        On Error GoTo ErrorHandler

        Call NavigateQuestionList()
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuQuestionList_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuReviewMarked_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReviewMarked.Click
        On Error GoTo ErrorHandler

        Call NavigateReviewMarked()
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuScore_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuScore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuScore.Click
        On Error GoTo ErrorHandler

        ' After ENDTEST this item reads Test Results, and the same call reaches TestScoreTest's
        ' TestOver branch, which only shows the report again.
        Call TestScoreTest()
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuScore_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuSortObjectives_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSortObjectives.Click
        On Error GoTo ErrorHandler

        Call NavigateSortByObjectives()
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuSortObjectives_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuSortQuestions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSortQuestions.Click
        On Error GoTo ErrorHandler

        Call NavigateSortByQuestions()
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuSortQuestions_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuTestOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTestOptions.Click
        On Error GoTo ErrorHandler

        Call OptionsTestOptions()
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuTestOptions_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Public Sub mnuUserProfile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUserProfile.Click
        On Error GoTo ErrorHandler

        Call OptionsUserProfile()
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "mnuUserProfile_Click", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    Private Sub Timer1_Tick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Timer1.Tick
        On Error GoTo ErrorHandler

        ' Each tick advances the question form's timer, then copies its label text and its
        ' progress bar range and value onto the question list form when that form is open, so both
        ' forms show the same timer.
        Call frmQuestionRevised.UpdateTimer()

        Dim iForm As Short
        For iForm = 1 To My.Application.OpenForms.Count - 1
            With My.Application
                If .OpenForms(iForm).Name = "frmQuestionListRevised" Then
                    frmQuestionListRevised.lblTimer.Text = frmQuestionRevised.lblTimer.Text
                    frmQuestionListRevised.prbTimer.Min = frmQuestionRevised.prbTimer.Min
                    frmQuestionListRevised.prbTimer.Max = frmQuestionRevised.prbTimer.Max
                    frmQuestionListRevised.prbTimer.Value = frmQuestionRevised.prbTimer.Value
                End If
            End With
        Next iForm

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                Call .DisplayErrMessage(Err, CLASS_NAME, "Timer1_Timer", MsgBoxStyle.Information)
            End If
        End With
    End Sub

    '======================================================================================
    ' SubModule		Methods          
    '======================================================================================

    Public Sub NavigatePrevious()
        On Error GoTo ErrorHandler

        ' The three navigate methods differ only in the string handed to AdvanceQuestion:
        ' Previous, Next, or empty for Go To.
        Call frmQuestionRevised.AdvanceQuestion("Previous")

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "NavigatePrevious")
            End If
        End With
    End Sub

    Public Sub NavigateNext()
        On Error GoTo ErrorHandler

        Call frmQuestionRevised.AdvanceQuestion("Next")

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "NavigateNext")
            End If
        End With
    End Sub

    Public Sub NavigateGoTo()
        On Error GoTo ErrorHandler

        Call frmQuestionRevised.AdvanceQuestion("")

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "NavigateGoTo")
            End If
        End With
    End Sub

    Public Sub NavigateQuestionList()
        On Error GoTo ErrorHandler

        ' The on-screen answer is stored before the question form closes; the list then opens
        ' positioned on the current question ID taken from goTest.
        Call frmQuestionRevised.ProcessQuestion()
        frmQuestionRevised.CloseInvokedFromCode = True
        frmQuestionRevised.Close()
        Call frmQuestionListRevised.Display(goTest.Questions.GetCurrentQuestionID(""))

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "NavigateQuestionList")
            End If
        End With
    End Sub

    Public Sub NavigateAnswer()
        On Error GoTo ErrorHandler

        ' Stores the answer. Outside full testing mode the question is shown again with both flags
        ' True; in full mode nothing more happens, and STARTTEST also disables this menu item in
        ' that mode.
        Call frmQuestionRevised.ProcessQuestion()
        If goTest.TestingMode <> TestingModeEnum.tstFull Then
            Call frmQuestionRevised.Display(True, True, "", False, False)
        End If

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "NavigateAnswer")
            End If
        End With
    End Sub

    Public Sub TestScoreTest()
        On Error GoTo ErrorHandler

        Dim iResponse As Short

        ' The current answer is stored before anything is closed, whether or not the test is
        ' already over.
        Call frmQuestionRevised.ProcessQuestion()

        If Not goTest.TestOver Then
            ' Full mode ends without asking. Otherwise 33 is OK/Cancel with the question icon, so
            ' only OK continues.
            If goTest.TestingMode <> TestingModeEnum.tstFull Then
                iResponse = Me.AskUser("Are you sure you want to end your test?", 33, "End Test?")
                If iResponse <> MsgBoxResult.Ok Then
                    Exit Sub
                End If
            End If

            If Not goTest.Questions Is Nothing Then
                ' The case study and exhibit forms are closed only for tests that include case
                ' study questions.
                If goTest.Questions.IncludesCaseStudyQuestions Then
                    Call frmCaseStudy.Close()
                    Call frmExhibitRevised.Close()
                End If
            End If

            frmQuestionRevised.CloseInvokedFromCode = True
            frmQuestionRevised.Close()
            frmQuestionListRevised.Close()
            ' False selects the current-test report; RetrieveTestScoreInfo passes True together
            ' with the stored history arrays.
            Call frmScoreReportRevised.Display(False, Nothing, Nothing)
            ' ENDTEST relabels Score as Test Results and Open as Return to Test List; clearing
            ' TestInProgress lets TestStartNewTest use the finished-test prompt instead of the
            ' cancel prompt.
            Call MenuEnable("ENDTEST")
            TestInProgress = False
        Else
            'when we are coming from the review marked option to display score results after ending test earlier
            frmQuestionRevised.CloseInvokedFromCode = True
            frmQuestionRevised.Close()
            frmQuestionListRevised.Close()
            Call frmScoreReportRevised.Display(False, Nothing, Nothing)
        End If

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "TestScoreTest")
            End If
        End With
    End Sub

    Public Sub NavigateSortByQuestions()
        On Error GoTo ErrorHandler

        ' no index needed - just set original boolean to true
        goTest.Questions.UseOriginalNavOrder = True
        goTest.Questions.NavOrderTypeInUse = NavOrderTypeEnum.enuDefault
        ' The two sort menu items are kept as a mutually exclusive checked pair.
        Me.mnuSortObjectives.Checked = False
        Me.mnuSortQuestions.Checked = True

        Dim sMsg As String
        ' Only the active child is refreshed: the question form is shown again in its review state
        ' when the test is over, the list form is redrawn, and any other child is left as it is.
        If ActiveMdiChild.Name = "frmQuestionRevised" Then
            Call frmQuestionRevised.Display(goTest.TestOver, goTest.TestOver, "", False, False)
            sMsg = "Navigation order has been changed to "
            If goTest.Questions.NavOrderTypeInUse = NavOrderTypeEnum.enuDefault Then
                MsgBox(sMsg & "Default Order.")
            End If
        ElseIf ActiveMdiChild.Name = "frmQuestionListRevised" Then
            Call frmQuestionListRevised.ReDisplayAfterSort()
        End If

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "NavigateSortByQuestions")
            End If
        End With
    End Sub

    Public Sub NavigateSortByObjectives()
        On Error GoTo ErrorHandler

        ' build navigation order - as long as bvsort is set to 1, the new
        ' qorder will be rearranged by the new objective order at start-up.
        Call goTest.CustomNavigate(NavOrderTypeEnum.enuObjective, "")
        Me.mnuSortObjectives.Checked = True
        Me.mnuSortQuestions.Checked = False

        If ActiveMdiChild.Name = "frmQuestionRevised" Then
            Call frmQuestionRevised.Display(goTest.TestOver, goTest.TestOver, "", False, False)
        ElseIf ActiveMdiChild.Name = "frmQuestionListRevised" Then
            Call frmQuestionListRevised.ReDisplayAfterSort()
        End If

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "NavigateSortByObjectives")
            End If
        End With
    End Sub

    Public Sub NavigateReviewMarked()
        On Error GoTo ErrorHandler

        ' The answer on screen is stored first, so a question marked just now is in the review.
        If Not ActiveMdiChild Is Nothing AndAlso ActiveMdiChild.Name = "frmQuestionRevised" Then
            Call frmQuestionRevised.ProcessQuestion()
        End If
        Call goTest.CustomNavigate(NavOrderTypeEnum.enuMarked, "")
        frmQuestionListRevised.Close()
        Call frmQuestionRevised.Display(goTest.TestOver, goTest.TestOver, "", False, False)

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "NavigateReviewMarked")
            End If
        End With
    End Sub

    Public Sub OptionsTestOptions()
        On Error GoTo ErrorHandler

        Call frmOptions.Display()

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "NavigateReviewMarked")
            End If
        End With
    End Sub

    Public Sub OptionsUserProfile()
        On Error GoTo ErrorHandler

        Call frmUserProfile.Display(2)

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "OptionsUserProfile")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Has two paths. A history request drops the current test and prints from the score history
    ''' and learning plan arrays passed in; any other call prints for the loaded test, with the
    ''' first argument choosing the current question only.
    ''' </summary>
    Public Sub MenuPrint(ByRef pbPrintCurrentQuestion As Boolean, Optional ByRef pbTestHistoryRequest As Boolean = False, Optional ByRef pbHistoricalPrintScoreRequest As Boolean = False, Optional ByRef pvarrScoreHistory() As String = Nothing, Optional ByRef pvarrScoreHistoryObjectives(,) As String = Nothing, Optional ByRef pbHistoricalPrintLearningPlanRequest As Boolean = False, Optional ByRef pvarrLearningPlan(,) As String = Nothing)
        On Error GoTo ErrorHandler

        ' Created once and reused across prints until something sets it to Nothing.
        If moPrintSpooler Is Nothing Then moPrintSpooler = New CMsPrintSpooler

        ' this first "if" determines if data prints in both lower frames for historical data
        ' new Rev 8/25/99 this one time call to GetScoreInfo will retrieve the information into
        ' the public myscorehistory and myscorehistoryobjectives varibles for use on repeated
        ' calls to printing updated data "Questions Only" / "Report Only" / "Both"
        If pbTestHistoryRequest Then
            ' if coming from score report screen as "View All" then free up current question
            ' resources but keep myscore... objective variables intact for printing on "Ok"
            If goTest Is Nothing Then Else Call goTest.ReleaseResources()
            ' goTest is cleared before Initialize, so the spooler receives Nothing as its test and
            ' works only from the arrays.
            goTest = Nothing

            With goUserProfile
                Call moPrintSpooler.Initialize(goTest, _
                  Cenumerators.ApplicationTypesEnum.enuLocalWare, _
                  My.Application.Info.DirectoryPath, _
                  .FirstName, .LastName, pvarrScoreHistory, pvarrScoreHistoryObjectives, pvarrLearningPlan)
            End With

            ' pass out details on choices - current question only and learning plan only initialized - print here
            Call moPrintSpooler.ShowPrintUI(False, pbTestHistoryRequest, pbHistoricalPrintScoreRequest, _
            pbHistoricalPrintLearningPlanRequest)
        Else
            With goUserProfile
                ' this is used for active test printing if not launched from the Score Test
                Call moPrintSpooler.Initialize(goTest, _
                  Cenumerators.ApplicationTypesEnum.enuLocalWare, _
                  My.Application.Info.DirectoryPath, _
                  .FirstName, .LastName, , , pvarrLearningPlan)

            End With

            ' The active-test path passes False for all three history flags, so only
            ' pbPrintCurrentQuestion shapes the print dialog.
            Call moPrintSpooler.ShowPrintUI(pbPrintCurrentQuestion, False, False, False)
        End If
        Exit Sub
ErrorHandler:
        With moError
            ' The error is cached before the spooler is dropped and restored afterwards, so the
            ' cleanup cannot overwrite Err before it is re-raised.
            .CacheErr(Err.Number, Err.Source, Err.Description)
            moPrintSpooler = Nothing
            Call .RestoreError(Err)
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "MenuPrint")
            End If
        End With
    End Sub

    Public Sub DoMenuPrivateLabelAction(ByRef pintWhichCustomMenuItem As Short)
        On Error GoTo ErrorHandler

        Dim oMenuItem As CCustomMenuItem
        Dim sCaption As String = ""

        ' Slot numbers outside 1 to 5 leave the caption empty, and the empty caption is then used
        ' as the lookup key.
        If pintWhichCustomMenuItem = 1 Then
            sCaption = mnuPrivateLabel1.Text
        ElseIf pintWhichCustomMenuItem = 2 Then
            sCaption = mnuPrivateLabel2.Text
        ElseIf pintWhichCustomMenuItem = 3 Then
            sCaption = mnuPrivateLabel3.Text
        ElseIf pintWhichCustomMenuItem = 4 Then
            sCaption = mnuPrivateLabel4.Text
        ElseIf pintWhichCustomMenuItem = 5 Then
            sCaption = mnuPrivateLabel5.Text
        End If

        ' Items are looked up by the caption that LoadPrivateLabelCustomizedMenuItems copied onto
        ' the menu, so captions act as keys; when nothing matches, the method exits quietly.
        oMenuItem = goPrivateLabel.CustomizedMenuItems(sCaption)
        If oMenuItem Is Nothing Then Exit Sub

        With oMenuItem
            ' An item with a blank flag runs its action through Execute with this window's handle;
            ' an item with a flag sends its caption, action and trimmed flag to PostDataProcess,
            ' which uses the action as the address to post to.
            If Trim(.CustomMenuFlag) = "" Then
                Call Execute(Me.Handle.ToInt32, .CustomMenuAction)
            Else
                Call Me.PostDataProcess(sCaption, .CustomMenuAction, Trim(.CustomMenuFlag))
            End If
        End With

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "DoMenuPrivateLabelAction")
            End If
        End With
    End Sub

    Public Sub SizeChildForm(ByRef poForm As Form, Optional ByRef plngHeight As Integer = 0)
        On Error GoTo ErrorHandler

        ' Docks the child at the top-left corner and sizes it from this window, working in twips
        ' and converting back to pixels.
        poForm.Top = 0
        poForm.Left = 0
        ' The width is this window's width less 185 twips; for a 12000-twip window the child gets
        ' 11815 twips.
        poForm.Width = TwipsToPixelsX(PixelsToTwipsX(Me.Width) - 185)
        ' With a requested height, the child takes the larger of that height and this window's
        ' height less 750 twips: a 9000-twip window and a request of 6000 give 8250, and a request
        ' of 9000 gives 9000. Without a request, the height changes only when the reduced value is
        ' positive.
        If plngHeight > 0 Then
            If PixelsToTwipsY(Me.Height) - 750 > plngHeight Then
                poForm.Height = TwipsToPixelsY(PixelsToTwipsY(Me.Height) - 750)
            Else
                poForm.Height = TwipsToPixelsY(plngHeight)
            End If
        Else
            If PixelsToTwipsY(Me.Height) - 750 > 0 Then
                poForm.Height = TwipsToPixelsY(PixelsToTwipsY(Me.Height) - 750)
            End If
        End If
        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "SizeChildForm")
            End If
        End With
    End Sub

    Public Sub RemoveExistingTest(ByVal psCallingFormName As String)
        On Error GoTo ErrorHandler

        Dim i As Integer
        Dim frmTemp As Form = Nothing
        Dim col As New Collection

        ' The timer is stopped first, so no tick calls into the question form while the forms are
        ' being closed.
        Timer1.Enabled = False

        ' The current test's resources are released when a test exists, then the global is
        ' cleared; the print spooler is dropped too, so the next print creates a new one.
        If goTest Is Nothing Then
        Else
            Call goTest.ReleaseResources()
        End If
        goTest = Nothing
        moPrintSpooler = Nothing

        'Get a collection of form names
        For i = 0 To My.Application.OpenForms.Count - 1
            frmTemp = My.Application.OpenForms(i)
            Select Case frmTemp.Name
                ' Besides this window and the splash, the calling form is spared, which lets a
                ' form call this without closing itself.
                Case Me.Name, psCallingFormName, "frmMsSplash"
                Case Else
                    col.Add(frmTemp.Name, frmTemp.Name)
            End Select
            frmTemp = Nothing
        Next i
        frmTemp = Nothing

        'There is a bug in .NET concerning closing forms using the form's close method; closing child form from inside the parent form 
        'causes a crash when looping through the forms collection - have to unload all child forms before closing the parent form for
        'the same reason.
        For i = 1 To col.Count
            frmTemp = My.Application.OpenForms(col(i).ToString)
            If frmTemp.Name = "frmQuestionRevised" Then frmQuestionRevised.CloseInvokedFromCode = True
            frmTemp.Close()
            frmTemp = Nothing
        Next i
        frmTemp = Nothing

        col = Nothing
        ' Menus return to the STARTUP state and TestInProgress is cleared, matching a freshly
        ' loaded window.
        Call MenuEnable("STARTUP")
        Me.TestInProgress = False

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "RemoveExistingTest")
            End If
        End With
    End Sub

    Public Sub MenuEnable(ByRef psMode As String)
        On Error GoTo ErrorHandler

        With Me

            ' Mode names are matched upper-cased, so case does not matter, and an unknown mode
            ' changes nothing. TESTOPTIONS, STARTTEST and MARKED read goTest, and STARTTEST and
            ' ENDTEST read goPrivateLabel, so those modes need a loaded test and loaded branding.
            Select Case UCase(psMode)
                Case "STARTUP"
                    Me.mnuNavigation.Enabled = False
                    mnuScore.Enabled = False
                    Me.mnuPrint.Enabled = False
                    'new code adds test menu options enable
                    Me.mnuPrint.Visible = True
                    Me.mnuOptions.Enabled = False
                    Me.mnuTestOptions.Enabled = False
                    Me.mnuOpen.Enabled = False
                    Me.mnuAboutTest.Visible = False
                    Me.mnuOpen.Text = "&Start New Test"
                    Me.mnuScore.Text = "Sco&re Test"
                    Me.mnuEdit.Enabled = False
                Case "TESTLAUNCH"
                    Me.mnuAboutTest.Visible = False
                Case "TESTOPTIONS"
                    Me.mnuOpen.Enabled = True
                    With Me.mnuAboutTest
                        ' The About Test item names the loaded test, for example About Sample
                        ' Exam..., with the ampersand making b the access key.
                        .Text = "A&bout " & goTest.Name & "..."
                        .Visible = True
                    End With
                Case "STARTTEST"
                    Me.mnuNavigation.Enabled = True
                    mnuScore.Enabled = True
                    Me.mnuReviewMarked.Enabled = False
                    Me.mnuOpen.Text = "&Cancel Test without Scoring"
                    ' Full mode locks options, answers, printing and editing; any other mode opens
                    ' them, except that Answer stays disabled when answers are shown only once the
                    ' test is complete.
                    Select Case goTest.TestingMode
                        Case TestingModeEnum.tstFull
                            Me.mnuOptions.Enabled = False
                            Me.mnuTestOptions.Enabled = False
                            Me.mnuAnswer.Enabled = False
                            Me.mnuPrint.Enabled = False
                            Me.mnuPrint.Visible = True
                            Me.mnuEdit.Enabled = False
                        Case TestingModeEnum.tstFull
                            Me.mnuOptions.Enabled = False
                            Me.mnuTestOptions.Enabled = False
                            Me.mnuAnswer.Enabled = False
                            Me.mnuPrint.Enabled = False
                            Me.mnuPrint.Visible = True
                            Me.mnuReviewMarked.Enabled = False
                            Me.mnuSort.Enabled = False
                            Me.mnuQuestionList.Enabled = False
                            Me.mnuGoTo.Visible = False
                            Me.mnuGoTo.Enabled = False
                            Me.mnuPrevious.Enabled = False
                            Me.mnuEdit.Enabled = False
                        Case Else
                            If goTest.DisplayAnswerMode = DisplayAnswerModeEnum.ansrWhenComplete Then
                                Me.mnuAnswer.Enabled = False
                            Else : Me.mnuAnswer.Enabled = True
                            End If

                            Me.mnuOptions.Enabled = True
                            Me.mnuTestOptions.Enabled = True
                            Me.mnuPrint.Enabled = True
                            Me.mnuPrint.Visible = True
                            Me.mnuSort.Enabled = True

                            Me.mnuQuestionList.Enabled = True
                            ' Go To is shown and enabled only when InFennovioDebugMode is set.
                            ' Otherwise it is both hidden and disabled.
                            If goPrivateLabel.InFennovioDebugMode Then
                                Me.mnuGoTo.Visible = True
                                Me.mnuGoTo.Enabled = True
                            Else : Me.mnuGoTo.Visible = False
                                Me.mnuGoTo.Enabled = False
                            End If
                            Me.mnuPrevious.Enabled = True
                            Me.mnuEdit.Enabled = False
                    End Select
                Case "ENDTEST"
                    ' changes 5/7/99 to allow edit menu to remain active if printing question list
                    Me.mnuScore.Text = "&Test Results"
                    Me.mnuOpen.Text = "&Return to Test List"
                    Me.mnuOptions.Enabled = False
                    Me.mnuTestOptions.Enabled = False
                    Me.mnuEdit.Enabled = False
                    Me.mnuPrint.Enabled = True
                    Me.mnuPrint.Visible = True
                    Me.mnuQuestionList.Enabled = True
                    ' end added 5/7/99
                    If goPrivateLabel.InFennovioDebugMode Then
                        Me.mnuGoTo.Visible = True
                        Me.mnuGoTo.Enabled = True
                    Else : Me.mnuGoTo.Visible = False
                        Me.mnuGoTo.Enabled = False
                    End If
                    Me.mnuPrevious.Enabled = True
                    Me.mnuSortObjectives.Enabled = True
                Case "MARKED"
                    ' the review marked item is only enabled if at least one question is marked
                    ' and dimmed if no questions remain marked
                    If goTest.Questions.MarkedQuestions("") > 0 Then
                        Me.mnuReviewMarked.Enabled = True
                    Else
                        Me.mnuReviewMarked.Enabled = False
                    End If
                ' COPYCELL is accepted but changes nothing.
                Case "COPYCELL"
            End Select
        End With

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "MenuEnable")
            End If
        End With
    End Sub

    Public Sub SetCaption(Optional ByRef psText As String = "")
        On Error GoTo ErrorHandler

        Dim sCaption As String
        ' The base title comes from the branding once it is loaded, and from the assembly product
        ' name before that; extra text follows a spaced dash, for example App  -  (123) Sample
        ' Exam.
        If goPrivateLabel Is Nothing Then
            sCaption = My.Application.Info.ProductName
        Else
            sCaption = goPrivateLabel.ApplicationName
        End If
        If psText = "" Then
            Me.Text = sCaption
        Else
            Me.Text = sCaption & "  -  " & psText
        End If

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "SetCaption")
            End If
        End With
    End Sub

    Public Sub TestLogoff()
        On Error GoTo ErrorHandler

        ' Logoff closes through FormClosing, so it asks the same exit question unless
        ' mbUnloadNoVerify is set.
        Me.Close()

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "TestLogoff")
            End If
        End With
    End Sub

    Public Sub DoHelpAboutAction()
        On Error GoTo ErrorHandler

        ' A new splash instance is created on each call and displayed with True.
        Dim frmTemp As frmMsSplash = New frmMsSplash
        Call frmTemp.Display(True)

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "DoHelpAboutAction")
            End If
        End With
    End Sub

    Public Sub DoHelpAboutCurrentTestAction()
        On Error GoTo ErrorHandler

        Call frmAbout.DisplayForCurrentTest()

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "DoHelpAboutCurrentTestAction")
            End If
        End With
    End Sub

    Private Sub LoadPrivateLabelCustomizedMenuItems()
        On Error GoTo ErrorHandler

        Dim iMenu As Short
        Dim colMenuItems As Collection
        Dim oMenuItem As CCustomMenuItem

        ' The About caption includes the company name only when one is set.
        If goPrivateLabel.CompanyName = "" Then
            mnuAbout.Text = "&About " & goPrivateLabel.ApplicationName & "..."
        Else
            mnuAbout.Text = "&About " & goPrivateLabel.CompanyName & " " & goPrivateLabel.ApplicationName & "..."
        End If

        colMenuItems = goPrivateLabel.CustomizedMenuItems
        ' Collection indexes start at 1 and match the slot numbers; items 6 and beyond match no
        ' branch and get no menu, and slots with no item keep their designer state.
        For iMenu = 1 To colMenuItems.Count
            oMenuItem = colMenuItems.Item(iMenu)
            With oMenuItem
                If iMenu = 1 Then
                    Me.mnuPrivateLabel1.Text = .CustomMenuCaption
                    Me.mnuPrivateLabel1.Visible = True
                ElseIf iMenu = 2 Then
                    Me.mnuPrivateLabel2.Text = .CustomMenuCaption
                    Me.mnuPrivateLabel2.Visible = True
                ElseIf iMenu = 3 Then
                    Me.mnuPrivateLabel3.Text = .CustomMenuCaption
                    Me.mnuPrivateLabel3.Visible = True
                ElseIf iMenu = 4 Then
                    Me.mnuPrivateLabel4.Text = .CustomMenuCaption
                    Me.mnuPrivateLabel4.Visible = True
                ElseIf iMenu = 5 Then
                    Me.mnuPrivateLabel5.Text = .CustomMenuCaption
                    Me.mnuPrivateLabel5.Visible = True
                End If
            End With
            oMenuItem = Nothing
        Next iMenu
        colMenuItems = Nothing
        oMenuItem = Nothing

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "LoadPrivateLabelCustomizedMenuItems")
            End If
        End With
    End Sub

    Public Sub DoMenuShowHelpAction(ByRef pintWhichHelpFile As Short)
        On Error GoTo ErrorHandler

        Dim sCmd As String = ""
        ' Numbers 1 to 4 pick a help file in the executable's folder; any other number leaves the
        ' command empty. The result is handed to Execute with this window's handle.
        Select Case pintWhichHelpFile
            Case 1
                sCmd = My.Application.Info.DirectoryPath & "\TestHelp.hlp"
            Case 2
                sCmd = My.Application.Info.DirectoryPath & "\HowTo.hlp"
            Case 3
                sCmd = My.Application.Info.DirectoryPath & "\CaseStudyHelp.hlp"
            Case 4
                sCmd = My.Application.Info.DirectoryPath & "\PolicyBBS.hlp"
        End Select
        Call Execute(Me.Handle.ToInt32, sCmd)

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "DoMenuShowHelpAction")
            End If
        End With
    End Sub

    Public Sub RetrieveTest(ByRef psTestFile As String, ByRef pbDemoTest As Boolean)
        On Error GoTo ErrorHandler

        ' Loads the chosen test file into a new global test, finds the user's previous session for
        ' it, shows the options form with the test's permitted modes, then records the demo flag
        ' and path and sets the caption.
        goTest = New CTest
        With goTest
            Call .Initialize(psTestFile, "LocalIface", DSNTypeEnum.enuFile, "")
            Call .Retrieve(1, False, "VB")
            Call .RetrieveReferenceProducts("VB")
            ' GetPrevSessionTestRecord reads goTest.ID, so goTest must be assigned before this
            ' line runs.
            goLastSessionTestRecord = GetPrevSessionTestRecord(psTestFile)
        End With
        ' gbDemoTest and gsTestFilePath are set only after Display returns, so code that runs
        ' inside that call still sees the previous values.
        Call frmMsTestOptionsRevised.Display(goTest.PermittedModes)
        gbDemoTest = pbDemoTest
        gsTestFilePath = psTestFile
        Dim sVendTest As String
        ' In the two review modes, a leading OR- or OR_ is cut from the vendor code, so OR-123
        ' becomes 123 and the caption reads (123) followed by the test name; other modes keep the
        ' code whole.
        If giApplicationMode = AppExecutionModeEnum.enuAppObjectiveReviewMode Or giApplicationMode = AppExecutionModeEnum.enuAppLessonReviewMode Then
            If Mid$(goTest.VendorTest, 1, 3) = "OR-" Or Mid$(goTest.VendorTest, 1, 3) = "OR_" Then
                sVendTest = Mid$(goTest.VendorTest, 4)
            Else
                sVendTest = goTest.VendorTest
            End If
        Else
            sVendTest = goTest.VendorTest
        End If

        Call SetCaption("(" & sVendTest & ") " & goTest.Name)

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "RetrieveTest")
            End If
        End With
    End Sub

    Public Function AskUser(ByRef psMsg As String, ByRef piButtons As Short, ByRef psTitle As String) As MsgBoxResult
        On Error GoTo ErrorHandler

        Dim xResp As MsgBoxResult
        Dim bTimerState As Boolean

        ' The question timer is paused while the modal box is up, and whatever state it had is
        ' restored afterwards, so a timer that was off stays off.
        bTimerState = Timer1.Enabled
        Timer1.Enabled = False
        ' For a String, = Nothing is also true for an empty string, so an empty title uses the
        ' two-argument MsgBox.
        If psTitle = Nothing Then
            xResp = MsgBox(psMsg, piButtons)
        Else
            xResp = MsgBox(psMsg, piButtons, psTitle)
        End If
        Timer1.Enabled = bTimerState
        AskUser = xResp

        Exit Function
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "AskUser")
            End If
        End With
    End Function

    Public Function GetPrevSessionTestRecord(ByRef psTestFile As String) As CTestRecord
        On Error GoTo ErrorHandler

        Dim oTestRecord As CTestRecord = Nothing
        Dim oTestRecords As New CTestRecords
        Dim iStatus As Short
        Dim lTestID As Integer

        ' Returns Nothing when the records cannot be retrieved for the user's unique ID or no
        ' previous session exists for the current test ID; the record list's resources are
        ' released before returning.
        With oTestRecords
            Call .Initialize(psTestFile, "", "VB")
            iStatus = .Retrieve(goUserProfile.UniqueID, "VB")
            If iStatus = ReturnTypeEnum.enuSUCCESS Then
                lTestID = goTest.ID
                ' for a MedCS thin client test, previous session will almost certainly
                ' be an online instance
                oTestRecord = .PreviousSessionTestRecord(lTestID, "VB")
            End If
        End With
        GetPrevSessionTestRecord = oTestRecord
        If oTestRecord Is Nothing Then Else oTestRecord.ReleaseResources()
        If oTestRecords Is Nothing Then Else oTestRecords.ReleaseResources()
        oTestRecord = Nothing
        oTestRecords = Nothing

        Exit Function
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "GetPrevSessionTestRecord")
            End If
        End With
    End Function

    Public Sub RetrieveTestScoreInfo(ByRef pvTestStartDate As String, Optional ByRef psTestName As String = "")
        On Error GoTo ErrorHandler

        Dim vTestInfo() As String = Nothing
        Dim avTestObjsInfo(,) As String = Nothing

        ' Looks up a past attempt by user and start date. If none is found, it warns with the test
        ' name and date; otherwise it loads the objective rows keyed by the first history field
        ' and shows the score report in history mode.
        With goDbAccess
            Call .RetrieveScoreHistory(goUserProfile.UniqueID, pvTestStartDate, vTestInfo)
            If IsNothing(vTestInfo) Then
                MsgBox("Score information not found for " & psTestName & vbCrLf & "taken " & pvTestStartDate & ".", , "User score lookup warning")
            Else
                Call .RetrieveScoreHistoryObjs(vTestInfo(0), avTestObjsInfo)
                Call frmScoreReportRevised.Display(True, vTestInfo, avTestObjsInfo)
            End If
        End With

        Exit Sub
ErrorHandler:
        With moError
            If .IsApplicationError(Err) = True Then
                Call .ReRaiseErr(Err)
            Else
                Call .RaiseError(Err, CLASS_NAME, "RetrieveTestScoreInfo")
            End If
        End With
    End Sub

    Private Sub PostDataProcess(ByVal psCaption As String, ByRef psActionUrl As String, ByRef psFlag As String)
        Dim colData As New Collection
        Dim sData As String = ""
        Dim sQueryString As String = ""
        Dim sURL As String = ""
        Dim sHeaders As String = ""
        Dim abPostData() As Byte
        Dim iIndex As Short
        Dim iCnt As Short
        Dim oBrowser As New WindowsApi.WebBrowser
        Dim objData As Object
        ReDim abPostData(0)

        sHeaders = "Content-Type: application/x-www-form-urlencoded" & vbLf & vbCr
        ' Ampersands are removed first, so a caption with an access key marker such as Readiness
        ' &Review Update still matches.
        psCaption = Replace(psCaption, "&", "")
        ' InStr returns positions and Or combines them bitwise, so the result is nonzero, and If
        ' treats it as True, when either phrase appears; a caption matching neither phrase posts
        ' nothing.
        If (InStr(1, LCase(psCaption), "readiness review update") Or InStr(1, LCase(psCaption), "training kit exam prep update")) Then
            colData.Add("AccessKey=<ACCESS_KEY>")
            colData.Add("AppTitle=" & My.Application.Info.Title)
            colData.Add("AppExe=" & My.Application.Info.AssemblyName)
            colData.Add("AppVerMajor=" & My.Application.Info.Version.Major)
            colData.Add("AppVerMinor=" & My.Application.Info.Version.Minor)
            colData.Add("AppVerRevision=" & My.Application.Info.Version.Revision)
            ' Row 2 of the test tree array supplies the numbers: with an upper bound of 3 and
            ' values A, B and C in columns 1 to 3, this sends VendorNums=A,B,C. Column 0 is
            ' skipped, and a bound of 0 adds no entry.
            iIndex = UBound(gvarrTestTreeInfo, 2)
            If iIndex > 0 Then
                For iCnt = 1 To iIndex
                    sData = sData & gvarrTestTreeInfo(2, iCnt) & ","
                Next iCnt
                If Len(sData) > 0 Then
                    sData = Mid(sData, 1, Len(sData) - 1)
                End If
                colData.Add("VendorNums=" & sData)
            End If

            ' Entries are joined with &, so AppTitle=X and AppExe=Y become AppTitle=X&AppExe=Y
            ' once the trailing & is cut.
            For Each objData In colData
                sQueryString = sQueryString & objData & "&"
            Next objData
            If Len(sQueryString) > 0 Then
                sQueryString = Mid(sQueryString, 1, Len(sQueryString) - 1)
            End If
            ' abPostData goes through PackBytes with the query string, and the result of CopyArray
            ' on it is what Navigate receives as its post data.
            Call PackBytes(abPostData, sQueryString, True)

            Dim bData As Object = CopyArray(abPostData)

            oBrowser.Visible = True
            ' The "_blank" target opens the address in a new browser window, posting the packed
            ' data with the headers.
            oBrowser.Navigate(New Uri(psActionUrl), "_blank", bData, sHeaders)
        End If
    End Sub
End Class
