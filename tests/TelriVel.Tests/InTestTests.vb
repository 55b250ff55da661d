Imports TelriVel
Imports VeldaNix

''' <summary>
''' What a user reaches inside a running test of the practice sample: the question's exhibit, the
''' case study and its exhibits, references, the question list, the test options, sort order and
''' the review of marked questions, through the program's own forms.
''' </summary>
Public Class InTestTests

    ' Starts the practice test in study (1) or certification (2) mode and shows question psID.
    Private Shared Sub StartAt(ByVal piMode As Short, ByVal psID As String)
        TakeTestTests.OpenPractice()
        With Forms.frmMsTestOptionsRevised
            .TabStrip1.Tabs(piMode).Selected = True
            If piMode = 1 Then .btnStudyStartTest.PerformClick() Else .btnCertStartTest.PerformClick()
        End With
        Application.DoEvents()
        goTest.Questions.JumpToQuestionID(psID, "")
        Forms.frmQuestionRevised.Display(False, False, "", False, False)
    End Sub

    ' Clicks a control as the mouse does (labels and grid cells have no PerformClick).
    Private Shared Sub Click(ByVal poControl As Control)
        poControl.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(poControl, New Object() {EventArgs.Empty})
    End Sub

    ' Puts an xdg-open first on the PATH that writes what it is handed to the file returned.
    Private Shared Function CatchOpened() As String
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(sDir)
        IO.File.WriteAllText(sDir & "/xdg-open", "#!/bin/sh" & vbLf & "echo ""$1"" >> " & sDir & "/opened" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & sDir & "/xdg-open").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", sDir & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return sDir & "/opened"
    End Function

    Private Shared Function WaitForText(ByVal psFile As String) As String
        For i As Integer = 1 To 50
            If IO.File.Exists(psFile) Then Return IO.File.ReadAllText(psFile).Trim()
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    ' The picture's pixels, to tell the grid's pictures apart.
    Private Shared Function Pixels(ByVal poImage As Drawing.Image) As Integer()
        Dim oBitmap As New Drawing.Bitmap(poImage)
        Return (From y In Enumerable.Range(0, oBitmap.Height) From x In Enumerable.Range(0, oBitmap.Width) Select oBitmap.GetPixel(x, y).ToArgb()).ToArray()
    End Function

    ' The grid row (from 0) that lists question psID, found by its number in column 2.
    Private Shared Function RowOf(ByVal psID As String) As Integer
        With Forms.frmQuestionListRevised.grdQuestionList
            For r As Integer = 0 To .Rows - 1
                .Row = r
                .Col = 2
                If .Text = goTest.Questions.Item(psID, "").OriginalNavPosition & "." Then Return r
            Next
        End With
        Return -1
    End Function

    ' Clicks column piCol of the question list's row for psID.
    Private Shared Sub ClickListCell(ByVal psID As String, ByVal piCol As Integer)
        With Forms.frmQuestionListRevised.grdQuestionList
            .Row = RowOf(psID)
            .Col = piCol
            Click(Forms.frmQuestionListRevised.grdQuestionList)
        End With
    End Sub

    Private Shared Function ListPicture(ByVal psID As String, ByVal piCol As Integer) As Integer()
        With Forms.frmQuestionListRevised.grdQuestionList
            .Row = RowOf(psID)
            .Col = piCol
            Return Pixels(.CellPicture)
        End With
    End Function

    ' Shows the last question before the case study and presses Next: the list comes up there.
    Private Shared Sub NextToTheList()
        goTest.Questions.JumpToQuestionID(goTest.Questions.GetIDForQuestionNumber(goTest.Questions.Count - 1, False, ""), "")
        Forms.frmQuestionRevised.Display(False, False, "", False, False)
        Forms.frmQuestionRevised.btnNext.PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ExhibitButtonShowsTheQuestionGraphicAndTiles()
        Ui.Run(Sub()
            StartAt(1, "1")
            Assert.True(Forms.frmQuestionRevised.btnJumpToGraphic.Enabled)
            Forms.frmQuestionRevised.btnJumpToGraphic.PerformClick()
            Application.DoEvents()

            Dim oExhibit As frmMsGraphicRevised = Forms.frmMsGraphicRevised
            Assert.True(oExhibit.Visible)
            Assert.Equal(New Drawing.Size(200, 120), oExhibit.picExhibit.Image.Size)
            oExhibit.btnTile.PerformClick()
            Application.DoEvents()
            Assert.Equal(FormWindowState.Normal, Forms.frmQuestionRevised.WindowState)
            Assert.False(Forms.frmQuestionRevised.Bounds.IntersectsWith(oExhibit.Bounds))
            oExhibit.btnClose.PerformClick()
           End Sub)
    End Sub

    <Fact>
    Public Sub CaseStudyShowsItsScenariosAndExhibits()
        Ui.Run(Sub()
            StartAt(1, "15")
            Forms.frmQuestionRevised.btnCaseStudy.PerformClick()
            Application.DoEvents()

            With Forms.frmCaseStudy
                Assert.Equal(New String() {"Background", "Requirements", "All  "}, .tabstripCaseStudy.Tabs.Cast(Of ComctlLib.Tab).Select(Function(t) t.Caption).ToArray())
                Assert.Equal("Overview", .optSubscenarioCtrl1.Text)
                .optSubscenarioCtrl2.Checked = True
                Assert.Equal("Each site has one router and two switches.", .rtxtText1.Text)
                .tabstripCaseStudy.Tabs(3).Selected = True
                Assert.Contains("Traffic between the sites must be encrypted.", .rtxtText1.Text)
                Assert.False(.optSubscenarioCtrl1.Visible)
                .btnExhibits.PerformClick()
            End With
            Application.DoEvents()

            With Forms.frmExhibitRevised
                Assert.Equal(New String() {"Site diagram", "Rack"}, .tabstripExhibit.Tabs.Cast(Of ComctlLib.Tab).Select(Function(t) t.Caption).ToArray())
                Assert.Equal(New Drawing.Size(240, 100), .picInPanel.Image.Size)
                .tabstripExhibit.Tabs(2).Selected = True
                Assert.Equal(New Drawing.Size(100, 140), .picInPanel.Image.Size)
                .btnCaseStudy.PerformClick()
            End With
            Assert.True(Forms.frmCaseStudy.Visible)
            Forms.frmCaseStudy.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub ReferencesOpenTheProductOrHandTheLinkToTheSystem()
        Ui.Run(Sub()
            Dim sOpened As String = CatchOpened()
            StartAt(1, "1")
            Forms.frmQuestionRevised.btnExplanation.PerformClick()
            Assert.Equal("Routers and switches", Forms.frmQuestionRevised.lblReference1.Text)

            ' A reference product shows in its form; its further-information link goes to the system.
            Dim sProduct As String = Nothing
            WhenShown(Of frmReferenceProduct)(Sub(f)
                                                 sProduct = f.lblReferenceProduct.Text & "|" & f.lblISBN.Text
                                                 Click(f.lblFurtherInfoDescription)
                                                 f.btnClose.PerformClick()
                                             End Sub)
            Click(Forms.frmQuestionRevised.lblReference1)
            Assert.Equal("Networking Fundamentals Guide| ISBN: 978-0-00-000000-0", sProduct)
            Assert.Equal("https://example.com/guide", WaitForText(sOpened))

            ' A web link goes to the system at once.
            IO.File.Delete(sOpened)
            goTest.Questions.JumpToQuestionID("15", "")
            Forms.frmQuestionRevised.Display(True, True, "", False, False)
            Click(Forms.frmQuestionRevised.lblReference1)
            Assert.Equal("http://example.com/primer/vpn", WaitForText(sOpened))
           End Sub)
    End Sub

    <Fact>
    Public Sub QuestionListShowsAnsweredAndMarkedQuestionsAndTheTimer()
        Ui.Run(Sub()
            StartAt(2, "1")
            Forms.frmQuestionRevised.optAnswer1.PerformClick()
            Forms.frmQuestionRevised.ProcessQuestion()
            NextToTheList()

            With Forms.frmQuestionListRevised
                Assert.True(.Visible)
                Assert.Equal(Pixels(GetApplicationImage(AppImagesEnum.enuBoxChecked)), ListPicture("1", 0))
                Assert.Equal(Pixels(GetApplicationImage(AppImagesEnum.enuUnAnswered)), ListPicture("2", 0))
                Assert.False(.btnReviewMarked.Enabled)
                ClickListCell("2", 1)
                Assert.True(goTest.Questions.Item("2", "").IsMarked)
                Assert.Equal(Pixels(GetApplicationImage(AppImagesEnum.enuCheckedWhite)), ListPicture("2", 1))
                Assert.Equal("1", .lblMarkedLegendNumber.Text)
                Assert.True(.btnReviewMarked.Enabled)

                ' The timer bar follows the question form's timer.
                Assert.True(.fraTimer.Visible)
                Dim dEnd As Date = Now.AddSeconds(3)
                Do While Not .lblTimer.Text.Contains(":") And Now < dEnd
                    Application.DoEvents()
                Loop
                Assert.Matches("^5\d:\d\d$", .lblTimer.Text)
                Assert.Equal(3600.0F, .prbTimer.Max)

                ClickListCell("2", 2)
            End With
            Assert.False(Forms.frmQuestionListRevised.Visible)
            Assert.Equal("2", goTest.Questions.GetCurrentQuestionID(""))
            Assert.True(Forms.frmQuestionRevised.chkMark.Checked)
           End Sub)
    End Sub

    <Fact>
    Public Sub QuestionListGoesOnToTheCaseStudyScoresAndExits()
        Ui.Run(Sub()
            StartAt(1, "1")
            NextToTheList()
            Forms.frmQuestionListRevised.btnNextCase.PerformClick()
            Assert.Equal("15", goTest.Questions.GetCurrentQuestionID(""))
            Assert.True(Forms.frmQuestionRevised.btnCaseStudy.Visible)
            Dim oQuestion As CQuestion = goTest.Questions.Item("15", "")
            CType(Forms.frmQuestionRevised.Controls.Find("optAnswer" & TakeTestTests.ChoiceIndexes(oQuestion, True)(0), True)(0), RadioButton).PerformClick()

            ' Next from the last question brings the list of the case study's section back.
            Forms.frmQuestionRevised.btnNext.PerformClick()
            Application.DoEvents()
            TakeTestTests.AnswerNextMessageBox("OK")
            Forms.frmQuestionListRevised.btnEndTest.PerformClick()
            Assert.True(goTest.TestOver)
            Assert.True(Forms.frmScoreReportRevised.Visible)

            ' Reviewed after scoring: the whole test, correct and unanswered questions told apart.
            Forms.frmScoreReportRevised.btnReviewAnswersOnScoreTab.PerformClick()
            Application.DoEvents()
            Assert.Equal(Pixels(GetApplicationImage(AppImagesEnum.enuCorrect)), ListPicture("15", 0))
            Assert.Equal(Pixels(GetApplicationImage(AppImagesEnum.enuInCorrectUnAns)), ListPicture("1", 0))
            TakeTestTests.AnswerNextMessageBox("Yes")
            Forms.frmQuestionListRevised.btnEnd.PerformClick()
            Assert.False(Forms.frmMain.TestInProgress)
            Assert.True(Forms.frmMsOpenRevised.Visible)
           End Sub)
    End Sub

    ' The colour on screen at the top left of poControl, once the windows have been drawn.
    Private Shared Function ScreenColor(ByVal poControl As Control) As Integer
        For i As Integer = 1 To 5
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Next
        Using oBitmap As New Drawing.Bitmap(1, 1)
            Using oGraphics As Drawing.Graphics = Drawing.Graphics.FromImage(oBitmap)
                oGraphics.CopyFromScreen(poControl.PointToScreen(New Drawing.Point(1, 1)), Drawing.Point.Empty, New Drawing.Size(1, 1))
            End Using
            Return oBitmap.GetPixel(0, 0).ToArgb()
        End Using
    End Function

    <Fact>
    Public Sub QuestionListShownAgainIsInFrontOfTheQuestion()
        Ui.Run(Sub()
            StartAt(1, "1")
            NextToTheList()
            ClickListCell("2", 2)
            NextToTheList()
            With Forms.frmQuestionListRevised
                Assert.True(.Visible)
                Assert.Equal(Drawing.Color.Yellow.ToArgb(), ScreenColor(.lblCurrentQuestLegend))
            End With
           End Sub)
    End Sub

    <Fact>
    Public Sub OptionsChangeTheTestSettings()
        Ui.Run(Sub()
            StartAt(2, "1")
            Dim bCalculator As Boolean = Not gbShowCalculator
            WhenShown(Of frmOptions)(Sub(f)
                                        f.chkDisplayCalculator.Checked = bCalculator
                                        f.optChangeAnswersNo.Checked = True
                                        f.cboAnswers.SelectedIndex = 1
                                        f.cboTimerSettings.SelectedIndex = 1
                                        f.btnChangeOptions.PerformClick()
                                    End Sub)
            Forms.frmMain.OptionsTestOptions()
            Assert.Equal(bCalculator, Forms.frmQuestionRevised.btnCalculator.Visible)
            Assert.False(goTest.AllowAnswerChanges)
            Assert.Equal(1S, goTest.DisplayAnswerMode)
            Assert.False(Forms.frmMain.mnuAnswer.Enabled)
            Assert.Equal(1S, goTest.TimerMode)
            Assert.False(Forms.frmMain.Timer1.Enabled)
           End Sub)
    End Sub

    <Fact>
    Public Sub ReviewMarkedStepsThroughTheMarkedQuestionsOnly()
        Ui.Run(Sub()
            StartAt(1, "3")
            Forms.frmQuestionRevised.chkMark.Checked = True
            Forms.frmQuestionRevised.ProcessQuestion()
            goTest.Questions.JumpToQuestionID("9", "")
            Forms.frmQuestionRevised.Display(False, False, "", False, False)
            Forms.frmQuestionRevised.chkMark.Checked = True
            Forms.frmQuestionRevised.ProcessQuestion()

            ' From a question not marked, the review starts at the first marked one.
            goTest.Questions.JumpToQuestionID("1", "")
            Forms.frmQuestionRevised.Display(False, False, "", False, False)
            Forms.frmMain.mnuReviewMarked.PerformClick()
            Dim oSeen As New Collections.Generic.List(Of String) From {goTest.Questions.GetCurrentQuestionID("")}
            Assert.Equal(" Review Marked - Use Default Order ", Forms.frmQuestionRevised.lblSort.Text)
            Forms.frmQuestionRevised.btnNext.PerformClick()
            oSeen.Add(goTest.Questions.GetCurrentQuestionID(""))
            Assert.Equal(New String() {"3", "9"}, oSeen.OrderBy(Function(s) CInt(s)).ToArray())

            ' Past the last marked question the list comes up; its Review Marked starts again.
            Forms.frmQuestionRevised.btnNext.PerformClick()
            Assert.True(Forms.frmQuestionListRevised.Visible)
            Forms.frmQuestionListRevised.btnReviewMarked.PerformClick()
            Assert.Contains(goTest.Questions.GetCurrentQuestionID(""), oSeen)
            Assert.True(Forms.frmQuestionRevised.Visible)

            ' The sort label goes back to question order.
            TakeTestTests.AnswerNextMessageBox("OK")
            Click(Forms.frmQuestionRevised.lblSort)
            Assert.Equal(CShort(Cenumerators.NavOrderTypeEnum.enuDefault), goTest.Questions.NavOrderTypeInUse)
            Assert.False(Forms.frmQuestionRevised.lblSort.Visible)
           End Sub)
    End Sub

    <Fact>
    Public Sub SortOrderRedisplaysTheActiveForm()
        Ui.Run(Sub()
            StartAt(1, "2")
            Forms.frmQuestionRevised.Activate()
            Forms.frmMain.NavigateSortByObjectives()
            Assert.Equal(" Sorted by Objective - Use Default Order ", Forms.frmQuestionRevised.lblSort.Text)
            Assert.True(Forms.frmQuestionRevised.lblSort.Visible)
            Assert.Equal("Question " & goTest.Questions.Item("2", "").CustomNavPosition & " of 15", Forms.frmQuestionRevised.lblQuestionHeader.Text)

            ' In the list, objective order puts a heading above each objective's questions.
            NextToTheList()
            Forms.frmQuestionListRevised.Activate()
            Forms.frmMain.NavigateSortByObjectives()
            With Forms.frmQuestionListRevised.grdQuestionList
                .Row = 0
                .Col = 3
                Assert.StartsWith("Network Infrastructure (", .Text)
            End With
            Assert.Equal("&Sort By Question", Forms.frmQuestionListRevised.btnSortBy.Text)

            TakeTestTests.AnswerNextMessageBox("OK")
            Click(Forms.frmQuestionListRevised.lblCurrentQuestLegend)
            Forms.frmMain.NavigateSortByQuestions()
            Assert.False(Forms.frmQuestionRevised.lblSort.Visible)
            Assert.True(goTest.Questions.UseOriginalNavOrder)
           End Sub)
    End Sub
End Class
