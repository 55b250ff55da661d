Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmMsGoTo
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		mblnIsInitializingForm = False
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
    Public WithEvents txtQuestionID As System.Windows.Forms.TextBox
    Public WithEvents optGoToQuestionID As System.Windows.Forms.RadioButton
    Public WithEvents optGoToFirstUnansweredQuestion As System.Windows.Forms.RadioButton
    Public WithEvents optGoToLastQuestion As System.Windows.Forms.RadioButton
    Public WithEvents optGoToFirstQuestion As System.Windows.Forms.RadioButton
    Public WithEvents optGoToNumberedQuestion As System.Windows.Forms.RadioButton
    Public WithEvents btnGoTo As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents txtQuestionNumber As System.Windows.Forms.TextBox
    Public WithEvents fraGoToInfo As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMsGoTo))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraGoToInfo = New System.Windows.Forms.GroupBox
        Me.txtQuestionID = New System.Windows.Forms.TextBox
        Me.optGoToQuestionID = New System.Windows.Forms.RadioButton
        Me.optGoToFirstUnansweredQuestion = New System.Windows.Forms.RadioButton
        Me.optGoToLastQuestion = New System.Windows.Forms.RadioButton
        Me.optGoToFirstQuestion = New System.Windows.Forms.RadioButton
        Me.optGoToNumberedQuestion = New System.Windows.Forms.RadioButton
        Me.btnGoTo = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtQuestionNumber = New System.Windows.Forms.TextBox
        Me.fraGoToInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraGoToInfo
        '
        Me.fraGoToInfo.BackColor = System.Drawing.SystemColors.Control
        Me.fraGoToInfo.Controls.Add(Me.txtQuestionID)
        Me.fraGoToInfo.Controls.Add(Me.optGoToQuestionID)
        Me.fraGoToInfo.Controls.Add(Me.optGoToFirstUnansweredQuestion)
        Me.fraGoToInfo.Controls.Add(Me.optGoToLastQuestion)
        Me.fraGoToInfo.Controls.Add(Me.optGoToFirstQuestion)
        Me.fraGoToInfo.Controls.Add(Me.optGoToNumberedQuestion)
        Me.fraGoToInfo.Controls.Add(Me.btnGoTo)
        Me.fraGoToInfo.Controls.Add(Me.btnCancel)
        Me.fraGoToInfo.Controls.Add(Me.txtQuestionNumber)
        Me.fraGoToInfo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraGoToInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGoToInfo.Location = New System.Drawing.Point(8, 8)
        Me.fraGoToInfo.Name = "fraGoToInfo"
        Me.fraGoToInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraGoToInfo.Size = New System.Drawing.Size(273, 221)
        Me.fraGoToInfo.TabIndex = 9
        Me.fraGoToInfo.TabStop = False
        Me.fraGoToInfo.Text = "Go to which question?"
        '
        'txtQuestionID
        '
        Me.txtQuestionID.AcceptsReturn = True
        Me.txtQuestionID.BackColor = System.Drawing.SystemColors.Window
        Me.txtQuestionID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQuestionID.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuestionID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQuestionID.Location = New System.Drawing.Point(120, 119)
        Me.txtQuestionID.MaxLength = 0
        Me.txtQuestionID.Name = "txtQuestionID"
        Me.txtQuestionID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQuestionID.Size = New System.Drawing.Size(137, 20)
        Me.txtQuestionID.TabIndex = 8
        Me.txtQuestionID.Visible = False
        '
        'optGoToQuestionID
        '
        Me.optGoToQuestionID.BackColor = System.Drawing.SystemColors.Control
        Me.optGoToQuestionID.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGoToQuestionID.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optGoToQuestionID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGoToQuestionID.Location = New System.Drawing.Point(16, 119)
        Me.optGoToQuestionID.Name = "optGoToQuestionID"
        Me.optGoToQuestionID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGoToQuestionID.Size = New System.Drawing.Size(100, 17)
        Me.optGoToQuestionID.TabIndex = 7
        Me.optGoToQuestionID.TabStop = True
        Me.optGoToQuestionID.Text = "QuestionID"
        Me.optGoToQuestionID.UseVisualStyleBackColor = False
        Me.optGoToQuestionID.Visible = False
        '
        'optGoToFirstUnansweredQuestion
        '
        Me.optGoToFirstUnansweredQuestion.BackColor = System.Drawing.SystemColors.Control
        Me.optGoToFirstUnansweredQuestion.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGoToFirstUnansweredQuestion.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optGoToFirstUnansweredQuestion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGoToFirstUnansweredQuestion.Location = New System.Drawing.Point(16, 96)
        Me.optGoToFirstUnansweredQuestion.Name = "optGoToFirstUnansweredQuestion"
        Me.optGoToFirstUnansweredQuestion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGoToFirstUnansweredQuestion.Size = New System.Drawing.Size(193, 17)
        Me.optGoToFirstUnansweredQuestion.TabIndex = 6
        Me.optGoToFirstUnansweredQuestion.TabStop = True
        Me.optGoToFirstUnansweredQuestion.Text = "First Unanswered Question"
        Me.optGoToFirstUnansweredQuestion.UseVisualStyleBackColor = False
        '
        'optGoToLastQuestion
        '
        Me.optGoToLastQuestion.BackColor = System.Drawing.SystemColors.Control
        Me.optGoToLastQuestion.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGoToLastQuestion.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optGoToLastQuestion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGoToLastQuestion.Location = New System.Drawing.Point(16, 72)
        Me.optGoToLastQuestion.Name = "optGoToLastQuestion"
        Me.optGoToLastQuestion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGoToLastQuestion.Size = New System.Drawing.Size(193, 18)
        Me.optGoToLastQuestion.TabIndex = 5
        Me.optGoToLastQuestion.TabStop = True
        Me.optGoToLastQuestion.Text = "Last Question"
        Me.optGoToLastQuestion.UseVisualStyleBackColor = False
        '
        'optGoToFirstQuestion
        '
        Me.optGoToFirstQuestion.BackColor = System.Drawing.SystemColors.Control
        Me.optGoToFirstQuestion.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGoToFirstQuestion.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optGoToFirstQuestion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGoToFirstQuestion.Location = New System.Drawing.Point(16, 48)
        Me.optGoToFirstQuestion.Name = "optGoToFirstQuestion"
        Me.optGoToFirstQuestion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGoToFirstQuestion.Size = New System.Drawing.Size(193, 17)
        Me.optGoToFirstQuestion.TabIndex = 4
        Me.optGoToFirstQuestion.TabStop = True
        Me.optGoToFirstQuestion.Text = "First Question"
        Me.optGoToFirstQuestion.UseVisualStyleBackColor = False
        '
        'optGoToNumberedQuestion
        '
        Me.optGoToNumberedQuestion.BackColor = System.Drawing.SystemColors.Control
        Me.optGoToNumberedQuestion.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGoToNumberedQuestion.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optGoToNumberedQuestion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGoToNumberedQuestion.Location = New System.Drawing.Point(16, 24)
        Me.optGoToNumberedQuestion.Name = "optGoToNumberedQuestion"
        Me.optGoToNumberedQuestion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGoToNumberedQuestion.Size = New System.Drawing.Size(169, 17)
        Me.optGoToNumberedQuestion.TabIndex = 2
        Me.optGoToNumberedQuestion.TabStop = True
        Me.optGoToNumberedQuestion.Text = "Enter a number from 1 to"
        Me.optGoToNumberedQuestion.UseVisualStyleBackColor = False
        '
        'btnGoTo
        '
        Me.btnGoTo.BackColor = System.Drawing.SystemColors.Control
        Me.btnGoTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnGoTo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGoTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnGoTo.Location = New System.Drawing.Point(49, 168)
        Me.btnGoTo.Name = "btnGoTo"
        Me.btnGoTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnGoTo.Size = New System.Drawing.Size(100, 34)
        Me.btnGoTo.TabIndex = 0
        Me.btnGoTo.Text = "&OK"
        Me.btnGoTo.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(155, 168)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(100, 34)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'txtQuestionNumber
        '
        Me.txtQuestionNumber.AcceptsReturn = True
        Me.txtQuestionNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtQuestionNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQuestionNumber.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuestionNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQuestionNumber.Location = New System.Drawing.Point(190, 21)
        Me.txtQuestionNumber.MaxLength = 0
        Me.txtQuestionNumber.Name = "txtQuestionNumber"
        Me.txtQuestionNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQuestionNumber.Size = New System.Drawing.Size(25, 20)
        Me.txtQuestionNumber.TabIndex = 3
        '
        'frmMsGoTo
        '
        Me.AcceptButton = Me.btnGoTo
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(288, 241)
        Me.Controls.Add(Me.fraGoToInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMsGoTo"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Go To Question"
        Me.fraGoToInfo.ResumeLayout(False)
        Me.fraGoToInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
