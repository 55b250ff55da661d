<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTestHistoryRevised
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
	Public WithEvents btnClose As System.Windows.Forms.Button
	Public WithEvents btnScoreDetail As System.Windows.Forms.Button
	Public WithEvents btnPrintHistory As System.Windows.Forms.Button
	Public WithEvents lblHeaderStudent As System.Windows.Forms.Label
	Public WithEvents lblHeaderDate As System.Windows.Forms.Label
	Public WithEvents lblStudent As System.Windows.Forms.Label
	Public WithEvents lblDate As System.Windows.Forms.Label
	Public WithEvents picPrivateLabel As System.Windows.Forms.PictureBox
	Public WithEvents lblHistoryFile As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnScoreDetail = New System.Windows.Forms.Button
        Me.btnPrintHistory = New System.Windows.Forms.Button
        Me.lblHeaderStudent = New System.Windows.Forms.Label
        Me.lblHeaderDate = New System.Windows.Forms.Label
        Me.lblStudent = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.picPrivateLabel = New System.Windows.Forms.PictureBox
        Me.lblHistoryFile = New System.Windows.Forms.Label
        Me.treTestHistory = New System.Windows.Forms.TreeView
        CType(Me.picPrivateLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(490, 408)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClose.Size = New System.Drawing.Size(100, 34)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnScoreDetail
        '
        Me.btnScoreDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScoreDetail.BackColor = System.Drawing.SystemColors.Control
        Me.btnScoreDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnScoreDetail.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScoreDetail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnScoreDetail.Location = New System.Drawing.Point(375, 408)
        Me.btnScoreDetail.Name = "btnScoreDetail"
        Me.btnScoreDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnScoreDetail.Size = New System.Drawing.Size(100, 34)
        Me.btnScoreDetail.TabIndex = 1
        Me.btnScoreDetail.Text = "&Score Detail"
        Me.btnScoreDetail.UseVisualStyleBackColor = False
        '
        'btnPrintHistory
        '
        Me.btnPrintHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintHistory.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintHistory.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintHistory.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintHistory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrintHistory.Location = New System.Drawing.Point(259, 409)
        Me.btnPrintHistory.Name = "btnPrintHistory"
        Me.btnPrintHistory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintHistory.Size = New System.Drawing.Size(100, 34)
        Me.btnPrintHistory.TabIndex = 0
        Me.btnPrintHistory.Text = "Print &History"
        Me.btnPrintHistory.UseVisualStyleBackColor = False
        Me.btnPrintHistory.Visible = False
        '
        'lblHeaderStudent
        '
        Me.lblHeaderStudent.BackColor = System.Drawing.Color.White
        Me.lblHeaderStudent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderStudent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderStudent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderStudent.Location = New System.Drawing.Point(8, 72)
        Me.lblHeaderStudent.Name = "lblHeaderStudent"
        Me.lblHeaderStudent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderStudent.Size = New System.Drawing.Size(62, 17)
        Me.lblHeaderStudent.TabIndex = 8
        Me.lblHeaderStudent.Text = "Student:"
        Me.lblHeaderStudent.Visible = False
        '
        'lblHeaderDate
        '
        Me.lblHeaderDate.BackColor = System.Drawing.Color.White
        Me.lblHeaderDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderDate.Location = New System.Drawing.Point(8, 88)
        Me.lblHeaderDate.Name = "lblHeaderDate"
        Me.lblHeaderDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderDate.Size = New System.Drawing.Size(55, 18)
        Me.lblHeaderDate.TabIndex = 7
        Me.lblHeaderDate.Text = "Date:"
        '
        'lblStudent
        '
        Me.lblStudent.BackColor = System.Drawing.Color.White
        Me.lblStudent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStudent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStudent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStudent.Location = New System.Drawing.Point(80, 72)
        Me.lblStudent.Name = "lblStudent"
        Me.lblStudent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStudent.Size = New System.Drawing.Size(269, 13)
        Me.lblStudent.TabIndex = 6
        Me.lblStudent.Text = "lblStudent"
        Me.lblStudent.Visible = False
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.White
        Me.lblDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate.Location = New System.Drawing.Point(80, 88)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate.Size = New System.Drawing.Size(269, 18)
        Me.lblDate.TabIndex = 5
        Me.lblDate.Text = "lblDate"
        '
        'picPrivateLabel
        '
        Me.picPrivateLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPrivateLabel.Location = New System.Drawing.Point(0, 0)
        Me.picPrivateLabel.Name = "picPrivateLabel"
        Me.picPrivateLabel.Size = New System.Drawing.Size(609, 63)
        Me.picPrivateLabel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPrivateLabel.TabIndex = 9
        Me.picPrivateLabel.TabStop = False
        '
        'lblHistoryFile
        '
        Me.lblHistoryFile.BackColor = System.Drawing.Color.White
        Me.lblHistoryFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHistoryFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHistoryFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHistoryFile.Location = New System.Drawing.Point(128, 408)
        Me.lblHistoryFile.Name = "lblHistoryFile"
        Me.lblHistoryFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHistoryFile.Size = New System.Drawing.Size(375, 17)
        Me.lblHistoryFile.TabIndex = 4
        Me.lblHistoryFile.Text = "lblHistoryFile"
        Me.lblHistoryFile.Visible = False
        '
        'treTestHistory
        '
        Me.treTestHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treTestHistory.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.treTestHistory.Location = New System.Drawing.Point(8, 120)
        Me.treTestHistory.Name = "treTestHistory"
        Me.treTestHistory.Size = New System.Drawing.Size(585, 264)
        Me.treTestHistory.TabIndex = 3
        '
        'frmTestHistoryRevised
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(609, 468)
        Me.Controls.Add(Me.treTestHistory)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnScoreDetail)
        Me.Controls.Add(Me.btnPrintHistory)
        Me.Controls.Add(Me.lblHeaderStudent)
        Me.Controls.Add(Me.lblHeaderDate)
        Me.Controls.Add(Me.lblStudent)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.picPrivateLabel)
        Me.Controls.Add(Me.lblHistoryFile)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmTestHistoryRevised"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Test History"
        CType(Me.picPrivateLabel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents treTestHistory As System.Windows.Forms.TreeView
#End Region 
End Class
