<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMSOpenDecisionRevised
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
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents optTestToStart3 As System.Windows.Forms.RadioButton
	Public WithEvents optTestToStart2 As System.Windows.Forms.RadioButton
	Public WithEvents optTestToStart1 As System.Windows.Forms.RadioButton
	Public WithEvents rtxtHeader As System.Windows.Forms.RichTextBox
	Public WithEvents btnOK As System.Windows.Forms.Button
	Public WithEvents btnExit As System.Windows.Forms.Button
	Public WithEvents picPrivateLabel As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.optTestToStart3 = New System.Windows.Forms.RadioButton
		Me.optTestToStart2 = New System.Windows.Forms.RadioButton
		Me.optTestToStart1 = New System.Windows.Forms.RadioButton
		Me.rtxtHeader = New System.Windows.Forms.RichTextBox
		Me.btnOK = New System.Windows.Forms.Button
		Me.btnExit = New System.Windows.Forms.Button
		Me.picPrivateLabel = New System.Windows.Forms.PictureBox
		CType(Me.picPrivateLabel, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.optTestToStart3.BackColor = System.Drawing.Color.White
		Me.optTestToStart3.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTestToStart3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTestToStart3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optTestToStart3.Location = New System.Drawing.Point(138, 351)
		Me.optTestToStart3.Name = "optTestToStart3"
		Me.optTestToStart3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTestToStart3.Size = New System.Drawing.Size(377, 17)
		Me.optTestToStart3.TabIndex = 13
		Me.optTestToStart3.TabStop = True
		Me.optTestToStart3.Text = "optTestToStart3"
		Me.optTestToStart3.UseVisualStyleBackColor = False
		Me.optTestToStart3.Visible = False
		Me.optTestToStart2.BackColor = System.Drawing.Color.White
		Me.optTestToStart2.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTestToStart2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTestToStart2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optTestToStart2.Location = New System.Drawing.Point(138, 311)
		Me.optTestToStart2.Name = "optTestToStart2"
		Me.optTestToStart2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTestToStart2.Size = New System.Drawing.Size(377, 17)
		Me.optTestToStart2.TabIndex = 12
		Me.optTestToStart2.TabStop = True
		Me.optTestToStart2.Text = "optTestToStart2"
		Me.optTestToStart2.UseVisualStyleBackColor = False
		Me.optTestToStart2.Visible = False
		Me.optTestToStart1.BackColor = System.Drawing.Color.White
		Me.optTestToStart1.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTestToStart1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTestToStart1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optTestToStart1.Location = New System.Drawing.Point(138, 271)
		Me.optTestToStart1.Name = "optTestToStart1"
		Me.optTestToStart1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTestToStart1.Size = New System.Drawing.Size(377, 17)
		Me.optTestToStart1.TabIndex = 11
		Me.optTestToStart1.TabStop = True
		Me.optTestToStart1.Text = "optTestToStart1"
		Me.optTestToStart1.UseVisualStyleBackColor = False
		Me.optTestToStart1.Visible = False
		Me.rtxtHeader.BackColor = System.Drawing.Color.White
		Me.rtxtHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.rtxtHeader.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.rtxtHeader.Location = New System.Drawing.Point(48, 143)
		Me.rtxtHeader.Name = "rtxtHeader"
		Me.rtxtHeader.ReadOnly = True
		Me.rtxtHeader.Size = New System.Drawing.Size(473, 113)
		Me.rtxtHeader.TabIndex = 10
		Me.rtxtHeader.TabStop = False
		Me.rtxtHeader.Text = "Please select a test from the list below:"
		Me.btnOK.BackColor = System.Drawing.SystemColors.Control
		Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnOK.Enabled = False
		Me.btnOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnOK.Location = New System.Drawing.Point(90, 391)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnOK.Size = New System.Drawing.Size(100, 34)
		Me.btnOK.TabIndex = 0
		Me.btnOK.Text = "Sta&rt Test"
		Me.btnOK.UseVisualStyleBackColor = False
		Me.btnExit.BackColor = System.Drawing.SystemColors.Control
		Me.btnExit.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnExit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnExit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnExit.Location = New System.Drawing.Point(217, 391)
		Me.btnExit.Name = "btnExit"
		Me.btnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnExit.Size = New System.Drawing.Size(100, 34)
		Me.btnExit.TabIndex = 1
		Me.btnExit.Text = "E&xit"
		Me.btnExit.UseVisualStyleBackColor = False
		Me.picPrivateLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.picPrivateLabel.Location = New System.Drawing.Point(0, 0)
		Me.picPrivateLabel.Name = "picPrivateLabel"
		Me.picPrivateLabel.Size = New System.Drawing.Size(612, 84)
		Me.picPrivateLabel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picPrivateLabel.TabIndex = 14
		Me.picPrivateLabel.TabStop = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.ClientSize = New System.Drawing.Size(618, 596)
		Me.ControlBox = False
		Me.Controls.Add(Me.optTestToStart3)
		Me.Controls.Add(Me.optTestToStart2)
		Me.Controls.Add(Me.optTestToStart1)
		Me.Controls.Add(Me.rtxtHeader)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.btnExit)
		Me.Controls.Add(Me.picPrivateLabel)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmMSOpenDecisionRevised"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
		Me.Text = "Test Launcher"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		CType(Me.picPrivateLabel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
