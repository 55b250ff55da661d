Imports VeldaNix

''' <summary>
''' The rules and error paths that running a test rests on.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub KeepsTheFirstAnswerWhenChangesAreNotAllowed()
        Dim oTest As CTest = LoadTest(IO.Path.Combine(CopySamples(), "NetPractice.fennovio"))
        oTest.StartTest(2, False, 1, True, 0, New String() {"1", "2"}, 0, 0, 1, 7, 0, False, False, "", "VB")
        Answer(oTest, "1", "1001")
        Assert.True(Answer(oTest, "1", "1002").IsCorrect)
    End Sub

    <Fact>
    Public Sub TakesNoAnswerOnceTheTestIsOver()
        Dim oTest As CTest = StartPractice(1)
        oTest.WriteTestRecord()
        oTest.EndTest()
        Assert.False(Answer(oTest, "1", "1001").IsAnswered)
    End Sub

    <Fact>
    Public Sub LeavesASkippedQuestionUnanswered()
        Dim oTest As CTest = StartPractice(1)
        Answer(oTest, "3", "443")
        oTest.ProcessLocalEngineQuestion(False, "3", False, Nothing, "")
        Assert.False(oTest.Questions.Item("3", "VB").IsAnswered)
        Assert.Equal(15, CInt(oTest.Questions.UnansweredQuestions("VB")))
    End Sub

    <Fact>
    Public Sub LogsAnErrorOnceTheDaysLogPasses32KB()
        Dim sLog As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Format(Now, "MMddyy") & ".log")
        IO.File.WriteAllText(sLog, New String("x"c, 40000))
        Err.Number = 5
        Assert.Equal(-1, CInt(New CError().LogErrorMessage(Err, "RuleTests", "Log", "")))
        Assert.Contains(vbCrLf & "An unanticipated error has occurred in the application.Log." & vbCrLf, IO.File.ReadAllText(sLog))
    End Sub

    <Fact>
    Public Sub RaisesWhenTheTestFileIsMissing()
        Dim oTest As New CTest
        Assert.ThrowsAny(Of Exception)(Sub() oTest.Initialize(IO.Path.Combine(CopySamples(), "Missing.fennovio"), "Tests", Cenumerators.DSNTypeEnum.enuFile, "VB"))
    End Sub

    <Fact>
    Public Sub FindsTheObjectiveIDOfTheChosenListItem()
        Dim oTest As CTest = LoadTest(IO.Path.Combine(CopySamples(), "NetPractice.fennovio"))
        Dim lstObjectives As New Windows.Forms.CheckedListBox
        oTest.Objectives.FillAllObjectiveIDs(lstObjectives)
        lstObjectives.SelectedIndex = 1
        Assert.Equal("2", New CCommon().FindStringIDFromListIndex(lstObjectives))
    End Sub

End Class
