Imports TelriVel
Imports VeldaNix

''' <summary>
''' The print jobs as the program runs them (frmMain.MenuPrint and the File menu, the print options
''' dialog, its page renderer) on the default printer: the PDF printer that .ci/run sets up (cups-pdf,
''' writing to ~/PDF). The pages are read back with pdftotext.
''' </summary>
Public Class PrintTests

    Private Shared ReadOnly PdfDir As String = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")

    ' The sample practice test on both objectives with the first question answered right.
    Private Shared Function StartedTest() As CTest
        StartProgram()
        If goTest IsNot Nothing Then goTest.ReleaseResources()
        goTest = New CTest
        goTest.Initialize(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Tests", "NetPractice.fennovio"), "Tests", Cenumerators.DSNTypeEnum.enuFile, "VB")
        goTest.Retrieve(1, False, "VB")
        goTest.RetrieveReferenceProducts("VB")
        goTest.StartTest(2, True, 1, True, 0, New String() {"1", "2"}, 0, 0, 1, 7, 0, False, False, "", "VB")
        Dim vText(,) As String = Nothing
        goTest.Questions.Item("1", "VB").GetAnswerText(vText, False, "VB")
        goTest.ProcessLocalEngineQuestion(False, "1", False, New String() {"", "1001"}, "")
        Return goTest
    End Function

    Private Shared Function LearningPlan() As String(,)
        Dim vPlan(,) As String = Nothing
        goTest.GetLearningPlan(vPlan, "VB")
        Return vPlan
    End Function

    ' Runs pPrint; when the print options dialog shows, pSetup sets its options and OK is clicked.
    ' Returns the text of each page that the PDF printer wrote.
    Private Shared Function PrintPages(ByVal pPrint As Action, Optional ByVal pSetup As Action(Of frmPrintTestOptions) = Nothing) As String()
        IO.Directory.CreateDirectory(PdfDir)
        Dim sBefore() As String = IO.Directory.GetFiles(PdfDir, "*.pdf")
        Using oTimer As New Timer With {.Interval = 100}
            AddHandler oTimer.Tick, Sub()
                                        Dim oDialog As frmPrintTestOptions = Application.OpenForms.OfType(Of frmPrintTestOptions)().FirstOrDefault()
                                        If oDialog Is Nothing OrElse Not oDialog.Visible Then Exit Sub
                                        oTimer.Stop()
                                        pSetup(oDialog)
                                        oDialog.btnPrint.PerformClick()
                                    End Sub
            oTimer.Enabled = pSetup IsNot Nothing
            pPrint()
        End Using
        ' cups-pdf writes the new file a moment after the job is queued.
        Dim sPdf As String = Nothing
        For i As Integer = 1 To 150
            Threading.Thread.Sleep(200)
            sPdf = IO.Directory.GetFiles(PdfDir, "*.pdf").Except(sBefore).OrderBy(Function(f) New IO.FileInfo(f).CreationTime).FirstOrDefault()
            If sPdf IsNot Nothing AndAlso New IO.FileInfo(sPdf).Length > 0 Then Exit For
        Next
        Assert.NotNull(sPdf)
        Threading.Thread.Sleep(500)
        Dim oInfo As New Diagnostics.ProcessStartInfo("pdftotext", "-layout """ & sPdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim sText As String = Diagnostics.Process.Start(oInfo).StandardOutput.ReadToEnd()
        IO.File.Delete(sPdf)
        Return sText.TrimEnd(ChrW(12)).Split(ChrW(12))
    End Function

    <Fact>
    Public Sub PrintsTheScoreReport()
        Ui.Run(Sub()
            StartedTest().EndTest()
            ' The score report's Print button for a new result.
            Dim sPages() As String = PrintPages(Sub() TelriVel.My.MyProject.Forms.frmMain.MenuPrint(False, False, False, Nothing, Nothing, False, LearningPlan()),
                                                Sub(f)
                                                    f.optPrintCurrentQuestion.Checked = True
                                                    f.chkScoreReport.Checked = True
                                                    f.chkLearningPlan.Checked = True
                                                End Sub)
            Assert.Equal(3, sPages.Length)
            Assert.Contains(">>Router", sPages(0))
            Assert.Matches("^ {20,}Score Report", sPages(1))
            Assert.Matches("Overall Score: +7% +\(1/15\)", sPages(1))
            Assert.Matches("09 +1 / 11 +Network Infrastructure", sPages(1))
            Assert.Contains("Recommendation: Study routers, switches and cabling again.", sPages(1))
            Assert.Matches("^ {20,}Learning Plan", sPages(2))
            Assert.Contains("Networking Fundamentals Guide with a focus on chapters/modules 3,5", sPages(2))
           End Sub)
    End Sub

    <Fact>
    Public Sub PrintsTheTestWithAnswersFromTheFileMenu()
        Ui.Run(Sub()
            StartedTest()
            TelriVel.My.MyProject.Forms.frmMain.MenuEnable("STARTTEST")
            Dim sPages() As String = PrintPages(Sub() TelriVel.My.MyProject.Forms.frmMain.mnuPrint.PerformClick(),
                                                Sub(f)
                                                    Assert.False(f.chkScoreReport.Enabled)
                                                    f.txtStartQuestion.Text = "1"
                                                    f.txtEndQuestion.Text = "3"
                                                End Sub)
            Assert.Equal(3, sPages.Length)
            For i As Integer = 0 To 2
                Assert.Matches("^Networking Essentials Practice\s+Question Number \(ID\) : +" & (i + 1), sPages(i))
            Next
            Assert.Matches("\d\. +>>Router +<Correct>", sPages(0))
            Assert.Contains("Explanation:", sPages(2))
           End Sub)
    End Sub

    <Fact>
    Public Sub PrintsAHistoryEntry()
        Ui.Run(Sub()
            StartedTest().EndTest()
            Dim vPlan(,) As String = LearningPlan()
            ' A saved result as the history's score report passes it: 2 name, 3 date, 5 time, 6 mode,
            ' 7 total, 8 correct, 9 percent, 10 and 11 passing count and percent; objectives 1 name,
            ' 2 total, 3 correct, 4 percent.
            Dim vInfo() As String = {"1", "1", "Networking Essentials Practice", "12/1/2026 10:00:00 AM", "", "12:34", "Certification", "15", "1", "7", "11", "73", "0", "NE-101"}
            Dim vObjectives(,) As String = {{"", ""}, {"", "Network Infrastructure"}, {"", "11"}, {"", "1"}, {"", "9"}}
            ' The Print Score button of the history's score report.
            Dim sPages() As String = PrintPages(Sub() TelriVel.My.MyProject.Forms.frmMain.MenuPrint(False, True, True, vInfo, vObjectives, True, vPlan),
                                                Sub(f) Assert.False(f.framWhichQuestions.Visible))
            Assert.Equal(2, sPages.Length)
            Assert.Matches("^ {20,}Score Report", sPages(0))
            Assert.Matches("Date: +12/1/2026 10:00:00 AM\s+Elapsed Time: +12:34", sPages(0))
            Assert.Matches("Passing Score: 73% +\(11/15\)", sPages(0))
            Assert.Matches("9 +1 / 11 +Network Infrastructure", sPages(0))
            Assert.Contains("Learning Plan", sPages(1))
            Assert.Matches("Network Security +0%\s+Other", sPages(1))
            Assert.Null(goTest)
           End Sub)
    End Sub

    ' The renderer's rules on text given to it as the collector gives it.
    <Fact>
    Public Sub LaysOutTheTaggedTextIntoPages()
        Ui.Run(Sub()
            Dim sLines As String = String.Join(vbNewLine, Enumerable.Range(1, 120).Select(Function(i) "Line " & i))
            Dim sParagraph As String = String.Join(" ", Enumerable.Repeat("word", 150)) & " end."
            Dim sText As String = "[PageBreak]" & vbNewLine & "[Ctr][BigHeader]Title" & vbNewLine & "[RegBold]Bold" & vbNewLine &
                New String("_"c, 142) & vbNewLine & "[PageBreak]" & vbNewLine & "[PageBreak]" & vbNewLine & sLines & vbNewLine &
                sParagraph & vbNewLine & "[PageBreak]" & vbNewLine
            Dim oForm As New frmPrintTestOptions
            Dim oDocument As New Drawing.Printing.PrintDocument
            Dim tForm As Type = GetType(frmPrintTestOptions)
            tForm.GetField("moPrintDocument", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(oForm, oDocument)
            tForm.GetField("mobjStringReader", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(oForm, New IO.StringReader(sText))
            oForm.InitPrinter(False)
            Dim sPages() As String = PrintPages(Sub() oDocument.Print())

            ' No blank page for a break at the top of a page, two breaks in a row or one at the end.
            Assert.All(sPages, Sub(p) Assert.NotEqual("", p.Trim()))
            Assert.Matches("^ {20,}Title\s+Bold\s+_+\s*$", sPages(0))
            Assert.DoesNotContain("[", String.Concat(sPages))
            ' The lines run on over the next page in order; the paragraph wraps.
            Dim sAll As String = String.Join(vbNewLine, sPages)
            Assert.Equal(Enumerable.Range(1, 120).Select(Function(i) "Line " & i), Text.RegularExpressions.Regex.Matches(sAll, "Line \d+").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Value))
            Assert.StartsWith("Line 1" & vbLf, sPages(1).TrimStart())
            Assert.DoesNotContain("Line 120", sPages(1))
            Assert.Equal(151, Text.RegularExpressions.Regex.Matches(sAll, "word|end\.").Count)
           End Sub)
    End Sub

End Class
