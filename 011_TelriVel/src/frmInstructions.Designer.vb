<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmInstructions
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
	Public WithEvents btnClose As System.Windows.Forms.Button
	Public WithEvents rtxtInstructions As System.Windows.Forms.RichTextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.btnClose = New System.Windows.Forms.Button
		Me.rtxtInstructions = New System.Windows.Forms.RichTextBox
		Me.SuspendLayout()
		Me.btnClose.BackColor = System.Drawing.SystemColors.Control
		Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnClose.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnClose.Location = New System.Drawing.Point(107, 224)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnClose.Size = New System.Drawing.Size(100, 34)
		Me.btnClose.TabIndex = 0
		Me.btnClose.Text = "&Close"
		Me.btnClose.UseVisualStyleBackColor = False
		Me.rtxtInstructions.BackColor = System.Drawing.Color.White
		Me.rtxtInstructions.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.rtxtInstructions.Font = New System.Drawing.Font("Arial", 8!)
		Me.rtxtInstructions.Location = New System.Drawing.Point(0, 0)
		Me.rtxtInstructions.Name = "rtxtInstructions"
		Me.rtxtInstructions.ReadOnly = True
		Me.rtxtInstructions.Size = New System.Drawing.Size(313, 201)
		Me.rtxtInstructions.TabIndex = 1
		Me.rtxtInstructions.TabStop = False
		Me.rtxtInstructions.Text = ""
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(315, 287)
		Me.Controls.Add(btnClose)
		Me.Controls.Add(rtxtInstructions)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Location = New System.Drawing.Point(3, 24)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmInstructions"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Instructions"
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
