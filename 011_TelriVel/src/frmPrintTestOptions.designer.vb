<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintTestOptions
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		mblnIsInitializingForm = True
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		mblnIsInitializingForm = False
		AddHandler PrintDocument1.PrintPage, AddressOf PrintDocument1_PrintPage
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents chkScoreReport As System.Windows.Forms.CheckBox
	Public WithEvents chkRecommendations As System.Windows.Forms.CheckBox
	Public WithEvents chkLearningPlan As System.Windows.Forms.CheckBox
	Public WithEvents framInclude As System.Windows.Forms.GroupBox
	Public WithEvents btnHelp As System.Windows.Forms.Button
	Public WithEvents optPortrait As System.Windows.Forms.RadioButton
	Public WithEvents optLandscape As System.Windows.Forms.RadioButton
	Public WithEvents framOrientation As System.Windows.Forms.GroupBox
	Public WithEvents chkDuplex As System.Windows.Forms.CheckBox
	Public WithEvents cboPrinters As System.Windows.Forms.ComboBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents framPrinterProperties As System.Windows.Forms.GroupBox
	Public WithEvents btnPrint As System.Windows.Forms.Button
	Public WithEvents btnCancel As System.Windows.Forms.Button
	Public WithEvents optPrintOtherQuestion As System.Windows.Forms.RadioButton
	Public WithEvents chkMarked As System.Windows.Forms.CheckBox
	Public WithEvents chkIncorrect As System.Windows.Forms.CheckBox
	Public WithEvents chkCorrect As System.Windows.Forms.CheckBox
	Public WithEvents chkUnanswered As System.Windows.Forms.CheckBox
	Public WithEvents framCustom As System.Windows.Forms.GroupBox
	Public WithEvents txtEndQuestion As System.Windows.Forms.TextBox
	Public WithEvents txtStartQuestion As System.Windows.Forms.TextBox
	Public WithEvents optPrintNnThruNnQuestion As System.Windows.Forms.RadioButton
	Public WithEvents optPrintCurrentQuestion As System.Windows.Forms.RadioButton
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents framWhichQuestions As System.Windows.Forms.GroupBox
	Public WithEvents optSortByTestObjectives As System.Windows.Forms.RadioButton
	Public WithEvents optSortByQuestionNumber As System.Windows.Forms.RadioButton
	Public WithEvents framSortByOrder As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Timer1 = New System.Windows.Forms.Timer(components)
		Me.framInclude = New System.Windows.Forms.GroupBox
		Me.chkScoreReport = New System.Windows.Forms.CheckBox
		Me.chkRecommendations = New System.Windows.Forms.CheckBox
		Me.chkLearningPlan = New System.Windows.Forms.CheckBox
		Me.btnHelp = New System.Windows.Forms.Button
		Me.framPrinterProperties = New System.Windows.Forms.GroupBox
		Me.framOrientation = New System.Windows.Forms.GroupBox
		Me.optPortrait = New System.Windows.Forms.RadioButton
		Me.optLandscape = New System.Windows.Forms.RadioButton
		Me.chkDuplex = New System.Windows.Forms.CheckBox
		Me.cboPrinters = New System.Windows.Forms.ComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.btnPrint = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.framWhichQuestions = New System.Windows.Forms.GroupBox
		Me.optPrintOtherQuestion = New System.Windows.Forms.RadioButton
		Me.framCustom = New System.Windows.Forms.GroupBox
		Me.chkMarked = New System.Windows.Forms.CheckBox
		Me.chkIncorrect = New System.Windows.Forms.CheckBox
		Me.chkCorrect = New System.Windows.Forms.CheckBox
		Me.chkUnanswered = New System.Windows.Forms.CheckBox
		Me.txtEndQuestion = New System.Windows.Forms.TextBox
		Me.txtStartQuestion = New System.Windows.Forms.TextBox
		Me.optPrintNnThruNnQuestion = New System.Windows.Forms.RadioButton
		Me.optPrintCurrentQuestion = New System.Windows.Forms.RadioButton
		Me.Label1 = New System.Windows.Forms.Label
		Me.framSortByOrder = New System.Windows.Forms.GroupBox
		Me.optSortByTestObjectives = New System.Windows.Forms.RadioButton
		Me.optSortByQuestionNumber = New System.Windows.Forms.RadioButton
		Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
		Me.framInclude.SuspendLayout()
		Me.framPrinterProperties.SuspendLayout()
		Me.framOrientation.SuspendLayout()
		Me.framWhichQuestions.SuspendLayout()
		Me.framCustom.SuspendLayout()
		Me.framSortByOrder.SuspendLayout()
		Me.SuspendLayout()
		'
		'Timer1
		'
		Me.Timer1.Interval = 1
		'
		'framInclude
		'
		Me.framInclude.BackColor = System.Drawing.SystemColors.Control
		Me.framInclude.Controls.Add(chkScoreReport)
		Me.framInclude.Controls.Add(chkRecommendations)
		Me.framInclude.Controls.Add(chkLearningPlan)
		Me.framInclude.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framInclude.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framInclude.Location = New System.Drawing.Point(248, 198)
		Me.framInclude.Name = "framInclude"
		Me.framInclude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framInclude.Size = New System.Drawing.Size(233, 115)
		Me.framInclude.TabIndex = 28
		Me.framInclude.TabStop = False
		Me.framInclude.Text = "Include:"
		'
		'chkScoreReport
		'
		Me.chkScoreReport.BackColor = System.Drawing.SystemColors.Control
		Me.chkScoreReport.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkScoreReport.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkScoreReport.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkScoreReport.Location = New System.Drawing.Point(24, 29)
		Me.chkScoreReport.Name = "chkScoreReport"
		Me.chkScoreReport.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkScoreReport.Size = New System.Drawing.Size(129, 18)
		Me.chkScoreReport.TabIndex = 16
		Me.chkScoreReport.Text = "Score Report"
		Me.chkScoreReport.UseVisualStyleBackColor = False
		'
		'chkRecommendations
		'
		Me.chkRecommendations.BackColor = System.Drawing.SystemColors.Control
		Me.chkRecommendations.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRecommendations.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRecommendations.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRecommendations.Location = New System.Drawing.Point(24, 77)
		Me.chkRecommendations.Name = "chkRecommendations"
		Me.chkRecommendations.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRecommendations.Size = New System.Drawing.Size(169, 18)
		Me.chkRecommendations.TabIndex = 18
		Me.chkRecommendations.Text = "Recommendations"
		Me.chkRecommendations.UseVisualStyleBackColor = False
		'
		'chkLearningPlan
		'
		Me.chkLearningPlan.BackColor = System.Drawing.SystemColors.Control
		Me.chkLearningPlan.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLearningPlan.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkLearningPlan.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkLearningPlan.Location = New System.Drawing.Point(24, 53)
		Me.chkLearningPlan.Name = "chkLearningPlan"
		Me.chkLearningPlan.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLearningPlan.Size = New System.Drawing.Size(169, 18)
		Me.chkLearningPlan.TabIndex = 17
		Me.chkLearningPlan.Text = "Learning Plan"
		Me.chkLearningPlan.UseVisualStyleBackColor = False
		'
		'btnHelp
		'
		Me.btnHelp.BackColor = System.Drawing.SystemColors.Control
		Me.btnHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnHelp.Location = New System.Drawing.Point(165, 334)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnHelp.Size = New System.Drawing.Size(100, 34)
		Me.btnHelp.TabIndex = 21
		Me.btnHelp.Text = "&Help"
		Me.btnHelp.UseVisualStyleBackColor = False
		Me.btnHelp.Visible = False
		'
		'framPrinterProperties
		'
		Me.framPrinterProperties.BackColor = System.Drawing.SystemColors.Control
		Me.framPrinterProperties.Controls.Add(framOrientation)
		Me.framPrinterProperties.Controls.Add(chkDuplex)
		Me.framPrinterProperties.Controls.Add(cboPrinters)
		Me.framPrinterProperties.Controls.Add(Label3)
		Me.framPrinterProperties.Controls.Add(Label2)
		Me.framPrinterProperties.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framPrinterProperties.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framPrinterProperties.Location = New System.Drawing.Point(8, 8)
		Me.framPrinterProperties.Name = "framPrinterProperties"
		Me.framPrinterProperties.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framPrinterProperties.Size = New System.Drawing.Size(473, 81)
		Me.framPrinterProperties.TabIndex = 25
		Me.framPrinterProperties.TabStop = False
		Me.framPrinterProperties.Text = "Printer Properties:"
		'
		'framOrientation
		'
		Me.framOrientation.BackColor = System.Drawing.SystemColors.Control
		Me.framOrientation.Controls.Add(optPortrait)
		Me.framOrientation.Controls.Add(optLandscape)
		Me.framOrientation.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framOrientation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framOrientation.Location = New System.Drawing.Point(328, 14)
		Me.framOrientation.Name = "framOrientation"
		Me.framOrientation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framOrientation.Size = New System.Drawing.Size(137, 57)
		Me.framOrientation.TabIndex = 29
		Me.framOrientation.TabStop = False
		Me.framOrientation.Text = "Orientation:"
		'
		'optPortrait
		'
		Me.optPortrait.BackColor = System.Drawing.SystemColors.Control
		Me.optPortrait.Checked = True
		Me.optPortrait.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPortrait.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPortrait.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPortrait.Location = New System.Drawing.Point(16, 15)
		Me.optPortrait.Name = "optPortrait"
		Me.optPortrait.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPortrait.Size = New System.Drawing.Size(105, 17)
		Me.optPortrait.TabIndex = 3
		Me.optPortrait.TabStop = True
		Me.optPortrait.Text = "Portrait"
		Me.optPortrait.UseVisualStyleBackColor = False
		'
		'optLandscape
		'
		Me.optLandscape.BackColor = System.Drawing.SystemColors.Control
		Me.optLandscape.Cursor = System.Windows.Forms.Cursors.Default
		Me.optLandscape.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optLandscape.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optLandscape.Location = New System.Drawing.Point(16, 32)
		Me.optLandscape.Name = "optLandscape"
		Me.optLandscape.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optLandscape.Size = New System.Drawing.Size(105, 17)
		Me.optLandscape.TabIndex = 4
		Me.optLandscape.TabStop = True
		Me.optLandscape.Text = "Landscape"
		Me.optLandscape.UseVisualStyleBackColor = False
		'
		'chkDuplex
		'
		Me.chkDuplex.BackColor = System.Drawing.SystemColors.Control
		Me.chkDuplex.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkDuplex.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDuplex.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDuplex.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDuplex.Location = New System.Drawing.Point(11, 54)
		Me.chkDuplex.Name = "chkDuplex"
		Me.chkDuplex.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDuplex.Size = New System.Drawing.Size(59, 17)
		Me.chkDuplex.TabIndex = 2
		Me.chkDuplex.Tag = "990"
		Me.chkDuplex.Text = "Duplex:"
		Me.chkDuplex.UseVisualStyleBackColor = False
		'
		'cboPrinters
		'
		Me.cboPrinters.BackColor = System.Drawing.SystemColors.Window
		Me.cboPrinters.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboPrinters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboPrinters.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboPrinters.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboPrinters.Location = New System.Drawing.Point(56, 24)
		Me.cboPrinters.Name = "cboPrinters"
		Me.cboPrinters.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboPrinters.Size = New System.Drawing.Size(265, 22)
		Me.cboPrinters.TabIndex = 1
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(80, 53)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(177, 17)
		Me.Label3.TabIndex = 27
		Me.Label3.Tag = "840"
		Me.Label3.Text = "(If supported by your printer)"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 26)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(39, 17)
		Me.Label2.TabIndex = 26
		Me.Label2.Text = "Printer:"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'btnPrint
		'
		Me.btnPrint.BackColor = System.Drawing.SystemColors.Control
		Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnPrint.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnPrint.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnPrint.Location = New System.Drawing.Point(272, 334)
		Me.btnPrint.Name = "btnPrint"
		Me.btnPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnPrint.Size = New System.Drawing.Size(100, 34)
		Me.btnPrint.TabIndex = 19
		Me.btnPrint.Tag = "top was 3840"
		Me.btnPrint.Text = "O&K"
		Me.btnPrint.UseVisualStyleBackColor = False
		'
		'btnCancel
		'
		Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
		Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCancel.Location = New System.Drawing.Point(381, 334)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnCancel.Size = New System.Drawing.Size(100, 34)
		Me.btnCancel.TabIndex = 20
		Me.btnCancel.Text = "&Cancel"
		Me.btnCancel.UseVisualStyleBackColor = False
		'
		'framWhichQuestions
		'
		Me.framWhichQuestions.BackColor = System.Drawing.SystemColors.Control
		Me.framWhichQuestions.Controls.Add(optPrintOtherQuestion)
		Me.framWhichQuestions.Controls.Add(framCustom)
		Me.framWhichQuestions.Controls.Add(txtEndQuestion)
		Me.framWhichQuestions.Controls.Add(txtStartQuestion)
		Me.framWhichQuestions.Controls.Add(optPrintNnThruNnQuestion)
		Me.framWhichQuestions.Controls.Add(optPrintCurrentQuestion)
		Me.framWhichQuestions.Controls.Add(Label1)
		Me.framWhichQuestions.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framWhichQuestions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framWhichQuestions.Location = New System.Drawing.Point(8, 104)
		Me.framWhichQuestions.Name = "framWhichQuestions"
		Me.framWhichQuestions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framWhichQuestions.Size = New System.Drawing.Size(233, 209)
		Me.framWhichQuestions.TabIndex = 22
		Me.framWhichQuestions.TabStop = False
		Me.framWhichQuestions.Text = "Indicate the questions you want to print:"
		'
		'optPrintOtherQuestion
		'
		Me.optPrintOtherQuestion.BackColor = System.Drawing.SystemColors.Control
		Me.optPrintOtherQuestion.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPrintOtherQuestion.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPrintOtherQuestion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPrintOtherQuestion.Location = New System.Drawing.Point(8, 79)
		Me.optPrintOtherQuestion.Name = "optPrintOtherQuestion"
		Me.optPrintOtherQuestion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPrintOtherQuestion.Size = New System.Drawing.Size(73, 17)
		Me.optPrintOtherQuestion.TabIndex = 9
		Me.optPrintOtherQuestion.TabStop = True
		Me.optPrintOtherQuestion.Text = "Other:"
		Me.optPrintOtherQuestion.UseVisualStyleBackColor = False
		'
		'framCustom
		'
		Me.framCustom.BackColor = System.Drawing.SystemColors.Control
		Me.framCustom.Controls.Add(chkMarked)
		Me.framCustom.Controls.Add(chkIncorrect)
		Me.framCustom.Controls.Add(chkCorrect)
		Me.framCustom.Controls.Add(chkUnanswered)
		Me.framCustom.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framCustom.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framCustom.Location = New System.Drawing.Point(8, 80)
		Me.framCustom.Name = "framCustom"
		Me.framCustom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framCustom.Size = New System.Drawing.Size(217, 121)
		Me.framCustom.TabIndex = 24
		Me.framCustom.TabStop = False
		'
		'chkMarked
		'
		Me.chkMarked.BackColor = System.Drawing.SystemColors.Control
		Me.chkMarked.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMarked.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMarked.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMarked.Location = New System.Drawing.Point(32, 96)
		Me.chkMarked.Name = "chkMarked"
		Me.chkMarked.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMarked.Size = New System.Drawing.Size(121, 17)
		Me.chkMarked.TabIndex = 13
		Me.chkMarked.Text = "Marked questions"
		Me.chkMarked.UseVisualStyleBackColor = False
		'
		'chkIncorrect
		'
		Me.chkIncorrect.BackColor = System.Drawing.SystemColors.Control
		Me.chkIncorrect.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkIncorrect.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkIncorrect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkIncorrect.Location = New System.Drawing.Point(32, 72)
		Me.chkIncorrect.Name = "chkIncorrect"
		Me.chkIncorrect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkIncorrect.Size = New System.Drawing.Size(121, 17)
		Me.chkIncorrect.TabIndex = 12
		Me.chkIncorrect.Text = "Incorrect questions"
		Me.chkIncorrect.UseVisualStyleBackColor = False
		'
		'chkCorrect
		'
		Me.chkCorrect.BackColor = System.Drawing.SystemColors.Control
		Me.chkCorrect.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCorrect.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkCorrect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCorrect.Location = New System.Drawing.Point(32, 48)
		Me.chkCorrect.Name = "chkCorrect"
		Me.chkCorrect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCorrect.Size = New System.Drawing.Size(113, 17)
		Me.chkCorrect.TabIndex = 11
		Me.chkCorrect.Text = "Correct questions"
		Me.chkCorrect.UseVisualStyleBackColor = False
		'
		'chkUnanswered
		'
		Me.chkUnanswered.BackColor = System.Drawing.SystemColors.Control
		Me.chkUnanswered.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUnanswered.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUnanswered.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUnanswered.Location = New System.Drawing.Point(32, 24)
		Me.chkUnanswered.Name = "chkUnanswered"
		Me.chkUnanswered.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUnanswered.Size = New System.Drawing.Size(153, 17)
		Me.chkUnanswered.TabIndex = 10
		Me.chkUnanswered.Text = "Unanswered questions"
		Me.chkUnanswered.UseVisualStyleBackColor = False
		'
		'txtEndQuestion
		'
		Me.txtEndQuestion.AcceptsReturn = True
		Me.txtEndQuestion.BackColor = System.Drawing.SystemColors.Window
		Me.txtEndQuestion.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEndQuestion.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtEndQuestion.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEndQuestion.Location = New System.Drawing.Point(185, 52)
		Me.txtEndQuestion.MaxLength = 4
		Me.txtEndQuestion.Name = "txtEndQuestion"
		Me.txtEndQuestion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEndQuestion.Size = New System.Drawing.Size(40, 20)
		Me.txtEndQuestion.TabIndex = 8
		'
		'txtStartQuestion
		'
		Me.txtStartQuestion.AcceptsReturn = True
		Me.txtStartQuestion.BackColor = System.Drawing.SystemColors.Window
		Me.txtStartQuestion.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStartQuestion.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStartQuestion.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStartQuestion.Location = New System.Drawing.Point(83, 52)
		Me.txtStartQuestion.MaxLength = 4
		Me.txtStartQuestion.Name = "txtStartQuestion"
		Me.txtStartQuestion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStartQuestion.Size = New System.Drawing.Size(40, 20)
		Me.txtStartQuestion.TabIndex = 7
		'
		'optPrintNnThruNnQuestion
		'
		Me.optPrintNnThruNnQuestion.BackColor = System.Drawing.SystemColors.Control
		Me.optPrintNnThruNnQuestion.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPrintNnThruNnQuestion.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPrintNnThruNnQuestion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPrintNnThruNnQuestion.Location = New System.Drawing.Point(8, 48)
		Me.optPrintNnThruNnQuestion.Name = "optPrintNnThruNnQuestion"
		Me.optPrintNnThruNnQuestion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPrintNnThruNnQuestion.Size = New System.Drawing.Size(73, 25)
		Me.optPrintNnThruNnQuestion.TabIndex = 6
		Me.optPrintNnThruNnQuestion.TabStop = True
		Me.optPrintNnThruNnQuestion.Text = "Questions"
		Me.optPrintNnThruNnQuestion.UseVisualStyleBackColor = False
		'
		'optPrintCurrentQuestion
		'
		Me.optPrintCurrentQuestion.BackColor = System.Drawing.SystemColors.Control
		Me.optPrintCurrentQuestion.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPrintCurrentQuestion.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPrintCurrentQuestion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPrintCurrentQuestion.Location = New System.Drawing.Point(8, 24)
		Me.optPrintCurrentQuestion.Name = "optPrintCurrentQuestion"
		Me.optPrintCurrentQuestion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPrintCurrentQuestion.Size = New System.Drawing.Size(169, 17)
		Me.optPrintCurrentQuestion.TabIndex = 5
		Me.optPrintCurrentQuestion.TabStop = True
		Me.optPrintCurrentQuestion.Text = "Current question"
		Me.optPrintCurrentQuestion.UseVisualStyleBackColor = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(128, 55)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(49, 25)
		Me.Label1.TabIndex = 23
		Me.Label1.Text = "through"
		'
		'framSortByOrder
		'
		Me.framSortByOrder.BackColor = System.Drawing.SystemColors.Control
		Me.framSortByOrder.Controls.Add(optSortByTestObjectives)
		Me.framSortByOrder.Controls.Add(optSortByQuestionNumber)
		Me.framSortByOrder.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framSortByOrder.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framSortByOrder.Location = New System.Drawing.Point(248, 104)
		Me.framSortByOrder.Name = "framSortByOrder"
		Me.framSortByOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framSortByOrder.Size = New System.Drawing.Size(233, 80)
		Me.framSortByOrder.TabIndex = 0
		Me.framSortByOrder.TabStop = False
		Me.framSortByOrder.Text = "Question sort order:"
		'
		'optSortByTestObjectives
		'
		Me.optSortByTestObjectives.BackColor = System.Drawing.SystemColors.Control
		Me.optSortByTestObjectives.Cursor = System.Windows.Forms.Cursors.Default
		Me.optSortByTestObjectives.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optSortByTestObjectives.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSortByTestObjectives.Location = New System.Drawing.Point(24, 48)
		Me.optSortByTestObjectives.Name = "optSortByTestObjectives"
		Me.optSortByTestObjectives.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optSortByTestObjectives.Size = New System.Drawing.Size(193, 17)
		Me.optSortByTestObjectives.TabIndex = 15
		Me.optSortByTestObjectives.TabStop = True
		Me.optSortByTestObjectives.Text = "Sort questions by test objective"
		Me.optSortByTestObjectives.UseVisualStyleBackColor = False
		'
		'optSortByQuestionNumber
		'
		Me.optSortByQuestionNumber.BackColor = System.Drawing.SystemColors.Control
		Me.optSortByQuestionNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.optSortByQuestionNumber.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optSortByQuestionNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSortByQuestionNumber.Location = New System.Drawing.Point(24, 24)
		Me.optSortByQuestionNumber.Name = "optSortByQuestionNumber"
		Me.optSortByQuestionNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optSortByQuestionNumber.Size = New System.Drawing.Size(201, 17)
		Me.optSortByQuestionNumber.TabIndex = 14
		Me.optSortByQuestionNumber.TabStop = True
		Me.optSortByQuestionNumber.Text = "Sort questions by question number"
		Me.optSortByQuestionNumber.UseVisualStyleBackColor = False
		'
		'PrintDocument1
		'
		Me.PrintDocument1.DocumentName = "Test Documents"
		'
		'frmPrintTestOptions
		'
		Me.AcceptButton = Me.btnPrint
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(489, 376)
		Me.Controls.Add(framInclude)
		Me.Controls.Add(btnHelp)
		Me.Controls.Add(framPrinterProperties)
		Me.Controls.Add(btnPrint)
		Me.Controls.Add(btnCancel)
		Me.Controls.Add(framWhichQuestions)
		Me.Controls.Add(framSortByOrder)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Location = New System.Drawing.Point(3, 19)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPrintTestOptions"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.Text = "Select Print Options"
		Me.framInclude.ResumeLayout(False)
		Me.framPrinterProperties.ResumeLayout(False)
		Me.framOrientation.ResumeLayout(False)
		Me.framWhichQuestions.ResumeLayout(False)
		Me.framWhichQuestions.PerformLayout()
		Me.framCustom.ResumeLayout(False)
		Me.framSortByOrder.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
#End Region
End Class
