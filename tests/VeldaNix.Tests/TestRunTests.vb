Imports VeldaNix

''' <summary>
''' Loads, runs and scores the shipped sample tests as the program does: CTest.Initialize,
''' Retrieve and RetrieveReferenceProducts, StartTest, ProcessLocalEngineQuestion, EndTest.
''' </summary>
Public Class TestRunTests

    <Fact>
    Public Sub LoadsTheSamplePracticeTest()
        Dim oTest As CTest = LoadTest(IO.Path.Combine(CopySamples(), "NetPractice.fennovio"))
        Assert.Equal("Networking Essentials Practice", oTest.Name)
        Assert.Equal(15, CInt(oTest.TotalQuestions))
        Assert.Equal(2, oTest.Objectives.Count)
        Assert.Equal(1, oTest.CaseStudys.Count)
        Assert.Equal(2, oTest.CaseStudys.Item(1).Scenarios.Count)
        Assert.Equal(2, oTest.CaseStudys.Item(1).Exhibits.Count)
        Assert.Equal("Networking Fundamentals Guide", oTest.ReferenceProducts.Item("1").ReferenceProduct)
    End Sub

    <Theory>
    <InlineData("NetPractice.fennovio", 1, 15)>
    <InlineData("NetPractice.fennovio", 2, 15)>
    <InlineData("NetPractice.fennovio", 3, 15)>
    <InlineData("NetPractice.fennovio", 4, 9)>
    <InlineData("_NetDemo.fennovio", 1, 3)>
    <InlineData("__NetLessonReview.fennovio", 1, 3)>
    Public Sub StartsInEachTestingMode(ByVal psFile As String, ByVal piMode As Short, ByVal piQuestions As Integer)
        Dim oTest As CTest = LoadTest(IO.Path.Combine(CopySamples(), psFile))
        oTest.StartTest(piMode, True, 1, True, 0, New String() {"1", "2"}, 0, 0, 1, 7, 0, False, False, "", "VB")
        Assert.Equal(piQuestions, oTest.Questions.Count)
    End Sub

    <Fact>
    Public Sub StartsATestStoredInTheOlderQuestionLayout()
        ' The older layout ends each question row two fields sooner: without the trailing 0 and XML.
        Dim sPath As String = IO.Path.Combine(CopySamples(), "_NetDemo.fennovio")
        Dim sText As String = IO.File.ReadAllText(sPath)
        Dim iStart As Integer = sText.IndexOf("[Questions]")
        Dim iEnd As Integer = sText.IndexOf("[Answers]")
        IO.File.WriteAllText(sPath, sText.Substring(0, iStart) & sText.Substring(iStart, iEnd - iStart).Replace("<z|>0<z|>" & vbCrLf, vbCrLf) & sText.Substring(iEnd))
        Dim oTest As CTest = LoadTest(sPath)
        oTest.StartTest(1, True, 1, True, 0, New String() {"1"}, 0, 0, 1, 7, 0, False, False, "", "VB")
        Assert.Equal("Type the number of layers in the OSI model.", oTest.Questions.Item("2", "VB").Question)
    End Sub

    <Theory>
    <InlineData("1", "1001", "1002")>
    <InlineData("2", "1004;1005", "1004")>
    <InlineData("3", "443", "80")>
    <InlineData("4", "40x60", "160x60")>
    <InlineData("5", "<a><objectrelation object1=""Client"" source1=""1"" target1=""0"" relation=""IPP"" object2=""Printer"" source2=""0"" target2=""1""/><objectrelation object1=""Client"" source1=""1"" target1=""0"" relation=""HTTP"" object2=""Server"" source2=""0"" target2=""1""/></a>",
                 "<a><objectrelation object1=""Client"" source1=""1"" target1=""1"" relation=""HTTP"" object2=""Server"" source2=""1"" target2=""1""/><objectrelation object1=""Client"" source1=""1"" target1=""1"" relation=""IPP"" object2=""Printer"" source2=""1"" target2=""1""/></a>")>
    <InlineData("6", "<a><answernode caption=""Switch"" parent=""Data link layer"" image=""green""/><answernode caption=""Router"" parent=""Network layer"" image=""green""/></a>",
                 "<a><answernode caption=""Router"" parent=""Data link layer"" image=""green""/><answernode caption=""Switch"" parent=""Network layer"" image=""green""/></a>")>
    <InlineData("7", "<a><hotspot left=""20"" top=""20"" width=""60"" height=""40"" image=""router.gif""/><hotspot left=""20"" top=""80"" width=""60"" height=""40"" image=""switch.gif""/></a>",
                 "<a><hotspot left=""20"" top=""20"" width=""60"" height=""40"" image=""switch.gif""/><hotspot left=""20"" top=""80"" width=""60"" height=""40"" image=""router.gif""/></a>")>
    <InlineData("8", "<a><answeritemtext>Bridge</answeritemtext><answeritemtext>Switch</answeritemtext></a>", "<a><answeritemtext>Switch</answeritemtext><answeritemtext>Router</answeritemtext></a>")>
    <InlineData("9", "<a><answeritemtext>Physical</answeritemtext><answeritemtext>Data Link</answeritemtext><answeritemtext>Network</answeritemtext><answeritemtext>Transport</answeritemtext></a>",
                 "<a><answeritemtext>Data Link</answeritemtext><answeritemtext>Physical</answeritemtext><answeritemtext>Network</answeritemtext><answeritemtext>Transport</answeritemtext></a>")>
    <InlineData("10", "<a><answeritemtext>Connect the cable</answeritemtext><answeritemtext>Set the IP address</answeritemtext><answeritemtext>Test with ping</answeritemtext></a>",
                  "<a><answeritemtext>Set the IP address</answeritemtext><answeritemtext>Connect the cable</answeritemtext><answeritemtext>Test with ping</answeritemtext></a>")>
    <InlineData("11", "<s><control><type>label</type><name>lblHost</name><text>Host name:</text><selected>0</selected><items/></control><control><type>textbox</type><name>txtHost</name><text>server1</text><selected>0</selected><items/></control><control><type>checkbox</type><name>chkDhcp</name><text>Obtain an address automatically</text><selected>1</selected><items/></control><control><type>combobox</type><name>cboSpeed</name><text></text><selected>0</selected><items><item>10 Mbps</item><isselected>0</isselected></items><items><item>1 Gbps</item><isselected>1</isselected></items></control></s>",
                  "<s><control><type>textbox</type><name>txtHost</name><text>server1</text><selected>0</selected><items/></control><control><type>checkbox</type><name>chkDhcp</name><text>Obtain an address automatically</text><selected>0</selected><items/></control><control><type>combobox</type><name>cboSpeed</name><text></text><selected>0</selected><items><item>1 Gbps</item><isselected>1</isselected></items></control></s>")>
    <InlineData("12", "170x30|^30x30", "30x30|^100x30")>
    <InlineData("13", "<a><Target Name=""1"" Selected=""0""/><Target Name=""2"" Selected=""1""/></a>", "<a><Target Name=""1"" Selected=""1""/><Target Name=""2"" Selected=""0""/></a>")>
    <InlineData("14", "<s><control><type>label</type><name>lblRule</name><text>Firewall rule</text><selected>0</selected><items/></control><control><type>optionbutton</type><name>optAllow</name><text>Allow</text><selected>1</selected><items/></control><control><type>optionbutton</type><name>optBlock</name><text>Block</text><selected>0</selected><items/></control><control><type>listbox</type><name>lstPort</name><text></text><selected>0</selected><items><item>443</item><isselected>1</isselected></items></control></s>",
                  "<s><control><type>optionbutton</type><name>optAllow</name><text>Allow</text><selected>1</selected><items/></control><control><type>optionbutton</type><name>optBlock</name><text>Block</text><selected>0</selected><items/></control><control><type>listbox</type><name>lstPort</name><text></text><selected>0</selected><items><item>80</item><isselected>1</isselected></items></control></s>")>
    Public Sub ScoresEachQuestionType(ByVal psQuestionID As String, ByVal psRight As String, ByVal psWrong As String)
        Dim oTest As CTest = StartPractice(1)
        Assert.True(Answer(oTest, psQuestionID, Split(psRight, ";")).IsCorrect)
        Assert.False(Answer(oTest, psQuestionID, Split(psWrong, ";")).IsCorrect)
    End Sub

    <Fact>
    Public Sub EndsAndScoresTheTestByObjectiveWithALearningPlan()
        Dim oTest As CTest = StartPractice(2)
        oTest.WriteTestRecord()
        Answer(oTest, "1", "1001")
        Answer(oTest, "3", "80")
        oTest.EndTest()
        Dim vScore(,) As String = Nothing
        Dim iPercent As Short
        oTest.GetScoreByTest(vScore, iPercent, False, "VB")
        Assert.Equal(67, CInt(iPercent))
        Assert.Equal("2", vScore(3, 1))
        Dim vObjectives(,) As String = Nothing
        oTest.GetScoreByObjective(vObjectives, "VB")
        Assert.Equal({"1", "11", "0", "4"}, {vObjectives(4, 1), vObjectives(5, 1), vObjectives(4, 2), vObjectives(5, 2)})
        ' Both questions of objective 1 cite chapters of one book: one plan row, chapters sorted.
        Dim vPlan(,) As String = Nothing
        oTest.GetLearningPlan(vPlan, "VB")
        Assert.Equal(2, UBound(vPlan, 2))
        Assert.Equal({"1", "1/11", "Networking Fundamentals Guide", "3,5"}, {vPlan(1, 1), vPlan(4, 1), vPlan(10, 1), vPlan(11, 1)})
        Assert.Equal("Online Security Primer", vPlan(10, 2))
    End Sub

    <Fact>
    Public Sub RecommendsByOverallAndObjectiveScore()
        Dim oTest As CTest = StartPractice(1)
        oTest.RetrieveRecomendations()
        Assert.Equal("You are ready to book the exam.", oTest.Recommendations.GetSpecificRecommendation(1, "None", 0, 85).Recommendation)
        Assert.Equal("Study firewalls and encryption again.", oTest.Recommendations.GetSpecificRecommendation(1, "2", 0, 10).Recommendation)
    End Sub

    <Fact>
    Public Sub WritesAndReadsTheTestRecords()
        Dim sPath As String = Nothing
        Dim oTest As CTest = StartPractice(1, sPath)
        oTest.WriteTestRecord()
        Answer(oTest, "1", "1001")
        oTest.EndTest()
        Dim oRecords As New CTestRecords
        oRecords.Initialize(sPath, "", "VB")
        Assert.Equal(Cenumerators.ReturnTypeEnum.enuSUCCESS, CType(oRecords.Retrieve(7, "VB"), Cenumerators.ReturnTypeEnum))
        Dim oRecord As CTestRecord = oRecords.PreviousSessionTestRecord(1, "VB")
        Assert.Equal(67, CInt(oRecord.Score))
        Assert.False(oRecord.Passed)
        Assert.False(oRecord.Timer_Renamed)
        Assert.Equal(14, CInt(oRecord.MissedQuestionTotal))
    End Sub

End Class
