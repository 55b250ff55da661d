Imports TelriVel
Imports VeldaNix

''' <summary>
''' Go To, the Custom and Adaptive modes and the version picker, as the launcher and the question
''' form join them.
''' </summary>
Public Class TakeTestModesTests

    <Fact>
    Public Sub GoToShowsTheChosenQuestionAndLeavesTheFormUsable()
        Ui.Run(Sub()
            TakeTestTests.OpenPractice()
            Forms.frmMsTestOptionsRevised.btnStudyStartTest.PerformClick()
            Application.DoEvents()
            ' The last question of the first one's section, since Go To does not cross into or out of a case study.
            Dim sSection As String = goTest.Questions.ReturnCurrentQuestion("").CaseStudyID
            Dim iNumber As Integer = Enumerable.Range(1, goTest.Questions.Count).Last(Function(i) goTest.Questions.Item(goTest.Questions.GetIDForQuestionNumber(i, False, ""), "").CaseStudyID = sSection)

            Dim GoToQuestion = Sub(pChoose As Action)
                                   Dim oTimer As New Timer With {.Interval = 100}
                                   AddHandler oTimer.Tick, Sub()
                                                               If Forms.frmMsGoTo.Visible Then
                                                                   oTimer.Stop()
                                                                   pChoose()
                                                                   Forms.frmMsGoTo.btnGoTo.PerformClick()
                                                               End If
                                                           End Sub
                                   oTimer.Start()
                                   Forms.frmMain.NavigateGoTo()
                                   Application.DoEvents()
                               End Sub

            ' The last question opens a case study: the move is refused with a message and the question stays.
            TakeTestTests.AnswerNextMessageBox("OK")
            GoToQuestion(Sub() Forms.frmMsGoTo.optGoToLastQuestion.Checked = True)
            Assert.Equal("Question 1 of " & goTest.Questions.Count, Forms.frmQuestionRevised.lblQuestionHeader.Text)

            GoToQuestion(Sub()
                             Forms.frmMsGoTo.txtQuestionNumber.Text = CStr(iNumber)
                             Forms.frmMsGoTo.optGoToNumberedQuestion.Checked = True
                         End Sub)
            Assert.Equal("Question " & iNumber & " of " & goTest.Questions.Count, Forms.frmQuestionRevised.lblQuestionHeader.Text)
            Forms.frmQuestionRevised.btnPrevious.PerformClick()
            Assert.Equal("Question " & iNumber - 1 & " of " & goTest.Questions.Count, Forms.frmQuestionRevised.lblQuestionHeader.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub CustomModeStartsWithItsOptions()
        Ui.Run(Sub()
            TakeTestTests.OpenPractice()
            With Forms.frmMsTestOptionsRevised
                .TabStrip1.Tabs(3).Selected = True
                .lstObjectives.SetItemChecked(0, True)
                .txtCustomDefaultQuestions.Text = "5"
                .optCustomRandomizeNo.Checked = True
                .optCustomChangeAnswersNo.Checked = True
                .cboAnswers.SelectedIndex = 1
                .cboTimerSettings.SelectedIndex = 1
                .btnCustomStartTest.PerformClick()
            End With
            Application.DoEvents()

            Assert.Equal(Cenumerators.TestingModeEnum.tstCustom, CType(goTest.TestingMode, Cenumerators.TestingModeEnum))
            Assert.Equal("Question 1 of 5", Forms.frmQuestionRevised.lblQuestionHeader.Text)
            Assert.False(goTest.AllowAnswerChanges)
            Assert.False(Forms.frmMain.mnuAnswer.Enabled)
            Assert.False(Forms.frmMain.Timer1.Enabled)
           End Sub)
    End Sub

    ' Starts the program (once) and the lesson review from the launcher in Adaptive mode.
    Friend Shared Sub StartLessonReviewAdaptive()
        StartProgram()
        With Forms.frmMsOpenRevised
            .treTestList.SelectedNode = .treTestList.Nodes("LessonReview").Nodes("__NetLessonReview.fennovio")
            .btnOK.PerformClick()
        End With
        Forms.frmMsTestOptionsRevised.TabStrip1.Tabs(4).Selected = True
        Forms.frmMsTestOptionsRevised.btnAdaptiveStartTest.PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub AdaptiveModeAsksForAnAnswerBeforeEachNextQuestion()
        Ui.Run(Sub()
            StartLessonReviewAdaptive()
            Assert.Equal("Question 1 of 9", Forms.frmQuestionRevised.lblQuestionHeader.Text)

            TakeTestTests.AnswerNextMessageBox("OK")
            Forms.frmQuestionRevised.btnNext.PerformClick()
            Assert.Equal("Question 1 of 9", Forms.frmQuestionRevised.lblQuestionHeader.Text)
            Forms.frmQuestionRevised.optAnswer1.PerformClick()
            Forms.frmQuestionRevised.btnNext.PerformClick()
            Assert.Equal("Question 2 of 9", Forms.frmQuestionRevised.lblQuestionHeader.Text)
            Assert.False(Forms.frmQuestionRevised.btnPrevious.Visible)

            ' A demo test opened next runs as a normal test, not as a lesson review.
            StartProgram()
            With Forms.frmMsOpenRevised
                .treTestList.SelectedNode = .treTestList.Nodes("Demo").Nodes("_NetDemo.fennovio")
                .btnOK.PerformClick()
            End With
            Assert.Equal(AppExecutionModeEnum.enuAppNormalMode, giApplicationMode)
           End Sub)
    End Sub

    <Fact>
    Public Sub APairedTestOpensTheVersionChosenInThePicker()
        Ui.Run(Sub()
            StartProgram()
            Dim oPair As TreeNode = Forms.frmMsOpenRevised.treTestList.Nodes("Registered").Nodes.Cast(Of TreeNode).Single(Function(n) n.Name.Contains("[showdecision]"))
            Assert.Equal("(70-305) Developing Web Applications", oPair.Text)
            Forms.frmMsOpenRevised.treTestList.SelectedNode = oPair
            Forms.frmMsOpenRevised.btnOK.PerformClick()
            Forms.frmMSOpenDecisionRevised.btnExit.PerformClick()
            Assert.True(Forms.frmMsOpenRevised.Visible)

            Forms.frmMsOpenRevised.treTestList.SelectedNode = Forms.frmMsOpenRevised.treTestList.Nodes("Registered").Nodes(oPair.Name)
            Forms.frmMsOpenRevised.btnOK.PerformClick()
            With Forms.frmMSOpenDecisionRevised
                Assert.Equal("(70-315) Visual C# .NET", .optTestToStart1.Text)
                Assert.Equal("(70-305) Visual Basic .NET", .optTestToStart2.Text)
                .optTestToStart2.Checked = True
                .btnOK.PerformClick()
            End With
            Application.DoEvents()
            Assert.True(Forms.frmMsTestOptionsRevised.Visible)
            Assert.Contains("(70-305) Web Applications with Visual Basic .NET", Forms.frmMain.Text)
           End Sub)
    End Sub
End Class
