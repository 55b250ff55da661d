<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReferenceProduct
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
	Public WithEvents btnClose As System.Windows.Forms.Button
	Public WithEvents lblCost As System.Windows.Forms.Label
	Public WithEvents lblISBN As System.Windows.Forms.Label
	Public WithEvents lblDescription As System.Windows.Forms.Label
	Public WithEvents lblCopyRightYear As System.Windows.Forms.Label
	Public WithEvents lblPublisher As System.Windows.Forms.Label
	Public WithEvents lblFurtherInfoDescription As System.Windows.Forms.Label
	Public WithEvents lblReferenceProduct As System.Windows.Forms.Label
	Public WithEvents fraRefProductInfo As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.btnClose = New System.Windows.Forms.Button
		Me.fraRefProductInfo = New System.Windows.Forms.GroupBox
		Me.lblCost = New System.Windows.Forms.Label
		Me.lblISBN = New System.Windows.Forms.Label
		Me.lblDescription = New System.Windows.Forms.Label
		Me.lblCopyRightYear = New System.Windows.Forms.Label
		Me.lblPublisher = New System.Windows.Forms.Label
		Me.lblFurtherInfoDescription = New System.Windows.Forms.Label
		Me.lblReferenceProduct = New System.Windows.Forms.Label
		Me.fraRefProductInfo.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnClose
		'
		Me.btnClose.BackColor = System.Drawing.SystemColors.Control
		Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnClose.Location = New System.Drawing.Point(221, 303)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnClose.Size = New System.Drawing.Size(100, 34)
		Me.btnClose.TabIndex = 2
		Me.btnClose.Text = "&Close"
		Me.btnClose.UseVisualStyleBackColor = False
		'
		'fraRefProductInfo
		'
		Me.fraRefProductInfo.BackColor = System.Drawing.Color.White
		Me.fraRefProductInfo.Controls.Add(Me.lblCost)
		Me.fraRefProductInfo.Controls.Add(Me.lblISBN)
		Me.fraRefProductInfo.Controls.Add(Me.lblDescription)
		Me.fraRefProductInfo.Controls.Add(Me.lblCopyRightYear)
		Me.fraRefProductInfo.Controls.Add(Me.lblPublisher)
		Me.fraRefProductInfo.Controls.Add(Me.lblFurtherInfoDescription)
		Me.fraRefProductInfo.Controls.Add(Me.lblReferenceProduct)
		Me.fraRefProductInfo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraRefProductInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraRefProductInfo.Location = New System.Drawing.Point(8, 0)
		Me.fraRefProductInfo.Name = "fraRefProductInfo"
		Me.fraRefProductInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraRefProductInfo.Size = New System.Drawing.Size(545, 297)
		Me.fraRefProductInfo.TabIndex = 0
		Me.fraRefProductInfo.TabStop = False
		'
		'lblCost
		'
		Me.lblCost.AutoSize = True
		Me.lblCost.BackColor = System.Drawing.Color.Transparent
		Me.lblCost.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCost.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCost.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCost.Location = New System.Drawing.Point(8, 200)
		Me.lblCost.Name = "lblCost"
		Me.lblCost.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCost.Size = New System.Drawing.Size(39, 14)
		Me.lblCost.TabIndex = 8
		Me.lblCost.Tag = "lbl height was 312"
		Me.lblCost.Text = "lblCost"
		Me.lblCost.Visible = False
		'
		'lblISBN
		'
		Me.lblISBN.AutoSize = True
		Me.lblISBN.BackColor = System.Drawing.Color.Transparent
		Me.lblISBN.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblISBN.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblISBN.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblISBN.Location = New System.Drawing.Point(8, 176)
		Me.lblISBN.Name = "lblISBN"
		Me.lblISBN.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblISBN.Size = New System.Drawing.Size(40, 14)
		Me.lblISBN.TabIndex = 7
		Me.lblISBN.Tag = "lbl height was 312"
		Me.lblISBN.Text = "lblISBN"
		Me.lblISBN.Visible = False
		'
		'lblDescription
		'
		Me.lblDescription.AutoSize = True
		Me.lblDescription.BackColor = System.Drawing.Color.Transparent
		Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDescription.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDescription.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDescription.Location = New System.Drawing.Point(8, 152)
		Me.lblDescription.Name = "lblDescription"
		Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDescription.Size = New System.Drawing.Size(71, 14)
		Me.lblDescription.TabIndex = 6
		Me.lblDescription.Tag = "lbl height was 312"
		Me.lblDescription.Text = "lblDescription"
		Me.lblDescription.Visible = False
		'
		'lblCopyRightYear
		'
		Me.lblCopyRightYear.AutoSize = True
		Me.lblCopyRightYear.BackColor = System.Drawing.Color.Transparent
		Me.lblCopyRightYear.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCopyRightYear.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCopyRightYear.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCopyRightYear.Location = New System.Drawing.Point(8, 128)
		Me.lblCopyRightYear.Name = "lblCopyRightYear"
		Me.lblCopyRightYear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCopyRightYear.Size = New System.Drawing.Size(90, 14)
		Me.lblCopyRightYear.TabIndex = 5
		Me.lblCopyRightYear.Tag = "lbl height was 312"
		Me.lblCopyRightYear.Text = "lblCopyRightYear"
		Me.lblCopyRightYear.Visible = False
		'
		'lblPublisher
		'
		Me.lblPublisher.AutoSize = True
		Me.lblPublisher.BackColor = System.Drawing.Color.Transparent
		Me.lblPublisher.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPublisher.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPublisher.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPublisher.Location = New System.Drawing.Point(8, 104)
		Me.lblPublisher.Name = "lblPublisher"
		Me.lblPublisher.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPublisher.Size = New System.Drawing.Size(61, 14)
		Me.lblPublisher.TabIndex = 4
		Me.lblPublisher.Tag = "lbl height was 312"
		Me.lblPublisher.Text = "lblPublisher"
		Me.lblPublisher.Visible = False
		'
		'lblFurtherInfoDescription
		'
		Me.lblFurtherInfoDescription.AutoSize = True
		Me.lblFurtherInfoDescription.BackColor = System.Drawing.Color.Transparent
		Me.lblFurtherInfoDescription.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFurtherInfoDescription.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFurtherInfoDescription.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFurtherInfoDescription.Location = New System.Drawing.Point(8, 80)
		Me.lblFurtherInfoDescription.Name = "lblFurtherInfoDescription"
		Me.lblFurtherInfoDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFurtherInfoDescription.Size = New System.Drawing.Size(124, 14)
		Me.lblFurtherInfoDescription.TabIndex = 3
		Me.lblFurtherInfoDescription.Tag = "lbl height was 312"
		Me.lblFurtherInfoDescription.Text = "lblFurtherInfoDescription"
		Me.lblFurtherInfoDescription.Visible = False
		'
		'lblReferenceProduct
		'
		Me.lblReferenceProduct.AutoSize = True
		Me.lblReferenceProduct.BackColor = System.Drawing.Color.Transparent
		Me.lblReferenceProduct.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblReferenceProduct.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblReferenceProduct.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblReferenceProduct.Location = New System.Drawing.Point(24, 16)
		Me.lblReferenceProduct.Name = "lblReferenceProduct"
		Me.lblReferenceProduct.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblReferenceProduct.Size = New System.Drawing.Size(105, 14)
		Me.lblReferenceProduct.TabIndex = 1
		Me.lblReferenceProduct.Tag = "lbl height was 312"
		Me.lblReferenceProduct.Text = "lblReferenceProduct"
		'
		'frmReferenceProduct
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.ClientSize = New System.Drawing.Size(563, 352)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.fraRefProductInfo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Location = New System.Drawing.Point(3, 19)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmReferenceProduct"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Reference Product"
		Me.fraRefProductInfo.ResumeLayout(False)
		Me.fraRefProductInfo.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
