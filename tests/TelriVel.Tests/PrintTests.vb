Imports TelriVel
Imports VeldaNix

''' <summary>
''' The print jobs as the program runs them (the score report's Print buttons, the File menu, through
''' frmMain.MenuPrint, the print options dialog and its page renderer) on the default printer: the
''' PDF printer that .ci/run sets up (cups-pdf, writing to ~/PDF). The pages are read back with pdftotext.
''' </summary>
Public Class PrintTests

    Private Shared ReadOnly PdfDir As String = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")

    ' The practice test opened from the launcher and started in Certification mode; question ID 1
    ' (a choice question) shown and answered right in the question form.
    Private Shared Sub StartPractice()
        TakeTestTests.OpenPractice()
        Forms.frmMsTestOptionsRevised.TabStrip1.Tabs(2).Selected = True
        Forms.frmMsTestOptionsRevised.btnCertStartTest.PerformClick()
        Application.DoEvents()
        goTest.Questions.JumpToQuestionID("1", "")
        Forms.frmQuestionRevised.Display(False, False, "", False, False)
        Dim vText(,) As String = Nothing
        goTest.Questions.Item("1", "").GetAnswerText(vText, False, "VB")
        Dim iRight As Integer = Enumerable.Range(1, UBound(vText, 2)).First(Function(i) vText(3, i) = "True")
        CType(Forms.frmQuestionRevised.Controls.Find("optAnswer" & iRight, True)(0), RadioButton).PerformClick()
        Forms.frmQuestionRevised.ProcessQuestion()
    End Sub

    ' The started test scored as the question form's Score Test does; the score report shows.
    Private Shared Sub ScorePractice()
        StartPractice()
        TakeTestTests.AnswerNextMessageBox("OK")
        Forms.frmMain.TestScoreTest()
    End Sub

    ' Runs pPrint; when the print options dialog shows, pSetup sets its options and OK is clicked.
    ' Returns the text of each page that the PDF printer wrote.
    Private Shared Function PrintPages(ByVal pPrint As Action, Optional ByVal pSetup As Action(Of frmPrintTestOptions) = Nothing) As String()
        IO.Directory.CreateDirectory(PdfDir)
        Dim sBefore() As String = IO.Directory.GetFiles(PdfDir, "*.pdf")
        If pSetup IsNot Nothing Then WhenShown(Of frmPrintTestOptions)(Sub(f)
                                                                   pSetup(f)
                                                                   f.btnPrint.PerformClick()
                                                               End Sub)
        pPrint()
        ' cups-pdf writes the new file a moment after the job is queued.
        Dim sPdf As String = Nothing
        For i As Integer = 1 To 150
            Threading.Thread.Sleep(200)
            sPdf = IO.Directory.GetFiles(PdfDir, "*.pdf").Except(sBefore).OrderBy(Function(f) New IO.FileInfo(f).CreationTime).FirstOrDefault()
            If sPdf IsNot Nothing AndAlso New IO.FileInfo(sPdf).Length > 0 Then Exit For
        Next
        Assert.NotNull(sPdf)
        ' It is written in pieces: read it once its size holds.
        Dim lSize As Long = -1
        Do Until New IO.FileInfo(sPdf).Length = lSize
            lSize = New IO.FileInfo(sPdf).Length
            Threading.Thread.Sleep(1000)
        Loop
        Dim oInfo As New Diagnostics.ProcessStartInfo("pdftotext", "-layout """ & sPdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim sText As String = Diagnostics.Process.Start(oInfo).StandardOutput.ReadToEnd()
        IO.File.Delete(sPdf)
        Return sText.TrimEnd(ChrW(12)).Split(ChrW(12))
    End Function

    <Fact>
    Public Sub PrintsTheScoreReport()
        Ui.Run(Sub()
            ScorePractice()
            Dim sPages() As String = PrintPages(Sub() Forms.frmScoreReportRevised.btnPrintOnScoreTab.PerformClick(),
                                                Sub(f)
                                                    f.optPrintCurrentQuestion.Checked = True
                                                    f.chkScoreReport.Checked = True
                                                    f.chkLearningPlan.Checked = True
                                                End Sub)
            Assert.Equal(3, sPages.Length)
            Assert.Matches("\d\. +>>Router +<Correct>", sPages(0))
            Assert.Matches("^ {20,}Score Report", sPages(1))
            Assert.Matches("Overall Score: +7% +\(1/15\)", sPages(1))
            Assert.Matches("Passing Score: +73% +\(11/15\)", sPages(1))
            Assert.Matches("\d\d +\d+ / 11 +Network Infrastructure", sPages(1))
            Assert.Contains("Recommendation: Work through the whole guide before you book the exam.", sPages(1))
            Assert.Matches("^ {20,}Learning Plan", sPages(2))
            Assert.Contains("Networking Fundamentals Guide with a focus on chapters/modules 3,5", sPages(2))
           End Sub)
    End Sub

    <Fact>
    Public Sub PrintsTheTestWithAnswersFromTheFileMenu()
        Ui.Run(Sub()
            StartPractice()
            ' All the questions (the range the dialog proposes), by the numbers they have in this test.
            Dim bScoreReport As Boolean = True
            Dim sPages() As String = PrintPages(Sub() Forms.frmMain.mnuPrint.PerformClick(), Sub(f) bScoreReport = f.chkScoreReport.Enabled)
            Assert.False(bScoreReport)
            Assert.Equal(15, sPages.Length)
            For i As Integer = 0 To 14
                Assert.Matches("^Networking Essentials Practice\s+Question Number \(ID\) : +" & (i + 1) & " ", sPages(i))
                Assert.Contains("Explanation:", sPages(i))
            Next
            Assert.Matches("\d\. +>>Router +<Correct>", sPages.Single(Function(p) p.Contains(" (1)" & vbLf)))
           End Sub)
    End Sub

    <Fact>
    Public Sub PrintsAHistoryEntry()
        Ui.Run(Sub()
            ScorePractice()
            Dim sStart As String = goTest.TestStartTime & "--"
            Forms.frmScoreReportRevised.Close()
            ' The attempt's Score Detail in the test history, then Print Score on its score report.
            StartProgram()
            WhenShown(Of frmTestHistoryRevised)(Sub(f)
                                                    f.treTestHistory.SelectedNode = f.treTestHistory.Nodes("Registered").Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text.StartsWith(sStart))
                                                    f.btnScoreDetail.PerformClick()
                                                End Sub)
            Forms.frmMsOpenRevised.btnTestHistory.PerformClick()
            Dim bQuestions As Boolean = True
            Dim sPages() As String = PrintPages(Sub() Forms.frmScoreReportRevised.btnPrintOnScoreTab.PerformClick(),
                                                Sub(f) bQuestions = f.framWhichQuestions.Visible)
            Assert.False(bQuestions)
            Assert.Equal(2, sPages.Length)
            Assert.Matches("^ {20,}Score Report", sPages(0))
            Assert.Matches("Overall Score: +7% +\(1/15\)", sPages(0))
            Assert.Matches("9 +1 / 11 +Network Infrastructure", sPages(0))
            Assert.Matches("^ {20,}Learning Plan", sPages(1))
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
