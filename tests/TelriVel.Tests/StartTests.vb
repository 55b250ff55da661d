Imports TelriVel

''' <summary>
''' The program's start as My.MyApplication runs it (the main form's Load: private label, login of
''' the built-in profile, test launcher), on the data shipped beside TelriVel.exe.
''' </summary>
Public Class StartTests

    Private Shared ReadOnly AppDir As String = AppDomain.CurrentDomain.BaseDirectory

    Private Shared Function CountUsers() As Integer
        Using oConnection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & IO.Path.Combine(AppDir, "MsLocal.mdb"))
            oConnection.Open()
            Using oCommand As New Mono.Data.Sqlite.SqliteCommand("SELECT COUNT(*) FROM UserAccts WHERE UserName = 'BrataRex'", oConnection)
                Return CInt(oCommand.ExecuteScalar())
            End Using
        End Using
    End Function

    <Fact>
    Public Sub StartCreatesTheProfileAndListsTheTests()
        Ui.Run(Sub()
            ' As at a new start: no test left from an earlier one, no main window.
            TelriVel.My.MyProject.Forms.frmMain.RemoveExistingTest("frmMain")
            IO.File.Delete(IO.Path.Combine(AppDir, "MsLocal.mdb"))
            TelriVel.My.MyProject.Forms.frmMain = Nothing
            TelriVel.My.MyProject.Forms.frmMain.Show()
            Application.DoEvents()

            Assert.Equal(1, CountUsers())
            Assert.StartsWith("Training Kit Exam Prep", TelriVel.My.MyProject.Forms.frmMain.Text)
            Dim oTree As TreeView = TelriVel.My.MyProject.Forms.frmMsOpenRevised.treTestList
            Assert.Equal(New String() {"Lesson Reviews", "Practice Tests", "Demo Tests"}, oTree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
            Assert.Equal("__NetLessonReview.fennovio", oTree.Nodes("LessonReview").Nodes(0).Name)
            Assert.Equal("NetPractice.fennovio", oTree.Nodes("Registered").Nodes(0).Name)
            Assert.Equal("(NE-101) Networking Essentials Practice", oTree.Nodes("Registered").Nodes(0).Text)
            Assert.Equal("_NetDemo.fennovio", oTree.Nodes("Demo").Nodes(0).Name)

            ' A second start finds the profile and adds none.
            Dim oSecondStart As New frmMain
            oSecondStart.Show()
            Application.DoEvents()
            Assert.Equal(1, CountUsers())
            Assert.Equal("BrataRex", goUserProfile.Password)
            oSecondStart.Dispose()
           End Sub)
    End Sub

    <Fact>
    Public Sub PrivateLabelReadsItsKeys()
        Ui.Run(Sub()
            Dim oLabel As New CPrivateLabel
            oLabel.Retrieve(AppDir & "\muplw.plf", False)
            Assert.Equal("Contoso Books", oLabel.CompanyName)
            Assert.NotNull(oLabel.LargeLogo)
            Assert.False(oLabel.InFennovioDebugMode)
            Assert.Equal("Contoso Books on the &Web", oLabel.CustomizedMenuItems(1).CustomMenuCaption)
            Assert.Equal("https://www.example.com/", oLabel.CustomizedMenuItems(1).CustomMenuAction)

            ' Debug on, [break] as a line break, an entry without "|" skipped, the list ending at the
            ' first missing number.
            Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".plf")
            IO.File.WriteAllText(sFile, "[General]" & vbLf & "Debug=1" & vbLf & "AppAbout=One[break]Two" & vbLf & "[Menus]" & vbLf & "1=No action" & vbLf & "2=Help|help.htm|x" & vbLf & "4=Late|late.htm" & vbLf)
            oLabel = New CPrivateLabel
            oLabel.Retrieve(sFile, True)
            Assert.True(oLabel.InFennovioDebugMode)
            Assert.Equal("One" & vbCrLf & "Two", oLabel.ApplicationAbout)
            Assert.Equal(1, oLabel.CustomizedMenuItems.Count)
            Assert.Equal("x", oLabel.CustomizedMenuItems(1).CustomMenuFlag)
            Assert.Null(oLabel.LargeLogo)
           End Sub)
    End Sub
End Class
