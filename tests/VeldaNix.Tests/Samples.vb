Imports VeldaNix

''' <summary>
''' The shipped sample tests (011_TelriVel/src/Tests, copied beside the test assembly) and the
''' calls the program makes on them. Each caller works on its own copy of the Tests folder.
''' </summary>
Friend Module Samples

    Friend Function CopySamples() As String
        Dim sSource As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Tests")
        Dim sTarget As String = IO.Path.Combine(IO.Path.GetTempPath(), "veldanix-" & Guid.NewGuid().ToString("N"))
        For Each sFile As String In IO.Directory.GetFiles(sSource, "*", IO.SearchOption.AllDirectories)
            Dim sCopy As String = sTarget & sFile.Substring(sSource.Length)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(sCopy))
            IO.File.Copy(sFile, sCopy)
        Next
        Return sTarget
    End Function

    Friend Function LoadTest(ByVal psPath As String) As CTest
        Dim oTest As New CTest
        oTest.Initialize(psPath, "Tests", Cenumerators.DSNTypeEnum.enuFile, "VB")
        oTest.Retrieve(1, False, "VB")
        oTest.RetrieveReferenceProducts("VB")
        Return oTest
    End Function

    ' Starts the sample practice test on all objectives for customer 7; psPath gets its file.
    Friend Function StartPractice(ByVal piMode As Short, Optional ByRef psPath As String = "") As CTest
        psPath = IO.Path.Combine(CopySamples(), "NetPractice.fennovio")
        Dim oTest As CTest = LoadTest(psPath)
        oTest.StartTest(piMode, True, 1, True, 0, New String() {"1", "2"}, 0, 0, 1, 7, 0, False, False, "", "VB")
        Return oTest
    End Function

    ' Loads the question's answers the way the question form does before it answers.
    Friend Function Answer(ByVal poTest As CTest, ByVal psQuestionID As String, ByVal ParamArray pvAnswer() As String) As CQuestion
        Dim oQuestion As CQuestion = poTest.Questions.Item(psQuestionID, "VB")
        Dim vText(,) As String = Nothing
        If oQuestion.QuestionType <= 4 Then oQuestion.GetAnswerText(vText, False, "VB") Else oQuestion.GetXMLAnswerText(True, "VB")
        Dim vAnswer(pvAnswer.Length) As String
        pvAnswer.CopyTo(vAnswer, 1)
        poTest.ProcessLocalEngineQuestion(False, psQuestionID, False, vAnswer, "")
        Return oQuestion
    End Function

End Module
