<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCaseStudy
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
    Public WithEvents optSubscenarioCtrl10 As System.Windows.Forms.RadioButton
    Public WithEvents optSubscenarioCtrl9 As System.Windows.Forms.RadioButton
    Public WithEvents optSubscenarioCtrl8 As System.Windows.Forms.RadioButton
    Public WithEvents optSubscenarioCtrl7 As System.Windows.Forms.RadioButton
    Public WithEvents optSubscenarioCtrl6 As System.Windows.Forms.RadioButton
    Public WithEvents optSubscenarioCtrl5 As System.Windows.Forms.RadioButton
    Public WithEvents optSubscenarioCtrl4 As System.Windows.Forms.RadioButton
    Public WithEvents optSubscenarioCtrl3 As System.Windows.Forms.RadioButton
    Public WithEvents optSubscenarioCtrl2 As System.Windows.Forms.RadioButton
    Public WithEvents optSubscenarioCtrl1 As System.Windows.Forms.RadioButton
    Public WithEvents tabstripCaseStudy As AxComctlLib.AxTabStrip
    Public WithEvents picPicture_For_Printing As System.Windows.Forms.PictureBox
    Public WithEvents btnCaseStudy As System.Windows.Forms.Button
    Public WithEvents btnQuestion As System.Windows.Forms.Button
    Public WithEvents btnExhibits As System.Windows.Forms.Button
    Public WithEvents btnPrint As System.Windows.Forms.Button
    Public WithEvents fraCaseNav As System.Windows.Forms.GroupBox
	Public WithEvents txtCaseDescription As System.Windows.Forms.TextBox
	Public WithEvents richText_Print As System.Windows.Forms.RichTextBox
    Public CommonDialog1Print As System.Windows.Forms.PrintDialog
    Public WithEvents rtxtText1 As System.Windows.Forms.RichTextBox
	Public WithEvents lblUsedForSizing As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCaseStudy))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.optSubscenarioCtrl10 = New System.Windows.Forms.RadioButton
        Me.optSubscenarioCtrl9 = New System.Windows.Forms.RadioButton
        Me.optSubscenarioCtrl8 = New System.Windows.Forms.RadioButton
        Me.optSubscenarioCtrl7 = New System.Windows.Forms.RadioButton
        Me.optSubscenarioCtrl6 = New System.Windows.Forms.RadioButton
        Me.optSubscenarioCtrl5 = New System.Windows.Forms.RadioButton
        Me.optSubscenarioCtrl4 = New System.Windows.Forms.RadioButton
        Me.optSubscenarioCtrl3 = New System.Windows.Forms.RadioButton
        Me.optSubscenarioCtrl2 = New System.Windows.Forms.RadioButton
        Me.optSubscenarioCtrl1 = New System.Windows.Forms.RadioButton
        Me.tabstripCaseStudy = New AxComctlLib.AxTabStrip
        Me.picPicture_For_Printing = New System.Windows.Forms.PictureBox
        Me.fraCaseNav = New System.Windows.Forms.GroupBox
        Me.btnCaseStudy = New System.Windows.Forms.Button
        Me.btnQuestion = New System.Windows.Forms.Button
        Me.btnExhibits = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.txtCaseDescription = New System.Windows.Forms.TextBox
        Me.richText_Print = New System.Windows.Forms.RichTextBox
        Me.CommonDialog1Print = New System.Windows.Forms.PrintDialog
        Me.rtxtText1 = New System.Windows.Forms.RichTextBox
        Me.lblUsedForSizing = New System.Windows.Forms.Label
        CType(Me.tabstripCaseStudy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPicture_For_Printing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCaseNav.SuspendLayout()
        Me.SuspendLayout()
        '
        'optSubscenarioCtrl10
        '
        Me.optSubscenarioCtrl10.BackColor = System.Drawing.Color.White
        Me.optSubscenarioCtrl10.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSubscenarioCtrl10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSubscenarioCtrl10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSubscenarioCtrl10.Location = New System.Drawing.Point(371, 319)
        Me.optSubscenarioCtrl10.Name = "optSubscenarioCtrl10"
        Me.optSubscenarioCtrl10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSubscenarioCtrl10.Size = New System.Drawing.Size(177, 17)
        Me.optSubscenarioCtrl10.TabIndex = 20
        Me.optSubscenarioCtrl10.TabStop = True
        Me.optSubscenarioCtrl10.Text = "12345678901234567890123456"
        Me.optSubscenarioCtrl10.UseVisualStyleBackColor = False
        Me.optSubscenarioCtrl10.Visible = False
        '
        'optSubscenarioCtrl9
        '
        Me.optSubscenarioCtrl9.BackColor = System.Drawing.Color.White
        Me.optSubscenarioCtrl9.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSubscenarioCtrl9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSubscenarioCtrl9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSubscenarioCtrl9.Location = New System.Drawing.Point(371, 295)
        Me.optSubscenarioCtrl9.Name = "optSubscenarioCtrl9"
        Me.optSubscenarioCtrl9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSubscenarioCtrl9.Size = New System.Drawing.Size(177, 17)
        Me.optSubscenarioCtrl9.TabIndex = 19
        Me.optSubscenarioCtrl9.TabStop = True
        Me.optSubscenarioCtrl9.Text = "12345678901234567890123456"
        Me.optSubscenarioCtrl9.UseVisualStyleBackColor = False
        Me.optSubscenarioCtrl9.Visible = False
        '
        'optSubscenarioCtrl8
        '
        Me.optSubscenarioCtrl8.BackColor = System.Drawing.Color.White
        Me.optSubscenarioCtrl8.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSubscenarioCtrl8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSubscenarioCtrl8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSubscenarioCtrl8.Location = New System.Drawing.Point(371, 271)
        Me.optSubscenarioCtrl8.Name = "optSubscenarioCtrl8"
        Me.optSubscenarioCtrl8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSubscenarioCtrl8.Size = New System.Drawing.Size(177, 17)
        Me.optSubscenarioCtrl8.TabIndex = 18
        Me.optSubscenarioCtrl8.TabStop = True
        Me.optSubscenarioCtrl8.Text = "12345678901234567890123456"
        Me.optSubscenarioCtrl8.UseVisualStyleBackColor = False
        Me.optSubscenarioCtrl8.Visible = False
        '
        'optSubscenarioCtrl7
        '
        Me.optSubscenarioCtrl7.BackColor = System.Drawing.Color.White
        Me.optSubscenarioCtrl7.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSubscenarioCtrl7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSubscenarioCtrl7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSubscenarioCtrl7.Location = New System.Drawing.Point(371, 247)
        Me.optSubscenarioCtrl7.Name = "optSubscenarioCtrl7"
        Me.optSubscenarioCtrl7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSubscenarioCtrl7.Size = New System.Drawing.Size(177, 17)
        Me.optSubscenarioCtrl7.TabIndex = 17
        Me.optSubscenarioCtrl7.TabStop = True
        Me.optSubscenarioCtrl7.Text = "12345678901234567890123456"
        Me.optSubscenarioCtrl7.UseVisualStyleBackColor = False
        Me.optSubscenarioCtrl7.Visible = False
        '
        'optSubscenarioCtrl6
        '
        Me.optSubscenarioCtrl6.BackColor = System.Drawing.Color.White
        Me.optSubscenarioCtrl6.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSubscenarioCtrl6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSubscenarioCtrl6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSubscenarioCtrl6.Location = New System.Drawing.Point(371, 223)
        Me.optSubscenarioCtrl6.Name = "optSubscenarioCtrl6"
        Me.optSubscenarioCtrl6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSubscenarioCtrl6.Size = New System.Drawing.Size(177, 17)
        Me.optSubscenarioCtrl6.TabIndex = 16
        Me.optSubscenarioCtrl6.TabStop = True
        Me.optSubscenarioCtrl6.Text = "12345678901234567890123456"
        Me.optSubscenarioCtrl6.UseVisualStyleBackColor = False
        Me.optSubscenarioCtrl6.Visible = False
        '
        'optSubscenarioCtrl5
        '
        Me.optSubscenarioCtrl5.BackColor = System.Drawing.Color.White
        Me.optSubscenarioCtrl5.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSubscenarioCtrl5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSubscenarioCtrl5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSubscenarioCtrl5.Location = New System.Drawing.Point(371, 199)
        Me.optSubscenarioCtrl5.Name = "optSubscenarioCtrl5"
        Me.optSubscenarioCtrl5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSubscenarioCtrl5.Size = New System.Drawing.Size(177, 17)
        Me.optSubscenarioCtrl5.TabIndex = 15
        Me.optSubscenarioCtrl5.TabStop = True
        Me.optSubscenarioCtrl5.Text = "12345678901234567890123456"
        Me.optSubscenarioCtrl5.UseVisualStyleBackColor = False
        Me.optSubscenarioCtrl5.Visible = False
        '
        'optSubscenarioCtrl4
        '
        Me.optSubscenarioCtrl4.BackColor = System.Drawing.Color.White
        Me.optSubscenarioCtrl4.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSubscenarioCtrl4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSubscenarioCtrl4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSubscenarioCtrl4.Location = New System.Drawing.Point(371, 175)
        Me.optSubscenarioCtrl4.Name = "optSubscenarioCtrl4"
        Me.optSubscenarioCtrl4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSubscenarioCtrl4.Size = New System.Drawing.Size(177, 17)
        Me.optSubscenarioCtrl4.TabIndex = 14
        Me.optSubscenarioCtrl4.TabStop = True
        Me.optSubscenarioCtrl4.Text = "12345678901234567890123456"
        Me.optSubscenarioCtrl4.UseVisualStyleBackColor = False
        Me.optSubscenarioCtrl4.Visible = False
        '
        'optSubscenarioCtrl3
        '
        Me.optSubscenarioCtrl3.BackColor = System.Drawing.Color.White
        Me.optSubscenarioCtrl3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSubscenarioCtrl3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSubscenarioCtrl3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSubscenarioCtrl3.Location = New System.Drawing.Point(371, 151)
        Me.optSubscenarioCtrl3.Name = "optSubscenarioCtrl3"
        Me.optSubscenarioCtrl3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSubscenarioCtrl3.Size = New System.Drawing.Size(177, 17)
        Me.optSubscenarioCtrl3.TabIndex = 13
        Me.optSubscenarioCtrl3.TabStop = True
        Me.optSubscenarioCtrl3.Text = "12345678901234567890123456"
        Me.optSubscenarioCtrl3.UseVisualStyleBackColor = False
        Me.optSubscenarioCtrl3.Visible = False
        '
        'optSubscenarioCtrl2
        '
        Me.optSubscenarioCtrl2.BackColor = System.Drawing.Color.White
        Me.optSubscenarioCtrl2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSubscenarioCtrl2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSubscenarioCtrl2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSubscenarioCtrl2.Location = New System.Drawing.Point(371, 127)
        Me.optSubscenarioCtrl2.Name = "optSubscenarioCtrl2"
        Me.optSubscenarioCtrl2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSubscenarioCtrl2.Size = New System.Drawing.Size(177, 17)
        Me.optSubscenarioCtrl2.TabIndex = 12
        Me.optSubscenarioCtrl2.TabStop = True
        Me.optSubscenarioCtrl2.Text = "12345678901234567890123456"
        Me.optSubscenarioCtrl2.UseVisualStyleBackColor = False
        Me.optSubscenarioCtrl2.Visible = False
        '
        'optSubscenarioCtrl1
        '
        Me.optSubscenarioCtrl1.BackColor = System.Drawing.Color.White
        Me.optSubscenarioCtrl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSubscenarioCtrl1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSubscenarioCtrl1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSubscenarioCtrl1.Location = New System.Drawing.Point(371, 103)
        Me.optSubscenarioCtrl1.Name = "optSubscenarioCtrl1"
        Me.optSubscenarioCtrl1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSubscenarioCtrl1.Size = New System.Drawing.Size(177, 17)
        Me.optSubscenarioCtrl1.TabIndex = 11
        Me.optSubscenarioCtrl1.TabStop = True
        Me.optSubscenarioCtrl1.Text = "12345678901234567890123456"
        Me.optSubscenarioCtrl1.UseVisualStyleBackColor = False
        Me.optSubscenarioCtrl1.Visible = False
        '
        'tabstripCaseStudy
        '
        Me.tabstripCaseStudy.Location = New System.Drawing.Point(16, 56)
        Me.tabstripCaseStudy.Name = "tabstripCaseStudy"
        Me.tabstripCaseStudy.OcxState = CType(resources.GetObject("tabstripCaseStudy.OcxState"), System.Windows.Forms.AxHost.State)
        Me.tabstripCaseStudy.Size = New System.Drawing.Size(601, 321)
        Me.tabstripCaseStudy.TabIndex = 9
        '
        'picPicture_For_Printing
        '
        Me.picPicture_For_Printing.BackColor = System.Drawing.SystemColors.Control
        Me.picPicture_For_Printing.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPicture_For_Printing.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPicture_For_Printing.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picPicture_For_Printing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picPicture_For_Printing.Location = New System.Drawing.Point(472, 448)
        Me.picPicture_For_Printing.Name = "picPicture_For_Printing"
        Me.picPicture_For_Printing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPicture_For_Printing.Size = New System.Drawing.Size(121, 9)
        Me.picPicture_For_Printing.TabIndex = 7
        Me.picPicture_For_Printing.TabStop = False
        Me.picPicture_For_Printing.Visible = False
        '
        'fraCaseNav
        '
        Me.fraCaseNav.BackColor = System.Drawing.SystemColors.Control
        Me.fraCaseNav.Controls.Add(Me.btnCaseStudy)
        Me.fraCaseNav.Controls.Add(Me.btnQuestion)
        Me.fraCaseNav.Controls.Add(Me.btnExhibits)
        Me.fraCaseNav.Controls.Add(Me.btnPrint)
        Me.fraCaseNav.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraCaseNav.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCaseNav.Location = New System.Drawing.Point(16, 384)
        Me.fraCaseNav.Name = "fraCaseNav"
        Me.fraCaseNav.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCaseNav.Size = New System.Drawing.Size(601, 57)
        Me.fraCaseNav.TabIndex = 1
        Me.fraCaseNav.TabStop = False
        '
        'btnCaseStudy
        '
        Me.btnCaseStudy.BackColor = System.Drawing.SystemColors.Control
        Me.btnCaseStudy.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCaseStudy.Enabled = False
        Me.btnCaseStudy.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCaseStudy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCaseStudy.Location = New System.Drawing.Point(16, 14)
        Me.btnCaseStudy.Name = "btnCaseStudy"
        Me.btnCaseStudy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCaseStudy.Size = New System.Drawing.Size(100, 34)
        Me.btnCaseStudy.TabIndex = 5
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
        Me.btnQuestion.TabIndex = 4
        Me.btnQuestion.Text = "&Questions"
        Me.btnQuestion.UseVisualStyleBackColor = False
        '
        'btnExhibits
        '
        Me.btnExhibits.BackColor = System.Drawing.SystemColors.Control
        Me.btnExhibits.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExhibits.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExhibits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExhibits.Location = New System.Drawing.Point(234, 14)
        Me.btnExhibits.Name = "btnExhibits"
        Me.btnExhibits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExhibits.Size = New System.Drawing.Size(100, 34)
        Me.btnExhibits.TabIndex = 3
        Me.btnExhibits.Text = "Ex&hibits"
        Me.btnExhibits.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrint.Location = New System.Drawing.Point(343, 14)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrint.Size = New System.Drawing.Size(100, 34)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        Me.btnPrint.Visible = False
        '
        'txtCaseDescription
        '
        Me.txtCaseDescription.AcceptsReturn = True
        Me.txtCaseDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtCaseDescription.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCaseDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCaseDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaseDescription.Location = New System.Drawing.Point(16, 8)
        Me.txtCaseDescription.MaxLength = 0
        Me.txtCaseDescription.Multiline = True
        Me.txtCaseDescription.Name = "txtCaseDescription"
        Me.txtCaseDescription.ReadOnly = True
        Me.txtCaseDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCaseDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCaseDescription.Size = New System.Drawing.Size(601, 33)
        Me.txtCaseDescription.TabIndex = 0
        Me.txtCaseDescription.TabStop = False
        '
        'richText_Print
        '
        Me.richText_Print.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.richText_Print.Location = New System.Drawing.Point(216, 448)
        Me.richText_Print.Name = "richText_Print"
        Me.richText_Print.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.richText_Print.Size = New System.Drawing.Size(161, 137)
        Me.richText_Print.TabIndex = 6
        Me.richText_Print.Text = ""
        Me.richText_Print.Visible = False
        '
        'rtxtText1
        '
        Me.rtxtText1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rtxtText1.BackColor = System.Drawing.Color.White
        Me.rtxtText1.DetectUrls = False
        Me.rtxtText1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtxtText1.Location = New System.Drawing.Point(0, 448)
        Me.rtxtText1.Name = "rtxtText1"
        Me.rtxtText1.ReadOnly = True
        Me.rtxtText1.Size = New System.Drawing.Size(113, 41)
        Me.rtxtText1.TabIndex = 8
        Me.rtxtText1.TabStop = False
        Me.rtxtText1.Text = ""
        Me.rtxtText1.Visible = False
        '
        'lblUsedForSizing
        '
        Me.lblUsedForSizing.AutoSize = True
        Me.lblUsedForSizing.BackColor = System.Drawing.SystemColors.Control
        Me.lblUsedForSizing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUsedForSizing.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsedForSizing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsedForSizing.Location = New System.Drawing.Point(80, 336)
        Me.lblUsedForSizing.Name = "lblUsedForSizing"
        Me.lblUsedForSizing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUsedForSizing.Size = New System.Drawing.Size(170, 14)
        Me.lblUsedForSizing.TabIndex = 10
        Me.lblUsedForSizing.Text = "label used for sizing radio buttons"
        Me.lblUsedForSizing.Visible = False
        '
        'frmCaseStudy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(635, 453)
        Me.Controls.Add(Me.optSubscenarioCtrl10)
        Me.Controls.Add(Me.optSubscenarioCtrl9)
        Me.Controls.Add(Me.optSubscenarioCtrl8)
        Me.Controls.Add(Me.optSubscenarioCtrl7)
        Me.Controls.Add(Me.optSubscenarioCtrl6)
        Me.Controls.Add(Me.optSubscenarioCtrl5)
        Me.Controls.Add(Me.optSubscenarioCtrl4)
        Me.Controls.Add(Me.optSubscenarioCtrl3)
        Me.Controls.Add(Me.optSubscenarioCtrl2)
        Me.Controls.Add(Me.optSubscenarioCtrl1)
        Me.Controls.Add(Me.tabstripCaseStudy)
        Me.Controls.Add(Me.picPicture_For_Printing)
        Me.Controls.Add(Me.fraCaseNav)
        Me.Controls.Add(Me.txtCaseDescription)
        Me.Controls.Add(Me.richText_Print)
        Me.Controls.Add(Me.rtxtText1)
        Me.Controls.Add(Me.lblUsedForSizing)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmCaseStudy"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Form1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.tabstripCaseStudy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPicture_For_Printing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCaseNav.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
