Imports TelriVel

''' <summary>
''' The Help menu (help files, About, the private label's items), the user profile form and Exit, as
''' frmMain joins them. What the program hands to the shell is caught by an xdg-open on PATH that
''' writes its argument to a file.
''' </summary>
Public Class HelpMenuTests

    Private Shared ReadOnly AppDir As String = AppDomain.CurrentDomain.BaseDirectory
    Private Shared ReadOnly OpenedLog As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"), "opened")

    Shared Sub New()
        Dim sBin As String = IO.Path.GetDirectoryName(OpenedLog)
        IO.Directory.CreateDirectory(sBin)
        IO.File.WriteAllText(sBin & "/xdg-open", "#!/bin/sh" & vbLf & "echo ""$1"" > '" & OpenedLog & ".part' && mv '" & OpenedLog & ".part' '" & OpenedLog & "'" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & sBin & "/xdg-open").WaitForExit()
    End Sub

    ' What pAction handed to xdg-open (it runs apart, so this waits for it a while).
    Friend Shared Function Opened(ByVal pAction As Action) As String
        ' First on the PATH at each use: other tests put their own xdg-open there.
        Environment.SetEnvironmentVariable("PATH", IO.Path.GetDirectoryName(OpenedLog) & ":" & Environment.GetEnvironmentVariable("PATH"))
        IO.File.Delete(OpenedLog)
        pAction()
        Dim dEnd As Date = Now.AddSeconds(10)
        Do Until IO.File.Exists(OpenedLog) OrElse Now > dEnd
            Threading.Thread.Sleep(50)
        Loop
        Return If(IO.File.Exists(OpenedLog), IO.File.ReadAllText(OpenedLog).TrimEnd(), Nothing)
    End Function

    ' Shows the profile form through pShow and lets pFill fill it and press its buttons.
    Private Shared Sub ShowProfile(ByVal pShow As Action, ByVal pFill As Action(Of frmUserProfile))
        WhenShown(pFill)
        pShow()
    End Sub

    ' A valid new profile.
    Private Shared Sub FillProfile(ByVal f As frmUserProfile, ByVal psUserName As String)
        f.txtUserName.Text = psUserName
        f.txtFirstName.Text = "Ann"
        f.txtLastName.Text = "Lee"
        f.txtCompany.Text = "Fabrikam"
        f.txtJobTitle.Text = "Tester"
        f.txtEmail.Text = "ann@example.com"
        f.txtPassword.Text = "pw"
        f.txtVerifyPassword.Text = "pw"
    End Sub

    Private Shared Function StoredProfile(ByVal psUserName As String) As CUserProfile
        Dim oProfile As New CUserProfile
        oProfile.Initialize(goUserProfile.ConnectStr, goUserProfile.AltConnectStr)
        oProfile.RetrieveSettings(psUserName)
        Return oProfile
    End Function

    <Fact>
    Public Sub HelpItemsHandTheirHelpFilesToTheShell()
        Ui.Run(Sub()
                   StartProgram()
                   Assert.Equal(IO.Path.Combine(AppDir, "HowTo.hlp"), Opened(Sub() Forms.frmMain.mnuContents.PerformClick()))
                   ' The launcher's Help button, the case-study help and the message board policy.
                   Assert.Equal(IO.Path.Combine(AppDir, "TestHelp.hlp"), Opened(Sub() Forms.frmMain.DoMenuShowHelpAction(1)))
                   Assert.Equal(IO.Path.Combine(AppDir, "CaseStudyHelp.hlp"), Opened(Sub() Forms.frmMain.DoMenuShowHelpAction(3)))
                   Assert.Equal(IO.Path.Combine(AppDir, "PolicyBBS.hlp"), Opened(Sub() Forms.frmMain.mnuMsgBoardPolicy.PerformClick()))
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramAndTheChosenTest()
        Ui.Run(Sub()
                   StartProgram()
                   Dim sSplash As String = Nothing
                   WhenShown(Of frmMsSplash)(Sub(f)
                                 sSplash = f.RichTextBox1.Text
                                 f.Close()
                             End Sub)
                   Forms.frmMain.mnuAbout.PerformClick()
                   Assert.Contains("Contoso Books Training Kit Exam Prep", sSplash)

                   TakeTestTests.OpenPractice()
                   Dim sCaption As String = Nothing
                   Dim sInfo As String = Nothing
                   WhenShown(Of frmAbout)(Sub(f)
                                 sCaption = f.Text
                                 sInfo = f.lblInfo1.Text
                                 f.btnClose.PerformClick()
                             End Sub)
                   Assert.True(Forms.frmMain.mnuAboutTest.Available)
                   Forms.frmMain.mnuAboutTest.PerformClick()
                   Assert.Equal("Contoso Books Training Kit Exam Prep", sCaption)
                   Assert.Equal(vbCrLf & "Networking Essentials Practice  " & vbCrLf & "Version: " & goTest.Version & vbCrLf & "Last Updated: " & goTest.VersionUpdate, sInfo)
               End Sub)
    End Sub

    <Fact>
    Public Sub PrivateLabelItemsRunTheirActions()
        Ui.Run(Sub()
                   StartProgram()
                   With Forms.frmMain
                       Assert.Equal("&About Contoso Books Training Kit Exam Prep...", .mnuAbout.Text)
                       Assert.Equal("Technical &Support", .mnuPrivateLabel2.Text)
                       Assert.False(.mnuPrivateLabel4.Available)
                       ' No flag: the address goes to the shell; a flag: PostDataProcess posts the
                       ' program's data to it, through a page that the browser stand-in opens.
                       Assert.Equal("https://www.example.com/support", Opened(Sub() .mnuPrivateLabel2.PerformClick()))
                       Dim sPage As String = IO.File.ReadAllText(New Uri(Opened(Sub() .mnuPrivateLabel3.PerformClick())).LocalPath)
                       Assert.Contains("<form method=""post"" action=""https://www.example.com/update"">", sPage)
                       Assert.Contains("<input type=""hidden"" name=""AppExe"" value=""TelriVel"">", sPage)
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub ProfileIsSavedAndReadBack()
        Ui.Run(Sub()
                   Dim sUserName As String = "U" & Guid.NewGuid().ToString("N").Substring(0, 10)
                   StartProgram()
                   ShowProfile(Sub() Forms.frmUserProfile.Display(PROFILE_ADD),
                               Sub(f)
                                   FillProfile(f, sUserName)
                                   f.btnUpdateAccount.PerformClick()
                               End Sub)
                   Dim oStored As CUserProfile = StoredProfile(sUserName)
                   Assert.Equal({"Ann", "Lee", "Fabrikam", "Tester", "ann@example.com", "pw"}, {oStored.FirstName, oStored.LastName, oStored.Company, oStored.JobTitle, oStored.Email, oStored.Password})
                   Assert.Equal(oStored.UniqueID, goUserProfile.UniqueID)

                   ' Options > User Profile edits the logged-in profile; its user name is locked.
                   ShowProfile(Sub() Forms.frmMain.mnuUserProfile.PerformClick(),
                               Sub(f)
                                   Assert.False(f.txtUserName.Enabled)
                                   Assert.Equal("Ann", f.txtFirstName.Text)
                                   f.txtCompany.Text = "Contoso"
                                   f.btnUpdateAccount.PerformClick()
                               End Sub)
                   Assert.Equal("Contoso", StoredProfile(sUserName).Company)
                   Assert.Equal("Ann", StoredProfile(sUserName).FirstName)
               End Sub)
    End Sub

    <Fact>
    Public Sub ProfileFormRefusesMissingNamesAndUnmatchedPasswords()
        Ui.Run(Sub()
                   Dim sUserName As String = "U" & Guid.NewGuid().ToString("N").Substring(0, 10)
                   Dim iRefused As Integer = 0
                   StartProgram()
                   ShowProfile(Sub() Forms.frmUserProfile.Display(PROFILE_ADD),
                               Sub(f)
                                   For Each oCase As Action In New Action() {
                                       Sub() f.txtUserName.Text = "",
                                       Sub() f.txtFirstName.Text = "",
                                       Sub() f.txtVerifyPassword.Text = "other"}
                                       FillProfile(f, sUserName)
                                       oCase()
                                       TakeTestTests.AnswerNextMessageBox("OK")
                                       f.btnUpdateAccount.PerformClick()
                                       If Not f.IsDisposed AndAlso f.Visible Then iRefused += 1
                                   Next
                                   f.btnCancel.PerformClick()
                               End Sub)
                   Assert.Equal(3, iRefused)
                   Assert.False(goUserProfile.ProfileExists(sUserName))
               End Sub)
    End Sub

    <Fact>
    Public Sub ExitAsksAndClosesTheChildForms()
        Ui.Run(Sub()
                   StartProgram()
                   Dim oMain As frmMain = Forms.frmMain
                   Dim oLauncher As frmMsOpenRevised = Forms.frmMsOpenRevised
                   TakeTestTests.AnswerNextMessageBox("No")
                   oMain.mnuExit.PerformClick()
                   Assert.False(oMain.IsDisposed)
                   ' The launcher's Exit logs off, which asks the same.
                   TakeTestTests.AnswerNextMessageBox("Yes")
                   oLauncher.btnLogoff.PerformClick()
                   Assert.True(oMain.IsDisposed)
                   Assert.True(oLauncher.IsDisposed)
               End Sub)
    End Sub
End Class
