<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuestionListRevised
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
	Public WithEvents btnReviewMarked As System.Windows.Forms.Button
	Public WithEvents btnSortBy As System.Windows.Forms.Button
	Public WithEvents btnOptions As System.Windows.Forms.Button
	Public WithEvents btnEnd As System.Windows.Forms.Button
	Public WithEvents btnEndTest As System.Windows.Forms.Button
	Public WithEvents btnPrint As System.Windows.Forms.Button
	Public WithEvents btnNextCase As System.Windows.Forms.Button
	Public WithEvents picAnsweredOrCorrectLegend As System.Windows.Forms.PictureBox
	Public WithEvents picIncorrectLegend As System.Windows.Forms.PictureBox
	Public WithEvents picIncompleteLegend As System.Windows.Forms.PictureBox
	Public WithEvents picMarkedLegend As System.Windows.Forms.PictureBox
	Public WithEvents lblCurrentQuestLegend As System.Windows.Forms.Label
	Public WithEvents lblAnsweredOrCorrectLegendDescr As System.Windows.Forms.Label
	Public WithEvents lblIncorrectLegendDescr As System.Windows.Forms.Label
	Public WithEvents lblIncompleteLegendDescr As System.Windows.Forms.Label
	Public WithEvents lblMarkedLegendDescr As System.Windows.Forms.Label
	Public WithEvents lblSort As System.Windows.Forms.Label
	Public WithEvents lblAnsweredOrCorrectLegendNumber As System.Windows.Forms.Label
	Public WithEvents lblMarkedLegendNumber As System.Windows.Forms.Label
	Public WithEvents lblIncompleteLegendNumber As System.Windows.Forms.Label
	Public WithEvents lblIncorrectLegendNumber As System.Windows.Forms.Label
	Public WithEvents fraLegend As System.Windows.Forms.GroupBox
	Public WithEvents prbTimer As AxComctlLib.AxProgressBar
	Public WithEvents lblTimer As System.Windows.Forms.Label
	Public WithEvents lblTimerHeading As System.Windows.Forms.Label
	Public WithEvents fraTimer As System.Windows.Forms.GroupBox
	Public WithEvents grdQuestionList As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents lblHeader As System.Windows.Forms.Label
	Public WithEvents picPrivateLabel As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQuestionListRevised))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnReviewMarked = New System.Windows.Forms.Button
        Me.btnSortBy = New System.Windows.Forms.Button
        Me.btnOptions = New System.Windows.Forms.Button
        Me.btnEnd = New System.Windows.Forms.Button
        Me.btnEndTest = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnNextCase = New System.Windows.Forms.Button
        Me.fraLegend = New System.Windows.Forms.GroupBox
        Me.picAnsweredOrCorrectLegend = New System.Windows.Forms.PictureBox
        Me.picIncorrectLegend = New System.Windows.Forms.PictureBox
        Me.picIncompleteLegend = New System.Windows.Forms.PictureBox
        Me.picMarkedLegend = New System.Windows.Forms.PictureBox
        Me.lblCurrentQuestLegend = New System.Windows.Forms.Label
        Me.lblAnsweredOrCorrectLegendDescr = New System.Windows.Forms.Label
        Me.lblIncorrectLegendDescr = New System.Windows.Forms.Label
        Me.lblIncompleteLegendDescr = New System.Windows.Forms.Label
        Me.lblMarkedLegendDescr = New System.Windows.Forms.Label
        Me.lblSort = New System.Windows.Forms.Label
        Me.lblAnsweredOrCorrectLegendNumber = New System.Windows.Forms.Label
        Me.lblMarkedLegendNumber = New System.Windows.Forms.Label
        Me.lblIncompleteLegendNumber = New System.Windows.Forms.Label
        Me.lblIncorrectLegendNumber = New System.Windows.Forms.Label
        Me.fraTimer = New System.Windows.Forms.GroupBox
        Me.prbTimer = New AxComctlLib.AxProgressBar
        Me.lblTimer = New System.Windows.Forms.Label
        Me.lblTimerHeading = New System.Windows.Forms.Label
        Me.grdQuestionList = New AxMSFlexGridLib.AxMSFlexGrid
        Me.lblHeader = New System.Windows.Forms.Label
        Me.picPrivateLabel = New System.Windows.Forms.PictureBox
        Me.fraLegend.SuspendLayout()
        CType(Me.picAnsweredOrCorrectLegend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picIncorrectLegend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picIncompleteLegend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMarkedLegend, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraTimer.SuspendLayout()
        CType(Me.prbTimer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdQuestionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPrivateLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnReviewMarked
        '
        Me.btnReviewMarked.BackColor = System.Drawing.SystemColors.Control
        Me.btnReviewMarked.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnReviewMarked.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReviewMarked.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnReviewMarked.Location = New System.Drawing.Point(16, 351)
        Me.btnReviewMarked.Name = "btnReviewMarked"
        Me.btnReviewMarked.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnReviewMarked.Size = New System.Drawing.Size(115, 34)
        Me.btnReviewMarked.TabIndex = 25
        Me.btnReviewMarked.Tag = "top was 4665"
        Me.btnReviewMarked.Text = "&Review Marked"
        Me.btnReviewMarked.UseVisualStyleBackColor = False
        '
        'btnSortBy
        '
        Me.btnSortBy.BackColor = System.Drawing.SystemColors.Control
        Me.btnSortBy.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSortBy.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSortBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSortBy.Location = New System.Drawing.Point(16, 311)
        Me.btnSortBy.Name = "btnSortBy"
        Me.btnSortBy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSortBy.Size = New System.Drawing.Size(115, 34)
        Me.btnSortBy.TabIndex = 24
        Me.btnSortBy.Tag = "top was 5145"
        Me.btnSortBy.Text = "Sort &By Objective"
        Me.btnSortBy.UseVisualStyleBackColor = False
        Me.btnSortBy.Visible = False
        '
        'btnOptions
        '
        Me.btnOptions.BackColor = System.Drawing.SystemColors.Control
        Me.btnOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOptions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOptions.Location = New System.Drawing.Point(16, 473)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOptions.Size = New System.Drawing.Size(115, 34)
        Me.btnOptions.TabIndex = 23
        Me.btnOptions.Text = "&Options"
        Me.btnOptions.UseVisualStyleBackColor = False
        Me.btnOptions.Visible = False
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEnd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEnd.Location = New System.Drawing.Point(16, 438)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEnd.Size = New System.Drawing.Size(115, 34)
        Me.btnEnd.TabIndex = 22
        Me.btnEnd.Text = "&Exit Test"
        Me.btnEnd.UseVisualStyleBackColor = False
        '
        'btnEndTest
        '
        Me.btnEndTest.BackColor = System.Drawing.SystemColors.Control
        Me.btnEndTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEndTest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEndTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEndTest.Location = New System.Drawing.Point(16, 391)
        Me.btnEndTest.Name = "btnEndTest"
        Me.btnEndTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEndTest.Size = New System.Drawing.Size(115, 34)
        Me.btnEndTest.TabIndex = 21
        Me.btnEndTest.Text = "&End Test"
        Me.btnEndTest.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrint.Location = New System.Drawing.Point(16, 513)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrint.Size = New System.Drawing.Size(115, 34)
        Me.btnPrint.TabIndex = 20
        Me.btnPrint.Text = "&Print..."
        Me.btnPrint.UseVisualStyleBackColor = False
        Me.btnPrint.Visible = False
        '
        'btnNextCase
        '
        Me.btnNextCase.BackColor = System.Drawing.SystemColors.Control
        Me.btnNextCase.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNextCase.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNextCase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNextCase.Location = New System.Drawing.Point(16, 432)
        Me.btnNextCase.Name = "btnNextCase"
        Me.btnNextCase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNextCase.Size = New System.Drawing.Size(115, 34)
        Me.btnNextCase.TabIndex = 19
        Me.btnNextCase.Text = "&Next Case Study >>"
        Me.btnNextCase.UseVisualStyleBackColor = False
        Me.btnNextCase.Visible = False
        '
        'fraLegend
        '
        Me.fraLegend.BackColor = System.Drawing.Color.White
        Me.fraLegend.Controls.Add(Me.picAnsweredOrCorrectLegend)
        Me.fraLegend.Controls.Add(Me.picIncorrectLegend)
        Me.fraLegend.Controls.Add(Me.picIncompleteLegend)
        Me.fraLegend.Controls.Add(Me.picMarkedLegend)
        Me.fraLegend.Controls.Add(Me.lblCurrentQuestLegend)
        Me.fraLegend.Controls.Add(Me.lblAnsweredOrCorrectLegendDescr)
        Me.fraLegend.Controls.Add(Me.lblIncorrectLegendDescr)
        Me.fraLegend.Controls.Add(Me.lblIncompleteLegendDescr)
        Me.fraLegend.Controls.Add(Me.lblMarkedLegendDescr)
        Me.fraLegend.Controls.Add(Me.lblSort)
        Me.fraLegend.Controls.Add(Me.lblAnsweredOrCorrectLegendNumber)
        Me.fraLegend.Controls.Add(Me.lblMarkedLegendNumber)
        Me.fraLegend.Controls.Add(Me.lblIncompleteLegendNumber)
        Me.fraLegend.Controls.Add(Me.lblIncorrectLegendNumber)
        Me.fraLegend.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraLegend.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraLegend.Location = New System.Drawing.Point(8, 80)
        Me.fraLegend.Name = "fraLegend"
        Me.fraLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraLegend.Size = New System.Drawing.Size(181, 141)
        Me.fraLegend.TabIndex = 4
        Me.fraLegend.TabStop = False
        '
        'picAnsweredOrCorrectLegend
        '
        Me.picAnsweredOrCorrectLegend.BackColor = System.Drawing.Color.White
        Me.picAnsweredOrCorrectLegend.Cursor = System.Windows.Forms.Cursors.Default
        Me.picAnsweredOrCorrectLegend.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picAnsweredOrCorrectLegend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picAnsweredOrCorrectLegend.Image = CType(resources.GetObject("picAnsweredOrCorrectLegend.Image"), System.Drawing.Image)
        Me.picAnsweredOrCorrectLegend.Location = New System.Drawing.Point(8, 53)
        Me.picAnsweredOrCorrectLegend.Name = "picAnsweredOrCorrectLegend"
        Me.picAnsweredOrCorrectLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picAnsweredOrCorrectLegend.Size = New System.Drawing.Size(18, 20)
        Me.picAnsweredOrCorrectLegend.TabIndex = 8
        Me.picAnsweredOrCorrectLegend.TabStop = False
        '
        'picIncorrectLegend
        '
        Me.picIncorrectLegend.BackColor = System.Drawing.Color.White
        Me.picIncorrectLegend.Cursor = System.Windows.Forms.Cursors.Default
        Me.picIncorrectLegend.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picIncorrectLegend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picIncorrectLegend.Image = CType(resources.GetObject("picIncorrectLegend.Image"), System.Drawing.Image)
        Me.picIncorrectLegend.Location = New System.Drawing.Point(8, 114)
        Me.picIncorrectLegend.Name = "picIncorrectLegend"
        Me.picIncorrectLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picIncorrectLegend.Size = New System.Drawing.Size(18, 17)
        Me.picIncorrectLegend.TabIndex = 7
        Me.picIncorrectLegend.TabStop = False
        '
        'picIncompleteLegend
        '
        Me.picIncompleteLegend.BackColor = System.Drawing.Color.White
        Me.picIncompleteLegend.Cursor = System.Windows.Forms.Cursors.Default
        Me.picIncompleteLegend.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picIncompleteLegend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picIncompleteLegend.Image = CType(resources.GetObject("picIncompleteLegend.Image"), System.Drawing.Image)
        Me.picIncompleteLegend.Location = New System.Drawing.Point(8, 94)
        Me.picIncompleteLegend.Name = "picIncompleteLegend"
        Me.picIncompleteLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picIncompleteLegend.Size = New System.Drawing.Size(18, 19)
        Me.picIncompleteLegend.TabIndex = 6
        Me.picIncompleteLegend.TabStop = False
        '
        'picMarkedLegend
        '
        Me.picMarkedLegend.BackColor = System.Drawing.Color.White
        Me.picMarkedLegend.Cursor = System.Windows.Forms.Cursors.Default
        Me.picMarkedLegend.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picMarkedLegend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picMarkedLegend.Image = CType(resources.GetObject("picMarkedLegend.Image"), System.Drawing.Image)
        Me.picMarkedLegend.Location = New System.Drawing.Point(6, 73)
        Me.picMarkedLegend.Name = "picMarkedLegend"
        Me.picMarkedLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picMarkedLegend.Size = New System.Drawing.Size(18, 19)
        Me.picMarkedLegend.TabIndex = 5
        Me.picMarkedLegend.TabStop = False
        '
        'lblCurrentQuestLegend
        '
        Me.lblCurrentQuestLegend.AutoSize = True
        Me.lblCurrentQuestLegend.BackColor = System.Drawing.Color.White
        Me.lblCurrentQuestLegend.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrentQuestLegend.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentQuestLegend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrentQuestLegend.Location = New System.Drawing.Point(8, 29)
        Me.lblCurrentQuestLegend.Name = "lblCurrentQuestLegend"
        Me.lblCurrentQuestLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrentQuestLegend.Size = New System.Drawing.Size(53, 14)
        Me.lblCurrentQuestLegend.TabIndex = 18
        Me.lblCurrentQuestLegend.Text = "lblLegend"
        '
        'lblAnsweredOrCorrectLegendDescr
        '
        Me.lblAnsweredOrCorrectLegendDescr.BackColor = System.Drawing.Color.White
        Me.lblAnsweredOrCorrectLegendDescr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnsweredOrCorrectLegendDescr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnsweredOrCorrectLegendDescr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnsweredOrCorrectLegendDescr.Location = New System.Drawing.Point(33, 56)
        Me.lblAnsweredOrCorrectLegendDescr.Name = "lblAnsweredOrCorrectLegendDescr"
        Me.lblAnsweredOrCorrectLegendDescr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnsweredOrCorrectLegendDescr.Size = New System.Drawing.Size(97, 17)
        Me.lblAnsweredOrCorrectLegendDescr.TabIndex = 17
        Me.lblAnsweredOrCorrectLegendDescr.Text = "Description"
        '
        'lblIncorrectLegendDescr
        '
        Me.lblIncorrectLegendDescr.BackColor = System.Drawing.Color.White
        Me.lblIncorrectLegendDescr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIncorrectLegendDescr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncorrectLegendDescr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIncorrectLegendDescr.Location = New System.Drawing.Point(33, 115)
        Me.lblIncorrectLegendDescr.Name = "lblIncorrectLegendDescr"
        Me.lblIncorrectLegendDescr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIncorrectLegendDescr.Size = New System.Drawing.Size(97, 17)
        Me.lblIncorrectLegendDescr.TabIndex = 16
        Me.lblIncorrectLegendDescr.Text = "Description"
        '
        'lblIncompleteLegendDescr
        '
        Me.lblIncompleteLegendDescr.AutoSize = True
        Me.lblIncompleteLegendDescr.BackColor = System.Drawing.Color.White
        Me.lblIncompleteLegendDescr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIncompleteLegendDescr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncompleteLegendDescr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIncompleteLegendDescr.Location = New System.Drawing.Point(33, 95)
        Me.lblIncompleteLegendDescr.Name = "lblIncompleteLegendDescr"
        Me.lblIncompleteLegendDescr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIncompleteLegendDescr.Size = New System.Drawing.Size(61, 14)
        Me.lblIncompleteLegendDescr.TabIndex = 15
        Me.lblIncompleteLegendDescr.Tag = "width was 1215"
        Me.lblIncompleteLegendDescr.Text = "Description"
        '
        'lblMarkedLegendDescr
        '
        Me.lblMarkedLegendDescr.BackColor = System.Drawing.Color.White
        Me.lblMarkedLegendDescr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMarkedLegendDescr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkedLegendDescr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarkedLegendDescr.Location = New System.Drawing.Point(33, 74)
        Me.lblMarkedLegendDescr.Name = "lblMarkedLegendDescr"
        Me.lblMarkedLegendDescr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMarkedLegendDescr.Size = New System.Drawing.Size(97, 18)
        Me.lblMarkedLegendDescr.TabIndex = 14
        Me.lblMarkedLegendDescr.Text = "Description"
        '
        'lblSort
        '
        Me.lblSort.AutoSize = True
        Me.lblSort.BackColor = System.Drawing.Color.White
        Me.lblSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSort.Location = New System.Drawing.Point(8, 8)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSort.Size = New System.Drawing.Size(37, 14)
        Me.lblSort.TabIndex = 13
        Me.lblSort.Text = "lblSort"
        '
        'lblAnsweredOrCorrectLegendNumber
        '
        Me.lblAnsweredOrCorrectLegendNumber.BackColor = System.Drawing.Color.White
        Me.lblAnsweredOrCorrectLegendNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnsweredOrCorrectLegendNumber.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnsweredOrCorrectLegendNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnsweredOrCorrectLegendNumber.Location = New System.Drawing.Point(137, 56)
        Me.lblAnsweredOrCorrectLegendNumber.Name = "lblAnsweredOrCorrectLegendNumber"
        Me.lblAnsweredOrCorrectLegendNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnsweredOrCorrectLegendNumber.Size = New System.Drawing.Size(33, 17)
        Me.lblAnsweredOrCorrectLegendNumber.TabIndex = 12
        Me.lblAnsweredOrCorrectLegendNumber.Text = "Number"
        Me.lblAnsweredOrCorrectLegendNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMarkedLegendNumber
        '
        Me.lblMarkedLegendNumber.BackColor = System.Drawing.Color.White
        Me.lblMarkedLegendNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMarkedLegendNumber.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkedLegendNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarkedLegendNumber.Location = New System.Drawing.Point(137, 74)
        Me.lblMarkedLegendNumber.Name = "lblMarkedLegendNumber"
        Me.lblMarkedLegendNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMarkedLegendNumber.Size = New System.Drawing.Size(33, 17)
        Me.lblMarkedLegendNumber.TabIndex = 11
        Me.lblMarkedLegendNumber.Text = "Number"
        Me.lblMarkedLegendNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIncompleteLegendNumber
        '
        Me.lblIncompleteLegendNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblIncompleteLegendNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIncompleteLegendNumber.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncompleteLegendNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIncompleteLegendNumber.Location = New System.Drawing.Point(137, 95)
        Me.lblIncompleteLegendNumber.Name = "lblIncompleteLegendNumber"
        Me.lblIncompleteLegendNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIncompleteLegendNumber.Size = New System.Drawing.Size(33, 17)
        Me.lblIncompleteLegendNumber.TabIndex = 10
        Me.lblIncompleteLegendNumber.Text = "Number"
        Me.lblIncompleteLegendNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIncorrectLegendNumber
        '
        Me.lblIncorrectLegendNumber.BackColor = System.Drawing.Color.White
        Me.lblIncorrectLegendNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIncorrectLegendNumber.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncorrectLegendNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIncorrectLegendNumber.Location = New System.Drawing.Point(137, 115)
        Me.lblIncorrectLegendNumber.Name = "lblIncorrectLegendNumber"
        Me.lblIncorrectLegendNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIncorrectLegendNumber.Size = New System.Drawing.Size(33, 17)
        Me.lblIncorrectLegendNumber.TabIndex = 9
        Me.lblIncorrectLegendNumber.Text = "Number"
        Me.lblIncorrectLegendNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraTimer
        '
        Me.fraTimer.BackColor = System.Drawing.Color.White
        Me.fraTimer.Controls.Add(Me.prbTimer)
        Me.fraTimer.Controls.Add(Me.lblTimer)
        Me.fraTimer.Controls.Add(Me.lblTimerHeading)
        Me.fraTimer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraTimer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraTimer.Location = New System.Drawing.Point(8, 232)
        Me.fraTimer.Name = "fraTimer"
        Me.fraTimer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTimer.Size = New System.Drawing.Size(181, 69)
        Me.fraTimer.TabIndex = 0
        Me.fraTimer.TabStop = False
        '
        'prbTimer
        '
        Me.prbTimer.Location = New System.Drawing.Point(24, 44)
        Me.prbTimer.Name = "prbTimer"
        Me.prbTimer.OcxState = CType(resources.GetObject("prbTimer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.prbTimer.Size = New System.Drawing.Size(97, 20)
        Me.prbTimer.TabIndex = 1
        '
        'lblTimer
        '
        Me.lblTimer.BackColor = System.Drawing.Color.White
        Me.lblTimer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimer.Location = New System.Drawing.Point(30, 26)
        Me.lblTimer.Name = "lblTimer"
        Me.lblTimer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimer.Size = New System.Drawing.Size(125, 18)
        Me.lblTimer.TabIndex = 3
        Me.lblTimer.Text = "lblTimer"
        Me.lblTimer.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTimerHeading
        '
        Me.lblTimerHeading.BackColor = System.Drawing.Color.White
        Me.lblTimerHeading.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimerHeading.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimerHeading.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimerHeading.Location = New System.Drawing.Point(24, 8)
        Me.lblTimerHeading.Name = "lblTimerHeading"
        Me.lblTimerHeading.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimerHeading.Size = New System.Drawing.Size(133, 20)
        Me.lblTimerHeading.TabIndex = 2
        Me.lblTimerHeading.Text = "Time Remaining"
        '
        'grdQuestionList
        '
        Me.grdQuestionList.Location = New System.Drawing.Point(208, 88)
        Me.grdQuestionList.Name = "grdQuestionList"
        Me.grdQuestionList.OcxState = CType(resources.GetObject("grdQuestionList.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdQuestionList.Size = New System.Drawing.Size(404, 334)
        Me.grdQuestionList.TabIndex = 26
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.White
        Me.lblHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeader.Location = New System.Drawing.Point(208, 72)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeader.Size = New System.Drawing.Size(348, 24)
        Me.lblHeader.TabIndex = 27
        Me.lblHeader.Text = "Click on the question number to move to a specific question."
        '
        'picPrivateLabel
        '
        Me.picPrivateLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPrivateLabel.Location = New System.Drawing.Point(0, 0)
        Me.picPrivateLabel.Name = "picPrivateLabel"
        Me.picPrivateLabel.Size = New System.Drawing.Size(626, 63)
        Me.picPrivateLabel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPrivateLabel.TabIndex = 28
        Me.picPrivateLabel.TabStop = False
        '
        'frmQuestionListRevised
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(643, 553)
        Me.Controls.Add(Me.btnReviewMarked)
        Me.Controls.Add(Me.btnSortBy)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.btnEndTest)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnNextCase)
        Me.Controls.Add(Me.fraLegend)
        Me.Controls.Add(Me.fraTimer)
        Me.Controls.Add(Me.grdQuestionList)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.picPrivateLabel)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmQuestionListRevised"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Tag = "7965"
        Me.Text = "Question List"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.fraLegend.ResumeLayout(False)
        Me.fraLegend.PerformLayout()
        CType(Me.picAnsweredOrCorrectLegend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picIncorrectLegend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picIncompleteLegend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMarkedLegend, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraTimer.ResumeLayout(False)
        CType(Me.prbTimer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdQuestionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPrivateLabel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
