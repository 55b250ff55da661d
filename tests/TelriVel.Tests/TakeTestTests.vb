Imports TelriVel
Imports VeldaNix

''' <summary>
''' Opening a sample test from the launcher, starting it in a mode and taking it in the question
''' form, as the program's forms join these steps.
''' </summary>
Public Class TakeTestTests

    ' Presses a button of the next message box the program shows (they are modal).
    Friend Shared Sub AnswerNextMessageBox(ByVal psButton As String)
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As Form In Application.OpenForms
                                        If oForm.GetType().Name.Contains("MessageBox") Then
                                            For Each oControl As Control In oForm.Controls
                                                If TypeOf oControl Is Button AndAlso oControl.Text.Replace("&", "") = psButton Then
                                                    oTimer.Stop()
                                                    CType(oControl, Button).PerformClick()
                                                    Return
                                                End If
                                            Next
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
    End Sub

    ' Starts the program (once) and opens the practice test from the launcher.
    Friend Shared Sub OpenPractice()
        StartProgram()
        With Forms.frmMsOpenRevised
            .treTestList.SelectedNode = .treTestList.Nodes("Registered").Nodes("NetPractice.fennovio")
            .btnOK.PerformClick()
        End With
        Application.DoEvents()
    End Sub

    ' Shows the question of the running test whose type is piType, as Go To would.
    Friend Shared Function ShowQuestionOfType(ByVal piType As Cenumerators.QuestionTypeEnum) As CQuestion
        Dim oQuestion As CQuestion = goTest.Questions.Item(goTest.Questions.GetIDForQuestionNumber(1, False, ""), "")
        For i As Integer = 1 To goTest.Questions.Count
            oQuestion = goTest.Questions.Item(goTest.Questions.GetIDForQuestionNumber(i, False, ""), "")
            If oQuestion.QuestionType = piType Then Exit For
        Next
        goTest.Questions.JumpToQuestionID(oQuestion.QuestionID, "")
        Forms.frmQuestionRevised.Display(False, False, "", False, False)
        Return oQuestion
    End Function

    ' The answer keys of a choice question, correct ones first when pbCorrect.
    Friend Shared Function ChoiceIndexes(ByVal poQuestion As CQuestion, ByVal pbCorrect As Boolean) As Collections.Generic.List(Of Integer)
        Dim vText(,) As String = Nothing
        poQuestion.GetAnswerText(vText, False, "VB")
        Return Enumerable.Range(1, UBound(vText, 2)).Where(Function(i) (vText(3, i) = "True") = pbCorrect).ToList()
    End Function

    <Fact>
    Public Sub OpeningATestShowsItsPermittedModes()
        Ui.Run(Sub()
            OpenPractice()

            Dim oTabs As ComctlLib.Tabs = Forms.frmMsTestOptionsRevised.TabStrip1.Tabs
            Assert.Equal(New String() {"&Study Mode", "C&ertification Mode", "C&ustom Mode"}, oTabs.Cast(Of ComctlLib.Tab).Select(Function(t) t.Caption).ToArray())
            Assert.True(Forms.frmMsTestOptionsRevised.framStudy.Visible)
            Assert.Contains("(NE-101) Networking Essentials Practice", Forms.frmMain.Text)
           End Sub)
    End Sub

    <Theory>
    <InlineData(1, False)>
    <InlineData(2, True)>
    Public Sub StartingAModeOpensTheFirstQuestion(ByVal piMode As Short, ByVal pbTimed As Boolean)
        Ui.Run(Sub()
            OpenPractice()
            If piMode = 1 Then
                Forms.frmMsTestOptionsRevised.btnStudyStartTest.PerformClick()
            Else
                Forms.frmMsTestOptionsRevised.TabStrip1.Tabs(2).Selected = True
                Forms.frmMsTestOptionsRevised.btnCertStartTest.PerformClick()
            End If
            Application.DoEvents()

            Assert.Equal(piMode, goTest.TestingMode)
            Assert.True(Forms.frmMain.TestInProgress)
            Assert.Equal(pbTimed, Forms.frmMain.Timer1.Enabled)
            Assert.Equal(pbTimed, Forms.frmQuestionRevised.framTimer.Visible)
            Assert.Equal("Question 1 of " & goTest.Questions.Count, Forms.frmQuestionRevised.lblQuestionHeader.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub AnswersAreRecordedAndScored()
        Ui.Run(Sub()
            OpenPractice()
            Forms.frmMsTestOptionsRevised.btnStudyStartTest.PerformClick()
            Application.DoEvents()

            Dim oSingle As CQuestion = ShowQuestionOfType(Cenumerators.QuestionTypeEnum.enuQuesSingle)
            Dim oButton As RadioButton = Forms.frmQuestionRevised.Controls.Find("optAnswer" & ChoiceIndexes(oSingle, True)(0), True)(0)
            oButton.PerformClick()
            Forms.frmQuestionRevised.ProcessQuestion()
            Assert.True(oSingle.IsCorrect)

            Dim oMultiple As CQuestion = ShowQuestionOfType(Cenumerators.QuestionTypeEnum.enuQuesMultiple)
            CType(Forms.frmQuestionRevised.Controls.Find("chkAnswer" & ChoiceIndexes(oMultiple, True)(0), True)(0), CheckBox).CheckState = CheckState.Checked
            Forms.frmQuestionRevised.ProcessQuestion()
            Assert.True(oMultiple.IsAnswered)
            Assert.False(oMultiple.IsCorrect)

            Dim oBlank As CQuestion = ShowQuestionOfType(Cenumerators.QuestionTypeEnum.enuQuesBlank)
            Forms.frmQuestionRevised.txtAnswer.Text = "no such answer"
            Forms.frmQuestionRevised.ProcessQuestion()
            Assert.False(oBlank.IsCorrect)

            ' The answer shown again: the user's choice checked, the correct one marked by its picture.
            ShowQuestionOfType(Cenumerators.QuestionTypeEnum.enuQuesSingle)
            Forms.frmQuestionRevised.Display(True, True, "", False, False)
            Assert.True(oButton.Checked)
            Assert.NotNull(oButton.Image)
            Assert.True(Forms.frmQuestionRevised.lblExplanationHeader.Visible)

            AnswerNextMessageBox("OK")
            Forms.frmMain.TestScoreTest()
            Assert.True(goTest.TestOver)
            Assert.True(Forms.frmScoreReportRevised.Visible)
            Assert.Equal("&Test Results", Forms.frmMain.mnuScore.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub NavigatesMarksShowsTheAnswerAndExits()
        Ui.Run(Sub()
            OpenPractice()
            Forms.frmMsTestOptionsRevised.btnStudyStartTest.PerformClick()
            Application.DoEvents()
            Dim sTotal As String = " of " & goTest.Questions.Count

            With Forms.frmQuestionRevised
                .chkMark.CheckState = CheckState.Checked
                .btnNext.PerformClick()
                Assert.Equal("Question 2" & sTotal, .lblQuestionHeader.Text)
                Assert.Equal(1, goTest.Questions.MarkedQuestions(""))
                Assert.True(Forms.frmMain.mnuReviewMarked.Enabled)
                Assert.Equal(CheckState.Unchecked, .chkMark.CheckState)

                .btnPrevious.PerformClick()
                Assert.Equal("Question 1" & sTotal, .lblQuestionHeader.Text)
                Assert.Equal(CheckState.Checked, .chkMark.CheckState)

                .btnExplanation.PerformClick()
                Assert.True(.lblExplanationHeader.Visible)
                Assert.True(.lblEnhancedExplanation.Visible)

                AnswerNextMessageBox("Yes")
                .btnEnd.PerformClick()
            End With
            Assert.False(Forms.frmMain.TestInProgress)
            Assert.Null(goTest)
            Assert.True(Forms.frmMsOpenRevised.Visible)
           End Sub)
    End Sub

    <Fact>
    Public Sub TheTimersEndScoresTheTest()
        Ui.Run(Sub()
            OpenPractice()
            Forms.frmMsTestOptionsRevised.TabStrip1.Tabs(2).Selected = True
            Forms.frmMsTestOptionsRevised.btnCertStartTest.PerformClick()
            Application.DoEvents()

            goTest.TimerStartTime = CStr(DateAdd(DateInterval.Minute, -goTest.TimerLength - 1, Now))
            AnswerNextMessageBox("OK")
            Forms.frmQuestionRevised.UpdateTimer()

            Assert.True(goTest.TestOver)
            Assert.False(Forms.frmMain.TestInProgress)
            Assert.True(Forms.frmScoreReportRevised.Visible)
           End Sub)
    End Sub
End Class
