' Lists the test files in the program's Tests folder in a tree under Lesson Reviews, Practice
' Tests and Demo Tests, and starts the one the user picks. Display builds the tree. InitTree adds
' the roots, each file is loaded through CTest for its vendor number, name and description,
' ShowAsModifiedListing folds each known pair of vendor numbers into one node, and CleanUpTree
' expands or drops the roots. Selecting a node fills the header and enables OK, and OK or a double
' click runs BeginTheTestSelected, which sets giApplicationMode, hands the file to frmMain or the
' decision screen, and closes the form. mcolTempCollection and the three root-node fields are
' shared state that Display creates and that logoff and closing release.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmMsOpenRevised
	Inherits System.Windows.Forms.Form

    Const CLASS_NAME As String = "frmMsOpenRevised"
    Const SPECIAL_LISTITEM_DELIMITER As String = "|"
    Const DELIMITER_SPACES_COUNT As Integer = 500
    Const TESTNAME_PLACEHOLDER As String = "[testname]"
    ''' <summary>
    ''' Marker put inside a node's key between the vendor number and the file name;
    ''' BeginTheTestSelected looks for it to choose the decision screen over opening the file
    ''' directly.
    ''' </summary>
    Const SHOW_DECISION_SCREEN_TAG As String = "[showdecision]"

    Dim moError As CError
    'string used to specify the use of a special delimiter character
    'and also used for the list separator.
    'DELIMITER_SPACES_COUNT is how long separators should be.

    Dim mblnIsInitializingForm As Boolean
    Dim mblnIsClosingForm As Boolean
    Dim mblnIsHidingForm As Boolean
    Dim mblnIsBannerLoaded As Boolean
    Dim mbCancelled As Boolean
    ''' <summary>
    ''' Vendor numbers already folded into a paired listing, keyed by the number itself; rebuilt on
    ''' each Display so that an earlier listing blanks no names.
    ''' </summary>
    Dim mcolTempCollection As Collection
    ''' <summary>
    ''' Root nodes set by InitTree; Display adds tests under them and CleanUpTree reads their child
    ''' counts.
    ''' </summary>
    Dim mobjLessonReviewParentNode As TreeNode
    Dim mobjPracticeTestParentNode As TreeNode
    Dim mobjDemoTestParentNode As TreeNode

    ''' <summary>
    ''' Setting mblnIsInitializingForm around InitializeComponent makes the Layout handler ignore
    ''' layout events raised while the designer code builds the controls. The form then makes itself
    ''' an MDI child of frmMain and shows frmMain.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        moError = New CError
        mblnIsInitializingForm = True
        'This call is required by the Windows Form Designer
        InitializeComponent()
        mblnIsInitializingForm = False
        Me.MdiParent = frmMain
        frmMain.Show()
    End Sub
    ''' <summary>
    ''' Lists every test under Tests beside the program in the tree: a file name starting "__" under
    ''' Lesson Reviews, "_" under Demo Tests and any other under Practice Tests. gvarrTestTreeInfo
    ''' gets one column per test: row 1 the file name, row 2 the vendor number, row 3 the test name.
    ''' A paired exam is listed once, named vendor + SHOW_DECISION_SCREEN_TAG + file, so that
    ''' BeginTheTestSelected opens the decision screen for it. The form is then shown maximized.
    ''' </summary>
    Public Sub Display()
        On Error GoTo ErrorHandler

        Dim sTestsPath As String
        Dim sFileName As String
        Dim asFileNames() As String = Nothing
        Dim iCount As Short
        Dim iTest As Short
        Dim oTest As CTest
        Dim sListing As String
        Dim oParentNode As TreeNode
        Dim oNode As TreeNode

        sTestsPath = My.Application.Info.DirectoryPath & "\Tests\"
        ' Dir with a pattern starts the search, and each Dir() without arguments returns the next
        ' match until it returns an empty string.
        sFileName = Dir(sTestsPath & "*.fennovio")
        iCount = 0
        While sFileName <> vbNullString
            ' The array grows by one slot per file. With no files it stays Nothing, which is why
            ' the sort and the loop run only when iCount > 0.
            ReDim Preserve asFileNames(iCount)
            asFileNames(iCount) = sFileName
            iCount = iCount + 1
            sFileName = Dir()
        End While

        ' Sized even when no file is found; columns 1 to iCount match iTest, so column iTest
        ' describes the file at asFileNames(iTest - 1).
        ReDim gvarrTestTreeInfo(TEST_TREE_INFO_1ST_DIMENSION, iCount)
        mcolTempCollection = New Collection
        treTestList.BeginUpdate()
        ' InitTree must run before the loop, because the loop adds nodes under the root fields it
        ' sets.
        Call InitTree()
        If iCount > 0 Then
            ' Sorting lists each branch in file-name order, and for a pair the file that sorts
            ' first lends its file name to the single node.
            System.Array.Sort(asFileNames)
            For iTest = 1 To iCount
                sFileName = asFileNames(iTest - 1)
                ' Each file is opened as its own CTest and released after its vendor number, name
                ' and description are read.
                oTest = New CTest
                Call oTest.Initialize(sTestsPath & sFileName, "LocalIface", Cenumerators.DSNTypeEnum.enuFile, "")
                Call oTest.Retrieve(1, False, "VB")
                gvarrTestTreeInfo(1, iTest) = sFileName
                gvarrTestTreeInfo(2, iTest) = oTest.VendorTest
                gvarrTestTreeInfo(3, iTest) = oTest.Name

                ' The "__" check comes first, since such a name also starts with "_".
                If VB.Left(sFileName, 2) = "__" Then
                    oParentNode = mobjLessonReviewParentNode
                ElseIf VB.Left(sFileName, 1) = "_" Then
                    oParentNode = mobjDemoTestParentNode
                Else
                    oParentNode = mobjPracticeTestParentNode
                End If
                If oTest.VendorTest = "" Then
                    sListing = oTest.Name
                Else
                    sListing = "(" & oTest.VendorTest & ") " & oTest.Name
                End If
                ' And does not short-circuit, so ShowAsModifiedListing runs for every test,
                ' including lesson reviews and demos, and records their paired vendor numbers too;
                ' a later paired practice test then gets an empty listing.
                If oParentNode Is mobjPracticeTestParentNode And ShowAsModifiedListing(oTest.VendorTest, sListing) Then
                    ' The second test of a pair comes back with an empty listing and is skipped.
                    If sListing <> "" Then
                        ' Example: vendor 70-305 in a.fennovio gives the key
                        ' 70-305[showdecision]a.fennovio. This node gets no Tag, so the header
                        ' shows only its text.
                        oNode = oParentNode.Nodes.Add(oTest.VendorTest & SHOW_DECISION_SCREEN_TAG & sFileName, sListing)
                    End If
                Else
                    oNode = oParentNode.Nodes.Add(sFileName, sListing)
                    ' The description is shown in the header when the test is selected.
                    oNode.Tag = oTest.Description
                End If
                oTest.ReleaseResources()
                oTest = Nothing
            Next iTest
        End If
        ' Runs after all tests are added, since it decides from each root's child count.
        Call CleanUpTree()
        treTestList.EndUpdate()

        frmMain.SetCaption("")
        frmMain.MenuEnable("TESTLAUNCH")
        Me.Text = goPrivateLabel.ApplicationName
        With Me
            .WindowState = Windows.Forms.FormWindowState.Maximized
            .Show()
            .BringToFront()
        End With

        Exit Sub
ErrorHandler:
        ' The error is cached and restored, then sent back to the caller: re-raised as is when
        ' moError(Err) is true, otherwise raised with this class and method name.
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
    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        BeginTheTestSelected()
    End Sub
    Private Sub BeginTheTestSelected()
        On Error GoTo ErrLabel
        'This routine will be used to begin the execution of the test
        'after this test was selected from the form.

        'Clicking OK button starts testing the selected objective
        Dim lsTestVendor As String
        Dim lnShowDecisionPos As Short
        Dim lsNonDecision As String

        ' Nothing is selected when the tree is empty or the user has not clicked a node yet.
        If VB.IsNothing(treTestList.SelectedNode) Then
            MsgBox("A Test must be selected.")
            Exit Sub
        End If
        ' Root nodes are headings, not tests, so selecting one does nothing here.
        If treTestList.SelectedNode.Name = Nothing Or treTestList.SelectedNode.Name = "Registered" Or treTestList.SelectedNode.Name = "Demo" Or treTestList.SelectedNode.Name = "ObjectiveReview" Or treTestList.SelectedNode.Name = "LessonReview" Then
            Exit Sub
        End If
        ' InitTree adds only the named roots at the top level, so past the checks above the node
        ' has a Parent to test.
        If treTestList.SelectedNode.Parent.Name = "Demo" Then 'Means user is selecting a demo test
            giApplicationMode = AppExecutionModeEnum.enuAppNormalMode
            ' Demo tests open with the flag True; every other test opens with False.
            frmMain.RetrieveTest(My.Application.Info.DirectoryPath & "\Tests\" & treTestList.SelectedNode.Name, True)
        Else
            If treTestList.SelectedNode.Parent.Name = "ObjectiveReview" Or treTestList.SelectedNode.Parent.Name = "LessonReview" Then
                ' The mode is set before the test or the decision screen is opened. A demo test
                ' runs in the normal mode.
                giApplicationMode = AppExecutionModeEnum.enuAppLessonReviewMode
            Else
                giApplicationMode = AppExecutionModeEnum.enuAppNormalMode
            End If
            lsTestVendor = treTestList.SelectedNode.Name
            ' Example: for 70-305[showdecision]a.fennovio InStr gives 7, Mid takes the first 6
            ' characters, 70-305, and removing the tag and skipping 6 characters leaves
            ' a.fennovio.
            lnShowDecisionPos = InStr(1, lsTestVendor, SHOW_DECISION_SCREEN_TAG)
            If lnShowDecisionPos > 0 Then

                lsNonDecision = Mid(lsTestVendor, 1, lnShowDecisionPos - 1)
                lsTestVendor = Replace(lsTestVendor, SHOW_DECISION_SCREEN_TAG, "")

                lsTestVendor = Mid(lsTestVendor, Len(lsNonDecision) + 1)
                ' The decision screen receives only the vendor number.
                frmMSOpenDecisionRevised.Display(lsNonDecision)
            Else

                frmMain.RetrieveTest(My.Application.Info.DirectoryPath & "\Tests\" & lsTestVendor, False)
            End If
        End If
        ' Close raises FormClosing and then FormClosed, which releases the remaining references
        ' and disposes the form.
        mbCancelled = False
        mcolTempCollection = Nothing
        Me.Close()
        Exit Sub

ErrLabel:
        ' Called from click handlers, so errors are shown to the user here rather than raised
        ' further.
        If moError(Err) Then
            'Handle general errors
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "BeginTheTestSelected", MsgBoxStyle.Information)
        End If

    End Sub

	Private Sub btnLogoff_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLogoff.Click
        ' The tree references are dropped before frmMain.TestLogoff takes over.
        mcolTempCollection = Nothing
        mobjLessonReviewParentNode = Nothing
        mobjPracticeTestParentNode = Nothing
        mobjDemoTestParentNode = Nothing
        frmMain.TestLogoff()
    End Sub
	
	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		frmMain.DoMenuShowHelpAction(1)
	End Sub
    ''' <summary>
    ''' Returns True when psTestVendor belongs to a known pair. For the first of a pair it sets
    ''' psListingToShow to the pair's shared title, and for a later one it sets it to an empty
    ''' string. For any other vendor it returns False and leaves the listing as Display built it.
    ''' </summary>
    Private Function ShowAsModifiedListing(ByVal psTestVendor As String, ByRef psListingToShow As String) As Boolean
        ' A vendor number not yet in mcolTempCollection makes Item raise an error. Resume Next
        ' steps past the If, so control reaches the pair checks below.
        On Error Resume Next

        'If 70-315 from any vendor has been found, display it as
        '70-305. So the user will not be presented with duplicate
        'items.
        If mcolTempCollection.Item(psTestVendor) = "" Then
        Else
            ' The vendor was recorded by an earlier test of its pair, so Display skips this one.
            psListingToShow = ""
            ShowAsModifiedListing = True
            Exit Function
        End If
        ' From here on a failure, such as an Add, goes to the handler below instead of being
        ' ignored.
        On Error GoTo UnhandledErrLabel
        ' Both numbers of a pair are added together, so a later test with either one is caught by
        ' the lookup above and Add never meets an existing key. Example: 70-315 first gets the
        ' 70-305 title, and a later 70-305 comes back blank.
        If psTestVendor = "70-305" Or psTestVendor = "70-315" Then
            psListingToShow = "(70-305) Developing Web Applications"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-305", "70-305")
            mcolTempCollection.Add("70-315", "70-315")
        ElseIf psTestVendor = "70-306" Or psTestVendor = "70-316" Then
            psListingToShow = "(70-306) Developing Windows-based Applications"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-306", "70-306")
            mcolTempCollection.Add("70-316", "70-316")
        ElseIf psTestVendor = "70-310" Or psTestVendor = "70-320" Then
            psListingToShow = "(70-310) Developing XML Web Services"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-310", "70-310")
            mcolTempCollection.Add("70-320", "70-320")
        ElseIf psTestVendor = "70-330" Or psTestVendor = "70-340" Then
            psListingToShow = "(70-330) Implementing Security for Applications"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-330", "70-330")
            mcolTempCollection.Add("70-340", "70-340")
        ElseIf psTestVendor = "70-505CS" Or psTestVendor = "70-505VB" Then
            psListingToShow = "(70-505) TS: Microsoft .NET Framework 3.5, Windows Forms Application " & "Development"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-505CS", "70-505CS")
            mcolTempCollection.Add("70-505VB", "70-505VB")
        ElseIf psTestVendor = "70-526CS" Or psTestVendor = "70-526VB" Then
            psListingToShow = "(70-526) Microsoft .NET Framework 2.0 - Windows-based Client Development"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-526CS", "70-526CS")
            mcolTempCollection.Add("70-526VB", "70-526VB")
        ElseIf psTestVendor = "70-528CS" Or psTestVendor = "70-528VB" Then
            psListingToShow = "(70-528) Microsoft .NET Framework 2.0 - Web-based Client Development"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-528CS", "70-528CS")
            mcolTempCollection.Add("70-528VB", "70-528VB")
        ElseIf psTestVendor = "70-529CS" Or psTestVendor = "70-529VB" Then
            psListingToShow = "(70-529) Microsoft .NET Framework 2.0 - Distributed Application " & "Development"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-529CS", "70-529CS")
            mcolTempCollection.Add("70-529VB", "70-529VB")

        ElseIf psTestVendor = "70-536-CS" Or psTestVendor = "70-536-VB" Then
            psListingToShow = "(70-536) TS: Microsoft .NET Framework - Application Development " & "Foundation, Second Edition"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-536-CS", "70-536-CS")
            mcolTempCollection.Add("70-536-VB", "70-536-VB")

        ElseIf psTestVendor = "70-536CS" Or psTestVendor = "70-536VB" Then
            psListingToShow = "(70-536) Microsoft .NET Framework 2.0 - Application Development " & "Foundation"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-536CS", "70-536CS")
            mcolTempCollection.Add("70-536VB", "70-536VB")
        ElseIf psTestVendor = "70-547CS" Or psTestVendor = "70-547VB" Then
            psListingToShow = "(70-547) Designing and Developing Web-Based Applications Using the Microsoft .NET Framework"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-547CS", "70-547CS")
            mcolTempCollection.Add("70-547VB", "70-547VB")
        ElseIf psTestVendor = "70-548CS" Or psTestVendor = "70-548VB" Then
            psListingToShow = "(70-548) Designing and Developing Windows-Based Applications Using the Microsoft .NET Framework"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-548CS", "70-548CS")
            mcolTempCollection.Add("70-548VB", "70-548VB")
        ElseIf psTestVendor = "70-549CS" Or psTestVendor = "70-549VB" Then
            psListingToShow = "(70-549) Designing and Developing Enterprise Applications by Using the Microsoft .NET Framework"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-549CS", "70-549CS")
            mcolTempCollection.Add("70-549VB", "70-549VB")
        ElseIf psTestVendor = "70-551CS" Or psTestVendor = "70-551VB" Then
            psListingToShow = "(70-551) MCAD Skills to MCPD Web Developer by Using the Microsoft .NET Framework"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-551CS", "70-551CS")
            mcolTempCollection.Add("70-551VB", "70-551VB")
        ElseIf psTestVendor = "70-553CS" Or psTestVendor = "70-553VB" Then
            psListingToShow = "(70-553) MCSD Microsoft .NET Skills to MCPD Enterprise Application Developer by Using the Microsoft .NET Framework: Part 1"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-553CS", "70-553CS")
            mcolTempCollection.Add("70-553VB", "70-553VB")

        ElseIf psTestVendor = "70-561-CS" Or psTestVendor = "70-561-VB" Then
            psListingToShow = "(70-561) Microsoft .NET Framework 3.5, ADO.NET Application Development"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-561-CS", "70-561-CS")
            mcolTempCollection.Add("70-561-VB", "70-561-VB")

        ElseIf psTestVendor = "70-562-CS" Or psTestVendor = "70-562-VB" Then
            psListingToShow = "(70-562) Microsoft .NET Framework 3.5 - ASP.NET Application Development"
            ShowAsModifiedListing = True
            mcolTempCollection.Add("70-562-CS", "70-562-CS")
            mcolTempCollection.Add("70-562-VB", "70-562-VB")
        Else
            ' Nothing is recorded, so any number of tests with this vendor each get their own
            ' node.
            ShowAsModifiedListing = False
        End If
        Exit Function

UnhandledErrLabel:
        ' The error is shown to the user instead of raised, and the function returns whatever
        ' result it had set so far.
        If moError(Err) Then
            'Handle general errors
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "ShowAsModifiedListing", MsgBoxStyle.Information)
        End If
    End Function

    ''' <summary>
    ''' Adds the three roots in the order Lesson Reviews, Practice Tests, Demo Tests, then looks
    ''' each one up again by its key. Errors go back to Display to be reported.
    ''' </summary>
    Private Sub InitTree()
        On Error GoTo UnhandledErrLabel

        With Me.treTestList
            'Populate the Lesson Review list
            .Nodes.Add("LessonReview", "Lesson Reviews")
            mobjLessonReviewParentNode = .Nodes("LessonReview")

            'Populate Practice Tests list
            .Nodes.Add("Registered", "Practice Tests")
            .Nodes.Add("Demo", "Demo Tests")
            mobjPracticeTestParentNode = .Nodes("Registered")
            mobjDemoTestParentNode = .Nodes("Demo")

        End With
        Exit Sub

UnhandledErrLabel:
        If moError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "InitTree")
        End If
    End Sub
    Private Sub btnTestHistory_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnTestHistory.Click
        On Error GoTo ErrLabel

        ' After the history form is shown, the button stays enabled only if gbTestHistoryFound is
        ' True.
        frmTestHistoryRevised.Display()

        If gbTestHistoryFound = True Then
            btnTestHistory.Enabled = True
        Else
            btnTestHistory.Enabled = False
        End If

        Exit Sub

ErrLabel:
        If moError(Err) Then
            'Handle general errors
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "btnTestHistory_Click", MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Resets the closing flag, drops the shared references and disposes the form once it has
    ''' closed.
    ''' </summary>
    Private Sub frmMsOpenRevised_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        On Error GoTo UnhandledErrLabel
        mblnIsClosingForm = False
        mcolTempCollection = Nothing
        mobjLessonReviewParentNode = Nothing
        mobjPracticeTestParentNode = Nothing
        mobjDemoTestParentNode = Nothing
        Me.Dispose()

        Exit Sub

UnhandledErrLabel:
        If moError(Err) Then
            'Handle general errors
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "frmMsOpenRevised_FormClosed", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub frmMsOpenRevised_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Set before the form closes so that the Layout handler skips resizing while controls are
        ' torn down.
        mblnIsClosingForm = True
    End Sub

    Private Sub frmMsOpenRevised_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout

        ' Any of these flags skips the resize, so Layout does nothing during construction, closing
        ' or hiding.
        If mblnIsInitializingForm = True Or mblnIsClosingForm = True Or mblnIsHidingForm = True Then
            Exit Sub
        End If

        ' The logo from goPrivateLabel is loaded on the first real layout only; later layouts keep
        ' it.
        If mblnIsBannerLoaded = True Then
        Else
            With picPrivateLabel
                .Image = goPrivateLabel.LargeLogo
            End With

            mblnIsBannerLoaded = True
        End If

        'Resize the treTestList control
        If VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(treTestList.Left) - 900 > 0 Then
            treTestList.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(treTestList.Left) - 900)
        End If

        ' Keeps 1300 twips between the tree's bottom and the form's bottom, and leaves the height
        ' alone when the form is too short.
        If VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(treTestList.Top) - 1300 > 0 Then
            treTestList.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(treTestList.Top) - 1300)
        End If

        'Resize the rtxtHeader
        rtxtHeader.Width = treTestList.Width

        'Resize the lblLabelUsedAsLine1
        If VB6.PixelsToTwipsY(rtxtHeader.Top) + (VB6.PixelsToTwipsY(treTestList.Top) - VB6.PixelsToTwipsY(rtxtHeader.Top)) + VB6.PixelsToTwipsY(treTestList.Height) + 300 > 0 Then
            ' The label's height becomes the header's top plus the tree's height, so it spans
            ' alongside the header and tree.
            lblLabelUsedAsLine1.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(rtxtHeader.Top) + VB6.PixelsToTwipsY(treTestList.Height))
        End If


    End Sub
    ''' <summary>
    ''' Clicking the logo opens frmMain's About action.
    ''' </summary>
    Private Sub picPrivateLabel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picPrivateLabel.Click
        On Error GoTo ErrLabel
        frmMain.DoHelpAboutAction()

        Exit Sub

ErrLabel:
        If moError(Err) Then
            'Handle general errors
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "picPrivateLabel_Click", MsgBoxStyle.Information)
        End If

    End Sub
    Private Sub treTestList_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treTestList.AfterSelect
        On Error GoTo ErrLabel
        ' OK is enabled only for test nodes. Root headings disable it and leave the header text as
        ' it was.
        If treTestList.SelectedNode.Name = "Registered" Or treTestList.SelectedNode.Name = "Demo" Or treTestList.SelectedNode.Name = "ObjectiveReview" Or treTestList.SelectedNode.Name = "LessonReview" Then
            btnOK.Enabled = False
        Else
            btnOK.Enabled = True
            ' The header shows the selected test with the description Display kept in its Tag.
            rtxtHeader.Text = treTestList.SelectedNode.Text & vbCrLf & treTestList.SelectedNode.Tag
        End If

        Exit Sub

ErrLabel:
        If moError(Err) Then
            'Handle general errors
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "treTestList_AfterSelect", MsgBoxStyle.Information)
        End If

    End Sub
    Private Sub treTestList_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles treTestList.NodeMouseDoubleClick
        On Error GoTo ErrLabel
        ' Root headings are ignored here too, although BeginTheTestSelected repeats its own
        ' checks.
        If treTestList.SelectedNode.Name = "Registered" Or treTestList.SelectedNode.Name = "Demo" Or treTestList.SelectedNode.Name = "ObjectiveReview" Or treTestList.SelectedNode.Name = "LessonReview" Then
            Exit Sub
        End If

        BeginTheTestSelected()

        Exit Sub

ErrLabel:
        If moError(Err) Then
            'Handle general errors
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "treTestList_NodeMouseDoubleClick", MsgBoxStyle.Information)
        End If

    End Sub
    ''' <summary>
    ''' Practice Tests, when not empty, is expanded and Demo Tests collapsed. If it is empty, it is
    ''' removed and Demo Tests expanded instead. Any root left with no children is removed. Errors
    ''' go back to Display.
    ''' </summary>
    Private Sub CleanUpTree()
        On Error GoTo UnhandledErrLabel
        If mobjPracticeTestParentNode.Nodes.Count > 0 Then
            mobjPracticeTestParentNode.Expand()
            mobjDemoTestParentNode.Collapse()
        Else
            ' The field still refers to the removed node after this, and the Demo check below
            ' reads only its own node.
            mobjPracticeTestParentNode.Remove()
            mobjDemoTestParentNode.Expand()
        End If

        If mobjDemoTestParentNode.Nodes.Count > 0 Then
        Else
            mobjDemoTestParentNode.Remove()
        End If

        If mobjLessonReviewParentNode.Nodes.Count > 0 Then
            mobjLessonReviewParentNode.Expand()
        Else
            mobjLessonReviewParentNode.Remove()
        End If

        Exit Sub


UnhandledErrLabel:
        If moError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "CleanUpTree")
        End If
    End Sub

End Class
