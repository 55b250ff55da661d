<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsOpenRevised
#Region "Windows Form Designer generated code "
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
	Public WithEvents btnLogoff As System.Windows.Forms.Button
	Public WithEvents btnOK As System.Windows.Forms.Button
	Public WithEvents btnHelp As System.Windows.Forms.Button
	Public WithEvents btnTestHistory As System.Windows.Forms.Button
	Public WithEvents rtxtHeader As System.Windows.Forms.RichTextBox
	Public WithEvents picPrivateLabel As System.Windows.Forms.PictureBox
	Public WithEvents lblWelcomeText As System.Windows.Forms.Label
	Public WithEvents lblLabelUsedAsLine1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnLogoff = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnTestHistory = New System.Windows.Forms.Button
        Me.rtxtHeader = New System.Windows.Forms.RichTextBox
        Me.picPrivateLabel = New System.Windows.Forms.PictureBox
        Me.lblWelcomeText = New System.Windows.Forms.Label
        Me.lblLabelUsedAsLine1 = New System.Windows.Forms.Label
        Me.treTestList = New System.Windows.Forms.TreeView
        CType(Me.picPrivateLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnLogoff
        '
        Me.btnLogoff.BackColor = System.Drawing.SystemColors.Control
        Me.btnLogoff.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLogoff.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogoff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLogoff.Location = New System.Drawing.Point(12, 354)
        Me.btnLogoff.Name = "btnLogoff"
        Me.btnLogoff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLogoff.Size = New System.Drawing.Size(100, 34)
        Me.btnLogoff.TabIndex = 4
        Me.btnLogoff.Text = "E&xit"
        Me.btnLogoff.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.Enabled = False
        Me.btnOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Location = New System.Drawing.Point(12, 254)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOK.Size = New System.Drawing.Size(100, 34)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "Sta&rt Test"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnHelp.Location = New System.Drawing.Point(12, 404)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnHelp.Size = New System.Drawing.Size(100, 34)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "H&elp"
        Me.btnHelp.UseVisualStyleBackColor = False
        Me.btnHelp.Visible = False
        '
        'btnTestHistory
        '
        Me.btnTestHistory.BackColor = System.Drawing.SystemColors.Control
        Me.btnTestHistory.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnTestHistory.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTestHistory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTestHistory.Location = New System.Drawing.Point(12, 304)
        Me.btnTestHistory.Name = "btnTestHistory"
        Me.btnTestHistory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnTestHistory.Size = New System.Drawing.Size(100, 34)
        Me.btnTestHistory.TabIndex = 3
        Me.btnTestHistory.Text = "Test Histor&y"
        Me.btnTestHistory.UseVisualStyleBackColor = False
        '
        'rtxtHeader
        '
        Me.rtxtHeader.BackColor = System.Drawing.Color.White
        Me.rtxtHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtHeader.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtxtHeader.Location = New System.Drawing.Point(136, 144)
        Me.rtxtHeader.Name = "rtxtHeader"
        Me.rtxtHeader.ReadOnly = True
        Me.rtxtHeader.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtxtHeader.Size = New System.Drawing.Size(473, 113)
        Me.rtxtHeader.TabIndex = 8
        Me.rtxtHeader.TabStop = False
        Me.rtxtHeader.Text = "Please select a test from the list below:"
        '
        'picPrivateLabel
        '
        Me.picPrivateLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPrivateLabel.Location = New System.Drawing.Point(0, 0)
        Me.picPrivateLabel.Name = "picPrivateLabel"
        Me.picPrivateLabel.Size = New System.Drawing.Size(612, 84)
        Me.picPrivateLabel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPrivateLabel.TabIndex = 6
        Me.picPrivateLabel.TabStop = False
        '
        'lblWelcomeText
        '
        Me.lblWelcomeText.BackColor = System.Drawing.Color.White
        Me.lblWelcomeText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWelcomeText.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWelcomeText.ForeColor = System.Drawing.Color.Black
        Me.lblWelcomeText.Location = New System.Drawing.Point(64, 99)
        Me.lblWelcomeText.Name = "lblWelcomeText"
        Me.lblWelcomeText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWelcomeText.Size = New System.Drawing.Size(169, 33)
        Me.lblWelcomeText.TabIndex = 7
        Me.lblWelcomeText.Text = "Welcome"
        '
        'lblLabelUsedAsLine1
        '
        Me.lblLabelUsedAsLine1.BackColor = System.Drawing.Color.Black
        Me.lblLabelUsedAsLine1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabelUsedAsLine1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelUsedAsLine1.ForeColor = System.Drawing.Color.Black
        Me.lblLabelUsedAsLine1.Location = New System.Drawing.Point(120, 144)
        Me.lblLabelUsedAsLine1.Name = "lblLabelUsedAsLine1"
        Me.lblLabelUsedAsLine1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabelUsedAsLine1.Size = New System.Drawing.Size(1, 367)
        Me.lblLabelUsedAsLine1.TabIndex = 6
        '
        'treTestList
        '
        Me.treTestList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.treTestList.Location = New System.Drawing.Point(136, 264)
        Me.treTestList.Name = "treTestList"
        Me.treTestList.Size = New System.Drawing.Size(449, 217)
        Me.treTestList.TabIndex = 1
        '
        'frmMsOpenRevised
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(618, 576)
        Me.Controls.Add(Me.treTestList)
        Me.Controls.Add(Me.btnLogoff)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnTestHistory)
        Me.Controls.Add(Me.rtxtHeader)
        Me.Controls.Add(Me.picPrivateLabel)
        Me.Controls.Add(Me.lblWelcomeText)
        Me.Controls.Add(Me.lblLabelUsedAsLine1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimizeBox = False
        Me.Name = "frmMsOpenRevised"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.Tag = ""
        Me.Text = "Test Launcher"
        CType(Me.picPrivateLabel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents treTestList As System.Windows.Forms.TreeView
#End Region 
End Class
