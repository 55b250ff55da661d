Imports TelriVel
Imports VeldaNix

''' <summary>
''' Ending and scoring a sample test, the score report's buttons and the test history, as frmMain,
''' the question form, frmScoreReportRevised and frmTestHistoryRevised join them.
''' </summary>
Public Class ScoreTests

    Private Shared Function Cell(ByVal poGrid As AxMSFlexGridLib.AxMSFlexGrid, ByVal piRow As Integer, ByVal piCol As Integer) As String
        poGrid.Row = piRow
        poGrid.Col = piCol
        Return poGrid.Text
    End Function

    ' A score row as heading, percent and count.
    Private Shared Function ScoreRow(ByVal piRow As Integer) As String
        Dim oGrid As AxMSFlexGridLib.AxMSFlexGrid = Forms.frmScoreReportRevised.grdScores
        Return Cell(oGrid, piRow, 0) & " " & Cell(oGrid, piRow, 2) & " " & Cell(oGrid, piRow, 3)
    End Function

    ' Clicks a grid cell as the user would: the cell becomes current, then the grid's Click.
    Private Shared Sub ClickCell(ByVal poGrid As AxMSFlexGridLib.AxMSFlexGrid, ByVal piRow As Integer, ByVal piCol As Integer)
        poGrid.Row = piRow
        poGrid.Col = piCol
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(poGrid, New Object() {EventArgs.Empty})
    End Sub

    Private Shared Function Query(ByVal psSql As String) As String
        Using oConnection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MsLocal.mdb"))
            oConnection.Open()
            Using oCommand As New Mono.Data.Sqlite.SqliteCommand(psSql, oConnection)
                Return Convert.ToString(oCommand.ExecuteScalar())
            End Using
        End Using
    End Function

    Private Shared Function LastTestRecord() As CTestRecord
        Dim oRecords As New CTestRecords
        oRecords.Initialize(AppDomain.CurrentDomain.BaseDirectory & "\Tests\NetPractice.fennovio", "", "VB")
        oRecords.Retrieve(goUserProfile.UniqueID, "VB")
        Return oRecords.Cast(Of CTestRecord).Last()
    End Function

    ' Starts a test (the practice test unless told) from the launcher in custom mode, which
    ' keeps the questions in order; marks correct as many questions of each objective as
    ' piCorrect(objective - 1) says (the question on show stays unanswered); and ends it with the
    ' question form's Score button.
    Private Shared Sub TakeAndScore(ByVal piCorrect() As Integer, Optional ByVal psGroup As String = "Registered", Optional ByVal psFile As String = "NetPractice.fennovio")
        StartProgram()
        With Forms.frmMsOpenRevised
            .treTestList.SelectedNode = .treTestList.Nodes(psGroup).Nodes(psFile)
            .btnOK.PerformClick()
        End With
        With Forms.frmMsTestOptionsRevised
            .TabStrip1.Tabs.Cast(Of ComctlLib.Tab).Single(Function(t) t.Caption = "C&ustom Mode").Selected = True
            For i As Integer = 0 To .lstObjectives.Items.Count - 1
                .lstObjectives.SetItemChecked(i, True)
            Next
            .optCustomRandomizeNo.Checked = True
            .btnCustomStartTest.PerformClick()
        End With
        Application.DoEvents()
        Dim sShown As String = goTest.Questions.GetCurrentQuestionID("")
        Dim aiLeft() As Integer = CType(piCorrect.Clone(), Integer())
        For i As Integer = 1 To goTest.Questions.Count
            Dim oQuestion As CQuestion = goTest.Questions.Item(i, "")
            Dim iObjective As Integer = CInt(oQuestion.ObjectiveID) - 1
            If oQuestion.QuestionID <> sShown AndAlso aiLeft(iObjective) > 0 Then
                oQuestion.IsAnswered = True
                oQuestion.IsCorrect = True
                aiLeft(iObjective) -= 1
            End If
        Next
        TakeTestTests.AnswerNextMessageBox("OK")
        Forms.frmQuestionRevised.btnEndTest.PerformClick()
        Application.DoEvents()
    End Sub

    ' Takes a different test from the score report, back to the launcher.
    Private Shared Sub CloseScoredTest()
        TakeTestTests.AnswerNextMessageBox("Yes")
        Forms.frmScoreReportRevised.btnTakeDifferentTestOnScoreTab.PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ScoringShowsTheReportAndSavesTheResult()
        Ui.Run(Sub()
            TakeAndScore({2, 3})

            With Forms.frmScoreReportRevised
                Assert.Equal("33% (FAIL)", .lblScore.Text)
                Assert.Equal("Custom", .lblTestMode.Text)
                Assert.Equal("Overall Score (All Objectives): 33% (5/15)", ScoreRow(1))
                Assert.Equal("Passing Score: 73% (11/15)", ScoreRow(2))
                Assert.Equal("Network Infrastructure 18% (2/11)", ScoreRow(4))
                Assert.Equal("Network Security 75% (3/4)", ScoreRow(5))
                Assert.Equal("Networking Fundamentals Guide, with a focus on Chapter 3, Chapter 5", Cell(.grdLearningPlan, 2, 1))
                Assert.Equal("https://example.com/guide", HelpMenuTests.Opened(Sub() ClickCell(.grdLearningPlan, 2, 1)))
            End With
            Assert.Equal("&Test Results", Forms.frmMain.mnuScore.Text)

            Dim sId As String = Query("SELECT MAX(RecordID) FROM ScoreHistory")
            Assert.Equal("15|5|33|11|73|0|Custom|NE-101", Query("SELECT TotalQuestions || '|' || OverallCorrectQues || '|' || OverallQuePercentage || '|' || PassingMinCorrectQues || '|' || PassingPercentage || '|' || Passed || '|' || TestMode || '|' || VendorTest FROM ScoreHistory WHERE RecordID = " & sId))
            Assert.Equal("2,3", Query("SELECT group_concat(CorrectQues) FROM ScoreHistoryObjectives WHERE ScoreHistoryID = " & sId))
            Assert.Equal("2/11,3/4", Query("SELECT group_concat(ScorePercentageCorrectText) FROM LearningPlans WHERE ScoreHistoryID = " & sId))
            Assert.Equal(333, LastTestRecord().Score)
           End Sub)
    End Sub

    <Fact>
    Public Sub ReviewShowsTheQuestionsWithTheirAnswersAndTestResultsTheReport()
        Ui.Run(Sub()
            TakeAndScore({2, 3})
            Forms.frmScoreReportRevised.btnReviewAnswersOnScoreTab.PerformClick()
            Application.DoEvents()
            Assert.True(Forms.frmQuestionListRevised.Visible)
            ClickCell(Forms.frmQuestionListRevised.grdQuestionList, 1, 2)
            Application.DoEvents()
            Assert.True(Forms.frmQuestionRevised.Visible)
            Assert.True(Forms.frmQuestionRevised.lblExplanationHeader.Visible)
            Assert.True(Forms.frmQuestionRevised.lblExplanationHeader.Top > Forms.frmQuestionRevised.lblEnhancedQuestion.Bottom)

            Forms.frmMain.mnuScore.PerformClick()
            Application.DoEvents()
            Assert.True(Forms.frmScoreReportRevised.Visible)
            Assert.Equal("33% (FAIL)", Forms.frmScoreReportRevised.lblScore.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub RetakeOpensTheSameTestAgain()
        Ui.Run(Sub()
            TakeAndScore({0, 0})
            TakeTestTests.AnswerNextMessageBox("Yes")
            Forms.frmScoreReportRevised.btnRetakeOnScoreTab.PerformClick()
            Application.DoEvents()
            Assert.True(Forms.frmMsTestOptionsRevised.Visible)
            Assert.False(goTest.TestOver)
            Assert.Equal("Networking Essentials Practice", goTest.Name)
           End Sub)
    End Sub

    <Fact>
    Public Sub TakingADifferentTestReturnsToTheLauncher()
        Ui.Run(Sub()
            TakeAndScore({0, 0})
            CloseScoredTest()
            Assert.True(Forms.frmMsOpenRevised.Visible)
            Assert.Null(goTest)
           End Sub)
    End Sub

    <Fact>
    Public Sub HistoryListsTheScoresAndOpensTheirDetail()
        Ui.Run(Sub()
            TakeAndScore({0}, "Demo", "_NetDemo.fennovio")
            ' The history finds a score by its start time, to the second.
            Threading.Thread.Sleep(1000)
            TakeAndScore({2, 3})
            Dim sStarted As String = goTest.TestStartTime
            CloseScoredTest()

            Dim sDemo As String = Nothing
            Dim sPractice As String = Nothing
            WhenShown(Of frmTestHistoryRevised)(Sub(f)
                                        With f.treTestHistory
                                            sDemo = .Nodes("Demo").Nodes(0).Text & " " & .Nodes("Demo").Nodes(0).LastNode.Text
                                            .SelectedNode = .Nodes("Registered").Nodes(0).LastNode
                                            sPractice = .SelectedNode.Text
                                        End With
                                        f.btnScoreDetail.PerformClick()
                                    End Sub)
            Forms.frmMsOpenRevised.btnTestHistory.PerformClick()
            Application.DoEvents()
            Assert.StartsWith("(NE-101D) Networking Essentials Demo ", sDemo)
            Assert.EndsWith("--0%--FAIL--Custom", sDemo)
            Assert.Equal(sStarted & "--33.3%--FAIL--Custom", sPractice)

            With Forms.frmScoreReportRevised
                Assert.Equal("33% (FAIL)", .lblScore.Text)
                Assert.Equal(sStarted, .lblDate.Text)
                Assert.Equal("Network Security 75% (3/4)", ScoreRow(5))
                Assert.Equal("Networking Fundamentals Guide, with a focus on Chapter 3, Chapter 5", Cell(.grdLearningPlan, 2, 1))
                Assert.False(.btnRetakeOnScoreTab.Visible)
                .btnTakeDifferentTestOnScoreTab.PerformClick()
            End With
           End Sub)
    End Sub

    <Fact>
    Public Sub AnAdaptiveAttemptKeepsItsVerdictInHistoryAndItsDetailOpens()
        Ui.Run(Sub()
            ' The history finds a score by its start time, to the second: none other may share it.
            Threading.Thread.Sleep(1000)
            TakeTestModesTests.StartLessonReviewAdaptive()
            Forms.frmQuestionRevised.optAnswer1.PerformClick()
            Forms.frmQuestionRevised.btnNext.PerformClick()
            TakeTestTests.AnswerNextMessageBox("OK")
            Forms.frmQuestionRevised.btnEndTest.PerformClick()
            Application.DoEvents()
            Assert.Equal("70% (PASS)", Forms.frmScoreReportRevised.lblScore.Text)
            Dim sStarted As String = goTest.TestStartTime
            CloseScoredTest()

            Dim sAttempt As String = Nothing
            WhenShown(Of frmTestHistoryRevised)(Sub(f)
                                        With f
                                            .treTestHistory.SelectedNode = .treTestHistory.Nodes("LessonReview").LastNode.LastNode
                                            sAttempt = .treTestHistory.SelectedNode.Text
                                            .btnScoreDetail.PerformClick()
                                        End With
                                    End Sub)
            Forms.frmMsOpenRevised.btnTestHistory.PerformClick()
            Application.DoEvents()
            Assert.Equal(sStarted & "--70%--PASS--Adaptive", sAttempt)
            With Forms.frmScoreReportRevised
                Assert.True(.Visible)
                Assert.Equal(sStarted, .lblDate.Text)
                Assert.Equal("Adaptive", .lblTestMode.Text)
                Assert.DoesNotContain("Passing Score:", Enumerable.Range(0, .grdScores.Rows).Select(Function(r) Cell(.grdScores, r, 0)))
                .btnTakeDifferentTestOnScoreTab.PerformClick()
            End With
           End Sub)
    End Sub

    ' The pass count is the passing score's share of the questions, raised to the next whole
    ' question: 70% of 15 is 10.5, so 11 pass and 10 fail.
    <Theory>
    <InlineData(7, "67% (FAIL)", False)>
    <InlineData(8, "73% (PASS)", True)>
    Public Sub PassingNeedsThePassingCount(ByVal piCorrectInFirst As Integer, ByVal psScore As String, ByVal pbPassed As Boolean)
        Ui.Run(Sub()
            TakeAndScore({piCorrectInFirst, 3})
            Assert.Equal(psScore, Forms.frmScoreReportRevised.lblScore.Text)
            Assert.Equal(If(pbPassed, "1", "0"), Query("SELECT Passed FROM ScoreHistory ORDER BY RecordID DESC LIMIT 1"))
            Assert.Equal(pbPassed, LastTestRecord().Passed)
           End Sub)
    End Sub
End Class
