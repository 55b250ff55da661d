Partial Class frmQuestionRevised
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQuestionRevised))
        Me.picPrivateLabel = New System.Windows.Forms.PictureBox
        Me.panelTop = New System.Windows.Forms.Panel
        Me.MsConsoleCtrl2 = New AxMsConsole.AxMsConsoleControl
        Me.MsConsoleCtrl1 = New AxMsConsole.AxMsConsoleControl
        Me.MsLiveScreenCtrl2 = New AxMsLiveScreen.AxMsLiveScreenControl
        Me.MsLiveScreenCtrl1 = New AxMsLiveScreen.AxMsLiveScreenControl
        Me.MsHotAreaCtrl2 = New AxMsHotArea.AxMsHotAreaCtl
        Me.MsHotAreaCtrl1 = New AxMsHotArea.AxMsHotAreaCtl
        Me.optAnswer10 = New System.Windows.Forms.RadioButton
        Me.optAnswer9 = New System.Windows.Forms.RadioButton
        Me.chkAnswer10 = New System.Windows.Forms.CheckBox
        Me.chkAnswer9 = New System.Windows.Forms.CheckBox
        Me.chkAnswer8 = New System.Windows.Forms.CheckBox
        Me.chkAnswer7 = New System.Windows.Forms.CheckBox
        Me.chkAnswer6 = New System.Windows.Forms.CheckBox
        Me.chkAnswer5 = New System.Windows.Forms.CheckBox
        Me.chkAnswer4 = New System.Windows.Forms.CheckBox
        Me.chkAnswer3 = New System.Windows.Forms.CheckBox
        Me.chkAnswer2 = New System.Windows.Forms.CheckBox
        Me.chkAnswer1 = New System.Windows.Forms.CheckBox
        Me.optAnswer8 = New System.Windows.Forms.RadioButton
        Me.optAnswer7 = New System.Windows.Forms.RadioButton
        Me.optAnswer6 = New System.Windows.Forms.RadioButton
        Me.optAnswer5 = New System.Windows.Forms.RadioButton
        Me.optAnswer4 = New System.Windows.Forms.RadioButton
        Me.optAnswer3 = New System.Windows.Forms.RadioButton
        Me.optAnswer2 = New System.Windows.Forms.RadioButton
        Me.optAnswer1 = New System.Windows.Forms.RadioButton
        Me.MsDropAndConnectCtrl2 = New AxMsDropConnect.AxMsDropConnectCtrl
        Me.MsDropAndConnectCtrl1 = New AxMsDropConnect.AxMsDropConnectCtrl
        Me.LormeBexCtrl1 = New AxLormeBex.AxLormeBexControl
        Me.MsSelectPlaceCtrl1 = New AxMsSelectPlace.AxMsSelectPlaceControl
        Me.MsBuildAndReorderListCtrl1 = New AxMsBuildReorderList.AxMsBuildReorderListCt
        Me.MsReOrderListCtrl1 = New AxMsReOrderList.AxMsReOrderListControl
        Me.MsBuildListCtrl1 = New AxMsBuildList.AxMsBuildControl
        Me.MsCreateATreeCtrl1 = New AxMsCreateATree.AxMsCreateATreeControl
        Me.lblEnhancedExplanation = New AxGarteZa.AxGarteZaControl
        Me.lblEnhancedQuestion = New AxGarteZa.AxGarteZaControl
        Me.chkMark = New System.Windows.Forms.CheckBox
        Me.txtAnswer = New System.Windows.Forms.TextBox
        Me.MsCreateATreeCtrl2 = New AxMsCreateATree.AxMsCreateATreeControl
        Me.MsBuildListCtrl2 = New AxMsBuildList.AxMsBuildControl
        Me.MsReOrderListCtrl2 = New AxMsReOrderList.AxMsReOrderListControl
        Me.MsBuildAndReorderListCtrl2 = New AxMsBuildReorderList.AxMsBuildReorderListCt
        Me.MsSelectPlaceCtrl2 = New AxMsSelectPlace.AxMsSelectPlaceControl
        Me.LormeBexCtrl2 = New AxLormeBex.AxLormeBexControl
        Me.lblEnhancedAnswer1 = New AxGarteZa.AxGarteZaControl
        Me.lblEnhancedAnswer2 = New AxGarteZa.AxGarteZaControl
        Me.lblEnhancedAnswer3 = New AxGarteZa.AxGarteZaControl
        Me.lblEnhancedAnswer4 = New AxGarteZa.AxGarteZaControl
        Me.lblEnhancedAnswer5 = New AxGarteZa.AxGarteZaControl
        Me.lblEnhancedAnswer6 = New AxGarteZa.AxGarteZaControl
        Me.lblEnhancedAnswer7 = New AxGarteZa.AxGarteZaControl
        Me.lblEnhancedAnswer8 = New AxGarteZa.AxGarteZaControl
        Me.lblEnhancedAnswer9 = New AxGarteZa.AxGarteZaControl
        Me.lblEnhancedAnswer10 = New AxGarteZa.AxGarteZaControl
        Me.lblReference12 = New System.Windows.Forms.Label
        Me.lblReference11 = New System.Windows.Forms.Label
        Me.lblReference10 = New System.Windows.Forms.Label
        Me.lblReference9 = New System.Windows.Forms.Label
        Me.lblReference8 = New System.Windows.Forms.Label
        Me.lblReference7 = New System.Windows.Forms.Label
        Me.lblReference6 = New System.Windows.Forms.Label
        Me.lblReference5 = New System.Windows.Forms.Label
        Me.lblReference4 = New System.Windows.Forms.Label
        Me.lblReference3 = New System.Windows.Forms.Label
        Me.lblReference2 = New System.Windows.Forms.Label
        Me.lblReference1 = New System.Windows.Forms.Label
        Me.lblCorrectAnswerHeader = New System.Windows.Forms.Label
        Me.lblExplanation = New System.Windows.Forms.Label
        Me.lblMode = New System.Windows.Forms.Label
        Me.lblFIB = New System.Windows.Forms.Label
        Me.lblQuestionHeader = New System.Windows.Forms.Label
        Me.lblReferenceHeader = New System.Windows.Forms.Label
        Me.lblExplanationHeader = New System.Windows.Forms.Label
        Me.lblAnswerForPositioningPurposeOnly = New System.Windows.Forms.Label
        Me.imgQuestion = New System.Windows.Forms.PictureBox
        Me.lblSort = New System.Windows.Forms.Label
        Me.imgQuestionGraphic = New System.Windows.Forms.PictureBox
        Me.lblQuestion = New System.Windows.Forms.Label
        Me.lblLabelUsedAsTopDividerLine = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panelBottom = New System.Windows.Forms.Panel
        Me.btnGoTo = New System.Windows.Forms.Button
        Me.lblLabelUsedAsBottomDividerLine = New System.Windows.Forms.Label
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnJumpToGraphic = New System.Windows.Forms.Button
        Me.btnEnd = New System.Windows.Forms.Button
        Me.btnInstructions = New System.Windows.Forms.Button
        Me.btnCalculator = New System.Windows.Forms.Button
        Me.btnCaseStudy = New System.Windows.Forms.Button
        Me.btnOptions = New System.Windows.Forms.Button
        Me.framTimer = New System.Windows.Forms.GroupBox
        Me.prbTimer = New AxComctlLib.AxProgressBar
        Me.lblTimer = New System.Windows.Forms.Label
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnExplanation = New System.Windows.Forms.Button
        Me.btnQuestionList = New System.Windows.Forms.Button
        Me.btnEndTest = New System.Windows.Forms.Button
        Me.lblCaseStudyID = New System.Windows.Forms.Label
        Me.lblQuestionID = New System.Windows.Forms.Label
        CType(Me.picPrivateLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTop.SuspendLayout()
        CType(Me.MsConsoleCtrl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsConsoleCtrl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsLiveScreenCtrl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsLiveScreenCtrl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsHotAreaCtrl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsHotAreaCtrl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsDropAndConnectCtrl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsDropAndConnectCtrl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LormeBexCtrl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsSelectPlaceCtrl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsBuildAndReorderListCtrl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsReOrderListCtrl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsBuildListCtrl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsCreateATreeCtrl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEnhancedExplanation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEnhancedQuestion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsCreateATreeCtrl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsBuildListCtrl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsReOrderListCtrl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsBuildAndReorderListCtrl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsSelectPlaceCtrl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LormeBexCtrl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEnhancedAnswer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEnhancedAnswer2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEnhancedAnswer3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEnhancedAnswer4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEnhancedAnswer5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEnhancedAnswer6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEnhancedAnswer7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEnhancedAnswer8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEnhancedAnswer9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEnhancedAnswer10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgQuestion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgQuestionGraphic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelBottom.SuspendLayout()
        Me.framTimer.SuspendLayout()
        CType(Me.prbTimer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picPrivateLabel
        '
        Me.picPrivateLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPrivateLabel.Location = New System.Drawing.Point(0, 0)
        Me.picPrivateLabel.Name = "picPrivateLabel"
        Me.picPrivateLabel.Size = New System.Drawing.Size(575, 63)
        Me.picPrivateLabel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPrivateLabel.TabIndex = 94
        Me.picPrivateLabel.TabStop = False
        '
        'panelTop
        '
        Me.panelTop.AutoScroll = True
        Me.panelTop.BackColor = System.Drawing.Color.White
        Me.panelTop.Controls.Add(Me.MsConsoleCtrl2)
        Me.panelTop.Controls.Add(Me.MsConsoleCtrl1)
        Me.panelTop.Controls.Add(Me.MsLiveScreenCtrl2)
        Me.panelTop.Controls.Add(Me.MsLiveScreenCtrl1)
        Me.panelTop.Controls.Add(Me.MsHotAreaCtrl2)
        Me.panelTop.Controls.Add(Me.MsHotAreaCtrl1)
        Me.panelTop.Controls.Add(Me.optAnswer10)
        Me.panelTop.Controls.Add(Me.optAnswer9)
        Me.panelTop.Controls.Add(Me.chkAnswer10)
        Me.panelTop.Controls.Add(Me.chkAnswer9)
        Me.panelTop.Controls.Add(Me.chkAnswer8)
        Me.panelTop.Controls.Add(Me.chkAnswer7)
        Me.panelTop.Controls.Add(Me.chkAnswer6)
        Me.panelTop.Controls.Add(Me.chkAnswer5)
        Me.panelTop.Controls.Add(Me.chkAnswer4)
        Me.panelTop.Controls.Add(Me.chkAnswer3)
        Me.panelTop.Controls.Add(Me.chkAnswer2)
        Me.panelTop.Controls.Add(Me.chkAnswer1)
        Me.panelTop.Controls.Add(Me.optAnswer8)
        Me.panelTop.Controls.Add(Me.optAnswer7)
        Me.panelTop.Controls.Add(Me.optAnswer6)
        Me.panelTop.Controls.Add(Me.optAnswer5)
        Me.panelTop.Controls.Add(Me.optAnswer4)
        Me.panelTop.Controls.Add(Me.optAnswer3)
        Me.panelTop.Controls.Add(Me.optAnswer2)
        Me.panelTop.Controls.Add(Me.optAnswer1)
        Me.panelTop.Controls.Add(Me.MsDropAndConnectCtrl2)
        Me.panelTop.Controls.Add(Me.MsDropAndConnectCtrl1)
        Me.panelTop.Controls.Add(Me.LormeBexCtrl1)
        Me.panelTop.Controls.Add(Me.MsSelectPlaceCtrl1)
        Me.panelTop.Controls.Add(Me.MsBuildAndReorderListCtrl1)
        Me.panelTop.Controls.Add(Me.MsReOrderListCtrl1)
        Me.panelTop.Controls.Add(Me.MsBuildListCtrl1)
        Me.panelTop.Controls.Add(Me.MsCreateATreeCtrl1)
        Me.panelTop.Controls.Add(Me.lblEnhancedExplanation)
        Me.panelTop.Controls.Add(Me.lblEnhancedQuestion)
        Me.panelTop.Controls.Add(Me.chkMark)
        Me.panelTop.Controls.Add(Me.txtAnswer)
        Me.panelTop.Controls.Add(Me.MsCreateATreeCtrl2)
        Me.panelTop.Controls.Add(Me.MsBuildListCtrl2)
        Me.panelTop.Controls.Add(Me.MsReOrderListCtrl2)
        Me.panelTop.Controls.Add(Me.MsBuildAndReorderListCtrl2)
        Me.panelTop.Controls.Add(Me.MsSelectPlaceCtrl2)
        Me.panelTop.Controls.Add(Me.LormeBexCtrl2)
        Me.panelTop.Controls.Add(Me.lblEnhancedAnswer1)
        Me.panelTop.Controls.Add(Me.lblEnhancedAnswer2)
        Me.panelTop.Controls.Add(Me.lblEnhancedAnswer3)
        Me.panelTop.Controls.Add(Me.lblEnhancedAnswer4)
        Me.panelTop.Controls.Add(Me.lblEnhancedAnswer5)
        Me.panelTop.Controls.Add(Me.lblEnhancedAnswer6)
        Me.panelTop.Controls.Add(Me.lblEnhancedAnswer7)
        Me.panelTop.Controls.Add(Me.lblEnhancedAnswer8)
        Me.panelTop.Controls.Add(Me.lblEnhancedAnswer9)
        Me.panelTop.Controls.Add(Me.lblEnhancedAnswer10)
        Me.panelTop.Controls.Add(Me.lblReference12)
        Me.panelTop.Controls.Add(Me.lblReference11)
        Me.panelTop.Controls.Add(Me.lblReference10)
        Me.panelTop.Controls.Add(Me.lblReference9)
        Me.panelTop.Controls.Add(Me.lblReference8)
        Me.panelTop.Controls.Add(Me.lblReference7)
        Me.panelTop.Controls.Add(Me.lblReference6)
        Me.panelTop.Controls.Add(Me.lblReference5)
        Me.panelTop.Controls.Add(Me.lblReference4)
        Me.panelTop.Controls.Add(Me.lblReference3)
        Me.panelTop.Controls.Add(Me.lblReference2)
        Me.panelTop.Controls.Add(Me.lblReference1)
        Me.panelTop.Controls.Add(Me.lblCorrectAnswerHeader)
        Me.panelTop.Controls.Add(Me.lblExplanation)
        Me.panelTop.Controls.Add(Me.lblMode)
        Me.panelTop.Controls.Add(Me.lblFIB)
        Me.panelTop.Controls.Add(Me.lblQuestionHeader)
        Me.panelTop.Controls.Add(Me.lblReferenceHeader)
        Me.panelTop.Controls.Add(Me.lblExplanationHeader)
        Me.panelTop.Controls.Add(Me.lblAnswerForPositioningPurposeOnly)
        Me.panelTop.Controls.Add(Me.imgQuestion)
        Me.panelTop.Controls.Add(Me.lblSort)
        Me.panelTop.Controls.Add(Me.imgQuestionGraphic)
        Me.panelTop.Controls.Add(Me.lblQuestion)
        Me.panelTop.Controls.Add(Me.lblLabelUsedAsTopDividerLine)
        Me.panelTop.Location = New System.Drawing.Point(0, 65)
        Me.panelTop.Name = "panelTop"
        Me.panelTop.Size = New System.Drawing.Size(746, 315)
        Me.panelTop.TabIndex = 95
        '
        'MsConsoleCtrl2
        '
        Me.MsConsoleCtrl2.Enabled = True
        Me.MsConsoleCtrl2.Location = New System.Drawing.Point(492, 234)
        Me.MsConsoleCtrl2.Name = "MsConsoleCtrl2"
        Me.MsConsoleCtrl2.OcxState = CType(resources.GetObject("MsConsoleCtrl2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsConsoleCtrl2.Size = New System.Drawing.Size(89, 40)
        Me.MsConsoleCtrl2.TabIndex = 178
        Me.MsConsoleCtrl2.Visible = False
        '
        'MsConsoleCtrl1
        '
        Me.MsConsoleCtrl1.Enabled = True
        Me.MsConsoleCtrl1.Location = New System.Drawing.Point(412, 234)
        Me.MsConsoleCtrl1.Name = "MsConsoleCtrl1"
        Me.MsConsoleCtrl1.OcxState = CType(resources.GetObject("MsConsoleCtrl1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsConsoleCtrl1.Size = New System.Drawing.Size(84, 41)
        Me.MsConsoleCtrl1.TabIndex = 177
        Me.MsConsoleCtrl1.Visible = False
        '
        'MsLiveScreenCtrl2
        '
        Me.MsLiveScreenCtrl2.Enabled = True
        Me.MsLiveScreenCtrl2.Location = New System.Drawing.Point(495, 279)
        Me.MsLiveScreenCtrl2.Name = "MsLiveScreenCtrl2"
        Me.MsLiveScreenCtrl2.OcxState = CType(resources.GetObject("MsLiveScreenCtrl2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsLiveScreenCtrl2.Size = New System.Drawing.Size(85, 27)
        Me.MsLiveScreenCtrl2.TabIndex = 176
        Me.MsLiveScreenCtrl2.Visible = False
        '
        'MsLiveScreenCtrl1
        '
        Me.MsLiveScreenCtrl1.Enabled = True
        Me.MsLiveScreenCtrl1.Location = New System.Drawing.Point(415, 279)
        Me.MsLiveScreenCtrl1.Name = "MsLiveScreenCtrl1"
        Me.MsLiveScreenCtrl1.OcxState = CType(resources.GetObject("MsLiveScreenCtrl1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsLiveScreenCtrl1.Size = New System.Drawing.Size(85, 29)
        Me.MsLiveScreenCtrl1.TabIndex = 175
        Me.MsLiveScreenCtrl1.Visible = False
        '
        'MsHotAreaCtrl2
        '
        Me.MsHotAreaCtrl2.Enabled = True
        Me.MsHotAreaCtrl2.Location = New System.Drawing.Point(663, 114)
        Me.MsHotAreaCtrl2.Name = "MsHotAreaCtrl2"
        Me.MsHotAreaCtrl2.OcxState = CType(resources.GetObject("MsHotAreaCtrl2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsHotAreaCtrl2.Size = New System.Drawing.Size(87, 22)
        Me.MsHotAreaCtrl2.TabIndex = 174
        Me.MsHotAreaCtrl2.Visible = False
        '
        'MsHotAreaCtrl1
        '
        Me.MsHotAreaCtrl1.Enabled = True
        Me.MsHotAreaCtrl1.Location = New System.Drawing.Point(580, 114)
        Me.MsHotAreaCtrl1.Name = "MsHotAreaCtrl1"
        Me.MsHotAreaCtrl1.OcxState = CType(resources.GetObject("MsHotAreaCtrl1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsHotAreaCtrl1.Size = New System.Drawing.Size(91, 24)
        Me.MsHotAreaCtrl1.TabIndex = 173
        Me.MsHotAreaCtrl1.Visible = False
        '
        'optAnswer10
        '
        Me.optAnswer10.BackColor = System.Drawing.Color.White
        Me.optAnswer10.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAnswer10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAnswer10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAnswer10.Location = New System.Drawing.Point(12, 126)
        Me.optAnswer10.Name = "optAnswer10"
        Me.optAnswer10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAnswer10.Size = New System.Drawing.Size(14, 14)
        Me.optAnswer10.TabIndex = 168
        Me.optAnswer10.TabStop = True
        Me.optAnswer10.UseVisualStyleBackColor = False
        Me.optAnswer10.Visible = False
        '
        'optAnswer9
        '
        Me.optAnswer9.BackColor = System.Drawing.Color.White
        Me.optAnswer9.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAnswer9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAnswer9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAnswer9.Location = New System.Drawing.Point(12, 126)
        Me.optAnswer9.Name = "optAnswer9"
        Me.optAnswer9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAnswer9.Size = New System.Drawing.Size(14, 14)
        Me.optAnswer9.TabIndex = 167
        Me.optAnswer9.TabStop = True
        Me.optAnswer9.UseVisualStyleBackColor = False
        Me.optAnswer9.Visible = False
        '
        'chkAnswer10
        '
        Me.chkAnswer10.BackColor = System.Drawing.Color.White
        Me.chkAnswer10.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAnswer10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAnswer10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAnswer10.Location = New System.Drawing.Point(12, 108)
        Me.chkAnswer10.Name = "chkAnswer10"
        Me.chkAnswer10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAnswer10.Size = New System.Drawing.Size(14, 14)
        Me.chkAnswer10.TabIndex = 166
        Me.chkAnswer10.UseVisualStyleBackColor = False
        Me.chkAnswer10.Visible = False
        '
        'chkAnswer9
        '
        Me.chkAnswer9.BackColor = System.Drawing.Color.White
        Me.chkAnswer9.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAnswer9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAnswer9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAnswer9.Location = New System.Drawing.Point(12, 108)
        Me.chkAnswer9.Name = "chkAnswer9"
        Me.chkAnswer9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAnswer9.Size = New System.Drawing.Size(14, 14)
        Me.chkAnswer9.TabIndex = 165
        Me.chkAnswer9.UseVisualStyleBackColor = False
        Me.chkAnswer9.Visible = False
        '
        'chkAnswer8
        '
        Me.chkAnswer8.BackColor = System.Drawing.Color.White
        Me.chkAnswer8.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAnswer8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAnswer8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAnswer8.Location = New System.Drawing.Point(12, 108)
        Me.chkAnswer8.Name = "chkAnswer8"
        Me.chkAnswer8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAnswer8.Size = New System.Drawing.Size(14, 14)
        Me.chkAnswer8.TabIndex = 156
        Me.chkAnswer8.UseVisualStyleBackColor = False
        Me.chkAnswer8.Visible = False
        '
        'chkAnswer7
        '
        Me.chkAnswer7.BackColor = System.Drawing.Color.White
        Me.chkAnswer7.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAnswer7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAnswer7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAnswer7.Location = New System.Drawing.Point(12, 108)
        Me.chkAnswer7.Name = "chkAnswer7"
        Me.chkAnswer7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAnswer7.Size = New System.Drawing.Size(14, 14)
        Me.chkAnswer7.TabIndex = 155
        Me.chkAnswer7.UseVisualStyleBackColor = False
        Me.chkAnswer7.Visible = False
        '
        'chkAnswer6
        '
        Me.chkAnswer6.BackColor = System.Drawing.Color.White
        Me.chkAnswer6.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAnswer6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAnswer6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAnswer6.Location = New System.Drawing.Point(12, 108)
        Me.chkAnswer6.Name = "chkAnswer6"
        Me.chkAnswer6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAnswer6.Size = New System.Drawing.Size(14, 14)
        Me.chkAnswer6.TabIndex = 154
        Me.chkAnswer6.UseVisualStyleBackColor = False
        Me.chkAnswer6.Visible = False
        '
        'chkAnswer5
        '
        Me.chkAnswer5.BackColor = System.Drawing.Color.White
        Me.chkAnswer5.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAnswer5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAnswer5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAnswer5.Location = New System.Drawing.Point(12, 108)
        Me.chkAnswer5.Name = "chkAnswer5"
        Me.chkAnswer5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAnswer5.Size = New System.Drawing.Size(14, 14)
        Me.chkAnswer5.TabIndex = 153
        Me.chkAnswer5.UseVisualStyleBackColor = False
        Me.chkAnswer5.Visible = False
        '
        'chkAnswer4
        '
        Me.chkAnswer4.BackColor = System.Drawing.Color.White
        Me.chkAnswer4.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAnswer4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAnswer4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAnswer4.Location = New System.Drawing.Point(12, 108)
        Me.chkAnswer4.Name = "chkAnswer4"
        Me.chkAnswer4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAnswer4.Size = New System.Drawing.Size(14, 14)
        Me.chkAnswer4.TabIndex = 152
        Me.chkAnswer4.UseVisualStyleBackColor = False
        Me.chkAnswer4.Visible = False
        '
        'chkAnswer3
        '
        Me.chkAnswer3.BackColor = System.Drawing.Color.White
        Me.chkAnswer3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAnswer3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAnswer3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAnswer3.Location = New System.Drawing.Point(12, 108)
        Me.chkAnswer3.Name = "chkAnswer3"
        Me.chkAnswer3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAnswer3.Size = New System.Drawing.Size(14, 14)
        Me.chkAnswer3.TabIndex = 151
        Me.chkAnswer3.UseVisualStyleBackColor = False
        Me.chkAnswer3.Visible = False
        '
        'chkAnswer2
        '
        Me.chkAnswer2.BackColor = System.Drawing.Color.White
        Me.chkAnswer2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAnswer2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAnswer2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAnswer2.Location = New System.Drawing.Point(12, 108)
        Me.chkAnswer2.Name = "chkAnswer2"
        Me.chkAnswer2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAnswer2.Size = New System.Drawing.Size(14, 14)
        Me.chkAnswer2.TabIndex = 150
        Me.chkAnswer2.UseVisualStyleBackColor = False
        Me.chkAnswer2.Visible = False
        '
        'chkAnswer1
        '
        Me.chkAnswer1.BackColor = System.Drawing.Color.White
        Me.chkAnswer1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAnswer1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAnswer1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAnswer1.Location = New System.Drawing.Point(12, 108)
        Me.chkAnswer1.Name = "chkAnswer1"
        Me.chkAnswer1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAnswer1.Size = New System.Drawing.Size(14, 14)
        Me.chkAnswer1.TabIndex = 149
        Me.chkAnswer1.UseVisualStyleBackColor = False
        Me.chkAnswer1.Visible = False
        '
        'optAnswer8
        '
        Me.optAnswer8.BackColor = System.Drawing.Color.White
        Me.optAnswer8.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAnswer8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAnswer8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAnswer8.Location = New System.Drawing.Point(12, 126)
        Me.optAnswer8.Name = "optAnswer8"
        Me.optAnswer8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAnswer8.Size = New System.Drawing.Size(14, 14)
        Me.optAnswer8.TabIndex = 148
        Me.optAnswer8.TabStop = True
        Me.optAnswer8.UseVisualStyleBackColor = False
        Me.optAnswer8.Visible = False
        '
        'optAnswer7
        '
        Me.optAnswer7.BackColor = System.Drawing.Color.White
        Me.optAnswer7.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAnswer7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAnswer7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAnswer7.Location = New System.Drawing.Point(12, 126)
        Me.optAnswer7.Name = "optAnswer7"
        Me.optAnswer7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAnswer7.Size = New System.Drawing.Size(14, 14)
        Me.optAnswer7.TabIndex = 147
        Me.optAnswer7.TabStop = True
        Me.optAnswer7.UseVisualStyleBackColor = False
        Me.optAnswer7.Visible = False
        '
        'optAnswer6
        '
        Me.optAnswer6.BackColor = System.Drawing.Color.White
        Me.optAnswer6.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAnswer6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAnswer6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAnswer6.Location = New System.Drawing.Point(12, 126)
        Me.optAnswer6.Name = "optAnswer6"
        Me.optAnswer6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAnswer6.Size = New System.Drawing.Size(14, 14)
        Me.optAnswer6.TabIndex = 146
        Me.optAnswer6.TabStop = True
        Me.optAnswer6.UseVisualStyleBackColor = False
        Me.optAnswer6.Visible = False
        '
        'optAnswer5
        '
        Me.optAnswer5.BackColor = System.Drawing.Color.White
        Me.optAnswer5.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAnswer5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAnswer5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAnswer5.Location = New System.Drawing.Point(12, 126)
        Me.optAnswer5.Name = "optAnswer5"
        Me.optAnswer5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAnswer5.Size = New System.Drawing.Size(14, 14)
        Me.optAnswer5.TabIndex = 145
        Me.optAnswer5.TabStop = True
        Me.optAnswer5.UseVisualStyleBackColor = False
        Me.optAnswer5.Visible = False
        '
        'optAnswer4
        '
        Me.optAnswer4.BackColor = System.Drawing.Color.White
        Me.optAnswer4.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAnswer4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAnswer4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAnswer4.Location = New System.Drawing.Point(12, 126)
        Me.optAnswer4.Name = "optAnswer4"
        Me.optAnswer4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAnswer4.Size = New System.Drawing.Size(14, 14)
        Me.optAnswer4.TabIndex = 144
        Me.optAnswer4.TabStop = True
        Me.optAnswer4.UseVisualStyleBackColor = False
        Me.optAnswer4.Visible = False
        '
        'optAnswer3
        '
        Me.optAnswer3.BackColor = System.Drawing.Color.White
        Me.optAnswer3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAnswer3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAnswer3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAnswer3.Location = New System.Drawing.Point(12, 126)
        Me.optAnswer3.Name = "optAnswer3"
        Me.optAnswer3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAnswer3.Size = New System.Drawing.Size(14, 14)
        Me.optAnswer3.TabIndex = 143
        Me.optAnswer3.TabStop = True
        Me.optAnswer3.UseVisualStyleBackColor = False
        Me.optAnswer3.Visible = False
        '
        'optAnswer2
        '
        Me.optAnswer2.BackColor = System.Drawing.Color.White
        Me.optAnswer2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAnswer2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAnswer2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAnswer2.Location = New System.Drawing.Point(12, 126)
        Me.optAnswer2.Name = "optAnswer2"
        Me.optAnswer2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAnswer2.Size = New System.Drawing.Size(14, 14)
        Me.optAnswer2.TabIndex = 142
        Me.optAnswer2.TabStop = True
        Me.optAnswer2.UseVisualStyleBackColor = False
        Me.optAnswer2.Visible = False
        '
        'optAnswer1
        '
        Me.optAnswer1.BackColor = System.Drawing.Color.White
        Me.optAnswer1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAnswer1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAnswer1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAnswer1.Location = New System.Drawing.Point(12, 126)
        Me.optAnswer1.Name = "optAnswer1"
        Me.optAnswer1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAnswer1.Size = New System.Drawing.Size(14, 14)
        Me.optAnswer1.TabIndex = 141
        Me.optAnswer1.TabStop = True
        Me.optAnswer1.UseVisualStyleBackColor = False
        Me.optAnswer1.Visible = False
        '
        'MsDropAndConnectCtrl2
        '
        Me.MsDropAndConnectCtrl2.Enabled = True
        Me.MsDropAndConnectCtrl2.Location = New System.Drawing.Point(324, 242)
        Me.MsDropAndConnectCtrl2.Name = "MsDropAndConnectCtrl2"
        Me.MsDropAndConnectCtrl2.OcxState = CType(resources.GetObject("MsDropAndConnectCtrl2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsDropAndConnectCtrl2.Size = New System.Drawing.Size(81, 31)
        Me.MsDropAndConnectCtrl2.TabIndex = 114
        Me.MsDropAndConnectCtrl2.Visible = False
        '
        'MsDropAndConnectCtrl1
        '
        Me.MsDropAndConnectCtrl1.Enabled = True
        Me.MsDropAndConnectCtrl1.Location = New System.Drawing.Point(244, 242)
        Me.MsDropAndConnectCtrl1.Name = "MsDropAndConnectCtrl1"
        Me.MsDropAndConnectCtrl1.OcxState = CType(resources.GetObject("MsDropAndConnectCtrl1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsDropAndConnectCtrl1.Size = New System.Drawing.Size(81, 31)
        Me.MsDropAndConnectCtrl1.TabIndex = 113
        Me.MsDropAndConnectCtrl1.Visible = False
        '
        'LormeBexCtrl1
        '
        Me.LormeBexCtrl1.Enabled = True
        Me.LormeBexCtrl1.Location = New System.Drawing.Point(412, 114)
        Me.LormeBexCtrl1.Name = "LormeBexCtrl1"
        Me.LormeBexCtrl1.OcxState = CType(resources.GetObject("LormeBexCtrl1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LormeBexCtrl1.Size = New System.Drawing.Size(91, 41)
        Me.LormeBexCtrl1.TabIndex = 115
        Me.LormeBexCtrl1.Visible = False
        '
        'MsSelectPlaceCtrl1
        '
        Me.MsSelectPlaceCtrl1.Enabled = True
        Me.MsSelectPlaceCtrl1.Location = New System.Drawing.Point(412, 202)
        Me.MsSelectPlaceCtrl1.Name = "MsSelectPlaceCtrl1"
        Me.MsSelectPlaceCtrl1.OcxState = CType(resources.GetObject("MsSelectPlaceCtrl1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsSelectPlaceCtrl1.Size = New System.Drawing.Size(91, 31)
        Me.MsSelectPlaceCtrl1.TabIndex = 123
        Me.MsSelectPlaceCtrl1.Visible = False
        '
        'MsBuildAndReorderListCtrl1
        '
        Me.MsBuildAndReorderListCtrl1.Enabled = True
        Me.MsBuildAndReorderListCtrl1.Location = New System.Drawing.Point(244, 162)
        Me.MsBuildAndReorderListCtrl1.Name = "MsBuildAndReorderListCtrl1"
        Me.MsBuildAndReorderListCtrl1.OcxState = CType(resources.GetObject("MsBuildAndReorderListCtrl1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsBuildAndReorderListCtrl1.Size = New System.Drawing.Size(91, 41)
        Me.MsBuildAndReorderListCtrl1.TabIndex = 119
        Me.MsBuildAndReorderListCtrl1.Visible = False
        '
        'MsReOrderListCtrl1
        '
        Me.MsReOrderListCtrl1.Enabled = True
        Me.MsReOrderListCtrl1.Location = New System.Drawing.Point(412, 162)
        Me.MsReOrderListCtrl1.Name = "MsReOrderListCtrl1"
        Me.MsReOrderListCtrl1.OcxState = CType(resources.GetObject("MsReOrderListCtrl1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsReOrderListCtrl1.Size = New System.Drawing.Size(91, 31)
        Me.MsReOrderListCtrl1.TabIndex = 117
        Me.MsReOrderListCtrl1.Visible = False
        '
        'MsBuildListCtrl1
        '
        Me.MsBuildListCtrl1.Enabled = True
        Me.MsBuildListCtrl1.Location = New System.Drawing.Point(244, 114)
        Me.MsBuildListCtrl1.Name = "MsBuildListCtrl1"
        Me.MsBuildListCtrl1.OcxState = CType(resources.GetObject("MsBuildListCtrl1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsBuildListCtrl1.Size = New System.Drawing.Size(91, 41)
        Me.MsBuildListCtrl1.TabIndex = 121
        Me.MsBuildListCtrl1.Visible = False
        '
        'MsCreateATreeCtrl1
        '
        Me.MsCreateATreeCtrl1.Enabled = True
        Me.MsCreateATreeCtrl1.Location = New System.Drawing.Point(244, 202)
        Me.MsCreateATreeCtrl1.Name = "MsCreateATreeCtrl1"
        Me.MsCreateATreeCtrl1.OcxState = CType(resources.GetObject("MsCreateATreeCtrl1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsCreateATreeCtrl1.Size = New System.Drawing.Size(81, 31)
        Me.MsCreateATreeCtrl1.TabIndex = 127
        Me.MsCreateATreeCtrl1.Visible = False
        '
        'lblEnhancedExplanation
        '
        Me.lblEnhancedExplanation.Enabled = True
        Me.lblEnhancedExplanation.Location = New System.Drawing.Point(100, 202)
        Me.lblEnhancedExplanation.Name = "lblEnhancedExplanation"
        Me.lblEnhancedExplanation.OcxState = CType(resources.GetObject("lblEnhancedExplanation.OcxState"), System.Windows.Forms.AxHost.State)
        Me.lblEnhancedExplanation.Size = New System.Drawing.Size(161, 21)
        Me.lblEnhancedExplanation.TabIndex = 110
        '
        'lblEnhancedQuestion
        '
        Me.lblEnhancedQuestion.Enabled = True
        Me.lblEnhancedQuestion.Location = New System.Drawing.Point(372, 18)
        Me.lblEnhancedQuestion.Name = "lblEnhancedQuestion"
        Me.lblEnhancedQuestion.OcxState = CType(resources.GetObject("lblEnhancedQuestion.OcxState"), System.Windows.Forms.AxHost.State)
        Me.lblEnhancedQuestion.Size = New System.Drawing.Size(131, 21)
        Me.lblEnhancedQuestion.TabIndex = 101
        '
        'chkMark
        '
        Me.chkMark.BackColor = System.Drawing.Color.White
        Me.chkMark.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMark.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMark.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMark.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMark.Location = New System.Drawing.Point(132, 9)
        Me.chkMark.Name = "chkMark"
        Me.chkMark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMark.Size = New System.Drawing.Size(153, 21)
        Me.chkMark.TabIndex = 97
        Me.chkMark.Text = "Marked for Review:"
        Me.chkMark.UseVisualStyleBackColor = False
        '
        'txtAnswer
        '
        Me.txtAnswer.AcceptsReturn = True
        Me.txtAnswer.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnswer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnswer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnswer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnswer.Location = New System.Drawing.Point(52, 66)
        Me.txtAnswer.MaxLength = 0
        Me.txtAnswer.Name = "txtAnswer"
        Me.txtAnswer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnswer.Size = New System.Drawing.Size(298, 23)
        Me.txtAnswer.TabIndex = 98
        '
        'MsCreateATreeCtrl2
        '
        Me.MsCreateATreeCtrl2.Enabled = True
        Me.MsCreateATreeCtrl2.Location = New System.Drawing.Point(324, 202)
        Me.MsCreateATreeCtrl2.Name = "MsCreateATreeCtrl2"
        Me.MsCreateATreeCtrl2.OcxState = CType(resources.GetObject("MsCreateATreeCtrl2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsCreateATreeCtrl2.Size = New System.Drawing.Size(81, 31)
        Me.MsCreateATreeCtrl2.TabIndex = 128
        Me.MsCreateATreeCtrl2.Visible = False
        '
        'MsBuildListCtrl2
        '
        Me.MsBuildListCtrl2.Enabled = True
        Me.MsBuildListCtrl2.Location = New System.Drawing.Point(324, 114)
        Me.MsBuildListCtrl2.Name = "MsBuildListCtrl2"
        Me.MsBuildListCtrl2.OcxState = CType(resources.GetObject("MsBuildListCtrl2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsBuildListCtrl2.Size = New System.Drawing.Size(91, 41)
        Me.MsBuildListCtrl2.TabIndex = 122
        Me.MsBuildListCtrl2.Visible = False
        '
        'MsReOrderListCtrl2
        '
        Me.MsReOrderListCtrl2.Enabled = True
        Me.MsReOrderListCtrl2.Location = New System.Drawing.Point(492, 162)
        Me.MsReOrderListCtrl2.Name = "MsReOrderListCtrl2"
        Me.MsReOrderListCtrl2.OcxState = CType(resources.GetObject("MsReOrderListCtrl2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsReOrderListCtrl2.Size = New System.Drawing.Size(91, 31)
        Me.MsReOrderListCtrl2.TabIndex = 118
        Me.MsReOrderListCtrl2.Visible = False
        '
        'MsBuildAndReorderListCtrl2
        '
        Me.MsBuildAndReorderListCtrl2.Enabled = True
        Me.MsBuildAndReorderListCtrl2.Location = New System.Drawing.Point(324, 162)
        Me.MsBuildAndReorderListCtrl2.Name = "MsBuildAndReorderListCtrl2"
        Me.MsBuildAndReorderListCtrl2.OcxState = CType(resources.GetObject("MsBuildAndReorderListCtrl2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsBuildAndReorderListCtrl2.Size = New System.Drawing.Size(91, 41)
        Me.MsBuildAndReorderListCtrl2.TabIndex = 120
        Me.MsBuildAndReorderListCtrl2.Visible = False
        '
        'MsSelectPlaceCtrl2
        '
        Me.MsSelectPlaceCtrl2.Enabled = True
        Me.MsSelectPlaceCtrl2.Location = New System.Drawing.Point(492, 202)
        Me.MsSelectPlaceCtrl2.Name = "MsSelectPlaceCtrl2"
        Me.MsSelectPlaceCtrl2.OcxState = CType(resources.GetObject("MsSelectPlaceCtrl2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MsSelectPlaceCtrl2.Size = New System.Drawing.Size(91, 31)
        Me.MsSelectPlaceCtrl2.TabIndex = 124
        Me.MsSelectPlaceCtrl2.Visible = False
        '
        'LormeBexCtrl2
        '
        Me.LormeBexCtrl2.Enabled = True
        Me.LormeBexCtrl2.Location = New System.Drawing.Point(492, 114)
        Me.LormeBexCtrl2.Name = "LormeBexCtrl2"
        Me.LormeBexCtrl2.OcxState = CType(resources.GetObject("LormeBexCtrl2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LormeBexCtrl2.Size = New System.Drawing.Size(91, 41)
        Me.LormeBexCtrl2.TabIndex = 116
        Me.LormeBexCtrl2.Visible = False
        '
        'lblEnhancedAnswer1
        '
        Me.lblEnhancedAnswer1.Enabled = True
        Me.lblEnhancedAnswer1.Location = New System.Drawing.Point(116, 130)
        Me.lblEnhancedAnswer1.Name = "lblEnhancedAnswer1"
        Me.lblEnhancedAnswer1.OcxState = CType(resources.GetObject("lblEnhancedAnswer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.lblEnhancedAnswer1.Size = New System.Drawing.Size(151, 21)
        Me.lblEnhancedAnswer1.TabIndex = 157
        Me.lblEnhancedAnswer1.Visible = False
        '
        'lblEnhancedAnswer2
        '
        Me.lblEnhancedAnswer2.Enabled = True
        Me.lblEnhancedAnswer2.Location = New System.Drawing.Point(116, 130)
        Me.lblEnhancedAnswer2.Name = "lblEnhancedAnswer2"
        Me.lblEnhancedAnswer2.OcxState = CType(resources.GetObject("lblEnhancedAnswer2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.lblEnhancedAnswer2.Size = New System.Drawing.Size(151, 21)
        Me.lblEnhancedAnswer2.TabIndex = 158
        Me.lblEnhancedAnswer2.Visible = False
        '
        'lblEnhancedAnswer3
        '
        Me.lblEnhancedAnswer3.Enabled = True
        Me.lblEnhancedAnswer3.Location = New System.Drawing.Point(116, 130)
        Me.lblEnhancedAnswer3.Name = "lblEnhancedAnswer3"
        Me.lblEnhancedAnswer3.OcxState = CType(resources.GetObject("lblEnhancedAnswer3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.lblEnhancedAnswer3.Size = New System.Drawing.Size(151, 21)
        Me.lblEnhancedAnswer3.TabIndex = 159
        Me.lblEnhancedAnswer3.Visible = False
        '
        'lblEnhancedAnswer4
        '
        Me.lblEnhancedAnswer4.Enabled = True
        Me.lblEnhancedAnswer4.Location = New System.Drawing.Point(116, 130)
        Me.lblEnhancedAnswer4.Name = "lblEnhancedAnswer4"
        Me.lblEnhancedAnswer4.OcxState = CType(resources.GetObject("lblEnhancedAnswer4.OcxState"), System.Windows.Forms.AxHost.State)
        Me.lblEnhancedAnswer4.Size = New System.Drawing.Size(151, 21)
        Me.lblEnhancedAnswer4.TabIndex = 160
        Me.lblEnhancedAnswer4.Visible = False
        '
        'lblEnhancedAnswer5
        '
        Me.lblEnhancedAnswer5.Enabled = True
        Me.lblEnhancedAnswer5.Location = New System.Drawing.Point(116, 130)
        Me.lblEnhancedAnswer5.Name = "lblEnhancedAnswer5"
        Me.lblEnhancedAnswer5.OcxState = CType(resources.GetObject("lblEnhancedAnswer5.OcxState"), System.Windows.Forms.AxHost.State)
        Me.lblEnhancedAnswer5.Size = New System.Drawing.Size(151, 21)
        Me.lblEnhancedAnswer5.TabIndex = 161
        Me.lblEnhancedAnswer5.Visible = False
        '
        'lblEnhancedAnswer6
        '
        Me.lblEnhancedAnswer6.Enabled = True
        Me.lblEnhancedAnswer6.Location = New System.Drawing.Point(116, 130)
        Me.lblEnhancedAnswer6.Name = "lblEnhancedAnswer6"
        Me.lblEnhancedAnswer6.OcxState = CType(resources.GetObject("lblEnhancedAnswer6.OcxState"), System.Windows.Forms.AxHost.State)
        Me.lblEnhancedAnswer6.Size = New System.Drawing.Size(151, 21)
        Me.lblEnhancedAnswer6.TabIndex = 162
        Me.lblEnhancedAnswer6.Visible = False
        '
        'lblEnhancedAnswer7
        '
        Me.lblEnhancedAnswer7.Enabled = True
        Me.lblEnhancedAnswer7.Location = New System.Drawing.Point(116, 130)
        Me.lblEnhancedAnswer7.Name = "lblEnhancedAnswer7"
        Me.lblEnhancedAnswer7.OcxState = CType(resources.GetObject("lblEnhancedAnswer7.OcxState"), System.Windows.Forms.AxHost.State)
        Me.lblEnhancedAnswer7.Size = New System.Drawing.Size(151, 21)
        Me.lblEnhancedAnswer7.TabIndex = 163
        Me.lblEnhancedAnswer7.Visible = False
        '
        'lblEnhancedAnswer8
        '
        Me.lblEnhancedAnswer8.Enabled = True
        Me.lblEnhancedAnswer8.Location = New System.Drawing.Point(116, 130)
        Me.lblEnhancedAnswer8.Name = "lblEnhancedAnswer8"
        Me.lblEnhancedAnswer8.OcxState = CType(resources.GetObject("lblEnhancedAnswer8.OcxState"), System.Windows.Forms.AxHost.State)
        Me.lblEnhancedAnswer8.Size = New System.Drawing.Size(151, 21)
        Me.lblEnhancedAnswer8.TabIndex = 164
        Me.lblEnhancedAnswer8.Visible = False
        '
        'lblEnhancedAnswer9
        '
        Me.lblEnhancedAnswer9.Enabled = True
        Me.lblEnhancedAnswer9.Location = New System.Drawing.Point(116, 130)
        Me.lblEnhancedAnswer9.Name = "lblEnhancedAnswer9"
        Me.lblEnhancedAnswer9.OcxState = CType(resources.GetObject("lblEnhancedAnswer9.OcxState"), System.Windows.Forms.AxHost.State)
        Me.lblEnhancedAnswer9.Size = New System.Drawing.Size(151, 21)
        Me.lblEnhancedAnswer9.TabIndex = 169
        Me.lblEnhancedAnswer9.Visible = False
        '
        'lblEnhancedAnswer10
        '
        Me.lblEnhancedAnswer10.Enabled = True
        Me.lblEnhancedAnswer10.Location = New System.Drawing.Point(116, 130)
        Me.lblEnhancedAnswer10.Name = "lblEnhancedAnswer10"
        Me.lblEnhancedAnswer10.OcxState = CType(resources.GetObject("lblEnhancedAnswer10.OcxState"), System.Windows.Forms.AxHost.State)
        Me.lblEnhancedAnswer10.Size = New System.Drawing.Size(151, 21)
        Me.lblEnhancedAnswer10.TabIndex = 170
        Me.lblEnhancedAnswer10.Visible = False
        '
        'lblReference12
        '
        Me.lblReference12.AutoSize = True
        Me.lblReference12.BackColor = System.Drawing.Color.White
        Me.lblReference12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReference12.Location = New System.Drawing.Point(12, 258)
        Me.lblReference12.Name = "lblReference12"
        Me.lblReference12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReference12.Size = New System.Drawing.Size(104, 16)
        Me.lblReference12.TabIndex = 140
        Me.lblReference12.Text = "lblReference12"
        Me.lblReference12.Visible = False
        '
        'lblReference11
        '
        Me.lblReference11.AutoSize = True
        Me.lblReference11.BackColor = System.Drawing.Color.White
        Me.lblReference11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReference11.Location = New System.Drawing.Point(12, 258)
        Me.lblReference11.Name = "lblReference11"
        Me.lblReference11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReference11.Size = New System.Drawing.Size(104, 16)
        Me.lblReference11.TabIndex = 139
        Me.lblReference11.Text = "lblReference11"
        Me.lblReference11.Visible = False
        '
        'lblReference10
        '
        Me.lblReference10.AutoSize = True
        Me.lblReference10.BackColor = System.Drawing.Color.White
        Me.lblReference10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReference10.Location = New System.Drawing.Point(12, 258)
        Me.lblReference10.Name = "lblReference10"
        Me.lblReference10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReference10.Size = New System.Drawing.Size(104, 16)
        Me.lblReference10.TabIndex = 138
        Me.lblReference10.Text = "lblReference10"
        Me.lblReference10.Visible = False
        '
        'lblReference9
        '
        Me.lblReference9.AutoSize = True
        Me.lblReference9.BackColor = System.Drawing.Color.White
        Me.lblReference9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReference9.Location = New System.Drawing.Point(12, 258)
        Me.lblReference9.Name = "lblReference9"
        Me.lblReference9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReference9.Size = New System.Drawing.Size(96, 16)
        Me.lblReference9.TabIndex = 137
        Me.lblReference9.Text = "lblReference9"
        Me.lblReference9.Visible = False
        '
        'lblReference8
        '
        Me.lblReference8.AutoSize = True
        Me.lblReference8.BackColor = System.Drawing.Color.White
        Me.lblReference8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReference8.Location = New System.Drawing.Point(12, 258)
        Me.lblReference8.Name = "lblReference8"
        Me.lblReference8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReference8.Size = New System.Drawing.Size(96, 16)
        Me.lblReference8.TabIndex = 136
        Me.lblReference8.Text = "lblReference8"
        Me.lblReference8.Visible = False
        '
        'lblReference7
        '
        Me.lblReference7.AutoSize = True
        Me.lblReference7.BackColor = System.Drawing.Color.White
        Me.lblReference7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReference7.Location = New System.Drawing.Point(12, 258)
        Me.lblReference7.Name = "lblReference7"
        Me.lblReference7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReference7.Size = New System.Drawing.Size(96, 16)
        Me.lblReference7.TabIndex = 135
        Me.lblReference7.Text = "lblReference7"
        Me.lblReference7.Visible = False
        '
        'lblReference6
        '
        Me.lblReference6.AutoSize = True
        Me.lblReference6.BackColor = System.Drawing.Color.White
        Me.lblReference6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReference6.Location = New System.Drawing.Point(12, 258)
        Me.lblReference6.Name = "lblReference6"
        Me.lblReference6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReference6.Size = New System.Drawing.Size(96, 16)
        Me.lblReference6.TabIndex = 134
        Me.lblReference6.Text = "lblReference6"
        Me.lblReference6.Visible = False
        '
        'lblReference5
        '
        Me.lblReference5.AutoSize = True
        Me.lblReference5.BackColor = System.Drawing.Color.White
        Me.lblReference5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReference5.Location = New System.Drawing.Point(12, 258)
        Me.lblReference5.Name = "lblReference5"
        Me.lblReference5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReference5.Size = New System.Drawing.Size(96, 16)
        Me.lblReference5.TabIndex = 133
        Me.lblReference5.Text = "lblReference5"
        Me.lblReference5.Visible = False
        '
        'lblReference4
        '
        Me.lblReference4.AutoSize = True
        Me.lblReference4.BackColor = System.Drawing.Color.White
        Me.lblReference4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReference4.Location = New System.Drawing.Point(12, 258)
        Me.lblReference4.Name = "lblReference4"
        Me.lblReference4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReference4.Size = New System.Drawing.Size(96, 16)
        Me.lblReference4.TabIndex = 132
        Me.lblReference4.Text = "lblReference4"
        Me.lblReference4.Visible = False
        '
        'lblReference3
        '
        Me.lblReference3.AutoSize = True
        Me.lblReference3.BackColor = System.Drawing.Color.White
        Me.lblReference3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReference3.Location = New System.Drawing.Point(12, 258)
        Me.lblReference3.Name = "lblReference3"
        Me.lblReference3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReference3.Size = New System.Drawing.Size(96, 16)
        Me.lblReference3.TabIndex = 131
        Me.lblReference3.Text = "lblReference3"
        Me.lblReference3.Visible = False
        '
        'lblReference2
        '
        Me.lblReference2.AutoSize = True
        Me.lblReference2.BackColor = System.Drawing.Color.White
        Me.lblReference2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReference2.Location = New System.Drawing.Point(12, 258)
        Me.lblReference2.Name = "lblReference2"
        Me.lblReference2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReference2.Size = New System.Drawing.Size(96, 16)
        Me.lblReference2.TabIndex = 130
        Me.lblReference2.Text = "lblReference2"
        Me.lblReference2.Visible = False
        '
        'lblReference1
        '
        Me.lblReference1.AutoSize = True
        Me.lblReference1.BackColor = System.Drawing.Color.White
        Me.lblReference1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReference1.Location = New System.Drawing.Point(12, 258)
        Me.lblReference1.Name = "lblReference1"
        Me.lblReference1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReference1.Size = New System.Drawing.Size(96, 16)
        Me.lblReference1.TabIndex = 129
        Me.lblReference1.Text = "lblReference1"
        Me.lblReference1.Visible = False
        '
        'lblCorrectAnswerHeader
        '
        Me.lblCorrectAnswerHeader.BackColor = System.Drawing.Color.Yellow
        Me.lblCorrectAnswerHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCorrectAnswerHeader.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCorrectAnswerHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCorrectAnswerHeader.Location = New System.Drawing.Point(164, 275)
        Me.lblCorrectAnswerHeader.Name = "lblCorrectAnswerHeader"
        Me.lblCorrectAnswerHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCorrectAnswerHeader.Size = New System.Drawing.Size(129, 17)
        Me.lblCorrectAnswerHeader.TabIndex = 112
        Me.lblCorrectAnswerHeader.Text = "Correct answer is:"
        Me.lblCorrectAnswerHeader.Visible = False
        '
        'lblExplanation
        '
        Me.lblExplanation.AutoSize = True
        Me.lblExplanation.BackColor = System.Drawing.Color.White
        Me.lblExplanation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExplanation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExplanation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExplanation.Location = New System.Drawing.Point(13, 186)
        Me.lblExplanation.Name = "lblExplanation"
        Me.lblExplanation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExplanation.Size = New System.Drawing.Size(95, 16)
        Me.lblExplanation.TabIndex = 111
        Me.lblExplanation.Text = "lblExplanation"
        Me.lblExplanation.Visible = False
        '
        'lblMode
        '
        Me.lblMode.AutoSize = True
        Me.lblMode.BackColor = System.Drawing.Color.White
        Me.lblMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMode.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblMode.Location = New System.Drawing.Point(284, 10)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMode.Size = New System.Drawing.Size(64, 19)
        Me.lblMode.TabIndex = 109
        Me.lblMode.Text = "lblMode"
        Me.lblMode.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblMode.Visible = False
        '
        'lblFIB
        '
        Me.lblFIB.BackColor = System.Drawing.Color.White
        Me.lblFIB.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFIB.Font = New System.Drawing.Font("Times New Roman", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFIB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFIB.Location = New System.Drawing.Point(356, 66)
        Me.lblFIB.Name = "lblFIB"
        Me.lblFIB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFIB.Size = New System.Drawing.Size(222, 17)
        Me.lblFIB.TabIndex = 108
        Me.lblFIB.Text = "Fill-in-the-blank questions are not case-sensitive."
        '
        'lblQuestionHeader
        '
        Me.lblQuestionHeader.AutoSize = True
        Me.lblQuestionHeader.BackColor = System.Drawing.Color.White
        Me.lblQuestionHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQuestionHeader.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestionHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQuestionHeader.Location = New System.Drawing.Point(12, 10)
        Me.lblQuestionHeader.Name = "lblQuestionHeader"
        Me.lblQuestionHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQuestionHeader.Size = New System.Drawing.Size(140, 16)
        Me.lblQuestionHeader.TabIndex = 100
        Me.lblQuestionHeader.Text = "lblQuestionHeader"
        '
        'lblReferenceHeader
        '
        Me.lblReferenceHeader.BackColor = System.Drawing.Color.White
        Me.lblReferenceHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblReferenceHeader.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferenceHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReferenceHeader.Location = New System.Drawing.Point(12, 242)
        Me.lblReferenceHeader.Name = "lblReferenceHeader"
        Me.lblReferenceHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReferenceHeader.Size = New System.Drawing.Size(89, 17)
        Me.lblReferenceHeader.TabIndex = 107
        Me.lblReferenceHeader.Text = "References:"
        '
        'lblExplanationHeader
        '
        Me.lblExplanationHeader.BackColor = System.Drawing.Color.White
        Me.lblExplanationHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExplanationHeader.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExplanationHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExplanationHeader.Location = New System.Drawing.Point(12, 170)
        Me.lblExplanationHeader.Name = "lblExplanationHeader"
        Me.lblExplanationHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExplanationHeader.Size = New System.Drawing.Size(113, 17)
        Me.lblExplanationHeader.TabIndex = 106
        Me.lblExplanationHeader.Text = "Explanation:"
        '
        'lblAnswerForPositioningPurposeOnly
        '
        Me.lblAnswerForPositioningPurposeOnly.AutoSize = True
        Me.lblAnswerForPositioningPurposeOnly.BackColor = System.Drawing.Color.White
        Me.lblAnswerForPositioningPurposeOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnswerForPositioningPurposeOnly.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnswerForPositioningPurposeOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnswerForPositioningPurposeOnly.Location = New System.Drawing.Point(44, 106)
        Me.lblAnswerForPositioningPurposeOnly.Name = "lblAnswerForPositioningPurposeOnly"
        Me.lblAnswerForPositioningPurposeOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnswerForPositioningPurposeOnly.Size = New System.Drawing.Size(241, 16)
        Me.lblAnswerForPositioningPurposeOnly.TabIndex = 104
        Me.lblAnswerForPositioningPurposeOnly.Text = "lblAnswerForPositioningPurposeOnly"
        Me.lblAnswerForPositioningPurposeOnly.Visible = False
        '
        'imgQuestion
        '
        Me.imgQuestion.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgQuestion.Location = New System.Drawing.Point(12, 58)
        Me.imgQuestion.Name = "imgQuestion"
        Me.imgQuestion.Size = New System.Drawing.Size(29, 28)
        Me.imgQuestion.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgQuestion.TabIndex = 171
        Me.imgQuestion.TabStop = False
        '
        'lblSort
        '
        Me.lblSort.AutoSize = True
        Me.lblSort.BackColor = System.Drawing.Color.White
        Me.lblSort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSort.ForeColor = System.Drawing.Color.Blue
        Me.lblSort.Location = New System.Drawing.Point(12, 34)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSort.Size = New System.Drawing.Size(48, 16)
        Me.lblSort.TabIndex = 103
        Me.lblSort.Text = "lblSort"
        Me.ToolTip1.SetToolTip(Me.lblSort, "Click here to toggle the sort option")
        '
        'imgQuestionGraphic
        '
        Me.imgQuestionGraphic.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgQuestionGraphic.Location = New System.Drawing.Point(516, 10)
        Me.imgQuestionGraphic.Name = "imgQuestionGraphic"
        Me.imgQuestionGraphic.Size = New System.Drawing.Size(54, 31)
        Me.imgQuestionGraphic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgQuestionGraphic.TabIndex = 172
        Me.imgQuestionGraphic.TabStop = False
        '
        'lblQuestion
        '
        Me.lblQuestion.AutoSize = True
        Me.lblQuestion.BackColor = System.Drawing.Color.White
        Me.lblQuestion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQuestion.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQuestion.Location = New System.Drawing.Point(52, 50)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQuestion.Size = New System.Drawing.Size(79, 16)
        Me.lblQuestion.TabIndex = 102
        Me.lblQuestion.Text = "lblQuestion"
        Me.lblQuestion.Visible = False
        '
        'lblLabelUsedAsTopDividerLine
        '
        Me.lblLabelUsedAsTopDividerLine.BackColor = System.Drawing.Color.Black
        Me.lblLabelUsedAsTopDividerLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabelUsedAsTopDividerLine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelUsedAsTopDividerLine.ForeColor = System.Drawing.Color.Black
        Me.lblLabelUsedAsTopDividerLine.Location = New System.Drawing.Point(0, 101)
        Me.lblLabelUsedAsTopDividerLine.Name = "lblLabelUsedAsTopDividerLine"
        Me.lblLabelUsedAsTopDividerLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabelUsedAsTopDividerLine.Size = New System.Drawing.Size(745, 1)
        Me.lblLabelUsedAsTopDividerLine.TabIndex = 126
        '
        'panelBottom
        '
        Me.panelBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBottom.Controls.Add(Me.btnGoTo)
        Me.panelBottom.Controls.Add(Me.lblLabelUsedAsBottomDividerLine)
        Me.panelBottom.Controls.Add(Me.btnPrint)
        Me.panelBottom.Controls.Add(Me.btnJumpToGraphic)
        Me.panelBottom.Controls.Add(Me.btnEnd)
        Me.panelBottom.Controls.Add(Me.btnInstructions)
        Me.panelBottom.Controls.Add(Me.btnCalculator)
        Me.panelBottom.Controls.Add(Me.btnCaseStudy)
        Me.panelBottom.Controls.Add(Me.btnOptions)
        Me.panelBottom.Controls.Add(Me.framTimer)
        Me.panelBottom.Controls.Add(Me.btnPrevious)
        Me.panelBottom.Controls.Add(Me.btnNext)
        Me.panelBottom.Controls.Add(Me.btnExplanation)
        Me.panelBottom.Controls.Add(Me.btnQuestionList)
        Me.panelBottom.Controls.Add(Me.btnEndTest)
        Me.panelBottom.Controls.Add(Me.lblCaseStudyID)
        Me.panelBottom.Controls.Add(Me.lblQuestionID)
        Me.panelBottom.Location = New System.Drawing.Point(0, 380)
        Me.panelBottom.Name = "panelBottom"
        Me.panelBottom.Size = New System.Drawing.Size(747, 146)
        Me.panelBottom.TabIndex = 96
        '
        'btnGoTo
        '
        Me.btnGoTo.BackColor = System.Drawing.SystemColors.Control
        Me.btnGoTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnGoTo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGoTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnGoTo.Location = New System.Drawing.Point(330, 76)
        Me.btnGoTo.Name = "btnGoTo"
        Me.btnGoTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnGoTo.Size = New System.Drawing.Size(100, 34)
        Me.btnGoTo.TabIndex = 46
        Me.btnGoTo.Text = "&Go To"
        Me.btnGoTo.UseVisualStyleBackColor = False
        Me.btnGoTo.Visible = False
        '
        'lblLabelUsedAsBottomDividerLine
        '
        Me.lblLabelUsedAsBottomDividerLine.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLabelUsedAsBottomDividerLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabelUsedAsBottomDividerLine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelUsedAsBottomDividerLine.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblLabelUsedAsBottomDividerLine.Location = New System.Drawing.Point(0, 2)
        Me.lblLabelUsedAsBottomDividerLine.Name = "lblLabelUsedAsBottomDividerLine"
        Me.lblLabelUsedAsBottomDividerLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabelUsedAsBottomDividerLine.Size = New System.Drawing.Size(748, 1)
        Me.lblLabelUsedAsBottomDividerLine.TabIndex = 174
        Me.lblLabelUsedAsBottomDividerLine.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrint.Location = New System.Drawing.Point(525, 73)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrint.Size = New System.Drawing.Size(100, 34)
        Me.btnPrint.TabIndex = 100
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        Me.btnPrint.Visible = False
        '
        'btnJumpToGraphic
        '
        Me.btnJumpToGraphic.BackColor = System.Drawing.SystemColors.Control
        Me.btnJumpToGraphic.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnJumpToGraphic.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJumpToGraphic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnJumpToGraphic.Location = New System.Drawing.Point(224, 32)
        Me.btnJumpToGraphic.Name = "btnJumpToGraphic"
        Me.btnJumpToGraphic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnJumpToGraphic.Size = New System.Drawing.Size(100, 34)
        Me.btnJumpToGraphic.TabIndex = 37
        Me.btnJumpToGraphic.Tag = "Was in VsTop: Top-1440;Width-1230;Left-3840;Height-315;TabIndex-49"
        Me.btnJumpToGraphic.Text = "Show Ex&hibit"
        Me.btnJumpToGraphic.UseVisualStyleBackColor = False
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEnd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEnd.Location = New System.Drawing.Point(419, 113)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEnd.Size = New System.Drawing.Size(100, 34)
        Me.btnEnd.TabIndex = 41
        Me.btnEnd.Text = "&Exit Test"
        Me.btnEnd.UseVisualStyleBackColor = False
        '
        'btnInstructions
        '
        Me.btnInstructions.BackColor = System.Drawing.SystemColors.Control
        Me.btnInstructions.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnInstructions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInstructions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnInstructions.Location = New System.Drawing.Point(224, 75)
        Me.btnInstructions.Name = "btnInstructions"
        Me.btnInstructions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnInstructions.Size = New System.Drawing.Size(100, 34)
        Me.btnInstructions.TabIndex = 40
        Me.btnInstructions.Text = "&Instructions"
        Me.btnInstructions.UseVisualStyleBackColor = False
        '
        'btnCalculator
        '
        Me.btnCalculator.BackColor = System.Drawing.SystemColors.Control
        Me.btnCalculator.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCalculator.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalculator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCalculator.Location = New System.Drawing.Point(10, 76)
        Me.btnCalculator.Name = "btnCalculator"
        Me.btnCalculator.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCalculator.Size = New System.Drawing.Size(100, 34)
        Me.btnCalculator.TabIndex = 38
        Me.btnCalculator.Text = "Calculator"
        Me.btnCalculator.UseVisualStyleBackColor = False
        '
        'btnCaseStudy
        '
        Me.btnCaseStudy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCaseStudy.BackColor = System.Drawing.SystemColors.Control
        Me.btnCaseStudy.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCaseStudy.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCaseStudy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCaseStudy.Location = New System.Drawing.Point(524, 32)
        Me.btnCaseStudy.Name = "btnCaseStudy"
        Me.btnCaseStudy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCaseStudy.Size = New System.Drawing.Size(100, 34)
        Me.btnCaseStudy.TabIndex = 43
        Me.btnCaseStudy.Text = "&Case Study"
        Me.btnCaseStudy.UseVisualStyleBackColor = False
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.BackColor = System.Drawing.SystemColors.Control
        Me.btnOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOptions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOptions.Location = New System.Drawing.Point(524, 113)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOptions.Size = New System.Drawing.Size(100, 34)
        Me.btnOptions.TabIndex = 45
        Me.btnOptions.Text = "&Options"
        Me.btnOptions.UseVisualStyleBackColor = False
        Me.btnOptions.Visible = False
        '
        'framTimer
        '
        Me.framTimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.framTimer.BackColor = System.Drawing.Color.White
        Me.framTimer.Controls.Add(Me.prbTimer)
        Me.framTimer.Controls.Add(Me.lblTimer)
        Me.framTimer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.framTimer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.framTimer.Location = New System.Drawing.Point(398, 32)
        Me.framTimer.Name = "framTimer"
        Me.framTimer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.framTimer.Size = New System.Drawing.Size(153, 65)
        Me.framTimer.TabIndex = 48
        Me.framTimer.TabStop = False
        Me.framTimer.Text = "Time Remaining"
        '
        'prbTimer
        '
        Me.prbTimer.Location = New System.Drawing.Point(6, 34)
        Me.prbTimer.Name = "prbTimer"
        Me.prbTimer.OcxState = CType(resources.GetObject("prbTimer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.prbTimer.Size = New System.Drawing.Size(141, 17)
        Me.prbTimer.TabIndex = 24
        '
        'lblTimer
        '
        Me.lblTimer.BackColor = System.Drawing.Color.White
        Me.lblTimer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimer.Location = New System.Drawing.Point(6, 17)
        Me.lblTimer.Name = "lblTimer"
        Me.lblTimer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimer.Size = New System.Drawing.Size(141, 17)
        Me.lblTimer.TabIndex = 25
        Me.lblTimer.Text = "lblTimer"
        Me.lblTimer.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnPrevious
        '
        Me.btnPrevious.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrevious.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrevious.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrevious.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrevious.Location = New System.Drawing.Point(10, 32)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrevious.Size = New System.Drawing.Size(100, 34)
        Me.btnPrevious.TabIndex = 35
        Me.btnPrevious.Text = "<< Pre&vious"
        Me.btnPrevious.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNext.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNext.Location = New System.Drawing.Point(119, 32)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNext.Size = New System.Drawing.Size(100, 34)
        Me.btnNext.TabIndex = 36
        Me.btnNext.Text = "Ne&xt >>"
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnExplanation
        '
        Me.btnExplanation.BackColor = System.Drawing.SystemColors.Control
        Me.btnExplanation.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExplanation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExplanation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExplanation.Location = New System.Drawing.Point(119, 75)
        Me.btnExplanation.Name = "btnExplanation"
        Me.btnExplanation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExplanation.Size = New System.Drawing.Size(100, 34)
        Me.btnExplanation.TabIndex = 39
        Me.btnExplanation.Text = "Expl&anation"
        Me.btnExplanation.UseVisualStyleBackColor = False
        '
        'btnQuestionList
        '
        Me.btnQuestionList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuestionList.BackColor = System.Drawing.SystemColors.Control
        Me.btnQuestionList.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnQuestionList.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuestionList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnQuestionList.Location = New System.Drawing.Point(629, 74)
        Me.btnQuestionList.Name = "btnQuestionList"
        Me.btnQuestionList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnQuestionList.Size = New System.Drawing.Size(100, 34)
        Me.btnQuestionList.TabIndex = 44
        Me.btnQuestionList.Text = "&Question List"
        Me.btnQuestionList.UseVisualStyleBackColor = False
        Me.btnQuestionList.Visible = False
        '
        'btnEndTest
        '
        Me.btnEndTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEndTest.BackColor = System.Drawing.SystemColors.Control
        Me.btnEndTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEndTest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEndTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEndTest.Location = New System.Drawing.Point(629, 32)
        Me.btnEndTest.Name = "btnEndTest"
        Me.btnEndTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEndTest.Size = New System.Drawing.Size(100, 34)
        Me.btnEndTest.TabIndex = 42
        Me.btnEndTest.Text = "&End Test"
        Me.btnEndTest.UseVisualStyleBackColor = False
        Me.btnEndTest.Visible = False
        '
        'lblCaseStudyID
        '
        Me.lblCaseStudyID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCaseStudyID.BackColor = System.Drawing.Color.White
        Me.lblCaseStudyID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCaseStudyID.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaseStudyID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCaseStudyID.Location = New System.Drawing.Point(488, 6)
        Me.lblCaseStudyID.Name = "lblCaseStudyID"
        Me.lblCaseStudyID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCaseStudyID.Size = New System.Drawing.Size(232, 16)
        Me.lblCaseStudyID.TabIndex = 49
        Me.lblCaseStudyID.Text = "lblCaseStudyID"
        Me.lblCaseStudyID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblQuestionID
        '
        Me.lblQuestionID.BackColor = System.Drawing.Color.White
        Me.lblQuestionID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQuestionID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestionID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQuestionID.Location = New System.Drawing.Point(11, 6)
        Me.lblQuestionID.Name = "lblQuestionID"
        Me.lblQuestionID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQuestionID.Size = New System.Drawing.Size(232, 16)
        Me.lblQuestionID.TabIndex = 47
        Me.lblQuestionID.Text = "lblQuestionID"
        Me.lblQuestionID.Visible = False
        '
        'frmQuestionRevised
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(749, 523)
        Me.Controls.Add(Me.panelBottom)
        Me.Controls.Add(Me.panelTop)
        Me.Controls.Add(Me.picPrivateLabel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 34)
        Me.Name = CLASS_NAME
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        CType(Me.picPrivateLabel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTop.ResumeLayout(False)
        Me.panelTop.PerformLayout()
        CType(Me.MsConsoleCtrl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsConsoleCtrl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsLiveScreenCtrl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsLiveScreenCtrl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsHotAreaCtrl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsHotAreaCtrl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsDropAndConnectCtrl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsDropAndConnectCtrl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LormeBexCtrl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsSelectPlaceCtrl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsBuildAndReorderListCtrl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsReOrderListCtrl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsBuildListCtrl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsCreateATreeCtrl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEnhancedExplanation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEnhancedQuestion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsCreateATreeCtrl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsBuildListCtrl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsReOrderListCtrl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsBuildAndReorderListCtrl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsSelectPlaceCtrl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LormeBexCtrl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEnhancedAnswer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEnhancedAnswer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEnhancedAnswer3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEnhancedAnswer4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEnhancedAnswer5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEnhancedAnswer6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEnhancedAnswer7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEnhancedAnswer8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEnhancedAnswer9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEnhancedAnswer10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgQuestion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgQuestionGraphic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelBottom.ResumeLayout(False)
        Me.framTimer.ResumeLayout(False)
        CType(Me.prbTimer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
