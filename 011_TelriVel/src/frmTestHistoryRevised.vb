Imports Microsoft.VisualBasic.Compatibility
Imports VeldaNix

''' <summary>
''' Lists the student's saved attempts in a tree of three levels: a group node, a test node per
''' history file, then one node per attempt.
''' </summary>
Friend Class frmTestHistoryRevised
    Inherits System.Windows.Forms.Form

    Private Const CLASS_NAME As String = "frmTestHistoryRevised"

    Private Const COL_WIDTH As Short = 5
    Private Const PRINT_LINE As String = "______________________________________________________________________________________________________________________________________________"
    Private Const REG_FONT_SIZE As Short = 9
    Private Const MED_FONT_SIZE As Short = 12
    Private Const BIG_FONT_SIZE As Short = 16

#Region "Member Variables"
    Private moError As New CError
    ''' <summary>
    ''' Stays True until the constructor finishes so Layout events raised during InitializeComponent
    ''' are ignored.
    ''' </summary>
    Private mblnIsInitializingForm As Boolean = True
    Private mblnIsClosingForm As Boolean
    Private mblnIsHidingForm As Boolean
    Private mblnIsBannerLoaded As Boolean
    Private mobjLessonReviewParentNode As TreeNode
    Private mobjPracticeTestParentNode As TreeNode
    Private mobjDemoTestParentNode As TreeNode
#End Region

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        mblnIsInitializingForm = False
    End Sub

    ''' <summary>
    ''' Builds the tree from every readable history file and shows the form modally; when no attempt
    ''' loads, it sets gbTestHistoryFound to False, shows a message and closes without showing.
    ''' </summary>
    Public Sub Display()

        On Error GoTo ErrorHandler

        Dim iFileCount As Integer
        Dim iResult As Short
        Dim saRecords() As String = Nothing
        Dim saRecordLabels() As String = Nothing
        Dim sLabel As String
        Dim sFileName As String
        Dim oTestRecords As CTestRecords
        Dim sTestHistoryPath As String
        Const sWildcard As String = "*.fennovio"

        'Set the module level global variable for test history found/not found
        gbTestHistoryFound = True

        sTestHistoryPath = My.Application.Info.DirectoryPath & "\Tests\"

        'Start the Wait Cursor
        frmBusy.Display("Retrieving Test History...", VB6.FormShowConstants.Modeless)

        'Prevent Flicker while loading tree
        treTestHistory.BeginUpdate()

        'Initialize the Tree
        Call InitTree()

        'Set the Buttons Cursor to Disabled
        btnPrintHistory.Enabled = False
        btnScoreDetail.Enabled = False

        'Load the header information
        lblStudent.Text = goUserProfile.FirstName & " " & goUserProfile.LastName
        lblDate.Text = CStr(Now)

        'Search for any .FENNOVIO Tests in this folder
        sFileName = Dir(sTestHistoryPath & sWildcard)

        'Initialize the Counter
        iFileCount = -1

        ' Dir() with no arguments continues this search, so nothing inside the loop may call Dir
        ' with a pattern or the listing restarts.
        While sFileName <> vbNullString

            'Get the Vendor Name and TestName from the Fennovio File
            sLabel = GetVendorPlusTestNameFromFennovioFile(sTestHistoryPath & sFileName)

            'Skip if the Vendor Name and  TestName are empty strings (some error was trapped in the subroutine)
            If sLabel = "" Then
            Else
                'We have a valid Fennovio File
                'Increment the Counter
                iFileCount = iFileCount + 1

                'Expand the Arrays
                ReDim Preserve saRecords(iFileCount)
                ' Both arrays grow together so index i always pairs a file name with its label;
                ' the paired Array.Sort needs equal lengths.
                ReDim Preserve saRecordLabels(iFileCount)

                saRecords(iFileCount) = sFileName
                saRecordLabels(iFileCount) = sLabel
            End If

            sFileName = Dir() ' Get next file.
        End While


        ' Still -1 only when no file gave a label; the arrays are then Nothing and must not be
        ' touched.
        If iFileCount = -1 Then 'No Record Index Files found
        Else
            'Sort the Arrays in Ascending Sequence by the Record Labels
            System.Array.Sort(saRecordLabels, saRecords)

            'Reset File Name
            sFileName = ""

            ' Runs in label order after the paired sort, so test nodes appear alphabetically by
            ' label.
            For iFileCount = 0 To saRecords.Length - 1

                'Get the File Name
                sFileName = saRecords(iFileCount)

                'Create a New Test Record
                oTestRecords = New CTestRecords

                'Initialize the Test Records
                oTestRecords.Initialize(sTestHistoryPath & sFileName, "", "VB")

                'Retrieve Test Records
                iResult = oTestRecords.Retrieve(goUserProfile.UniqueID, "VB")
                ' A file whose Retrieve fails adds nothing to the tree but is still released
                ' below. In the prefix checks that follow, "__" must be tested before "_", since a
                ' double-underscore name also starts with a single underscore.
                If iResult = 0 Then ' Success
                    'Add the Records to the Tree under the appropriate folder

                    'All Objective Review Categories Start with __ (Double Underscore)
                    If Microsoft.VisualBasic.Left(sFileName, 2) = "__" Then
                        'Objective Review
                        Call AddRecordsToTree(False, oTestRecords, sTestHistoryPath & sFileName, True)
                        'All Demo Tests Start with _ (Single Underscore)
                    ElseIf Microsoft.VisualBasic.Left(sFileName, 1) = "_" Then
                        'Demo Test
                        Call AddRecordsToTree(True, oTestRecords, sTestHistoryPath & sFileName, False)
                    Else
                        'Practice Test
                        Call AddRecordsToTree(False, oTestRecords, sTestHistoryPath & sFileName, False)
                    End If
                End If

                'Release the Resources (which should clear the array as well)
                oTestRecords.ReleaseResources()
                'Free the Object Reference
                oTestRecords = Nothing
            Next
        End If

        'Cleanup the Tree
        Call CleanUpTree()

        treTestHistory.EndUpdate()

        'End the Wait Cursor
        frmBusy.UnDisplay()

        'Are there any records?
        If treTestHistory.Nodes.Count = 0 Then
            'No records
            gbTestHistoryFound = False
            ' The count is zero here only because CleanUpTree removed every empty group.
            MsgBox("Test history not found.", MsgBoxStyle.Information, "Test Records")
            Me.Close()
        Else
            ' ShowDialog blocks until the form closes; FormClosed then disposes it.
            Me.ShowDialog()
        End If

ExitHandler:
        Exit Sub

' This path skips EndUpdate, so the tree stays suspended when an error leaves Display.
ErrorHandler:
        'End the Wait Cursor
        frmBusy.UnDisplay()
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "Display")
        End If
        GoTo ExitHandler
    End Sub

    ''' <summary>
    ''' Adds one test node for psName, then one attempt node per record beneath it.
    ''' pbLessonReviewRoot is checked first and wins over pbDemoRoot.
    ''' </summary>
    Private Sub AddRecordsToTree(ByRef pbDemoRoot As Boolean, ByRef poTestRecords As CTestRecords, ByRef psName As String, ByRef pbLessonReviewRoot As Boolean)

        On Error GoTo ErrorHandler

        Dim oTestRecord As CTestRecord
        Dim sDisplay As New System.Text.StringBuilder
        Dim oParentNode As TreeNode = Nothing
        Dim oRootNode As TreeNode
        Dim oTest As CTest
        Dim saTestInfo() As String = Nothing
        Dim sVersion As String

        If poTestRecords Is Nothing Then GoTo ExitHandler
        ' A file with no attempts gets no test node, so tests never taken do not appear.
        If poTestRecords.Count = 0 Then GoTo ExitHandler

        'Retrieve the Test Info
        oTest = New CTest
        oTest.Initialize(psName, "", Cenumerators.DSNTypeEnum.enuFile, "VB")
        oTest.RetrieveTestArr(1, False, saTestInfo, "VB")

        If pbLessonReviewRoot = True Then

            If Len(saTestInfo(9)) > 0 Then
                ' Strips an "OR-" or "OR_" prefix from the version, so "OR-12" is shown as "(12)
                ' name".
                If Mid(saTestInfo(9), 1, 3) = "OR-" Or Mid(saTestInfo(9), 1, 3) = "OR_" Then sVersion = Mid(saTestInfo(9), 4) Else sVersion = saTestInfo(9)
                mobjLessonReviewParentNode.Nodes().Add(psName, "(" & sVersion & ") " & saTestInfo(3))
                ' Add appends, so LastNode is the node just added.
                oParentNode = mobjLessonReviewParentNode.LastNode

            Else
                mobjLessonReviewParentNode.Nodes().Add(psName, saTestInfo(3))
                oParentNode = mobjLessonReviewParentNode.LastNode

            End If

        Else
            ' A demo test's attempts go under Demo Tests, as the launcher lists it.
            oRootNode = If(pbDemoRoot, mobjDemoTestParentNode, mobjPracticeTestParentNode)
            If Len(saTestInfo(9)) > 0 Then
                oRootNode.Nodes().Add(psName, "(" & saTestInfo(9) & ") " & saTestInfo(3))
                oParentNode = oRootNode.LastNode

            Else
                oRootNode.Nodes().Add(psName, saTestInfo(3))
                oParentNode = oRootNode.LastNode

            End If
        End If

        oTest.ReleaseResources()
        oTest = Nothing

        For Each oTestRecord In poTestRecords


            ' Clears the builder so each attempt's text starts empty.
            sDisplay.Length = 0

            sDisplay.Append(vbNullString)


            With oTestRecord
                If .TestMode = CInt(Cenumerators.TestingModeEnum.tstAdaptive) Then
                    sDisplay.Append(.StartTime & "--" & .Score & "%--")
                Else
                    ' Non-adaptive scores are stored ten times larger: 850 is shown as "85%".
                    ' Adaptive scores are shown as stored.
                    sDisplay.Append(.StartTime & "--" & .Score / 10 & "%--")
                End If

                If .Passed = True Then
                    sDisplay.Append("PASS--")
                Else
                    sDisplay.Append("FAIL--")
                End If

                Select Case .TestMode
                    Case CShort(Cenumerators.TestingModeEnum.tstStudy)
                        sDisplay.Append("Study")

                    Case CShort(Cenumerators.TestingModeEnum.tstCert)
                        sDisplay.Append("Certification")

                    Case CShort(Cenumerators.TestingModeEnum.tstCustom)
                        sDisplay.Append("Custom")

                    Case CShort(Cenumerators.TestingModeEnum.tstAdaptive)
                        sDisplay.Append("Adaptive")
                    ' An unknown mode appends nothing, leaving the text ending in "PASS--" or
                    ' "FAIL--".
                    Case Else
                End Select


                ' The key is the file path, "|" and the record ID, so it stays unique when two
                ' attempts share a start time.
                oParentNode.Nodes.Add(psName & "|" & CStr(.TestRecordID), sDisplay.ToString)
            End With
        Next oTestRecord

        sDisplay = Nothing

        oParentNode = Nothing

ExitHandler:
        Exit Sub

ErrorHandler:

        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "AddRecordsToTree")
        End If
        GoTo ExitHandler
    End Sub

    ''' <summary>
    ''' Creates the three group nodes. The keys "LessonReview", "Registered" and "Demo" are matched
    ''' by string in the selection and score-detail code, so they must change together.
    ''' </summary>
    Private Sub InitTree()

        On Error GoTo ErrorHandler

        'Add the Three Parent Nodes
        With treTestHistory
            .Nodes.Add("LessonReview", "Lesson Reviews")
            mobjLessonReviewParentNode = .Nodes("LessonReview")
            .Nodes.Add("Registered", "Practice Tests")
            .Nodes.Add("Demo", "Demo Tests")
            mobjPracticeTestParentNode = .Nodes("Registered")
            mobjDemoTestParentNode = .Nodes("Demo")
        End With

ExitHandler:
        Exit Sub

ErrorHandler:

        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "InitTree")
        End If
        GoTo ExitHandler
    End Sub

    ''' <summary>
    ''' Removes empty groups so Display can detect "no history" by a zero root count.
    ''' </summary>
    Private Sub CleanUpTree()
        On Error GoTo ErrorHandler


        If mobjLessonReviewParentNode.Nodes.Count > 0 Then
            mobjLessonReviewParentNode.Expand()
        Else
            mobjLessonReviewParentNode.Remove()
        End If

        If mobjPracticeTestParentNode.Nodes.Count > 0 Then
            mobjPracticeTestParentNode.Expand()
            mobjDemoTestParentNode.Collapse()
        Else
            mobjPracticeTestParentNode.Remove()
            ' With no practice tests, Demo is the group opened instead; it is still removed below
            ' if empty.
            mobjDemoTestParentNode.Expand()
        End If

        If mobjDemoTestParentNode.Nodes.Count > 0 Then

        Else
            mobjDemoTestParentNode.Remove()
        End If

ExitHandler:
        Exit Sub

ErrorHandler:

        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "CleanUpTree")
        End If
        GoTo ExitHandler
    End Sub

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        On Error GoTo ErrorHandler

        Me.Close()

ExitHandler:
        Exit Sub

ErrorHandler:

        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "btnClose_Click", MsgBoxStyle.Information)
        End If
        GoTo ExitHandler
    End Sub

    Private Sub btnPrintHistory_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrintHistory.Click

        On Error GoTo ErrorHandler

        Me.Cursor = Cursors.WaitCursor

        Me.Cursor = Cursors.Default

ExitHandler:
        Exit Sub
ErrorHandler:
        Me.Cursor = Cursors.Default
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "btnPrintHistory_Click", MsgBoxStyle.Information)
        End If
        GoTo ExitHandler
    End Sub

    Private Sub btnScoreDetail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnScoreDetail.Click
        ViewScoreDetail()
    End Sub

    Private Sub treTestHistory_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treTestHistory.AfterSelect

        On Error GoTo ErrorHandler

        Dim oTreeNode As TreeNode
        Dim bStatus As Boolean

        'Retrieve the Test Record if any node is selected
        If treTestHistory.SelectedNode Is Nothing Then
            btnPrintHistory.Enabled = False
            btnScoreDetail.Enabled = False
            GoTo ExitHandler
        End If

        'Use a variable to reduce object references/calls
        oTreeNode = treTestHistory.SelectedNode
        'Are we selecting a parent tree node?
        If oTreeNode.Name = "Registered" Or oTreeNode.Name = "ObjectiveReview" Or oTreeNode.Name = "LessonReview" Or oTreeNode.Name = "Demo" Then 'Yes
            ' A group node has no history file and no score detail.
            lblHistoryFile.Text = vbNullString
            bStatus = False
        ElseIf oTreeNode.Parent.Name = "Demo" Or oTreeNode.Parent.Name = "ObjectiveReview" Or oTreeNode.Parent.Name = "LessonReview" Or oTreeNode.Parent.Name = "Registered" Then 'Have selected a test node. Name is HistoryFile.fennovio
            ' The parent is a group here, so this is a test node and its name is the history file
            ' path.
            lblHistoryFile.Text = oTreeNode.Name
            bStatus = False
        Else
            ' Only an attempt node reaches this branch, and only it enables Score Detail.
            lblHistoryFile.Text = oTreeNode.Parent.Name
            bStatus = True
        End If

        'Free the Object Resources
        oTreeNode = Nothing

        'Set the Buttons Cursor
        btnScoreDetail.Enabled = bStatus

ExitHandler:
        Exit Sub

ErrorHandler:

        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "treTestHistory_AfterSelect", MsgBoxStyle.Information)
        End If
        GoTo ExitHandler
    End Sub

    Private Sub treTestHistory_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles treTestHistory.NodeMouseDoubleClick
        ViewScoreDetail()
    End Sub

    ''' <summary>
    ''' Shared by the button and double-click; a group or test node exits without action, so only
    ''' third-level attempt nodes open a report.
    ''' </summary>
    Private Sub ViewScoreDetail()
        On Error GoTo ErrorHandler

        Dim sFileName As String
        Dim sTestName As String
        Dim sParentName As String
        Dim sNodeName As String
        Dim sParentParentName As String
        Dim oTestNode As TreeNode

        'Inquire as to whether or not the selected item is a valid test
        'Catch when the user selects something other than a "root" and then re-selects a "root" node, then clicks score detail
        If treTestHistory.SelectedNode Is Nothing Then GoTo ExitHandler

        oTestNode = treTestHistory.SelectedNode

        'Ensure we don't double hit for a non record selection
        If oTestNode.Parent Is Nothing Then GoTo ExitHandler

        'Only records below a test node have a score detail
        If oTestNode.Parent.Name = "Demo" Or oTestNode.Parent.Name = "ObjectiveReview" Or oTestNode.Parent.Name = "LessonReview" Or oTestNode.Parent.Name = "Registered" Then GoTo ExitHandler

        'Get Parent Parent Name
        sParentParentName = oTestNode.Parent.Parent.Name

        'Set the Application Mode Flag
        If sParentParentName = "LessonReview" Then
            ' An attempt under Lesson Reviews switches the application to lesson-review mode
            ' before its report opens.
            giApplicationMode = AppExecutionModeEnum.enuAppLessonReviewMode
        Else
            giApplicationMode = AppExecutionModeEnum.enuAppNormalMode
        End If

        'Get the test name
        sFileName = lblHistoryFile.Text

        'Get the Date, Time, and Test Name
        sNodeName = oTestNode.Text

        'This is the Parent Node
        sParentName = oTestNode.Parent.Text

        'Get the Date, Time
        sTestName = Mid(sNodeName, 1, InStr(1, sNodeName, "--") - 1)

        ' Every value is read into locals first, because closing fires FormClosed, which disposes
        ' this form and its controls.
        Me.Close()

        ' Passes the attempt's start time (the node text before the first "--") and the test
        ' node's display text.
        frmMain.RetrieveTestScoreInfo(sTestName, sParentName)

ExitHandler:
        'Release Object Pointer
        oTestNode = Nothing
        Exit Sub
ErrorHandler:

        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "ViewScoreDetail", MsgBoxStyle.Information)
        End If
        GoTo ExitHandler
    End Sub

    Private Sub frmTestHistoryRevised_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        mblnIsClosingForm = False

        moError = Nothing

        mobjLessonReviewParentNode = Nothing
        mobjPracticeTestParentNode = Nothing
        mobjDemoTestParentNode = Nothing

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        Me.Dispose()

    End Sub

    Private Sub frmTestHistoryRevised_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        mblnIsClosingForm = True

    End Sub

    Private Sub frmTestHistoryRevised_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout

        ' The Layout guard defers the banner until the form is fully built; mblnIsBannerLoaded
        ' then limits loading to once.
        If mblnIsInitializingForm Or mblnIsClosingForm Or mblnIsHidingForm Then Exit Sub

        If mblnIsBannerLoaded = False Then
            'Load the private label banner
            With picPrivateLabel
                .Image = goPrivateLabel.LargeLogo
            End With
            mblnIsBannerLoaded = True
        End If

    End Sub

    Private Function GetVendorPlusTestNameFromFennovioFile(ByVal psPathAndFileName As String) As String

        ' Errors never leave this function; when the array is not filled it returns "", which
        ' Display takes as a file to skip.
        On Error Resume Next
        Dim oTest As CTest
        Dim saTestInfo() As String = Nothing

        oTest = New CTest

        oTest.Initialize(psPathAndFileName, "", Cenumerators.DSNTypeEnum.enuFile, "VB")
        oTest.RetrieveTestArr(1, False, saTestInfo, "VB")


        oTest.ReleaseResources()

        'Free Object Resources
        oTest = Nothing

        If IsNothing(saTestInfo) Then 'fault finder
            GetVendorPlusTestNameFromFennovioFile = ""
        ElseIf saTestInfo(9) = "" Then 'Does the test have a version? If not, return the vendor name and test name
            GetVendorPlusTestNameFromFennovioFile = saTestInfo(3)
        Else 'Return the vendor name, version, and test name
            ' Same "(version) name" text as a practice test node, so the sort in Display orders
            ' files by the text they show.
            GetVendorPlusTestNameFromFennovioFile = "(" & saTestInfo(9) & ") " & saTestInfo(3)
        End If

    End Function
End Class
