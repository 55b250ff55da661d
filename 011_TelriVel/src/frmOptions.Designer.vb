<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        mblnIsInitializingForm = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        mblnIsInitializingForm = False
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkDisplayCalculator As System.Windows.Forms.CheckBox
    Public WithEvents optChangeAnswersYes As System.Windows.Forms.RadioButton
    Public WithEvents optChangeAnswersNo As System.Windows.Forms.RadioButton
    Public WithEvents framChangeAnswers As System.Windows.Forms.Panel
    Public WithEvents btnCancelTest As System.Windows.Forms.Button
    Public WithEvents cboGraphics As System.Windows.Forms.ComboBox
    Public WithEvents txtTimerLength As System.Windows.Forms.TextBox
    Public WithEvents btnChangeOptions As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents cboTimerSettings As System.Windows.Forms.ComboBox
    Public WithEvents cboAnswers As System.Windows.Forms.ComboBox
    Public WithEvents lblChangeAnswers As System.Windows.Forms.Label
    Public WithEvents lblMinutes As System.Windows.Forms.Label
    Public WithEvents lblGraphicDisplaySetting As System.Windows.Forms.Label
    Public WithEvents lblDuration As System.Windows.Forms.Label
    Public WithEvents lblTimerHeader As System.Windows.Forms.Label
    Public WithEvents lblAnswerExplanationsSetting As System.Windows.Forms.Label
    Public WithEvents framCustom As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.framCustom = New System.Windows.Forms.GroupBox()
        Me.chkDisplayCalculator = New System.Windows.Forms.CheckBox()
        Me.framChangeAnswers = New System.Windows.Forms.Panel()
        Me.optChangeAnswersYes = New System.Windows.Forms.RadioButton()
        Me.optChangeAnswersNo = New System.Windows.Forms.RadioButton()
        Me.btnCancelTest = New System.Windows.Forms.Button()
        Me.cboGraphics = New System.Windows.Forms.ComboBox()
        Me.txtTimerLength = New System.Windows.Forms.TextBox()
        Me.btnChangeOptions = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cboTimerSettings = New System.Windows.Forms.ComboBox()
        Me.cboAnswers = New System.Windows.Forms.ComboBox()
        Me.lblChangeAnswers = New System.Windows.Forms.Label()
        Me.lblMinutes = New System.Windows.Forms.Label()
        Me.lblGraphicDisplaySetting = New System.Windows.Forms.Label()
        Me.lblDuration = New System.Windows.Forms.Label()
        Me.lblTimerHeader = New System.Windows.Forms.Label()
        Me.lblAnswerExplanationsSetting = New System.Windows.Forms.Label()
        Me.framCustom.SuspendLayout()
        Me.framChangeAnswers.SuspendLayout()
        Me.SuspendLayout()
        '
        'framCustom
        '
        Me.framCustom.BackColor = System.Drawing.SystemColors.Control
        Me.framCustom.Controls.Add(Me.chkDisplayCalculator)
        Me.framCustom.Controls.Add(Me.framChangeAnswers)
        Me.framCustom.Controls.Add(Me.btnCancelTest)
        Me.framCustom.Controls.Add(Me.cboGraphics)
        Me.framCustom.Controls.Add(Me.txtTimerLength)
        Me.framCustom.Controls.Add(Me.btnChangeOptions)
        Me.framCustom.Controls.Add(Me.btnCancel)
        Me.framCustom.Controls.Add(Me.cboTimerSettings)
        Me.framCustom.Controls.Add(Me.cboAnswers)
        Me.framCustom.Controls.Add(Me.lblChangeAnswers)
        Me.framCustom.Controls.Add(Me.lblMinutes)
        Me.framCustom.Controls.Add(Me.lblGraphicDisplaySetting)
        Me.framCustom.Controls.Add(Me.lblDuration)
        Me.framCustom.Controls.Add(Me.lblTimerHeader)
        Me.framCustom.Controls.Add(Me.lblAnswerExplanationsSetting)
        Me.framCustom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.framCustom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.framCustom.Location = New System.Drawing.Point(8, 0)
        Me.framCustom.Name = "framCustom"
        Me.framCustom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.framCustom.Size = New System.Drawing.Size(521, 250)
        Me.framCustom.TabIndex = 9
        Me.framCustom.TabStop = False
        '
        'chkDisplayCalculator
        '
        Me.chkDisplayCalculator.BackColor = System.Drawing.SystemColors.Control
        Me.chkDisplayCalculator.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDisplayCalculator.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDisplayCalculator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDisplayCalculator.Location = New System.Drawing.Point(16, 160)
        Me.chkDisplayCalculator.Name = "chkDisplayCalculator"
        Me.chkDisplayCalculator.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDisplayCalculator.Size = New System.Drawing.Size(297, 17)
        Me.chkDisplayCalculator.TabIndex = 8
        Me.chkDisplayCalculator.Text = "Display calculator button for each question"
        Me.chkDisplayCalculator.UseVisualStyleBackColor = False
        '
        'framChangeAnswers
        '
        Me.framChangeAnswers.BackColor = System.Drawing.SystemColors.Control
        Me.framChangeAnswers.Controls.Add(Me.optChangeAnswersYes)
        Me.framChangeAnswers.Controls.Add(Me.optChangeAnswersNo)
        Me.framChangeAnswers.Cursor = System.Windows.Forms.Cursors.Default
        Me.framChangeAnswers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.framChangeAnswers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.framChangeAnswers.Location = New System.Drawing.Point(360, 24)
        Me.framChangeAnswers.Name = "framChangeAnswers"
        Me.framChangeAnswers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.framChangeAnswers.Size = New System.Drawing.Size(153, 30)
        Me.framChangeAnswers.TabIndex = 15
        '
        'optChangeAnswersYes
        '
        Me.optChangeAnswersYes.BackColor = System.Drawing.SystemColors.Control
        Me.optChangeAnswersYes.Checked = True
        Me.optChangeAnswersYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.optChangeAnswersYes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optChangeAnswersYes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optChangeAnswersYes.Location = New System.Drawing.Point(8, 8)
        Me.optChangeAnswersYes.Name = "optChangeAnswersYes"
        Me.optChangeAnswersYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optChangeAnswersYes.Size = New System.Drawing.Size(57, 17)
        Me.optChangeAnswersYes.TabIndex = 2
        Me.optChangeAnswersYes.TabStop = True
        Me.optChangeAnswersYes.Text = "Yes"
        Me.optChangeAnswersYes.UseVisualStyleBackColor = False
        '
        'optChangeAnswersNo
        '
        Me.optChangeAnswersNo.BackColor = System.Drawing.SystemColors.Control
        Me.optChangeAnswersNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.optChangeAnswersNo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optChangeAnswersNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optChangeAnswersNo.Location = New System.Drawing.Point(72, 8)
        Me.optChangeAnswersNo.Name = "optChangeAnswersNo"
        Me.optChangeAnswersNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optChangeAnswersNo.Size = New System.Drawing.Size(65, 17)
        Me.optChangeAnswersNo.TabIndex = 3
        Me.optChangeAnswersNo.TabStop = True
        Me.optChangeAnswersNo.Text = "No"
        Me.optChangeAnswersNo.UseVisualStyleBackColor = False
        '
        'btnCancelTest
        '
        Me.btnCancelTest.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelTest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelTest.Location = New System.Drawing.Point(110, 200)
        Me.btnCancelTest.Name = "btnCancelTest"
        Me.btnCancelTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancelTest.Size = New System.Drawing.Size(153, 34)
        Me.btnCancelTest.TabIndex = 8
        Me.btnCancelTest.Text = "Cancel &Test without Scoring"
        Me.btnCancelTest.UseVisualStyleBackColor = False
        Me.btnCancelTest.Visible = False
        '
        'cboGraphics
        '
        Me.cboGraphics.BackColor = System.Drawing.SystemColors.Window
        Me.cboGraphics.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGraphics.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGraphics.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGraphics.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGraphics.Location = New System.Drawing.Point(328, 112)
        Me.cboGraphics.Name = "cboGraphics"
        Me.cboGraphics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGraphics.Size = New System.Drawing.Size(281, 22)
        Me.cboGraphics.TabIndex = 5
        Me.cboGraphics.Visible = False
        '
        'txtTimerLength
        '
        Me.txtTimerLength.AcceptsReturn = True
        Me.txtTimerLength.BackColor = System.Drawing.SystemColors.Window
        Me.txtTimerLength.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTimerLength.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimerLength.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimerLength.Location = New System.Drawing.Point(144, 128)
        Me.txtTimerLength.MaxLength = 4
        Me.txtTimerLength.Name = "txtTimerLength"
        Me.txtTimerLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTimerLength.Size = New System.Drawing.Size(33, 20)
        Me.txtTimerLength.TabIndex = 7
        '
        'btnChangeOptions
        '
        Me.btnChangeOptions.BackColor = System.Drawing.SystemColors.Control
        Me.btnChangeOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnChangeOptions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChangeOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnChangeOptions.Location = New System.Drawing.Point(280, 200)
        Me.btnChangeOptions.Name = "btnChangeOptions"
        Me.btnChangeOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnChangeOptions.Size = New System.Drawing.Size(100, 34)
        Me.btnChangeOptions.TabIndex = 0
        Me.btnChangeOptions.Text = "&OK"
        Me.btnChangeOptions.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(397, 200)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(100, 34)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'cboTimerSettings
        '
        Me.cboTimerSettings.BackColor = System.Drawing.SystemColors.Window
        Me.cboTimerSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTimerSettings.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimerSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTimerSettings.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTimerSettings.Location = New System.Drawing.Point(16, 128)
        Me.cboTimerSettings.Name = "cboTimerSettings"
        Me.cboTimerSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTimerSettings.Size = New System.Drawing.Size(57, 22)
        Me.cboTimerSettings.TabIndex = 6
        '
        'cboAnswers
        '
        Me.cboAnswers.BackColor = System.Drawing.SystemColors.Window
        Me.cboAnswers.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAnswers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnswers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAnswers.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAnswers.Location = New System.Drawing.Point(16, 80)
        Me.cboAnswers.Name = "cboAnswers"
        Me.cboAnswers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAnswers.Size = New System.Drawing.Size(281, 22)
        Me.cboAnswers.TabIndex = 4
        '
        'lblChangeAnswers
        '
        Me.lblChangeAnswers.BackColor = System.Drawing.Color.Transparent
        Me.lblChangeAnswers.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChangeAnswers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChangeAnswers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChangeAnswers.Location = New System.Drawing.Point(16, 32)
        Me.lblChangeAnswers.Name = "lblChangeAnswers"
        Me.lblChangeAnswers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChangeAnswers.Size = New System.Drawing.Size(377, 21)
        Me.lblChangeAnswers.TabIndex = 16
        Me.lblChangeAnswers.Text = "Do you want to be able to change your answers before scoring the test?"
        '
        'lblMinutes
        '
        Me.lblMinutes.BackColor = System.Drawing.SystemColors.Control
        Me.lblMinutes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMinutes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinutes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMinutes.Location = New System.Drawing.Point(184, 133)
        Me.lblMinutes.Name = "lblMinutes"
        Me.lblMinutes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMinutes.Size = New System.Drawing.Size(49, 17)
        Me.lblMinutes.TabIndex = 14
        Me.lblMinutes.Text = "minutes"
        '
        'lblGraphicDisplaySetting
        '
        Me.lblGraphicDisplaySetting.BackColor = System.Drawing.SystemColors.Control
        Me.lblGraphicDisplaySetting.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGraphicDisplaySetting.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGraphicDisplaySetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGraphicDisplaySetting.Location = New System.Drawing.Point(328, 96)
        Me.lblGraphicDisplaySetting.Name = "lblGraphicDisplaySetting"
        Me.lblGraphicDisplaySetting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGraphicDisplaySetting.Size = New System.Drawing.Size(233, 17)
        Me.lblGraphicDisplaySetting.TabIndex = 13
        Me.lblGraphicDisplaySetting.Text = "Select how you want graphic (exhibits) displayed:"
        Me.lblGraphicDisplaySetting.Visible = False
        '
        'lblDuration
        '
        Me.lblDuration.BackColor = System.Drawing.SystemColors.Control
        Me.lblDuration.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDuration.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDuration.Location = New System.Drawing.Point(96, 133)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDuration.Size = New System.Drawing.Size(49, 17)
        Me.lblDuration.TabIndex = 12
        Me.lblDuration.Text = "Duration:"
        '
        'lblTimerHeader
        '
        Me.lblTimerHeader.BackColor = System.Drawing.SystemColors.Control
        Me.lblTimerHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimerHeader.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimerHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimerHeader.Location = New System.Drawing.Point(16, 112)
        Me.lblTimerHeader.Name = "lblTimerHeader"
        Me.lblTimerHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimerHeader.Size = New System.Drawing.Size(289, 17)
        Me.lblTimerHeader.TabIndex = 11
        Me.lblTimerHeader.Text = "Set the timer settings for your test using the settings below:"
        '
        'lblAnswerExplanationsSetting
        '
        Me.lblAnswerExplanationsSetting.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnswerExplanationsSetting.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnswerExplanationsSetting.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnswerExplanationsSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnswerExplanationsSetting.Location = New System.Drawing.Point(16, 64)
        Me.lblAnswerExplanationsSetting.Name = "lblAnswerExplanationsSetting"
        Me.lblAnswerExplanationsSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnswerExplanationsSetting.Size = New System.Drawing.Size(385, 17)
        Me.lblAnswerExplanationsSetting.TabIndex = 10
        Me.lblAnswerExplanationsSetting.Text = "Select how you want to request answers and explanations during the test: "
        '
        'frmOptions
        '
        Me.AcceptButton = Me.btnChangeOptions
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(534, 262)
        Me.Controls.Add(Me.framCustom)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.framCustom.ResumeLayout(False)
        Me.framCustom.PerformLayout()
        Me.framChangeAnswers.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
