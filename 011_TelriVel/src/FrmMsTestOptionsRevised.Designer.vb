<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsTestOptionsRevised
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents picPrivateLabel As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMsTestOptionsRevised))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.picPrivateLabel = New System.Windows.Forms.PictureBox
		Me.panelTabstripContainedIn = New System.Windows.Forms.Panel
		Me.framStudy = New System.Windows.Forms.GroupBox
		Me.framStudyMissedQuests = New System.Windows.Forms.Panel
		Me.optStudyMissedQuestsNo = New System.Windows.Forms.RadioButton
		Me.optStudyMissedQuestsYes = New System.Windows.Forms.RadioButton
		Me.rtxtStudyExtraText = New System.Windows.Forms.RichTextBox
		Me.txtStudyDefaultQuestions = New System.Windows.Forms.TextBox
		Me.btnStudyStartTest = New System.Windows.Forms.Button
		Me.btnStudyCancel = New System.Windows.Forms.Button
		Me.lblStudyMissedQuests = New System.Windows.Forms.Label
		Me.lblStudyText = New System.Windows.Forms.Label
		Me.lblStudyTotalQuestions = New System.Windows.Forms.Label
		Me.framCustom = New System.Windows.Forms.GroupBox
		Me.chkDisplayCalculator = New System.Windows.Forms.CheckBox
		Me.framCustomMissedQuests = New System.Windows.Forms.Panel
		Me.optCustomMissedQuestsYes = New System.Windows.Forms.RadioButton
		Me.optCustomMissedQuestsNo = New System.Windows.Forms.RadioButton
		Me.framChangeAnswers = New System.Windows.Forms.Panel
		Me.optCustomChangeAnswersNo = New System.Windows.Forms.RadioButton
		Me.optCustomChangeAnswersYes = New System.Windows.Forms.RadioButton
		Me.framRandomize = New System.Windows.Forms.Panel
		Me.optCustomRandomizeYes = New System.Windows.Forms.RadioButton
		Me.optCustomRandomizeNo = New System.Windows.Forms.RadioButton
		Me.txtTimerLength = New System.Windows.Forms.TextBox
		Me.btnCustomStartTest = New System.Windows.Forms.Button
		Me.btnCustomCancel = New System.Windows.Forms.Button
		Me.cboTimerSettings = New System.Windows.Forms.ComboBox
		Me.cboAnswers = New System.Windows.Forms.ComboBox
		Me.txtCustomDefaultQuestions = New System.Windows.Forms.TextBox
		Me.cboGraphics = New System.Windows.Forms.ComboBox
		Me.lstObjectives = New System.Windows.Forms.CheckedListBox
		Me.OptCustomObjectivesSelected = New System.Windows.Forms.RadioButton
		Me.OptCustomObjectivesAll = New System.Windows.Forms.RadioButton
		Me.lblCustomMissedQuests = New System.Windows.Forms.Label
		Me.lblChangeAnswers = New System.Windows.Forms.Label
		Me.lblRandomize = New System.Windows.Forms.Label
		Me.lblCustomMinutes = New System.Windows.Forms.Label
		Me.lblCustomMissedQueIncluded = New System.Windows.Forms.Label
		Me.lblCustomTotalQuestions = New System.Windows.Forms.Label
		Me.lblCustomDuration = New System.Windows.Forms.Label
		Me.lblCustomTimerSettings = New System.Windows.Forms.Label
		Me.lblCustomAnswerExplanationMode = New System.Windows.Forms.Label
		Me.lblCustomHowManyQuests = New System.Windows.Forms.Label
		Me.lblCustomAnswersRandomComment = New System.Windows.Forms.Label
		Me.lblCustomGraphicDisplayMode = New System.Windows.Forms.Label
		Me.lblCustomText = New System.Windows.Forms.Label
		Me.lblCustomObjectiveSelectionSetting = New System.Windows.Forms.Label
		Me.framAdaptive = New System.Windows.Forms.GroupBox
		Me.rtxtCertAdaptiveExtraText = New System.Windows.Forms.RichTextBox
		Me.btnAdaptiveStartTest = New System.Windows.Forms.Button
		Me.btnAdaptiveCancel = New System.Windows.Forms.Button
		Me.lblCertAdaptiveText = New System.Windows.Forms.Label
		Me.framCert = New System.Windows.Forms.GroupBox
		Me.rtxtCertText = New System.Windows.Forms.RichTextBox
		Me.btnCertCancel = New System.Windows.Forms.Button
		Me.btnCertStartTest = New System.Windows.Forms.Button
		Me.TabStrip1 = New AxComctlLib.AxTabStrip
		CType(Me.picPrivateLabel, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panelTabstripContainedIn.SuspendLayout()
		Me.framStudy.SuspendLayout()
		Me.framStudyMissedQuests.SuspendLayout()
		Me.framCustom.SuspendLayout()
		Me.framCustomMissedQuests.SuspendLayout()
		Me.framChangeAnswers.SuspendLayout()
		Me.framRandomize.SuspendLayout()
		Me.framAdaptive.SuspendLayout()
		Me.framCert.SuspendLayout()
		CType(Me.TabStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'picPrivateLabel
		'
		Me.picPrivateLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.picPrivateLabel.Location = New System.Drawing.Point(0, 0)
		Me.picPrivateLabel.Name = "picPrivateLabel"
		Me.picPrivateLabel.Size = New System.Drawing.Size(612, 63)
		Me.picPrivateLabel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picPrivateLabel.TabIndex = 38
		Me.picPrivateLabel.TabStop = False
		'
		'panelTabstripContainedIn
		'
		Me.panelTabstripContainedIn.AutoScroll = True
		Me.panelTabstripContainedIn.Controls.Add(Me.framStudy)
		Me.panelTabstripContainedIn.Controls.Add(Me.framCustom)
		Me.panelTabstripContainedIn.Controls.Add(Me.framAdaptive)
		Me.panelTabstripContainedIn.Controls.Add(Me.framCert)
		Me.panelTabstripContainedIn.Controls.Add(Me.TabStrip1)
		Me.panelTabstripContainedIn.Location = New System.Drawing.Point(1, 69)
		Me.panelTabstripContainedIn.Name = "panelTabstripContainedIn"
		Me.panelTabstripContainedIn.Size = New System.Drawing.Size(676, 535)
		Me.panelTabstripContainedIn.TabIndex = 39
		Me.panelTabstripContainedIn.Tag = ""
		'
		'framStudy
		'
		Me.framStudy.BackColor = System.Drawing.SystemColors.Control
		Me.framStudy.Controls.Add(Me.framStudyMissedQuests)
		Me.framStudy.Controls.Add(Me.rtxtStudyExtraText)
		Me.framStudy.Controls.Add(Me.txtStudyDefaultQuestions)
		Me.framStudy.Controls.Add(Me.btnStudyStartTest)
		Me.framStudy.Controls.Add(Me.btnStudyCancel)
		Me.framStudy.Controls.Add(Me.lblStudyMissedQuests)
		Me.framStudy.Controls.Add(Me.lblStudyText)
		Me.framStudy.Controls.Add(Me.lblStudyTotalQuestions)
		Me.framStudy.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framStudy.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framStudy.Location = New System.Drawing.Point(27, 84)
		Me.framStudy.Name = "framStudy"
		Me.framStudy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framStudy.Size = New System.Drawing.Size(574, 366)
		Me.framStudy.TabIndex = 38
		Me.framStudy.TabStop = False
		'
		'framStudyMissedQuests
		'
		Me.framStudyMissedQuests.BackColor = System.Drawing.SystemColors.Control
		Me.framStudyMissedQuests.Controls.Add(Me.optStudyMissedQuestsNo)
		Me.framStudyMissedQuests.Controls.Add(Me.optStudyMissedQuestsYes)
		Me.framStudyMissedQuests.Cursor = System.Windows.Forms.Cursors.Default
		Me.framStudyMissedQuests.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framStudyMissedQuests.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framStudyMissedQuests.Location = New System.Drawing.Point(440, 52)
		Me.framStudyMissedQuests.Name = "framStudyMissedQuests"
		Me.framStudyMissedQuests.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framStudyMissedQuests.Size = New System.Drawing.Size(113, 33)
		Me.framStudyMissedQuests.TabIndex = 47
		'
		'optStudyMissedQuestsNo
		'
		Me.optStudyMissedQuestsNo.BackColor = System.Drawing.SystemColors.Control
		Me.optStudyMissedQuestsNo.Checked = True
		Me.optStudyMissedQuestsNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.optStudyMissedQuestsNo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optStudyMissedQuestsNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optStudyMissedQuestsNo.Location = New System.Drawing.Point(64, 8)
		Me.optStudyMissedQuestsNo.Name = "optStudyMissedQuestsNo"
		Me.optStudyMissedQuestsNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optStudyMissedQuestsNo.Size = New System.Drawing.Size(45, 17)
		Me.optStudyMissedQuestsNo.TabIndex = 4
		Me.optStudyMissedQuestsNo.TabStop = True
		Me.optStudyMissedQuestsNo.Text = "No"
		Me.optStudyMissedQuestsNo.UseVisualStyleBackColor = False
		'
		'optStudyMissedQuestsYes
		'
		Me.optStudyMissedQuestsYes.BackColor = System.Drawing.SystemColors.Control
		Me.optStudyMissedQuestsYes.Cursor = System.Windows.Forms.Cursors.Default
		Me.optStudyMissedQuestsYes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optStudyMissedQuestsYes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optStudyMissedQuestsYes.Location = New System.Drawing.Point(9, 8)
		Me.optStudyMissedQuestsYes.Name = "optStudyMissedQuestsYes"
		Me.optStudyMissedQuestsYes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optStudyMissedQuestsYes.Size = New System.Drawing.Size(49, 17)
		Me.optStudyMissedQuestsYes.TabIndex = 3
		Me.optStudyMissedQuestsYes.TabStop = True
		Me.optStudyMissedQuestsYes.Text = "Yes"
		Me.optStudyMissedQuestsYes.UseVisualStyleBackColor = False
		'
		'rtxtStudyExtraText
		'
		Me.rtxtStudyExtraText.BackColor = System.Drawing.SystemColors.Control
		Me.rtxtStudyExtraText.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.rtxtStudyExtraText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.rtxtStudyExtraText.Location = New System.Drawing.Point(16, 120)
		Me.rtxtStudyExtraText.Name = "rtxtStudyExtraText"
		Me.rtxtStudyExtraText.ReadOnly = True
		Me.rtxtStudyExtraText.Size = New System.Drawing.Size(433, 25)
		Me.rtxtStudyExtraText.TabIndex = 43
		Me.rtxtStudyExtraText.TabStop = False
		Me.rtxtStudyExtraText.Text = "Click OK to begin or click Cancel to return to the Welcome Page."
		'
		'txtStudyDefaultQuestions
		'
		Me.txtStudyDefaultQuestions.AcceptsReturn = True
		Me.txtStudyDefaultQuestions.BackColor = System.Drawing.SystemColors.Window
		Me.txtStudyDefaultQuestions.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStudyDefaultQuestions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStudyDefaultQuestions.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStudyDefaultQuestions.Location = New System.Drawing.Point(300, 90)
		Me.txtStudyDefaultQuestions.MaxLength = 4
		Me.txtStudyDefaultQuestions.Name = "txtStudyDefaultQuestions"
		Me.txtStudyDefaultQuestions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStudyDefaultQuestions.Size = New System.Drawing.Size(33, 20)
		Me.txtStudyDefaultQuestions.TabIndex = 5
		Me.txtStudyDefaultQuestions.Tag = "left was 5040"
		'
		'btnStudyStartTest
		'
		Me.btnStudyStartTest.BackColor = System.Drawing.SystemColors.Control
		Me.btnStudyStartTest.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnStudyStartTest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnStudyStartTest.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnStudyStartTest.Location = New System.Drawing.Point(384, 384)
		Me.btnStudyStartTest.Name = "btnStudyStartTest"
		Me.btnStudyStartTest.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnStudyStartTest.Size = New System.Drawing.Size(81, 25)
		Me.btnStudyStartTest.TabIndex = 6
		Me.btnStudyStartTest.Text = "O&K"
		Me.btnStudyStartTest.UseVisualStyleBackColor = False
		'
		'btnStudyCancel
		'
		Me.btnStudyCancel.BackColor = System.Drawing.SystemColors.Control
		Me.btnStudyCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnStudyCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnStudyCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnStudyCancel.Location = New System.Drawing.Point(480, 384)
		Me.btnStudyCancel.Name = "btnStudyCancel"
		Me.btnStudyCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnStudyCancel.Size = New System.Drawing.Size(81, 25)
		Me.btnStudyCancel.TabIndex = 7
		Me.btnStudyCancel.Text = "&Cancel"
		Me.btnStudyCancel.UseVisualStyleBackColor = False
		'
		'lblStudyMissedQuests
		'
		Me.lblStudyMissedQuests.BackColor = System.Drawing.SystemColors.Control
		Me.lblStudyMissedQuests.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStudyMissedQuests.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStudyMissedQuests.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStudyMissedQuests.Location = New System.Drawing.Point(16, 62)
		Me.lblStudyMissedQuests.Name = "lblStudyMissedQuests"
		Me.lblStudyMissedQuests.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStudyMissedQuests.Size = New System.Drawing.Size(425, 28)
		Me.lblStudyMissedQuests.TabIndex = 46
		Me.lblStudyMissedQuests.Text = "Do you want to include only questions missed or unanswered from your previous att" & _
			"empt of this test?"
		'
		'lblStudyText
		'
		Me.lblStudyText.BackColor = System.Drawing.SystemColors.Control
		Me.lblStudyText.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStudyText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStudyText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStudyText.Location = New System.Drawing.Point(16, 24)
		Me.lblStudyText.Name = "lblStudyText"
		Me.lblStudyText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStudyText.Size = New System.Drawing.Size(542, 105)
		Me.lblStudyText.TabIndex = 22
		Me.lblStudyText.Text = "Label2"
		'
		'lblStudyTotalQuestions
		'
		Me.lblStudyTotalQuestions.AutoSize = True
		Me.lblStudyTotalQuestions.BackColor = System.Drawing.SystemColors.Control
		Me.lblStudyTotalQuestions.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStudyTotalQuestions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStudyTotalQuestions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStudyTotalQuestions.Location = New System.Drawing.Point(339, 93)
		Me.lblStudyTotalQuestions.Name = "lblStudyTotalQuestions"
		Me.lblStudyTotalQuestions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStudyTotalQuestions.Size = New System.Drawing.Size(89, 14)
		Me.lblStudyTotalQuestions.TabIndex = 36
		Me.lblStudyTotalQuestions.Text = "lblTotalQuestions"
		'
		'framCustom
		'
		Me.framCustom.BackColor = System.Drawing.SystemColors.Control
		Me.framCustom.Controls.Add(Me.chkDisplayCalculator)
		Me.framCustom.Controls.Add(Me.framCustomMissedQuests)
		Me.framCustom.Controls.Add(Me.framChangeAnswers)
		Me.framCustom.Controls.Add(Me.framRandomize)
		Me.framCustom.Controls.Add(Me.txtTimerLength)
		Me.framCustom.Controls.Add(Me.btnCustomStartTest)
		Me.framCustom.Controls.Add(Me.btnCustomCancel)
		Me.framCustom.Controls.Add(Me.cboTimerSettings)
		Me.framCustom.Controls.Add(Me.cboAnswers)
		Me.framCustom.Controls.Add(Me.txtCustomDefaultQuestions)
		Me.framCustom.Controls.Add(Me.cboGraphics)
		Me.framCustom.Controls.Add(Me.lstObjectives)
		Me.framCustom.Controls.Add(Me.OptCustomObjectivesSelected)
		Me.framCustom.Controls.Add(Me.OptCustomObjectivesAll)
		Me.framCustom.Controls.Add(Me.lblCustomMissedQuests)
		Me.framCustom.Controls.Add(Me.lblChangeAnswers)
		Me.framCustom.Controls.Add(Me.lblRandomize)
		Me.framCustom.Controls.Add(Me.lblCustomMinutes)
		Me.framCustom.Controls.Add(Me.lblCustomMissedQueIncluded)
		Me.framCustom.Controls.Add(Me.lblCustomTotalQuestions)
		Me.framCustom.Controls.Add(Me.lblCustomDuration)
		Me.framCustom.Controls.Add(Me.lblCustomTimerSettings)
		Me.framCustom.Controls.Add(Me.lblCustomAnswerExplanationMode)
		Me.framCustom.Controls.Add(Me.lblCustomHowManyQuests)
		Me.framCustom.Controls.Add(Me.lblCustomAnswersRandomComment)
		Me.framCustom.Controls.Add(Me.lblCustomGraphicDisplayMode)
		Me.framCustom.Controls.Add(Me.lblCustomText)
		Me.framCustom.Controls.Add(Me.lblCustomObjectiveSelectionSetting)
		Me.framCustom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framCustom.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framCustom.Location = New System.Drawing.Point(69, 44)
		Me.framCustom.Name = "framCustom"
		Me.framCustom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framCustom.Size = New System.Drawing.Size(574, 423)
		Me.framCustom.TabIndex = 40
		Me.framCustom.TabStop = False
		'
		'chkDisplayCalculator
		'
		Me.chkDisplayCalculator.BackColor = System.Drawing.SystemColors.Control
		Me.chkDisplayCalculator.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDisplayCalculator.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDisplayCalculator.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDisplayCalculator.Location = New System.Drawing.Point(16, 368)
		Me.chkDisplayCalculator.Name = "chkDisplayCalculator"
		Me.chkDisplayCalculator.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDisplayCalculator.Size = New System.Drawing.Size(297, 17)
		Me.chkDisplayCalculator.TabIndex = 56
		Me.chkDisplayCalculator.Text = "Display the calculator button for each question."
		Me.chkDisplayCalculator.UseVisualStyleBackColor = False
		'
		'framCustomMissedQuests
		'
		Me.framCustomMissedQuests.BackColor = System.Drawing.SystemColors.Control
		Me.framCustomMissedQuests.Controls.Add(Me.optCustomMissedQuestsYes)
		Me.framCustomMissedQuests.Controls.Add(Me.optCustomMissedQuestsNo)
		Me.framCustomMissedQuests.Cursor = System.Windows.Forms.Cursors.Default
		Me.framCustomMissedQuests.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framCustomMissedQuests.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framCustomMissedQuests.Location = New System.Drawing.Point(400, 40)
		Me.framCustomMissedQuests.Name = "framCustomMissedQuests"
		Me.framCustomMissedQuests.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framCustomMissedQuests.Size = New System.Drawing.Size(153, 30)
		Me.framCustomMissedQuests.TabIndex = 52
		'
		'optCustomMissedQuestsYes
		'
		Me.optCustomMissedQuestsYes.BackColor = System.Drawing.SystemColors.Control
		Me.optCustomMissedQuestsYes.Cursor = System.Windows.Forms.Cursors.Default
		Me.optCustomMissedQuestsYes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optCustomMissedQuestsYes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optCustomMissedQuestsYes.Location = New System.Drawing.Point(8, 8)
		Me.optCustomMissedQuestsYes.Name = "optCustomMissedQuestsYes"
		Me.optCustomMissedQuestsYes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optCustomMissedQuestsYes.Size = New System.Drawing.Size(57, 17)
		Me.optCustomMissedQuestsYes.TabIndex = 54
		Me.optCustomMissedQuestsYes.TabStop = True
		Me.optCustomMissedQuestsYes.Text = "Yes"
		Me.optCustomMissedQuestsYes.UseVisualStyleBackColor = False
		'
		'optCustomMissedQuestsNo
		'
		Me.optCustomMissedQuestsNo.BackColor = System.Drawing.SystemColors.Control
		Me.optCustomMissedQuestsNo.Checked = True
		Me.optCustomMissedQuestsNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.optCustomMissedQuestsNo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optCustomMissedQuestsNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optCustomMissedQuestsNo.Location = New System.Drawing.Point(72, 8)
		Me.optCustomMissedQuestsNo.Name = "optCustomMissedQuestsNo"
		Me.optCustomMissedQuestsNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optCustomMissedQuestsNo.Size = New System.Drawing.Size(65, 17)
		Me.optCustomMissedQuestsNo.TabIndex = 53
		Me.optCustomMissedQuestsNo.TabStop = True
		Me.optCustomMissedQuestsNo.Text = "No"
		Me.optCustomMissedQuestsNo.UseVisualStyleBackColor = False
		'
		'framChangeAnswers
		'
		Me.framChangeAnswers.BackColor = System.Drawing.SystemColors.Control
		Me.framChangeAnswers.Controls.Add(Me.optCustomChangeAnswersNo)
		Me.framChangeAnswers.Controls.Add(Me.optCustomChangeAnswersYes)
		Me.framChangeAnswers.Cursor = System.Windows.Forms.Cursors.Default
		Me.framChangeAnswers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framChangeAnswers.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framChangeAnswers.Location = New System.Drawing.Point(400, 93)
		Me.framChangeAnswers.Name = "framChangeAnswers"
		Me.framChangeAnswers.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framChangeAnswers.Size = New System.Drawing.Size(153, 30)
		Me.framChangeAnswers.TabIndex = 50
		'
		'optCustomChangeAnswersNo
		'
		Me.optCustomChangeAnswersNo.BackColor = System.Drawing.SystemColors.Control
		Me.optCustomChangeAnswersNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.optCustomChangeAnswersNo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optCustomChangeAnswersNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optCustomChangeAnswersNo.Location = New System.Drawing.Point(72, 8)
		Me.optCustomChangeAnswersNo.Name = "optCustomChangeAnswersNo"
		Me.optCustomChangeAnswersNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optCustomChangeAnswersNo.Size = New System.Drawing.Size(65, 17)
		Me.optCustomChangeAnswersNo.TabIndex = 9
		Me.optCustomChangeAnswersNo.TabStop = True
		Me.optCustomChangeAnswersNo.Text = "No"
		Me.optCustomChangeAnswersNo.UseVisualStyleBackColor = False
		'
		'optCustomChangeAnswersYes
		'
		Me.optCustomChangeAnswersYes.BackColor = System.Drawing.SystemColors.Control
		Me.optCustomChangeAnswersYes.Checked = True
		Me.optCustomChangeAnswersYes.Cursor = System.Windows.Forms.Cursors.Default
		Me.optCustomChangeAnswersYes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optCustomChangeAnswersYes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optCustomChangeAnswersYes.Location = New System.Drawing.Point(8, 8)
		Me.optCustomChangeAnswersYes.Name = "optCustomChangeAnswersYes"
		Me.optCustomChangeAnswersYes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optCustomChangeAnswersYes.Size = New System.Drawing.Size(57, 17)
		Me.optCustomChangeAnswersYes.TabIndex = 8
		Me.optCustomChangeAnswersYes.TabStop = True
		Me.optCustomChangeAnswersYes.Text = "Yes"
		Me.optCustomChangeAnswersYes.UseVisualStyleBackColor = False
		'
		'framRandomize
		'
		Me.framRandomize.BackColor = System.Drawing.SystemColors.Control
		Me.framRandomize.Controls.Add(Me.optCustomRandomizeYes)
		Me.framRandomize.Controls.Add(Me.optCustomRandomizeNo)
		Me.framRandomize.Cursor = System.Windows.Forms.Cursors.Default
		Me.framRandomize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framRandomize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framRandomize.Location = New System.Drawing.Point(160, 118)
		Me.framRandomize.Name = "framRandomize"
		Me.framRandomize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framRandomize.Size = New System.Drawing.Size(153, 30)
		Me.framRandomize.TabIndex = 48
		'
		'optCustomRandomizeYes
		'
		Me.optCustomRandomizeYes.BackColor = System.Drawing.SystemColors.Control
		Me.optCustomRandomizeYes.Checked = True
		Me.optCustomRandomizeYes.Cursor = System.Windows.Forms.Cursors.Default
		Me.optCustomRandomizeYes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optCustomRandomizeYes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optCustomRandomizeYes.Location = New System.Drawing.Point(8, 8)
		Me.optCustomRandomizeYes.Name = "optCustomRandomizeYes"
		Me.optCustomRandomizeYes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optCustomRandomizeYes.Size = New System.Drawing.Size(57, 17)
		Me.optCustomRandomizeYes.TabIndex = 10
		Me.optCustomRandomizeYes.TabStop = True
		Me.optCustomRandomizeYes.Text = "Yes"
		Me.optCustomRandomizeYes.UseVisualStyleBackColor = False
		'
		'optCustomRandomizeNo
		'
		Me.optCustomRandomizeNo.BackColor = System.Drawing.SystemColors.Control
		Me.optCustomRandomizeNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.optCustomRandomizeNo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optCustomRandomizeNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optCustomRandomizeNo.Location = New System.Drawing.Point(72, 8)
		Me.optCustomRandomizeNo.Name = "optCustomRandomizeNo"
		Me.optCustomRandomizeNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optCustomRandomizeNo.Size = New System.Drawing.Size(65, 17)
		Me.optCustomRandomizeNo.TabIndex = 11
		Me.optCustomRandomizeNo.TabStop = True
		Me.optCustomRandomizeNo.Text = "No"
		Me.optCustomRandomizeNo.UseVisualStyleBackColor = False
		'
		'txtTimerLength
		'
		Me.txtTimerLength.AcceptsReturn = True
		Me.txtTimerLength.BackColor = System.Drawing.SystemColors.Window
		Me.txtTimerLength.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTimerLength.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTimerLength.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTimerLength.Location = New System.Drawing.Point(125, 328)
		Me.txtTimerLength.MaxLength = 3
		Me.txtTimerLength.Name = "txtTimerLength"
		Me.txtTimerLength.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTimerLength.Size = New System.Drawing.Size(25, 20)
		Me.txtTimerLength.TabIndex = 18
		'
		'btnCustomStartTest
		'
		Me.btnCustomStartTest.BackColor = System.Drawing.SystemColors.Control
		Me.btnCustomStartTest.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCustomStartTest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnCustomStartTest.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCustomStartTest.Location = New System.Drawing.Point(384, 384)
		Me.btnCustomStartTest.Name = "btnCustomStartTest"
		Me.btnCustomStartTest.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnCustomStartTest.Size = New System.Drawing.Size(81, 25)
		Me.btnCustomStartTest.TabIndex = 19
		Me.btnCustomStartTest.Text = "O&K"
		Me.btnCustomStartTest.UseVisualStyleBackColor = False
		'
		'btnCustomCancel
		'
		Me.btnCustomCancel.BackColor = System.Drawing.SystemColors.Control
		Me.btnCustomCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCustomCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnCustomCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCustomCancel.Location = New System.Drawing.Point(480, 384)
		Me.btnCustomCancel.Name = "btnCustomCancel"
		Me.btnCustomCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnCustomCancel.Size = New System.Drawing.Size(81, 25)
		Me.btnCustomCancel.TabIndex = 20
		Me.btnCustomCancel.Text = "&Cancel"
		Me.btnCustomCancel.UseVisualStyleBackColor = False
		'
		'cboTimerSettings
		'
		Me.cboTimerSettings.BackColor = System.Drawing.SystemColors.Window
		Me.cboTimerSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboTimerSettings.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboTimerSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboTimerSettings.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboTimerSettings.Location = New System.Drawing.Point(16, 328)
		Me.cboTimerSettings.Name = "cboTimerSettings"
		Me.cboTimerSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboTimerSettings.Size = New System.Drawing.Size(49, 22)
		Me.cboTimerSettings.TabIndex = 17
		'
		'cboAnswers
		'
		Me.cboAnswers.BackColor = System.Drawing.SystemColors.Window
		Me.cboAnswers.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboAnswers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAnswers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboAnswers.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboAnswers.Location = New System.Drawing.Point(16, 280)
		Me.cboAnswers.Name = "cboAnswers"
		Me.cboAnswers.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboAnswers.Size = New System.Drawing.Size(353, 22)
		Me.cboAnswers.TabIndex = 15
		'
		'txtCustomDefaultQuestions
		'
		Me.txtCustomDefaultQuestions.AcceptsReturn = True
		Me.txtCustomDefaultQuestions.BackColor = System.Drawing.SystemColors.Window
		Me.txtCustomDefaultQuestions.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCustomDefaultQuestions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCustomDefaultQuestions.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCustomDefaultQuestions.Location = New System.Drawing.Point(313, 77)
		Me.txtCustomDefaultQuestions.MaxLength = 4
		Me.txtCustomDefaultQuestions.Name = "txtCustomDefaultQuestions"
		Me.txtCustomDefaultQuestions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCustomDefaultQuestions.Size = New System.Drawing.Size(33, 20)
		Me.txtCustomDefaultQuestions.TabIndex = 2
		'
		'cboGraphics
		'
		Me.cboGraphics.BackColor = System.Drawing.SystemColors.Window
		Me.cboGraphics.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboGraphics.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboGraphics.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboGraphics.Location = New System.Drawing.Point(360, 328)
		Me.cboGraphics.Name = "cboGraphics"
		Me.cboGraphics.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboGraphics.Size = New System.Drawing.Size(353, 22)
		Me.cboGraphics.TabIndex = 16
		Me.cboGraphics.Text = "cboGraphics"
		Me.cboGraphics.Visible = False
		'
		'lstObjectives
		'
		Me.lstObjectives.BackColor = System.Drawing.SystemColors.Window
		Me.lstObjectives.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstObjectives.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstObjectives.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstObjectives.HorizontalScrollbar = True
		Me.lstObjectives.Location = New System.Drawing.Point(16, 206)
		Me.lstObjectives.Name = "lstObjectives"
		Me.lstObjectives.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstObjectives.Size = New System.Drawing.Size(353, 49)
		Me.lstObjectives.TabIndex = 14
		'
		'OptCustomObjectivesSelected
		'
		Me.OptCustomObjectivesSelected.BackColor = System.Drawing.SystemColors.Control
		Me.OptCustomObjectivesSelected.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptCustomObjectivesSelected.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OptCustomObjectivesSelected.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptCustomObjectivesSelected.Location = New System.Drawing.Point(16, 184)
		Me.OptCustomObjectivesSelected.Name = "OptCustomObjectivesSelected"
		Me.OptCustomObjectivesSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptCustomObjectivesSelected.Size = New System.Drawing.Size(353, 17)
		Me.OptCustomObjectivesSelected.TabIndex = 13
		Me.OptCustomObjectivesSelected.TabStop = True
		Me.OptCustomObjectivesSelected.Text = "test objectives checked below:"
		Me.OptCustomObjectivesSelected.UseVisualStyleBackColor = False
		'
		'OptCustomObjectivesAll
		'
		Me.OptCustomObjectivesAll.BackColor = System.Drawing.SystemColors.Control
		Me.OptCustomObjectivesAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptCustomObjectivesAll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OptCustomObjectivesAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptCustomObjectivesAll.Location = New System.Drawing.Point(16, 168)
		Me.OptCustomObjectivesAll.Name = "OptCustomObjectivesAll"
		Me.OptCustomObjectivesAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptCustomObjectivesAll.Size = New System.Drawing.Size(345, 17)
		Me.OptCustomObjectivesAll.TabIndex = 12
		Me.OptCustomObjectivesAll.TabStop = True
		Me.OptCustomObjectivesAll.Text = "all of the test objectives"
		Me.OptCustomObjectivesAll.UseVisualStyleBackColor = False
		'
		'lblCustomMissedQuests
		'
		Me.lblCustomMissedQuests.BackColor = System.Drawing.Color.Transparent
		Me.lblCustomMissedQuests.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCustomMissedQuests.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCustomMissedQuests.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCustomMissedQuests.Location = New System.Drawing.Point(16, 48)
		Me.lblCustomMissedQuests.Name = "lblCustomMissedQuests"
		Me.lblCustomMissedQuests.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCustomMissedQuests.Size = New System.Drawing.Size(385, 29)
		Me.lblCustomMissedQuests.TabIndex = 55
		Me.lblCustomMissedQuests.Text = "Do you want to include only questions missed or unanswered from your previous att" & _
			"empt of this test?"
		'
		'lblChangeAnswers
		'
		Me.lblChangeAnswers.BackColor = System.Drawing.Color.Transparent
		Me.lblChangeAnswers.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblChangeAnswers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblChangeAnswers.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblChangeAnswers.Location = New System.Drawing.Point(16, 104)
		Me.lblChangeAnswers.Name = "lblChangeAnswers"
		Me.lblChangeAnswers.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblChangeAnswers.Size = New System.Drawing.Size(383, 21)
		Me.lblChangeAnswers.TabIndex = 51
		Me.lblChangeAnswers.Text = "Do you want to be able to change your answers before scoring the test?"
		'
		'lblRandomize
		'
		Me.lblRandomize.BackColor = System.Drawing.Color.Transparent
		Me.lblRandomize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRandomize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRandomize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRandomize.Location = New System.Drawing.Point(16, 130)
		Me.lblRandomize.Name = "lblRandomize"
		Me.lblRandomize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRandomize.Size = New System.Drawing.Size(146, 21)
		Me.lblRandomize.TabIndex = 49
		Me.lblRandomize.Text = "Randomize questions?"
		'
		'lblCustomMinutes
		'
		Me.lblCustomMinutes.BackColor = System.Drawing.SystemColors.Control
		Me.lblCustomMinutes.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCustomMinutes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCustomMinutes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCustomMinutes.Location = New System.Drawing.Point(153, 331)
		Me.lblCustomMinutes.Name = "lblCustomMinutes"
		Me.lblCustomMinutes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCustomMinutes.Size = New System.Drawing.Size(49, 17)
		Me.lblCustomMinutes.TabIndex = 45
		Me.lblCustomMinutes.Text = "minutes"
		'
		'lblCustomMissedQueIncluded
		'
		Me.lblCustomMissedQueIncluded.BackColor = System.Drawing.SystemColors.Control
		Me.lblCustomMissedQueIncluded.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCustomMissedQueIncluded.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCustomMissedQueIncluded.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCustomMissedQueIncluded.Location = New System.Drawing.Point(424, 232)
		Me.lblCustomMissedQueIncluded.Name = "lblCustomMissedQueIncluded"
		Me.lblCustomMissedQueIncluded.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCustomMissedQueIncluded.Size = New System.Drawing.Size(121, 33)
		Me.lblCustomMissedQueIncluded.TabIndex = 41
		Me.lblCustomMissedQueIncluded.Text = "There will be n questions included in your test."
		Me.lblCustomMissedQueIncluded.Visible = False
		'
		'lblCustomTotalQuestions
		'
		Me.lblCustomTotalQuestions.AutoSize = True
		Me.lblCustomTotalQuestions.BackColor = System.Drawing.SystemColors.Control
		Me.lblCustomTotalQuestions.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCustomTotalQuestions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCustomTotalQuestions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCustomTotalQuestions.Location = New System.Drawing.Point(360, 80)
		Me.lblCustomTotalQuestions.Name = "lblCustomTotalQuestions"
		Me.lblCustomTotalQuestions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCustomTotalQuestions.Size = New System.Drawing.Size(89, 14)
		Me.lblCustomTotalQuestions.TabIndex = 35
		Me.lblCustomTotalQuestions.Text = "lblTotalQuestions"
		'
		'lblCustomDuration
		'
		Me.lblCustomDuration.BackColor = System.Drawing.SystemColors.Control
		Me.lblCustomDuration.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCustomDuration.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCustomDuration.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCustomDuration.Location = New System.Drawing.Point(75, 331)
		Me.lblCustomDuration.Name = "lblCustomDuration"
		Me.lblCustomDuration.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCustomDuration.Size = New System.Drawing.Size(49, 17)
		Me.lblCustomDuration.TabIndex = 32
		Me.lblCustomDuration.Text = "Duration:"
		'
		'lblCustomTimerSettings
		'
		Me.lblCustomTimerSettings.BackColor = System.Drawing.SystemColors.Control
		Me.lblCustomTimerSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCustomTimerSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCustomTimerSettings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCustomTimerSettings.Location = New System.Drawing.Point(16, 312)
		Me.lblCustomTimerSettings.Name = "lblCustomTimerSettings"
		Me.lblCustomTimerSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCustomTimerSettings.Size = New System.Drawing.Size(338, 17)
		Me.lblCustomTimerSettings.TabIndex = 31
		Me.lblCustomTimerSettings.Text = "Set the timer settings for your test using the following settings:"
		'
		'lblCustomAnswerExplanationMode
		'
		Me.lblCustomAnswerExplanationMode.BackColor = System.Drawing.SystemColors.Control
		Me.lblCustomAnswerExplanationMode.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCustomAnswerExplanationMode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCustomAnswerExplanationMode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCustomAnswerExplanationMode.Location = New System.Drawing.Point(16, 264)
		Me.lblCustomAnswerExplanationMode.Name = "lblCustomAnswerExplanationMode"
		Me.lblCustomAnswerExplanationMode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCustomAnswerExplanationMode.Size = New System.Drawing.Size(385, 17)
		Me.lblCustomAnswerExplanationMode.TabIndex = 30
		Me.lblCustomAnswerExplanationMode.Text = "Select how you want to request answers and explanations during the test: "
		'
		'lblCustomHowManyQuests
		'
		Me.lblCustomHowManyQuests.BackColor = System.Drawing.SystemColors.Control
		Me.lblCustomHowManyQuests.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCustomHowManyQuests.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCustomHowManyQuests.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCustomHowManyQuests.Location = New System.Drawing.Point(16, 80)
		Me.lblCustomHowManyQuests.Name = "lblCustomHowManyQuests"
		Me.lblCustomHowManyQuests.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCustomHowManyQuests.Size = New System.Drawing.Size(291, 17)
		Me.lblCustomHowManyQuests.TabIndex = 29
		Me.lblCustomHowManyQuests.Text = "How many questions do you want to include in your test?"
		'
		'lblCustomAnswersRandomComment
		'
		Me.lblCustomAnswersRandomComment.BackColor = System.Drawing.SystemColors.Control
		Me.lblCustomAnswersRandomComment.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCustomAnswersRandomComment.Font = New System.Drawing.Font("Times New Roman", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCustomAnswersRandomComment.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCustomAnswersRandomComment.Location = New System.Drawing.Point(16, 400)
		Me.lblCustomAnswersRandomComment.Name = "lblCustomAnswersRandomComment"
		Me.lblCustomAnswersRandomComment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCustomAnswersRandomComment.Size = New System.Drawing.Size(217, 17)
		Me.lblCustomAnswersRandomComment.TabIndex = 28
		Me.lblCustomAnswersRandomComment.Text = "*Answers are always presented randomly."
		Me.lblCustomAnswersRandomComment.Visible = False
		'
		'lblCustomGraphicDisplayMode
		'
		Me.lblCustomGraphicDisplayMode.BackColor = System.Drawing.SystemColors.Control
		Me.lblCustomGraphicDisplayMode.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCustomGraphicDisplayMode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCustomGraphicDisplayMode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCustomGraphicDisplayMode.Location = New System.Drawing.Point(360, 312)
		Me.lblCustomGraphicDisplayMode.Name = "lblCustomGraphicDisplayMode"
		Me.lblCustomGraphicDisplayMode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCustomGraphicDisplayMode.Size = New System.Drawing.Size(385, 17)
		Me.lblCustomGraphicDisplayMode.TabIndex = 27
		Me.lblCustomGraphicDisplayMode.Text = "Select how you want graphic (exhibits) displayed:"
		Me.lblCustomGraphicDisplayMode.Visible = False
		'
		'lblCustomText
		'
		Me.lblCustomText.BackColor = System.Drawing.SystemColors.Control
		Me.lblCustomText.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCustomText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCustomText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCustomText.Location = New System.Drawing.Point(16, 16)
		Me.lblCustomText.Name = "lblCustomText"
		Me.lblCustomText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCustomText.Size = New System.Drawing.Size(545, 33)
		Me.lblCustomText.TabIndex = 26
		Me.lblCustomText.Text = "lblCustomText"
		'
		'lblCustomObjectiveSelectionSetting
		'
		Me.lblCustomObjectiveSelectionSetting.BackColor = System.Drawing.SystemColors.Control
		Me.lblCustomObjectiveSelectionSetting.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCustomObjectiveSelectionSetting.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCustomObjectiveSelectionSetting.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCustomObjectiveSelectionSetting.Location = New System.Drawing.Point(16, 152)
		Me.lblCustomObjectiveSelectionSetting.Name = "lblCustomObjectiveSelectionSetting"
		Me.lblCustomObjectiveSelectionSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCustomObjectiveSelectionSetting.Size = New System.Drawing.Size(297, 17)
		Me.lblCustomObjectiveSelectionSetting.TabIndex = 25
		Me.lblCustomObjectiveSelectionSetting.Text = "I want my test to contain questions selected from:"
		'
		'framAdaptive
		'
		Me.framAdaptive.BackColor = System.Drawing.SystemColors.Control
		Me.framAdaptive.Controls.Add(Me.rtxtCertAdaptiveExtraText)
		Me.framAdaptive.Controls.Add(Me.btnAdaptiveStartTest)
		Me.framAdaptive.Controls.Add(Me.btnAdaptiveCancel)
		Me.framAdaptive.Controls.Add(Me.lblCertAdaptiveText)
		Me.framAdaptive.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framAdaptive.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framAdaptive.Location = New System.Drawing.Point(37, 57)
		Me.framAdaptive.Name = "framAdaptive"
		Me.framAdaptive.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framAdaptive.Size = New System.Drawing.Size(568, 394)
		Me.framAdaptive.TabIndex = 42
		Me.framAdaptive.TabStop = False
		'
		'rtxtCertAdaptiveExtraText
		'
		Me.rtxtCertAdaptiveExtraText.BackColor = System.Drawing.SystemColors.Control
		Me.rtxtCertAdaptiveExtraText.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.rtxtCertAdaptiveExtraText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.rtxtCertAdaptiveExtraText.Location = New System.Drawing.Point(19, 248)
		Me.rtxtCertAdaptiveExtraText.Name = "rtxtCertAdaptiveExtraText"
		Me.rtxtCertAdaptiveExtraText.ReadOnly = True
		Me.rtxtCertAdaptiveExtraText.Size = New System.Drawing.Size(505, 25)
		Me.rtxtCertAdaptiveExtraText.TabIndex = 44
		Me.rtxtCertAdaptiveExtraText.TabStop = False
		Me.rtxtCertAdaptiveExtraText.Text = "Click OK to begin or click Cancel to return to the Welcome Page."
		'
		'btnAdaptiveStartTest
		'
		Me.btnAdaptiveStartTest.BackColor = System.Drawing.SystemColors.Control
		Me.btnAdaptiveStartTest.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAdaptiveStartTest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnAdaptiveStartTest.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAdaptiveStartTest.Location = New System.Drawing.Point(384, 384)
		Me.btnAdaptiveStartTest.Name = "btnAdaptiveStartTest"
		Me.btnAdaptiveStartTest.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAdaptiveStartTest.Size = New System.Drawing.Size(81, 25)
		Me.btnAdaptiveStartTest.TabIndex = 39
		Me.btnAdaptiveStartTest.Tag = "top was 5010; left was 5460"
		Me.btnAdaptiveStartTest.Text = "O&K"
		Me.btnAdaptiveStartTest.UseVisualStyleBackColor = False
		'
		'btnAdaptiveCancel
		'
		Me.btnAdaptiveCancel.BackColor = System.Drawing.SystemColors.Control
		Me.btnAdaptiveCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAdaptiveCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnAdaptiveCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAdaptiveCancel.Location = New System.Drawing.Point(480, 384)
		Me.btnAdaptiveCancel.Name = "btnAdaptiveCancel"
		Me.btnAdaptiveCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAdaptiveCancel.Size = New System.Drawing.Size(81, 25)
		Me.btnAdaptiveCancel.TabIndex = 40
		Me.btnAdaptiveCancel.Text = "&Cancel"
		Me.btnAdaptiveCancel.UseVisualStyleBackColor = False
		'
		'lblCertAdaptiveText
		'
		Me.lblCertAdaptiveText.BackColor = System.Drawing.SystemColors.Control
		Me.lblCertAdaptiveText.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCertAdaptiveText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCertAdaptiveText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCertAdaptiveText.Location = New System.Drawing.Point(16, 24)
		Me.lblCertAdaptiveText.Name = "lblCertAdaptiveText"
		Me.lblCertAdaptiveText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCertAdaptiveText.Size = New System.Drawing.Size(532, 101)
		Me.lblCertAdaptiveText.TabIndex = 38
		Me.lblCertAdaptiveText.Text = "lblCertAdaptiveText"
		'
		'framCert
		'
		Me.framCert.BackColor = System.Drawing.SystemColors.Control
		Me.framCert.Controls.Add(Me.rtxtCertText)
		Me.framCert.Controls.Add(Me.btnCertCancel)
		Me.framCert.Controls.Add(Me.btnCertStartTest)
		Me.framCert.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framCert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framCert.Location = New System.Drawing.Point(35, 63)
		Me.framCert.Name = "framCert"
		Me.framCert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framCert.Size = New System.Drawing.Size(574, 390)
		Me.framCert.TabIndex = 39
		Me.framCert.TabStop = False
		'
		'rtxtCertText
		'
		Me.rtxtCertText.BackColor = System.Drawing.SystemColors.Control
		Me.rtxtCertText.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.rtxtCertText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.rtxtCertText.Location = New System.Drawing.Point(16, 24)
		Me.rtxtCertText.Name = "rtxtCertText"
		Me.rtxtCertText.ReadOnly = True
		Me.rtxtCertText.Size = New System.Drawing.Size(513, 185)
		Me.rtxtCertText.TabIndex = 42
		Me.rtxtCertText.TabStop = False
		Me.rtxtCertText.Text = "rtxtCertText"
		'
		'btnCertCancel
		'
		Me.btnCertCancel.BackColor = System.Drawing.SystemColors.Control
		Me.btnCertCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCertCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnCertCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCertCancel.Location = New System.Drawing.Point(480, 384)
		Me.btnCertCancel.Name = "btnCertCancel"
		Me.btnCertCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnCertCancel.Size = New System.Drawing.Size(81, 25)
		Me.btnCertCancel.TabIndex = 1
		Me.btnCertCancel.Tag = "top was 3240; left was 7200"
		Me.btnCertCancel.Text = "&Cancel"
		Me.btnCertCancel.UseVisualStyleBackColor = False
		'
		'btnCertStartTest
		'
		Me.btnCertStartTest.BackColor = System.Drawing.SystemColors.Control
		Me.btnCertStartTest.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCertStartTest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnCertStartTest.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCertStartTest.Location = New System.Drawing.Point(384, 384)
		Me.btnCertStartTest.Name = "btnCertStartTest"
		Me.btnCertStartTest.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnCertStartTest.Size = New System.Drawing.Size(81, 25)
		Me.btnCertStartTest.TabIndex = 0
		Me.btnCertStartTest.Tag = "top was 3225; left was 5775"
		Me.btnCertStartTest.Text = "O&K"
		Me.btnCertStartTest.UseVisualStyleBackColor = False
		'
		'TabStrip1
		'
		Me.TabStrip1.Location = New System.Drawing.Point(11, 12)
		Me.TabStrip1.Name = "TabStrip1"
		Me.TabStrip1.OcxState = CType(resources.GetObject("TabStrip1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.TabStrip1.Size = New System.Drawing.Size(654, 466)
		Me.TabStrip1.TabIndex = 41
		'
		'frmMsTestOptionsRevised
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.ClientSize = New System.Drawing.Size(678, 605)
		Me.ControlBox = False
		Me.Controls.Add(Me.panelTabstripContainedIn)
		Me.Controls.Add(Me.picPrivateLabel)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = CLASS_NAME
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
		Me.Tag = ""
		Me.Text = "Test Options"
		CType(Me.picPrivateLabel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panelTabstripContainedIn.ResumeLayout(False)
		Me.framStudy.ResumeLayout(False)
		Me.framStudy.PerformLayout()
		Me.framStudyMissedQuests.ResumeLayout(False)
		Me.framCustom.ResumeLayout(False)
		Me.framCustom.PerformLayout()
		Me.framCustomMissedQuests.ResumeLayout(False)
		Me.framChangeAnswers.ResumeLayout(False)
		Me.framRandomize.ResumeLayout(False)
		Me.framAdaptive.ResumeLayout(False)
		Me.framCert.ResumeLayout(False)
		CType(Me.TabStrip1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Friend WithEvents panelTabstripContainedIn As System.Windows.Forms.Panel
    Public WithEvents framCustom As System.Windows.Forms.GroupBox
    Public WithEvents chkDisplayCalculator As System.Windows.Forms.CheckBox
    Public WithEvents framCustomMissedQuests As System.Windows.Forms.Panel
    Public WithEvents optCustomMissedQuestsYes As System.Windows.Forms.RadioButton
    Public WithEvents optCustomMissedQuestsNo As System.Windows.Forms.RadioButton
    Public WithEvents framChangeAnswers As System.Windows.Forms.Panel
    Public WithEvents optCustomChangeAnswersNo As System.Windows.Forms.RadioButton
    Public WithEvents optCustomChangeAnswersYes As System.Windows.Forms.RadioButton
    Public WithEvents framRandomize As System.Windows.Forms.Panel
    Public WithEvents optCustomRandomizeYes As System.Windows.Forms.RadioButton
    Public WithEvents optCustomRandomizeNo As System.Windows.Forms.RadioButton
    Public WithEvents txtTimerLength As System.Windows.Forms.TextBox
    Public WithEvents btnCustomStartTest As System.Windows.Forms.Button
    Public WithEvents btnCustomCancel As System.Windows.Forms.Button
    Public WithEvents cboTimerSettings As System.Windows.Forms.ComboBox
    Public WithEvents cboAnswers As System.Windows.Forms.ComboBox
    Public WithEvents txtCustomDefaultQuestions As System.Windows.Forms.TextBox
    Public WithEvents cboGraphics As System.Windows.Forms.ComboBox
    Public WithEvents lstObjectives As System.Windows.Forms.CheckedListBox
    Public WithEvents OptCustomObjectivesSelected As System.Windows.Forms.RadioButton
    Public WithEvents OptCustomObjectivesAll As System.Windows.Forms.RadioButton
    Public WithEvents lblCustomMissedQuests As System.Windows.Forms.Label
    Public WithEvents lblChangeAnswers As System.Windows.Forms.Label
    Public WithEvents lblRandomize As System.Windows.Forms.Label
    Public WithEvents lblCustomMinutes As System.Windows.Forms.Label
    Public WithEvents lblCustomMissedQueIncluded As System.Windows.Forms.Label
    Public WithEvents lblCustomTotalQuestions As System.Windows.Forms.Label
    Public WithEvents lblCustomDuration As System.Windows.Forms.Label
    Public WithEvents lblCustomTimerSettings As System.Windows.Forms.Label
    Public WithEvents lblCustomAnswerExplanationMode As System.Windows.Forms.Label
    Public WithEvents lblCustomHowManyQuests As System.Windows.Forms.Label
    Public WithEvents lblCustomAnswersRandomComment As System.Windows.Forms.Label
    Public WithEvents lblCustomGraphicDisplayMode As System.Windows.Forms.Label
    Public WithEvents lblCustomText As System.Windows.Forms.Label
    Public WithEvents lblCustomObjectiveSelectionSetting As System.Windows.Forms.Label
    Public WithEvents framStudy As System.Windows.Forms.GroupBox
    Public WithEvents framStudyMissedQuests As System.Windows.Forms.Panel
    Public WithEvents optStudyMissedQuestsNo As System.Windows.Forms.RadioButton
    Public WithEvents optStudyMissedQuestsYes As System.Windows.Forms.RadioButton
    Public WithEvents rtxtStudyExtraText As System.Windows.Forms.RichTextBox
    Public WithEvents txtStudyDefaultQuestions As System.Windows.Forms.TextBox
    Public WithEvents btnStudyStartTest As System.Windows.Forms.Button
    Public WithEvents btnStudyCancel As System.Windows.Forms.Button
    Public WithEvents lblStudyMissedQuests As System.Windows.Forms.Label
    Public WithEvents lblStudyText As System.Windows.Forms.Label
    Public WithEvents lblStudyTotalQuestions As System.Windows.Forms.Label
    Public WithEvents framCert As System.Windows.Forms.GroupBox
    Public WithEvents rtxtCertText As System.Windows.Forms.RichTextBox
    Public WithEvents btnCertCancel As System.Windows.Forms.Button
    Public WithEvents btnCertStartTest As System.Windows.Forms.Button
    Public WithEvents framAdaptive As System.Windows.Forms.GroupBox
    Public WithEvents rtxtCertAdaptiveExtraText As System.Windows.Forms.RichTextBox
    Public WithEvents btnAdaptiveStartTest As System.Windows.Forms.Button
    Public WithEvents btnAdaptiveCancel As System.Windows.Forms.Button
    Public WithEvents lblCertAdaptiveText As System.Windows.Forms.Label
    Public WithEvents TabStrip1 As AxComctlLib.AxTabStrip
End Class
