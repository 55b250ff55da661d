<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAbout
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
	Public WithEvents btnHomePage As System.Windows.Forms.Button
	Public WithEvents btnClose As System.Windows.Forms.Button
	Public WithEvents lblInternalVersion As System.Windows.Forms.Label
	Public WithEvents lblInfo2 As System.Windows.Forms.Label
	Public WithEvents picPrivateLabel As System.Windows.Forms.PictureBox
	Public WithEvents lblInfo1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.btnHomePage = New System.Windows.Forms.Button
		Me.btnClose = New System.Windows.Forms.Button
		Me.lblInternalVersion = New System.Windows.Forms.Label
		Me.lblInfo2 = New System.Windows.Forms.Label
		Me.picPrivateLabel = New System.Windows.Forms.PictureBox
		Me.lblInfo1 = New System.Windows.Forms.Label
		Me.Frame1.SuspendLayout()
		CType(Me.picPrivateLabel, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.Frame1.BackColor = System.Drawing.Color.White
		Me.Frame1.Controls.Add(Me.btnHomePage)
		Me.Frame1.Controls.Add(Me.btnClose)
		Me.Frame1.Controls.Add(Me.lblInternalVersion)
		Me.Frame1.Controls.Add(Me.lblInfo2)
		Me.Frame1.Controls.Add(Me.picPrivateLabel)
		Me.Frame1.Controls.Add(Me.lblInfo1)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 0)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(409, 313)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.btnHomePage.BackColor = System.Drawing.SystemColors.Control
		Me.btnHomePage.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnHomePage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnHomePage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnHomePage.Location = New System.Drawing.Point(8, 270)
		Me.btnHomePage.Name = "btnHomePage"
		Me.btnHomePage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnHomePage.Size = New System.Drawing.Size(125, 34)
		Me.btnHomePage.TabIndex = 4
		Me.btnHomePage.Text = "btnHomePage"
		Me.btnHomePage.UseVisualStyleBackColor = False
		Me.btnClose.BackColor = System.Drawing.SystemColors.Control
		Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnClose.Location = New System.Drawing.Point(275, 270)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnClose.Size = New System.Drawing.Size(125, 34)
		Me.btnClose.TabIndex = 2
		Me.btnClose.Text = "&OK"
		Me.btnClose.UseVisualStyleBackColor = False
		Me.lblInternalVersion.BackColor = System.Drawing.Color.Transparent
		Me.lblInternalVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInternalVersion.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInternalVersion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInternalVersion.Location = New System.Drawing.Point(155, 288)
		Me.lblInternalVersion.Name = "lblInternalVersion"
		Me.lblInternalVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInternalVersion.Size = New System.Drawing.Size(105, 17)
		Me.lblInternalVersion.TabIndex = 5
		Me.lblInternalVersion.Text = "lblInternalVersion"
		Me.lblInfo2.AutoSize = True
		Me.lblInfo2.BackColor = System.Drawing.Color.White
		Me.lblInfo2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInfo2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInfo2.Location = New System.Drawing.Point(8, 104)
		Me.lblInfo2.Name = "lblInfo2"
		Me.lblInfo2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo2.Size = New System.Drawing.Size(41, 14)
		Me.lblInfo2.TabIndex = 3
		Me.lblInfo2.Text = "lblInfo2"
		Me.lblInfo2.Visible = False
		Me.picPrivateLabel.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.picPrivateLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.picPrivateLabel.Location = New System.Drawing.Point(112, 8)
		Me.picPrivateLabel.Name = "picPrivateLabel"
		Me.picPrivateLabel.Size = New System.Drawing.Size(170, 46)
		Me.picPrivateLabel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picPrivateLabel.TabIndex = 6
		Me.picPrivateLabel.TabStop = False
		Me.lblInfo1.AutoSize = True
		Me.lblInfo1.BackColor = System.Drawing.Color.White
		Me.lblInfo1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInfo1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInfo1.Location = New System.Drawing.Point(8, 65)
		Me.lblInfo1.Name = "lblInfo1"
		Me.lblInfo1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo1.Size = New System.Drawing.Size(41, 14)
		Me.lblInfo1.TabIndex = 1
		Me.lblInfo1.Text = "lblInfo1"
		Me.lblInfo1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.ClientSize = New System.Drawing.Size(424, 317)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Location = New System.Drawing.Point(3, 19)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAbout"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "About ..."
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		CType(Me.picPrivateLabel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
