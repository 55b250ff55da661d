<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuScore As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSep2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuLogoff As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTest As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCopyCell As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrevious As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuNext As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGoTo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuQuestionList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAnswer As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSortQuestions As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSortObjectives As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSort As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReviewMarked As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuNavigation As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTestOptions As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuUserProfile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuContents As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSep3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAboutTest As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrivateLabel1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrivateLabel2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrivateLabel3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrivateLabel4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrivateLabel5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSep4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMsgBoardPolicy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuTest = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuScore = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuLogoff = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopyCell = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNavigation = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrevious = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNext = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGoTo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuQuestionList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAnswer = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSort = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSortQuestions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSortObjectives = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReviewMarked = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTestOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUserProfile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuContents = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSep3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAboutTest = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrivateLabel1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrivateLabel2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrivateLabel3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrivateLabel4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrivateLabel5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSep4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMsgBoardPolicy = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTest, Me.mnuEdit, Me.mnuNavigation, Me.mnuOptions, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(699, 24)
        Me.MainMenu1.TabIndex = 1
        '
        'mnuTest
        '
        Me.mnuTest.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpen, Me.mnuScore, Me.mnuPrint, Me.mnuSep2, Me.mnuLogoff, Me.mnuExit})
        Me.mnuTest.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.mnuTest.Name = "mnuTest"
        Me.mnuTest.Size = New System.Drawing.Size(40, 20)
        Me.mnuTest.Text = "&Test"
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Size = New System.Drawing.Size(157, 22)
        Me.mnuOpen.Text = "&Start New Test"
        '
        'mnuScore
        '
        Me.mnuScore.Name = "mnuScore"
        Me.mnuScore.Size = New System.Drawing.Size(157, 22)
        Me.mnuScore.Text = "&Score Test"
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(157, 22)
        Me.mnuPrint.Text = "&Print..."
        '
        'mnuSep2
        '
        Me.mnuSep2.Name = "mnuSep2"
        Me.mnuSep2.Size = New System.Drawing.Size(154, 6)
        '
        'mnuLogoff
        '
        Me.mnuLogoff.Name = "mnuLogoff"
        Me.mnuLogoff.Size = New System.Drawing.Size(157, 22)
        Me.mnuLogoff.Text = "&Logoff"
        Me.mnuLogoff.Visible = False
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(157, 22)
        Me.mnuExit.Text = "E&xit"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyCell})
        Me.mnuEdit.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(37, 20)
        Me.mnuEdit.Text = "E&dit"
        Me.mnuEdit.Visible = False
        '
        'mnuCopyCell
        '
        Me.mnuCopyCell.Name = "mnuCopyCell"
        Me.mnuCopyCell.Size = New System.Drawing.Size(130, 22)
        Me.mnuCopyCell.Text = "&Copy Cell"
        '
        'mnuNavigation
        '
        Me.mnuNavigation.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrevious, Me.mnuNext, Me.mnuGoTo, Me.mnuQuestionList, Me.mnuAnswer, Me.mnuSort, Me.mnuReviewMarked})
        Me.mnuNavigation.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.mnuNavigation.Name = "mnuNavigation"
        Me.mnuNavigation.Size = New System.Drawing.Size(70, 20)
        Me.mnuNavigation.Text = "&Navigation"
        '
        'mnuPrevious
        '
        Me.mnuPrevious.Name = "mnuPrevious"
        Me.mnuPrevious.Size = New System.Drawing.Size(209, 22)
        Me.mnuPrevious.Text = "&Previous"
        '
        'mnuNext
        '
        Me.mnuNext.Name = "mnuNext"
        Me.mnuNext.Size = New System.Drawing.Size(209, 22)
        Me.mnuNext.Text = "&Next"
        '
        'mnuGoTo
        '
        Me.mnuGoTo.Name = "mnuGoTo"
        Me.mnuGoTo.Size = New System.Drawing.Size(209, 22)
        Me.mnuGoTo.Text = "&Go To..."
        Me.mnuGoTo.Visible = False
        '
        'mnuQuestionList
        '
        Me.mnuQuestionList.Name = "mnuQuestionList"
        Me.mnuQuestionList.Size = New System.Drawing.Size(209, 22)
        Me.mnuQuestionList.Text = "Display Question &List"
        Me.mnuQuestionList.Visible = False
        '
        'mnuAnswer
        '
        Me.mnuAnswer.Name = "mnuAnswer"
        Me.mnuAnswer.Size = New System.Drawing.Size(209, 22)
        Me.mnuAnswer.Text = "Display &Answer"
        '
        'mnuSort
        '
        Me.mnuSort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSortQuestions, Me.mnuSortObjectives})
        Me.mnuSort.Name = "mnuSort"
        Me.mnuSort.Size = New System.Drawing.Size(209, 22)
        Me.mnuSort.Text = "&Sort"
        Me.mnuSort.Visible = False
        '
        'mnuSortQuestions
        '
        Me.mnuSortQuestions.Name = "mnuSortQuestions"
        Me.mnuSortQuestions.Size = New System.Drawing.Size(151, 22)
        Me.mnuSortQuestions.Text = "by Questions"
        '
        'mnuSortObjectives
        '
        Me.mnuSortObjectives.Name = "mnuSortObjectives"
        Me.mnuSortObjectives.Size = New System.Drawing.Size(151, 22)
        Me.mnuSortObjectives.Text = "by Objectives"
        '
        'mnuReviewMarked
        '
        Me.mnuReviewMarked.Name = "mnuReviewMarked"
        Me.mnuReviewMarked.Size = New System.Drawing.Size(209, 22)
        Me.mnuReviewMarked.Text = "&Review Marked Questions"
        '
        'mnuOptions
        '
        Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTestOptions, Me.mnuUserProfile})
        Me.mnuOptions.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(56, 20)
        Me.mnuOptions.Text = "Option&s"
        Me.mnuOptions.Visible = False
        '
        'mnuTestOptions
        '
        Me.mnuTestOptions.Name = "mnuTestOptions"
        Me.mnuTestOptions.Size = New System.Drawing.Size(158, 22)
        Me.mnuTestOptions.Text = "&Test Options..."
        '
        'mnuUserProfile
        '
        Me.mnuUserProfile.Name = "mnuUserProfile"
        Me.mnuUserProfile.Size = New System.Drawing.Size(158, 22)
        Me.mnuUserProfile.Text = "&User Profile..."
        Me.mnuUserProfile.Visible = False
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContents, Me.mnuSep3, Me.mnuAbout, Me.mnuAboutTest, Me.mnuPrivateLabel1, Me.mnuPrivateLabel2, Me.mnuPrivateLabel3, Me.mnuPrivateLabel4, Me.mnuPrivateLabel5, Me.mnuSep4, Me.mnuMsgBoardPolicy})
        Me.mnuHelp.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(40, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuContents
        '
        Me.mnuContents.Name = "mnuContents"
        Me.mnuContents.Size = New System.Drawing.Size(322, 22)
        Me.mnuContents.Text = "&Contents..."
        '
        'mnuSep3
        '
        Me.mnuSep3.Name = "mnuSep3"
        Me.mnuSep3.Size = New System.Drawing.Size(319, 6)
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(322, 22)
        Me.mnuAbout.Text = "&About Company Localware"
        '
        'mnuAboutTest
        '
        Me.mnuAboutTest.Name = "mnuAboutTest"
        Me.mnuAboutTest.Size = New System.Drawing.Size(322, 22)
        Me.mnuAboutTest.Text = "About Current &Test"
        Me.mnuAboutTest.Visible = False
        '
        'mnuPrivateLabel1
        '
        Me.mnuPrivateLabel1.Name = "mnuPrivateLabel1"
        Me.mnuPrivateLabel1.Size = New System.Drawing.Size(322, 22)
        Me.mnuPrivateLabel1.Text = "CustomHelpMenu1"
        Me.mnuPrivateLabel1.Visible = False
        '
        'mnuPrivateLabel2
        '
        Me.mnuPrivateLabel2.Name = "mnuPrivateLabel2"
        Me.mnuPrivateLabel2.Size = New System.Drawing.Size(322, 22)
        Me.mnuPrivateLabel2.Text = "CustomHelpMenu2"
        Me.mnuPrivateLabel2.Visible = False
        '
        'mnuPrivateLabel3
        '
        Me.mnuPrivateLabel3.Name = "mnuPrivateLabel3"
        Me.mnuPrivateLabel3.Size = New System.Drawing.Size(322, 22)
        Me.mnuPrivateLabel3.Text = "CustomHelpMenu3"
        Me.mnuPrivateLabel3.Visible = False
        '
        'mnuPrivateLabel4
        '
        Me.mnuPrivateLabel4.Name = "mnuPrivateLabel4"
        Me.mnuPrivateLabel4.Size = New System.Drawing.Size(322, 22)
        Me.mnuPrivateLabel4.Text = "CustomHelpMenu4"
        Me.mnuPrivateLabel4.Visible = False
        '
        'mnuPrivateLabel5
        '
        Me.mnuPrivateLabel5.Name = "mnuPrivateLabel5"
        Me.mnuPrivateLabel5.Size = New System.Drawing.Size(322, 22)
        Me.mnuPrivateLabel5.Text = "CustomHelpMenu5"
        Me.mnuPrivateLabel5.Visible = False
        '
        'mnuSep4
        '
        Me.mnuSep4.Name = "mnuSep4"
        Me.mnuSep4.Size = New System.Drawing.Size(319, 6)
        Me.mnuSep4.Visible = False
        '
        'mnuMsgBoardPolicy
        '
        Me.mnuMsgBoardPolicy.Name = "mnuMsgBoardPolicy"
        Me.mnuMsgBoardPolicy.Size = New System.Drawing.Size(322, 22)
        Me.mnuMsgBoardPolicy.Text = "&SymeLix Message Board and Chat Room Policy"
        Me.mnuMsgBoardPolicy.Visible = False
        '
        'frmMain
        '
        Me.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ClientSize = New System.Drawing.Size(699, 577)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Location = New System.Drawing.Point(11, 30)
        Me.MainMenuStrip = Me.MainMenu1
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "width 640; height 423"
        Me.Text = "MDIForm1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
