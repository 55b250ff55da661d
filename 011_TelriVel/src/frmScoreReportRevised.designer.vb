<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmScoreReportRevised
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		mblnIsInitializingForm = False
		Me.MdiParent = frmMain
		frmMain.Show()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents btnTakeDifferentTestOnLPTab As System.Windows.Forms.Button
    Public WithEvents btnRetakeOnLPTab As System.Windows.Forms.Button
    Public WithEvents btnPrintOnLPTab As System.Windows.Forms.Button
    Public WithEvents btnReviewAnswersOnLPTab As System.Windows.Forms.Button
    Public WithEvents grdLearningPlan As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents lblLearningPlanExplanation As System.Windows.Forms.Label
    Public WithEvents lblTestNameOnLPTab As System.Windows.Forms.Label
    Public WithEvents imgSmallLogoOnLPTab As System.Windows.Forms.PictureBox
    Public WithEvents fraFrameOnLearningPlanTab As System.Windows.Forms.Panel
    Public WithEvents btnTakeDifferentTestOnScoreTab As System.Windows.Forms.Button
    Public WithEvents btnRetakeOnScoreTab As System.Windows.Forms.Button
    Public WithEvents btnPrintOnScoreTab As System.Windows.Forms.Button
    Public WithEvents btnReviewAnswersOnScoreTab As System.Windows.Forms.Button
    Public WithEvents grdScores As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents imgSmallLogoOnScoreTab As System.Windows.Forms.PictureBox
    Public WithEvents lblTestMode As System.Windows.Forms.Label
    Public WithEvents lblHeaderTestMode As System.Windows.Forms.Label
    Public WithEvents lblScore As System.Windows.Forms.Label
    Public WithEvents lblElapsed As System.Windows.Forms.Label
    Public WithEvents lblDate As System.Windows.Forms.Label
    Public WithEvents lblTestNameOnScoreTab As System.Windows.Forms.Label
    Public WithEvents lblHeaderScore As System.Windows.Forms.Label
    Public WithEvents lblHeaderElapsedTime As System.Windows.Forms.Label
    Public WithEvents lblHeaderDate As System.Windows.Forms.Label
    Public WithEvents lblHeaderStudent As System.Windows.Forms.Label
    Public WithEvents lblStudent As System.Windows.Forms.Label
    Public WithEvents fraFrameOnScoreTab As System.Windows.Forms.Panel
    Public WithEvents tabstripScoreReport As AxComctlLib.AxTabStrip
    Public WithEvents lstboxLearningPlanSort As System.Windows.Forms.ListBox
    Public WithEvents picPrivateLabelLargeLogo As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScoreReportRevised))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraFrameOnLearningPlanTab = New System.Windows.Forms.Panel
        Me.btnTakeDifferentTestOnLPTab = New System.Windows.Forms.Button
        Me.btnRetakeOnLPTab = New System.Windows.Forms.Button
        Me.btnPrintOnLPTab = New System.Windows.Forms.Button
        Me.btnReviewAnswersOnLPTab = New System.Windows.Forms.Button
        Me.grdLearningPlan = New AxMSFlexGridLib.AxMSFlexGrid
        Me.lblLearningPlanExplanation = New System.Windows.Forms.Label
        Me.lblTestNameOnLPTab = New System.Windows.Forms.Label
        Me.imgSmallLogoOnLPTab = New System.Windows.Forms.PictureBox
        Me.fraFrameOnScoreTab = New System.Windows.Forms.Panel
        Me.btnTakeDifferentTestOnScoreTab = New System.Windows.Forms.Button
        Me.btnRetakeOnScoreTab = New System.Windows.Forms.Button
        Me.btnPrintOnScoreTab = New System.Windows.Forms.Button
        Me.btnReviewAnswersOnScoreTab = New System.Windows.Forms.Button
        Me.grdScores = New AxMSFlexGridLib.AxMSFlexGrid
        Me.imgSmallLogoOnScoreTab = New System.Windows.Forms.PictureBox
        Me.lblTestMode = New System.Windows.Forms.Label
        Me.lblHeaderTestMode = New System.Windows.Forms.Label
        Me.lblScore = New System.Windows.Forms.Label
        Me.lblElapsed = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblTestNameOnScoreTab = New System.Windows.Forms.Label
        Me.lblHeaderScore = New System.Windows.Forms.Label
        Me.lblHeaderElapsedTime = New System.Windows.Forms.Label
        Me.lblHeaderDate = New System.Windows.Forms.Label
        Me.lblHeaderStudent = New System.Windows.Forms.Label
        Me.lblStudent = New System.Windows.Forms.Label
        Me.tabstripScoreReport = New AxComctlLib.AxTabStrip
        Me.lstboxLearningPlanSort = New System.Windows.Forms.ListBox
        Me.picPrivateLabelLargeLogo = New System.Windows.Forms.PictureBox
        Me.fraFrameOnLearningPlanTab.SuspendLayout()
        CType(Me.grdLearningPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSmallLogoOnLPTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraFrameOnScoreTab.SuspendLayout()
        CType(Me.grdScores, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSmallLogoOnScoreTab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabstripScoreReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPrivateLabelLargeLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraFrameOnLearningPlanTab
        '
        Me.fraFrameOnLearningPlanTab.BackColor = System.Drawing.Color.White
        Me.fraFrameOnLearningPlanTab.Controls.Add(Me.btnTakeDifferentTestOnLPTab)
        Me.fraFrameOnLearningPlanTab.Controls.Add(Me.btnRetakeOnLPTab)
        Me.fraFrameOnLearningPlanTab.Controls.Add(Me.btnPrintOnLPTab)
        Me.fraFrameOnLearningPlanTab.Controls.Add(Me.btnReviewAnswersOnLPTab)
        Me.fraFrameOnLearningPlanTab.Controls.Add(Me.grdLearningPlan)
        Me.fraFrameOnLearningPlanTab.Controls.Add(Me.lblLearningPlanExplanation)
        Me.fraFrameOnLearningPlanTab.Controls.Add(Me.lblTestNameOnLPTab)
        Me.fraFrameOnLearningPlanTab.Controls.Add(Me.imgSmallLogoOnLPTab)
        Me.fraFrameOnLearningPlanTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraFrameOnLearningPlanTab.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraFrameOnLearningPlanTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFrameOnLearningPlanTab.Location = New System.Drawing.Point(8, 528)
        Me.fraFrameOnLearningPlanTab.Name = "fraFrameOnLearningPlanTab"
        Me.fraFrameOnLearningPlanTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFrameOnLearningPlanTab.Size = New System.Drawing.Size(705, 433)
        Me.fraFrameOnLearningPlanTab.TabIndex = 19
        Me.fraFrameOnLearningPlanTab.Visible = False
        '
        'btnTakeDifferentTestOnLPTab
        '
        Me.btnTakeDifferentTestOnLPTab.BackColor = System.Drawing.SystemColors.Control
        Me.btnTakeDifferentTestOnLPTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnTakeDifferentTestOnLPTab.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTakeDifferentTestOnLPTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTakeDifferentTestOnLPTab.Location = New System.Drawing.Point(522, 376)
        Me.btnTakeDifferentTestOnLPTab.Name = "btnTakeDifferentTestOnLPTab"
        Me.btnTakeDifferentTestOnLPTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnTakeDifferentTestOnLPTab.Size = New System.Drawing.Size(153, 34)
        Me.btnTakeDifferentTestOnLPTab.TabIndex = 23
        Me.btnTakeDifferentTestOnLPTab.Text = "&Exit Test"
        Me.btnTakeDifferentTestOnLPTab.UseVisualStyleBackColor = False
        '
        'btnRetakeOnLPTab
        '
        Me.btnRetakeOnLPTab.BackColor = System.Drawing.SystemColors.Control
        Me.btnRetakeOnLPTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRetakeOnLPTab.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRetakeOnLPTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRetakeOnLPTab.Location = New System.Drawing.Point(362, 376)
        Me.btnRetakeOnLPTab.Name = "btnRetakeOnLPTab"
        Me.btnRetakeOnLPTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRetakeOnLPTab.Size = New System.Drawing.Size(153, 34)
        Me.btnRetakeOnLPTab.TabIndex = 22
        Me.btnRetakeOnLPTab.Text = "&Retake this Test"
        Me.btnRetakeOnLPTab.UseVisualStyleBackColor = False
        '
        'btnPrintOnLPTab
        '
        Me.btnPrintOnLPTab.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintOnLPTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintOnLPTab.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintOnLPTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrintOnLPTab.Location = New System.Drawing.Point(42, 376)
        Me.btnPrintOnLPTab.Name = "btnPrintOnLPTab"
        Me.btnPrintOnLPTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintOnLPTab.Size = New System.Drawing.Size(153, 34)
        Me.btnPrintOnLPTab.TabIndex = 21
        Me.btnPrintOnLPTab.Text = "&Print Test..."
        Me.btnPrintOnLPTab.UseVisualStyleBackColor = False
        '
        'btnReviewAnswersOnLPTab
        '
        Me.btnReviewAnswersOnLPTab.BackColor = System.Drawing.SystemColors.Control
        Me.btnReviewAnswersOnLPTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnReviewAnswersOnLPTab.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReviewAnswersOnLPTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnReviewAnswersOnLPTab.Location = New System.Drawing.Point(202, 376)
        Me.btnReviewAnswersOnLPTab.Name = "btnReviewAnswersOnLPTab"
        Me.btnReviewAnswersOnLPTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnReviewAnswersOnLPTab.Size = New System.Drawing.Size(153, 34)
        Me.btnReviewAnswersOnLPTab.TabIndex = 20
        Me.btnReviewAnswersOnLPTab.Text = "Review Your &Answers"
        Me.btnReviewAnswersOnLPTab.UseVisualStyleBackColor = False
        '
        'grdLearningPlan
        '
        Me.grdLearningPlan.Location = New System.Drawing.Point(8, 136)
        Me.grdLearningPlan.Name = "grdLearningPlan"
        Me.grdLearningPlan.OcxState = CType(resources.GetObject("grdLearningPlan.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdLearningPlan.Size = New System.Drawing.Size(837, 269)
        Me.grdLearningPlan.TabIndex = 24
        '
        'lblLearningPlanExplanation
        '
        Me.lblLearningPlanExplanation.BackColor = System.Drawing.Color.White
        Me.lblLearningPlanExplanation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLearningPlanExplanation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLearningPlanExplanation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLearningPlanExplanation.Location = New System.Drawing.Point(9, 62)
        Me.lblLearningPlanExplanation.Name = "lblLearningPlanExplanation"
        Me.lblLearningPlanExplanation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLearningPlanExplanation.Size = New System.Drawing.Size(661, 61)
        Me.lblLearningPlanExplanation.TabIndex = 26
        '
        'lblTestNameOnLPTab
        '
        Me.lblTestNameOnLPTab.AutoSize = True
        Me.lblTestNameOnLPTab.BackColor = System.Drawing.Color.White
        Me.lblTestNameOnLPTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTestNameOnLPTab.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTestNameOnLPTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTestNameOnLPTab.Location = New System.Drawing.Point(8, 16)
        Me.lblTestNameOnLPTab.Name = "lblTestNameOnLPTab"
        Me.lblTestNameOnLPTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTestNameOnLPTab.Size = New System.Drawing.Size(86, 16)
        Me.lblTestNameOnLPTab.TabIndex = 25
        Me.lblTestNameOnLPTab.Tag = "width was 9450"
        Me.lblTestNameOnLPTab.Text = "lblTestName"
        '
        'imgSmallLogoOnLPTab
        '
        Me.imgSmallLogoOnLPTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgSmallLogoOnLPTab.Location = New System.Drawing.Point(600, 17)
        Me.imgSmallLogoOnLPTab.Name = "imgSmallLogoOnLPTab"
        Me.imgSmallLogoOnLPTab.Size = New System.Drawing.Size(66, 38)
        Me.imgSmallLogoOnLPTab.TabIndex = 27
        Me.imgSmallLogoOnLPTab.TabStop = False
        Me.imgSmallLogoOnLPTab.Visible = False
        '
        'fraFrameOnScoreTab
        '
        Me.fraFrameOnScoreTab.BackColor = System.Drawing.Color.White
        Me.fraFrameOnScoreTab.Controls.Add(Me.btnTakeDifferentTestOnScoreTab)
        Me.fraFrameOnScoreTab.Controls.Add(Me.btnRetakeOnScoreTab)
        Me.fraFrameOnScoreTab.Controls.Add(Me.btnPrintOnScoreTab)
        Me.fraFrameOnScoreTab.Controls.Add(Me.btnReviewAnswersOnScoreTab)
        Me.fraFrameOnScoreTab.Controls.Add(Me.grdScores)
        Me.fraFrameOnScoreTab.Controls.Add(Me.imgSmallLogoOnScoreTab)
        Me.fraFrameOnScoreTab.Controls.Add(Me.lblTestMode)
        Me.fraFrameOnScoreTab.Controls.Add(Me.lblHeaderTestMode)
        Me.fraFrameOnScoreTab.Controls.Add(Me.lblScore)
        Me.fraFrameOnScoreTab.Controls.Add(Me.lblElapsed)
        Me.fraFrameOnScoreTab.Controls.Add(Me.lblDate)
        Me.fraFrameOnScoreTab.Controls.Add(Me.lblTestNameOnScoreTab)
        Me.fraFrameOnScoreTab.Controls.Add(Me.lblHeaderScore)
        Me.fraFrameOnScoreTab.Controls.Add(Me.lblHeaderElapsedTime)
        Me.fraFrameOnScoreTab.Controls.Add(Me.lblHeaderDate)
        Me.fraFrameOnScoreTab.Controls.Add(Me.lblHeaderStudent)
        Me.fraFrameOnScoreTab.Controls.Add(Me.lblStudent)
        Me.fraFrameOnScoreTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraFrameOnScoreTab.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraFrameOnScoreTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFrameOnScoreTab.Location = New System.Drawing.Point(0, 86)
        Me.fraFrameOnScoreTab.Name = "fraFrameOnScoreTab"
        Me.fraFrameOnScoreTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFrameOnScoreTab.Size = New System.Drawing.Size(705, 433)
        Me.fraFrameOnScoreTab.TabIndex = 2
        Me.fraFrameOnScoreTab.Visible = False
        '
        'btnTakeDifferentTestOnScoreTab
        '
        Me.btnTakeDifferentTestOnScoreTab.BackColor = System.Drawing.SystemColors.Control
        Me.btnTakeDifferentTestOnScoreTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnTakeDifferentTestOnScoreTab.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTakeDifferentTestOnScoreTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTakeDifferentTestOnScoreTab.Location = New System.Drawing.Point(522, 376)
        Me.btnTakeDifferentTestOnScoreTab.Name = "btnTakeDifferentTestOnScoreTab"
        Me.btnTakeDifferentTestOnScoreTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnTakeDifferentTestOnScoreTab.Size = New System.Drawing.Size(153, 34)
        Me.btnTakeDifferentTestOnScoreTab.TabIndex = 7
        Me.btnTakeDifferentTestOnScoreTab.Text = "&Exit Test"
        Me.btnTakeDifferentTestOnScoreTab.UseVisualStyleBackColor = False
        '
        'btnRetakeOnScoreTab
        '
        Me.btnRetakeOnScoreTab.BackColor = System.Drawing.SystemColors.Control
        Me.btnRetakeOnScoreTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRetakeOnScoreTab.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRetakeOnScoreTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRetakeOnScoreTab.Location = New System.Drawing.Point(362, 377)
        Me.btnRetakeOnScoreTab.Name = "btnRetakeOnScoreTab"
        Me.btnRetakeOnScoreTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRetakeOnScoreTab.Size = New System.Drawing.Size(153, 34)
        Me.btnRetakeOnScoreTab.TabIndex = 6
        Me.btnRetakeOnScoreTab.Text = "&Retake this Test"
        Me.btnRetakeOnScoreTab.UseVisualStyleBackColor = False
        '
        'btnPrintOnScoreTab
        '
        Me.btnPrintOnScoreTab.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintOnScoreTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintOnScoreTab.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintOnScoreTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrintOnScoreTab.Location = New System.Drawing.Point(42, 376)
        Me.btnPrintOnScoreTab.Name = "btnPrintOnScoreTab"
        Me.btnPrintOnScoreTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintOnScoreTab.Size = New System.Drawing.Size(153, 34)
        Me.btnPrintOnScoreTab.TabIndex = 5
        Me.btnPrintOnScoreTab.Text = "&Print Test..."
        Me.btnPrintOnScoreTab.UseVisualStyleBackColor = False
        '
        'btnReviewAnswersOnScoreTab
        '
        Me.btnReviewAnswersOnScoreTab.BackColor = System.Drawing.SystemColors.Control
        Me.btnReviewAnswersOnScoreTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnReviewAnswersOnScoreTab.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReviewAnswersOnScoreTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnReviewAnswersOnScoreTab.Location = New System.Drawing.Point(202, 376)
        Me.btnReviewAnswersOnScoreTab.Name = "btnReviewAnswersOnScoreTab"
        Me.btnReviewAnswersOnScoreTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnReviewAnswersOnScoreTab.Size = New System.Drawing.Size(153, 34)
        Me.btnReviewAnswersOnScoreTab.TabIndex = 4
        Me.btnReviewAnswersOnScoreTab.Text = "Review Your &Answers"
        Me.btnReviewAnswersOnScoreTab.UseVisualStyleBackColor = False
        '
        'grdScores
        '
        Me.grdScores.Location = New System.Drawing.Point(21, 170)
        Me.grdScores.Name = "grdScores"
        Me.grdScores.OcxState = CType(resources.GetObject("grdScores.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdScores.Size = New System.Drawing.Size(819, 232)
        Me.grdScores.TabIndex = 3
        '
        'imgSmallLogoOnScoreTab
        '
        Me.imgSmallLogoOnScoreTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgSmallLogoOnScoreTab.Location = New System.Drawing.Point(583, 40)
        Me.imgSmallLogoOnScoreTab.Name = "imgSmallLogoOnScoreTab"
        Me.imgSmallLogoOnScoreTab.Size = New System.Drawing.Size(66, 38)
        Me.imgSmallLogoOnScoreTab.TabIndex = 8
        Me.imgSmallLogoOnScoreTab.TabStop = False
        Me.imgSmallLogoOnScoreTab.Visible = False
        '
        'lblTestMode
        '
        Me.lblTestMode.BackColor = System.Drawing.Color.White
        Me.lblTestMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTestMode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTestMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTestMode.Location = New System.Drawing.Point(110, 129)
        Me.lblTestMode.Name = "lblTestMode"
        Me.lblTestMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTestMode.Size = New System.Drawing.Size(213, 18)
        Me.lblTestMode.TabIndex = 18
        Me.lblTestMode.Text = "lblTestMode"
        '
        'lblHeaderTestMode
        '
        Me.lblHeaderTestMode.BackColor = System.Drawing.Color.White
        Me.lblHeaderTestMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderTestMode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderTestMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderTestMode.Location = New System.Drawing.Point(21, 131)
        Me.lblHeaderTestMode.Name = "lblHeaderTestMode"
        Me.lblHeaderTestMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderTestMode.Size = New System.Drawing.Size(84, 20)
        Me.lblHeaderTestMode.TabIndex = 17
        Me.lblHeaderTestMode.Text = "Test Mode:"
        '
        'lblScore
        '
        Me.lblScore.BackColor = System.Drawing.Color.White
        Me.lblScore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScore.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScore.Location = New System.Drawing.Point(110, 108)
        Me.lblScore.Name = "lblScore"
        Me.lblScore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScore.Size = New System.Drawing.Size(141, 18)
        Me.lblScore.TabIndex = 16
        Me.lblScore.Text = "lblScore"
        '
        'lblElapsed
        '
        Me.lblElapsed.BackColor = System.Drawing.Color.White
        Me.lblElapsed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblElapsed.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElapsed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblElapsed.Location = New System.Drawing.Point(110, 88)
        Me.lblElapsed.Name = "lblElapsed"
        Me.lblElapsed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblElapsed.Size = New System.Drawing.Size(135, 18)
        Me.lblElapsed.TabIndex = 15
        Me.lblElapsed.Text = "lblElapsed"
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.White
        Me.lblDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate.Location = New System.Drawing.Point(110, 69)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate.Size = New System.Drawing.Size(192, 18)
        Me.lblDate.TabIndex = 14
        Me.lblDate.Text = "lblDate"
        '
        'lblTestNameOnScoreTab
        '
        Me.lblTestNameOnScoreTab.AutoSize = True
        Me.lblTestNameOnScoreTab.BackColor = System.Drawing.Color.White
        Me.lblTestNameOnScoreTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTestNameOnScoreTab.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTestNameOnScoreTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTestNameOnScoreTab.Location = New System.Drawing.Point(8, 16)
        Me.lblTestNameOnScoreTab.Name = "lblTestNameOnScoreTab"
        Me.lblTestNameOnScoreTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTestNameOnScoreTab.Size = New System.Drawing.Size(86, 16)
        Me.lblTestNameOnScoreTab.TabIndex = 13
        Me.lblTestNameOnScoreTab.Tag = "font was 14 pts bold; width was 10140"
        Me.lblTestNameOnScoreTab.Text = "lblTestName"
        '
        'lblHeaderScore
        '
        Me.lblHeaderScore.BackColor = System.Drawing.Color.White
        Me.lblHeaderScore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderScore.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderScore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderScore.Location = New System.Drawing.Point(21, 108)
        Me.lblHeaderScore.Name = "lblHeaderScore"
        Me.lblHeaderScore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderScore.Size = New System.Drawing.Size(79, 21)
        Me.lblHeaderScore.TabIndex = 12
        Me.lblHeaderScore.Text = "Score:"
        '
        'lblHeaderElapsedTime
        '
        Me.lblHeaderElapsedTime.BackColor = System.Drawing.Color.White
        Me.lblHeaderElapsedTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderElapsedTime.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderElapsedTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderElapsedTime.Location = New System.Drawing.Point(21, 88)
        Me.lblHeaderElapsedTime.Name = "lblHeaderElapsedTime"
        Me.lblHeaderElapsedTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderElapsedTime.Size = New System.Drawing.Size(79, 20)
        Me.lblHeaderElapsedTime.TabIndex = 11
        Me.lblHeaderElapsedTime.Text = "Elapsed:"
        '
        'lblHeaderDate
        '
        Me.lblHeaderDate.BackColor = System.Drawing.Color.White
        Me.lblHeaderDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderDate.Location = New System.Drawing.Point(21, 70)
        Me.lblHeaderDate.Name = "lblHeaderDate"
        Me.lblHeaderDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderDate.Size = New System.Drawing.Size(79, 19)
        Me.lblHeaderDate.TabIndex = 10
        Me.lblHeaderDate.Text = "Date:"
        '
        'lblHeaderStudent
        '
        Me.lblHeaderStudent.BackColor = System.Drawing.Color.White
        Me.lblHeaderStudent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderStudent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderStudent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderStudent.Location = New System.Drawing.Point(180, 142)
        Me.lblHeaderStudent.Name = "lblHeaderStudent"
        Me.lblHeaderStudent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderStudent.Size = New System.Drawing.Size(81, 21)
        Me.lblHeaderStudent.TabIndex = 9
        Me.lblHeaderStudent.Text = "Student:"
        Me.lblHeaderStudent.Visible = False
        '
        'lblStudent
        '
        Me.lblStudent.BackColor = System.Drawing.Color.White
        Me.lblStudent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStudent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStudent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStudent.Location = New System.Drawing.Point(285, 142)
        Me.lblStudent.Name = "lblStudent"
        Me.lblStudent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStudent.Size = New System.Drawing.Size(214, 21)
        Me.lblStudent.TabIndex = 8
        Me.lblStudent.Text = "lblStudent"
        Me.lblStudent.Visible = False
        '
        'tabstripScoreReport
        '
        Me.tabstripScoreReport.Location = New System.Drawing.Point(0, 64)
        Me.tabstripScoreReport.Name = "tabstripScoreReport"
        Me.tabstripScoreReport.OcxState = CType(resources.GetObject("tabstripScoreReport.OcxState"), System.Windows.Forms.AxHost.State)
        Me.tabstripScoreReport.Size = New System.Drawing.Size(707, 452)
        Me.tabstripScoreReport.TabIndex = 1
        '
        'lstboxLearningPlanSort
        '
        Me.lstboxLearningPlanSort.BackColor = System.Drawing.SystemColors.Window
        Me.lstboxLearningPlanSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstboxLearningPlanSort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstboxLearningPlanSort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstboxLearningPlanSort.ItemHeight = 16
        Me.lstboxLearningPlanSort.Location = New System.Drawing.Point(624, 16)
        Me.lstboxLearningPlanSort.Name = "lstboxLearningPlanSort"
        Me.lstboxLearningPlanSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstboxLearningPlanSort.Size = New System.Drawing.Size(73, 4)
        Me.lstboxLearningPlanSort.Sorted = True
        Me.lstboxLearningPlanSort.TabIndex = 0
        Me.lstboxLearningPlanSort.Visible = False
        '
        'picPrivateLabelLargeLogo
        '
        Me.picPrivateLabelLargeLogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPrivateLabelLargeLogo.Location = New System.Drawing.Point(0, 0)
        Me.picPrivateLabelLargeLogo.Name = "picPrivateLabelLargeLogo"
        Me.picPrivateLabelLargeLogo.Size = New System.Drawing.Size(612, 63)
        Me.picPrivateLabelLargeLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPrivateLabelLargeLogo.TabIndex = 20
        Me.picPrivateLabelLargeLogo.TabStop = False
        '
        'frmScoreReportRevised
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(706, 516)
        Me.ControlBox = False
        Me.Controls.Add(Me.fraFrameOnLearningPlanTab)
        Me.Controls.Add(Me.fraFrameOnScoreTab)
        Me.Controls.Add(Me.tabstripScoreReport)
        Me.Controls.Add(Me.lstboxLearningPlanSort)
        Me.Controls.Add(Me.picPrivateLabelLargeLogo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmScoreReportRevised"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Tag = ""
        Me.Text = "Test Results"
        Me.fraFrameOnLearningPlanTab.ResumeLayout(False)
        Me.fraFrameOnLearningPlanTab.PerformLayout()
        CType(Me.grdLearningPlan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSmallLogoOnLPTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraFrameOnScoreTab.ResumeLayout(False)
        Me.fraFrameOnScoreTab.PerformLayout()
        CType(Me.grdScores, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSmallLogoOnScoreTab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabstripScoreReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPrivateLabelLargeLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
#End Region
End Class
