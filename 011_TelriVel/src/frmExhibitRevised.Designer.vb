<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmExhibitRevised
#Region "Windows Form Designer generated code "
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
	Public WithEvents tabstripExhibit As AxComctlLib.AxTabStrip
	Public WithEvents btnCaseStudy As System.Windows.Forms.Button
	Public WithEvents btnQuestion As System.Windows.Forms.Button
	Public WithEvents btnExhibits As System.Windows.Forms.Button
	Public WithEvents fraCaseNav As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExhibitRevised))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.tabstripExhibit = New AxComctlLib.AxTabStrip()
		Me.fraCaseNav = New System.Windows.Forms.GroupBox()
		Me.btnCaseStudy = New System.Windows.Forms.Button()
		Me.btnQuestion = New System.Windows.Forms.Button()
		Me.btnExhibits = New System.Windows.Forms.Button()
		Me.panelExhibit = New System.Windows.Forms.Panel()
		Me.picInPanel = New System.Windows.Forms.PictureBox()
		CType(Me.tabstripExhibit, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraCaseNav.SuspendLayout()
		Me.panelExhibit.SuspendLayout()
		CType(Me.picInPanel, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'tabstripExhibit
		'
		Me.tabstripExhibit.Location = New System.Drawing.Point(16, 16)
		Me.tabstripExhibit.Name = "tabstripExhibit"
		Me.tabstripExhibit.OcxState = CType(resources.GetObject("tabstripExhibit.OcxState"), System.Windows.Forms.AxHost.State)
		Me.tabstripExhibit.Size = New System.Drawing.Size(601, 369)
		Me.tabstripExhibit.TabIndex = 9
		'
		'fraCaseNav
		'
		Me.fraCaseNav.BackColor = System.Drawing.SystemColors.Control
		Me.fraCaseNav.Controls.Add(Me.btnCaseStudy)
		Me.fraCaseNav.Controls.Add(Me.btnQuestion)
		Me.fraCaseNav.Controls.Add(Me.btnExhibits)
		Me.fraCaseNav.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraCaseNav.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraCaseNav.Location = New System.Drawing.Point(16, 384)
		Me.fraCaseNav.Name = "fraCaseNav"
		Me.fraCaseNav.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraCaseNav.Size = New System.Drawing.Size(601, 57)
		Me.fraCaseNav.TabIndex = 0
		Me.fraCaseNav.TabStop = False
		'
		'btnCaseStudy
		'
		Me.btnCaseStudy.BackColor = System.Drawing.SystemColors.Control
		Me.btnCaseStudy.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCaseStudy.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnCaseStudy.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCaseStudy.Location = New System.Drawing.Point(16, 14)
		Me.btnCaseStudy.Name = "btnCaseStudy"
		Me.btnCaseStudy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnCaseStudy.Size = New System.Drawing.Size(100, 34)
		Me.btnCaseStudy.TabIndex = 3
		Me.btnCaseStudy.Text = "&Case Study"
		Me.btnCaseStudy.UseVisualStyleBackColor = False
		'
		'btnQuestion
		'
		Me.btnQuestion.BackColor = System.Drawing.SystemColors.Control
		Me.btnQuestion.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnQuestion.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnQuestion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnQuestion.Location = New System.Drawing.Point(125, 14)
		Me.btnQuestion.Name = "btnQuestion"
		Me.btnQuestion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnQuestion.Size = New System.Drawing.Size(100, 34)
		Me.btnQuestion.TabIndex = 2
		Me.btnQuestion.Text = "&Question"
		Me.btnQuestion.UseVisualStyleBackColor = False
		'
		'btnExhibits
		'
		Me.btnExhibits.BackColor = System.Drawing.SystemColors.Control
		Me.btnExhibits.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnExhibits.Enabled = False
		Me.btnExhibits.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnExhibits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnExhibits.Location = New System.Drawing.Point(234, 14)
		Me.btnExhibits.Name = "btnExhibits"
		Me.btnExhibits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnExhibits.Size = New System.Drawing.Size(100, 34)
		Me.btnExhibits.TabIndex = 1
		Me.btnExhibits.Text = "Ex&hibits"
		Me.btnExhibits.UseVisualStyleBackColor = False
		'
		'panelExhibit
		'
		Me.panelExhibit.AutoScroll = True
		Me.panelExhibit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.panelExhibit.Controls.Add(Me.picInPanel)
		Me.panelExhibit.Location = New System.Drawing.Point(374, 446)
		Me.panelExhibit.Name = "panelExhibit"
		Me.panelExhibit.Size = New System.Drawing.Size(242, 8)
		Me.panelExhibit.TabIndex = 10
		Me.panelExhibit.Visible = False
		'
		'picInPanel
		'
		Me.picInPanel.Location = New System.Drawing.Point(0, 0)
		Me.picInPanel.Name = "picInPanel"
		Me.picInPanel.Size = New System.Drawing.Size(151, 8)
		Me.picInPanel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picInPanel.TabIndex = 0
		Me.picInPanel.TabStop = False
		'
		'frmExhibitRevised
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(635, 453)
		Me.Controls.Add(Me.panelExhibit)
		Me.Controls.Add(Me.tabstripExhibit)
		Me.Controls.Add(Me.fraCaseNav)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmExhibitRevised"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
		Me.Text = "Form1"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		CType(Me.tabstripExhibit, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraCaseNav.ResumeLayout(False)
		Me.panelExhibit.ResumeLayout(False)
		Me.panelExhibit.PerformLayout()
		CType(Me.picInPanel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents panelExhibit As System.Windows.Forms.Panel
	Friend WithEvents picInPanel As System.Windows.Forms.PictureBox
#End Region 
End Class
