<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsSplash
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
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Public WithEvents lblLabelUsedAsBottomBorderLine As System.Windows.Forms.Label
    Public WithEvents lblLabelUsedAsTopBorderLine As System.Windows.Forms.Label
    Public WithEvents lblLabelUsedAsLeftBorderLine As System.Windows.Forms.Label
    Public WithEvents lblLabelUsedAsRightBorderLine As System.Windows.Forms.Label
    Public WithEvents Image2 As System.Windows.Forms.PictureBox
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMsSplash))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.lblLabelUsedAsBottomBorderLine = New System.Windows.Forms.Label
        Me.lblLabelUsedAsTopBorderLine = New System.Windows.Forms.Label
        Me.lblLabelUsedAsLeftBorderLine = New System.Windows.Forms.Label
        Me.lblLabelUsedAsRightBorderLine = New System.Windows.Forms.Label
        Me.Image2 = New System.Windows.Forms.PictureBox
        Me.Image1 = New System.Windows.Forms.PictureBox
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(272, 16)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBox1.Size = New System.Drawing.Size(385, 329)
        Me.RichTextBox1.TabIndex = 1
        Me.RichTextBox1.TabStop = False
        Me.RichTextBox1.Text = ""
        '
        'lblLabelUsedAsBottomBorderLine
        '
        Me.lblLabelUsedAsBottomBorderLine.BackColor = System.Drawing.Color.Black
        Me.lblLabelUsedAsBottomBorderLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabelUsedAsBottomBorderLine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelUsedAsBottomBorderLine.ForeColor = System.Drawing.Color.Black
        Me.lblLabelUsedAsBottomBorderLine.Location = New System.Drawing.Point(8, 352)
        Me.lblLabelUsedAsBottomBorderLine.Name = "lblLabelUsedAsBottomBorderLine"
        Me.lblLabelUsedAsBottomBorderLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabelUsedAsBottomBorderLine.Size = New System.Drawing.Size(657, 1)
        Me.lblLabelUsedAsBottomBorderLine.TabIndex = 5
        '
        'lblLabelUsedAsTopBorderLine
        '
        Me.lblLabelUsedAsTopBorderLine.BackColor = System.Drawing.Color.Black
        Me.lblLabelUsedAsTopBorderLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabelUsedAsTopBorderLine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelUsedAsTopBorderLine.ForeColor = System.Drawing.Color.Black
        Me.lblLabelUsedAsTopBorderLine.Location = New System.Drawing.Point(8, 8)
        Me.lblLabelUsedAsTopBorderLine.Name = "lblLabelUsedAsTopBorderLine"
        Me.lblLabelUsedAsTopBorderLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabelUsedAsTopBorderLine.Size = New System.Drawing.Size(657, 1)
        Me.lblLabelUsedAsTopBorderLine.TabIndex = 4
        '
        'lblLabelUsedAsLeftBorderLine
        '
        Me.lblLabelUsedAsLeftBorderLine.BackColor = System.Drawing.Color.Black
        Me.lblLabelUsedAsLeftBorderLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabelUsedAsLeftBorderLine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelUsedAsLeftBorderLine.ForeColor = System.Drawing.Color.Black
        Me.lblLabelUsedAsLeftBorderLine.Location = New System.Drawing.Point(8, 8)
        Me.lblLabelUsedAsLeftBorderLine.Name = "lblLabelUsedAsLeftBorderLine"
        Me.lblLabelUsedAsLeftBorderLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabelUsedAsLeftBorderLine.Size = New System.Drawing.Size(1, 345)
        Me.lblLabelUsedAsLeftBorderLine.TabIndex = 3
        Me.lblLabelUsedAsLeftBorderLine.Tag = "10200"
        '
        'lblLabelUsedAsRightBorderLine
        '
        Me.lblLabelUsedAsRightBorderLine.BackColor = System.Drawing.Color.Black
        Me.lblLabelUsedAsRightBorderLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabelUsedAsRightBorderLine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelUsedAsRightBorderLine.ForeColor = System.Drawing.Color.Black
        Me.lblLabelUsedAsRightBorderLine.Location = New System.Drawing.Point(664, 8)
        Me.lblLabelUsedAsRightBorderLine.Name = "lblLabelUsedAsRightBorderLine"
        Me.lblLabelUsedAsRightBorderLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabelUsedAsRightBorderLine.Size = New System.Drawing.Size(1, 345)
        Me.lblLabelUsedAsRightBorderLine.TabIndex = 2
        Me.lblLabelUsedAsRightBorderLine.Tag = "10200"
        '
        'Image2
        '
        Me.Image2.BackColor = System.Drawing.Color.Transparent
        Me.Image2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image2.Image = CType(resources.GetObject("Image2.Image"), System.Drawing.Image)
        Me.Image2.Location = New System.Drawing.Point(32, 16)
        Me.Image2.Name = "Image2"
        Me.Image2.Size = New System.Drawing.Size(158, 130)
        Me.Image2.TabIndex = 6
        Me.Image2.TabStop = False
        Me.Image2.WaitOnLoad = True
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(-40, 0)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(300, 500)
        Me.Image1.TabIndex = 7
        Me.Image1.TabStop = False
        '
        'frmMsSplash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(673, 359)
        Me.ControlBox = False
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.lblLabelUsedAsBottomBorderLine)
        Me.Controls.Add(Me.lblLabelUsedAsTopBorderLine)
        Me.Controls.Add(Me.lblLabelUsedAsLeftBorderLine)
        Me.Controls.Add(Me.lblLabelUsedAsRightBorderLine)
        Me.Controls.Add(Me.Image2)
        Me.Controls.Add(Me.Image1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMsSplash"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Height - 5385, Width - 10095"
        Me.Text = "Form1"
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
