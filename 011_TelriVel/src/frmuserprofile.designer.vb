<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserProfile
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public WithEvents chkAutoLogon As System.Windows.Forms.CheckBox
    Public WithEvents txtUserName As System.Windows.Forms.TextBox
    Public WithEvents btnUpdateAccount As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents txtVerifyPassword As System.Windows.Forms.TextBox
    Public WithEvents txtPassword As System.Windows.Forms.TextBox
    Public WithEvents txtEmail As System.Windows.Forms.TextBox
    Public WithEvents txtJobTitle As System.Windows.Forms.TextBox
    Public WithEvents txtCompany As System.Windows.Forms.TextBox
    Public WithEvents txtLastName As System.Windows.Forms.TextBox
    Public WithEvents txtFirstName As System.Windows.Forms.TextBox
    Public WithEvents lblAutoLogonExplanation As System.Windows.Forms.Label
    Public WithEvents lblRequiredFlagUsername As System.Windows.Forms.Label
    Public WithEvents lblRequiredFlagEmailAddress As System.Windows.Forms.Label
    Public WithEvents lblRequiredFlagJobTitle As System.Windows.Forms.Label
    Public WithEvents lblRequiredFlagCompany As System.Windows.Forms.Label
    Public WithEvents lblRequiredFlagLastName As System.Windows.Forms.Label
    Public WithEvents lblRequiredFlagFirstName As System.Windows.Forms.Label
    Public WithEvents lblInstructions As System.Windows.Forms.Label
    Public WithEvents lblVerifyPwd As System.Windows.Forms.Label
    Public WithEvents lblPwd As System.Windows.Forms.Label
    Public WithEvents lblUsername As System.Windows.Forms.Label
    Public WithEvents lblHeaderEmailAddress As System.Windows.Forms.Label
    Public WithEvents lblHeaderJobTitle As System.Windows.Forms.Label
    Public WithEvents lblHeaderCompany As System.Windows.Forms.Label
    Public WithEvents lblHeaderLastName As System.Windows.Forms.Label
    Public WithEvents lblHeaderFirstName As System.Windows.Forms.Label
    Public WithEvents lblRequiredFlagLegend As System.Windows.Forms.Label
    Public WithEvents fraUserProfileInfo As System.Windows.Forms.GroupBox
    Public ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraUserProfileInfo = New System.Windows.Forms.GroupBox
        Me.chkAutoLogon = New System.Windows.Forms.CheckBox
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.btnUpdateAccount = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtVerifyPassword = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtJobTitle = New System.Windows.Forms.TextBox
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.lblAutoLogonExplanation = New System.Windows.Forms.Label
        Me.lblRequiredFlagUsername = New System.Windows.Forms.Label
        Me.lblRequiredFlagEmailAddress = New System.Windows.Forms.Label
        Me.lblRequiredFlagJobTitle = New System.Windows.Forms.Label
        Me.lblRequiredFlagCompany = New System.Windows.Forms.Label
        Me.lblRequiredFlagLastName = New System.Windows.Forms.Label
        Me.lblRequiredFlagFirstName = New System.Windows.Forms.Label
        Me.lblInstructions = New System.Windows.Forms.Label
        Me.lblVerifyPwd = New System.Windows.Forms.Label
        Me.lblPwd = New System.Windows.Forms.Label
        Me.lblUsername = New System.Windows.Forms.Label
        Me.lblHeaderEmailAddress = New System.Windows.Forms.Label
        Me.lblHeaderJobTitle = New System.Windows.Forms.Label
        Me.lblHeaderCompany = New System.Windows.Forms.Label
        Me.lblHeaderLastName = New System.Windows.Forms.Label
        Me.lblHeaderFirstName = New System.Windows.Forms.Label
        Me.lblRequiredFlagLegend = New System.Windows.Forms.Label
        Me.fraUserProfileInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraUserProfileInfo
        '
        Me.fraUserProfileInfo.BackColor = System.Drawing.Color.White
        Me.fraUserProfileInfo.Controls.Add(Me.chkAutoLogon)
        Me.fraUserProfileInfo.Controls.Add(Me.txtUserName)
        Me.fraUserProfileInfo.Controls.Add(Me.btnUpdateAccount)
        Me.fraUserProfileInfo.Controls.Add(Me.btnCancel)
        Me.fraUserProfileInfo.Controls.Add(Me.txtVerifyPassword)
        Me.fraUserProfileInfo.Controls.Add(Me.txtPassword)
        Me.fraUserProfileInfo.Controls.Add(Me.txtEmail)
        Me.fraUserProfileInfo.Controls.Add(Me.txtJobTitle)
        Me.fraUserProfileInfo.Controls.Add(Me.txtCompany)
        Me.fraUserProfileInfo.Controls.Add(Me.txtLastName)
        Me.fraUserProfileInfo.Controls.Add(Me.txtFirstName)
        Me.fraUserProfileInfo.Controls.Add(Me.lblAutoLogonExplanation)
        Me.fraUserProfileInfo.Controls.Add(Me.lblRequiredFlagUsername)
        Me.fraUserProfileInfo.Controls.Add(Me.lblRequiredFlagEmailAddress)
        Me.fraUserProfileInfo.Controls.Add(Me.lblRequiredFlagJobTitle)
        Me.fraUserProfileInfo.Controls.Add(Me.lblRequiredFlagCompany)
        Me.fraUserProfileInfo.Controls.Add(Me.lblRequiredFlagLastName)
        Me.fraUserProfileInfo.Controls.Add(Me.lblRequiredFlagFirstName)
        Me.fraUserProfileInfo.Controls.Add(Me.lblInstructions)
        Me.fraUserProfileInfo.Controls.Add(Me.lblVerifyPwd)
        Me.fraUserProfileInfo.Controls.Add(Me.lblPwd)
        Me.fraUserProfileInfo.Controls.Add(Me.lblUsername)
        Me.fraUserProfileInfo.Controls.Add(Me.lblHeaderEmailAddress)
        Me.fraUserProfileInfo.Controls.Add(Me.lblHeaderJobTitle)
        Me.fraUserProfileInfo.Controls.Add(Me.lblHeaderCompany)
        Me.fraUserProfileInfo.Controls.Add(Me.lblHeaderLastName)
        Me.fraUserProfileInfo.Controls.Add(Me.lblHeaderFirstName)
        Me.fraUserProfileInfo.Controls.Add(Me.lblRequiredFlagLegend)
        Me.fraUserProfileInfo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraUserProfileInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraUserProfileInfo.Location = New System.Drawing.Point(8, 0)
        Me.fraUserProfileInfo.Name = "fraUserProfileInfo"
        Me.fraUserProfileInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraUserProfileInfo.Size = New System.Drawing.Size(513, 422)
        Me.fraUserProfileInfo.TabIndex = 0
        Me.fraUserProfileInfo.TabStop = False
        '
        'chkAutoLogon
        '
        Me.chkAutoLogon.BackColor = System.Drawing.Color.White
        Me.chkAutoLogon.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoLogon.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoLogon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoLogon.Location = New System.Drawing.Point(152, 320)
        Me.chkAutoLogon.Name = "chkAutoLogon"
        Me.chkAutoLogon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoLogon.Size = New System.Drawing.Size(137, 17)
        Me.chkAutoLogon.TabIndex = 9
        Me.chkAutoLogon.Text = "Auto-logon to this profile"
        Me.chkAutoLogon.UseVisualStyleBackColor = False
        Me.chkAutoLogon.Visible = False
        '
        'txtUserName
        '
        Me.txtUserName.AcceptsReturn = True
        Me.txtUserName.BackColor = System.Drawing.SystemColors.Window
        Me.txtUserName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUserName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUserName.Location = New System.Drawing.Point(152, 248)
        Me.txtUserName.MaxLength = 0
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUserName.Size = New System.Drawing.Size(241, 19)
        Me.txtUserName.TabIndex = 6
        '
        'btnUpdateAccount
        '
        Me.btnUpdateAccount.BackColor = System.Drawing.SystemColors.Control
        Me.btnUpdateAccount.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnUpdateAccount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdateAccount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUpdateAccount.Location = New System.Drawing.Point(294, 382)
        Me.btnUpdateAccount.Name = "btnUpdateAccount"
        Me.btnUpdateAccount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnUpdateAccount.Size = New System.Drawing.Size(100, 34)
        Me.btnUpdateAccount.TabIndex = 10
        Me.btnUpdateAccount.Text = "&Update Profile"
        Me.btnUpdateAccount.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(400, 382)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(100, 34)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'txtVerifyPassword
        '
        Me.txtVerifyPassword.AcceptsReturn = True
        Me.txtVerifyPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtVerifyPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVerifyPassword.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVerifyPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVerifyPassword.Location = New System.Drawing.Point(152, 296)
        Me.txtVerifyPassword.MaxLength = 0
        Me.txtVerifyPassword.Name = "txtVerifyPassword"
        Me.txtVerifyPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVerifyPassword.Size = New System.Drawing.Size(241, 19)
        Me.txtVerifyPassword.TabIndex = 8
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassword.Location = New System.Drawing.Point(152, 271)
        Me.txtPassword.MaxLength = 0
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.Size = New System.Drawing.Size(241, 19)
        Me.txtPassword.TabIndex = 7
        '
        'txtEmail
        '
        Me.txtEmail.AcceptsReturn = True
        Me.txtEmail.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmail.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmail.Location = New System.Drawing.Point(152, 208)
        Me.txtEmail.MaxLength = 0
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmail.Size = New System.Drawing.Size(241, 19)
        Me.txtEmail.TabIndex = 5
        '
        'txtJobTitle
        '
        Me.txtJobTitle.AcceptsReturn = True
        Me.txtJobTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtJobTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtJobTitle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJobTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtJobTitle.Location = New System.Drawing.Point(152, 184)
        Me.txtJobTitle.MaxLength = 0
        Me.txtJobTitle.Name = "txtJobTitle"
        Me.txtJobTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtJobTitle.Size = New System.Drawing.Size(241, 19)
        Me.txtJobTitle.TabIndex = 4
        '
        'txtCompany
        '
        Me.txtCompany.AcceptsReturn = True
        Me.txtCompany.BackColor = System.Drawing.SystemColors.Window
        Me.txtCompany.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCompany.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompany.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCompany.Location = New System.Drawing.Point(153, 160)
        Me.txtCompany.MaxLength = 0
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCompany.Size = New System.Drawing.Size(241, 19)
        Me.txtCompany.TabIndex = 3
        '
        'txtLastName
        '
        Me.txtLastName.AcceptsReturn = True
        Me.txtLastName.BackColor = System.Drawing.SystemColors.Window
        Me.txtLastName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLastName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLastName.Location = New System.Drawing.Point(152, 136)
        Me.txtLastName.MaxLength = 0
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLastName.Size = New System.Drawing.Size(241, 19)
        Me.txtLastName.TabIndex = 2
        '
        'txtFirstName
        '
        Me.txtFirstName.AcceptsReturn = True
        Me.txtFirstName.BackColor = System.Drawing.SystemColors.Window
        Me.txtFirstName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFirstName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirstName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFirstName.Location = New System.Drawing.Point(152, 112)
        Me.txtFirstName.MaxLength = 0
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFirstName.Size = New System.Drawing.Size(241, 19)
        Me.txtFirstName.TabIndex = 1
        '
        'lblAutoLogonExplanation
        '
        Me.lblAutoLogonExplanation.BackColor = System.Drawing.Color.White
        Me.lblAutoLogonExplanation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAutoLogonExplanation.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoLogonExplanation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAutoLogonExplanation.Location = New System.Drawing.Point(152, 336)
        Me.lblAutoLogonExplanation.Name = "lblAutoLogonExplanation"
        Me.lblAutoLogonExplanation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAutoLogonExplanation.Size = New System.Drawing.Size(353, 33)
        Me.lblAutoLogonExplanation.TabIndex = 28
        Me.lblAutoLogonExplanation.Text = "If selected, this option will automatically logon to this profile each time the t" & _
            "est application is started. Recommended for single-user workstations. "
        Me.lblAutoLogonExplanation.Visible = False
        '
        'lblRequiredFlagUsername
        '
        Me.lblRequiredFlagUsername.BackColor = System.Drawing.Color.Transparent
        Me.lblRequiredFlagUsername.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRequiredFlagUsername.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredFlagUsername.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRequiredFlagUsername.Location = New System.Drawing.Point(400, 248)
        Me.lblRequiredFlagUsername.Name = "lblRequiredFlagUsername"
        Me.lblRequiredFlagUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRequiredFlagUsername.Size = New System.Drawing.Size(17, 17)
        Me.lblRequiredFlagUsername.TabIndex = 27
        Me.lblRequiredFlagUsername.Text = "*"
        '
        'lblRequiredFlagEmailAddress
        '
        Me.lblRequiredFlagEmailAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblRequiredFlagEmailAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRequiredFlagEmailAddress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredFlagEmailAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRequiredFlagEmailAddress.Location = New System.Drawing.Point(400, 208)
        Me.lblRequiredFlagEmailAddress.Name = "lblRequiredFlagEmailAddress"
        Me.lblRequiredFlagEmailAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRequiredFlagEmailAddress.Size = New System.Drawing.Size(17, 17)
        Me.lblRequiredFlagEmailAddress.TabIndex = 26
        Me.lblRequiredFlagEmailAddress.Text = "*"
        '
        'lblRequiredFlagJobTitle
        '
        Me.lblRequiredFlagJobTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblRequiredFlagJobTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRequiredFlagJobTitle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredFlagJobTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRequiredFlagJobTitle.Location = New System.Drawing.Point(400, 184)
        Me.lblRequiredFlagJobTitle.Name = "lblRequiredFlagJobTitle"
        Me.lblRequiredFlagJobTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRequiredFlagJobTitle.Size = New System.Drawing.Size(17, 17)
        Me.lblRequiredFlagJobTitle.TabIndex = 25
        Me.lblRequiredFlagJobTitle.Text = "*"
        '
        'lblRequiredFlagCompany
        '
        Me.lblRequiredFlagCompany.BackColor = System.Drawing.Color.Transparent
        Me.lblRequiredFlagCompany.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRequiredFlagCompany.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredFlagCompany.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRequiredFlagCompany.Location = New System.Drawing.Point(400, 160)
        Me.lblRequiredFlagCompany.Name = "lblRequiredFlagCompany"
        Me.lblRequiredFlagCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRequiredFlagCompany.Size = New System.Drawing.Size(17, 17)
        Me.lblRequiredFlagCompany.TabIndex = 24
        Me.lblRequiredFlagCompany.Text = "*"
        '
        'lblRequiredFlagLastName
        '
        Me.lblRequiredFlagLastName.BackColor = System.Drawing.Color.Transparent
        Me.lblRequiredFlagLastName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRequiredFlagLastName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredFlagLastName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRequiredFlagLastName.Location = New System.Drawing.Point(400, 136)
        Me.lblRequiredFlagLastName.Name = "lblRequiredFlagLastName"
        Me.lblRequiredFlagLastName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRequiredFlagLastName.Size = New System.Drawing.Size(17, 17)
        Me.lblRequiredFlagLastName.TabIndex = 23
        Me.lblRequiredFlagLastName.Text = "*"
        '
        'lblRequiredFlagFirstName
        '
        Me.lblRequiredFlagFirstName.BackColor = System.Drawing.Color.Transparent
        Me.lblRequiredFlagFirstName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRequiredFlagFirstName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredFlagFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRequiredFlagFirstName.Location = New System.Drawing.Point(400, 112)
        Me.lblRequiredFlagFirstName.Name = "lblRequiredFlagFirstName"
        Me.lblRequiredFlagFirstName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRequiredFlagFirstName.Size = New System.Drawing.Size(17, 17)
        Me.lblRequiredFlagFirstName.TabIndex = 22
        Me.lblRequiredFlagFirstName.Text = "*"
        '
        'lblInstructions
        '
        Me.lblInstructions.BackColor = System.Drawing.Color.Transparent
        Me.lblInstructions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInstructions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstructions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstructions.Location = New System.Drawing.Point(56, 16)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInstructions.Size = New System.Drawing.Size(401, 65)
        Me.lblInstructions.TabIndex = 21
        Me.lblInstructions.Text = "To update your user account information, make changes to the form below.  Note th" & _
            "at you cannot change your username.  After you are finished, click on the Update" & _
            " Account Button to save your changes."
        '
        'lblVerifyPwd
        '
        Me.lblVerifyPwd.BackColor = System.Drawing.Color.Transparent
        Me.lblVerifyPwd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVerifyPwd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerifyPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVerifyPwd.Location = New System.Drawing.Point(48, 296)
        Me.lblVerifyPwd.Name = "lblVerifyPwd"
        Me.lblVerifyPwd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVerifyPwd.Size = New System.Drawing.Size(89, 17)
        Me.lblVerifyPwd.TabIndex = 20
        Me.lblVerifyPwd.Text = "Verify Password:"
        Me.lblVerifyPwd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPwd
        '
        Me.lblPwd.BackColor = System.Drawing.Color.Transparent
        Me.lblPwd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPwd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPwd.Location = New System.Drawing.Point(72, 272)
        Me.lblPwd.Name = "lblPwd"
        Me.lblPwd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPwd.Size = New System.Drawing.Size(65, 17)
        Me.lblPwd.TabIndex = 19
        Me.lblPwd.Text = "Password:"
        Me.lblPwd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUsername
        '
        Me.lblUsername.BackColor = System.Drawing.Color.Transparent
        Me.lblUsername.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUsername.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsername.Location = New System.Drawing.Point(64, 248)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUsername.Size = New System.Drawing.Size(73, 17)
        Me.lblUsername.TabIndex = 18
        Me.lblUsername.Text = "Username:"
        Me.lblUsername.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHeaderEmailAddress
        '
        Me.lblHeaderEmailAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderEmailAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderEmailAddress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderEmailAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderEmailAddress.Location = New System.Drawing.Point(56, 208)
        Me.lblHeaderEmailAddress.Name = "lblHeaderEmailAddress"
        Me.lblHeaderEmailAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderEmailAddress.Size = New System.Drawing.Size(81, 17)
        Me.lblHeaderEmailAddress.TabIndex = 17
        Me.lblHeaderEmailAddress.Text = "Email Address:"
        Me.lblHeaderEmailAddress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHeaderJobTitle
        '
        Me.lblHeaderJobTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderJobTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderJobTitle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderJobTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderJobTitle.Location = New System.Drawing.Point(80, 184)
        Me.lblHeaderJobTitle.Name = "lblHeaderJobTitle"
        Me.lblHeaderJobTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderJobTitle.Size = New System.Drawing.Size(57, 17)
        Me.lblHeaderJobTitle.TabIndex = 16
        Me.lblHeaderJobTitle.Text = "Job title:"
        Me.lblHeaderJobTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHeaderCompany
        '
        Me.lblHeaderCompany.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderCompany.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderCompany.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderCompany.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderCompany.Location = New System.Drawing.Point(64, 160)
        Me.lblHeaderCompany.Name = "lblHeaderCompany"
        Me.lblHeaderCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderCompany.Size = New System.Drawing.Size(73, 17)
        Me.lblHeaderCompany.TabIndex = 15
        Me.lblHeaderCompany.Text = "Company:"
        Me.lblHeaderCompany.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHeaderLastName
        '
        Me.lblHeaderLastName.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderLastName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderLastName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderLastName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderLastName.Location = New System.Drawing.Point(64, 136)
        Me.lblHeaderLastName.Name = "lblHeaderLastName"
        Me.lblHeaderLastName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderLastName.Size = New System.Drawing.Size(73, 17)
        Me.lblHeaderLastName.TabIndex = 14
        Me.lblHeaderLastName.Text = "Last Name:"
        Me.lblHeaderLastName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHeaderFirstName
        '
        Me.lblHeaderFirstName.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderFirstName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderFirstName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderFirstName.Location = New System.Drawing.Point(56, 112)
        Me.lblHeaderFirstName.Name = "lblHeaderFirstName"
        Me.lblHeaderFirstName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderFirstName.Size = New System.Drawing.Size(81, 17)
        Me.lblHeaderFirstName.TabIndex = 13
        Me.lblHeaderFirstName.Text = "First Name:"
        Me.lblHeaderFirstName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRequiredFlagLegend
        '
        Me.lblRequiredFlagLegend.BackColor = System.Drawing.Color.Transparent
        Me.lblRequiredFlagLegend.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRequiredFlagLegend.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredFlagLegend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRequiredFlagLegend.Location = New System.Drawing.Point(184, 88)
        Me.lblRequiredFlagLegend.Name = "lblRequiredFlagLegend"
        Me.lblRequiredFlagLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRequiredFlagLegend.Size = New System.Drawing.Size(137, 17)
        Me.lblRequiredFlagLegend.TabIndex = 12
        Me.lblRequiredFlagLegend.Text = "Fields marked * are required."
        '
        'frmUserProfile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(527, 434)
        Me.Controls.Add(Me.fraUserProfileInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Location = New System.Drawing.Point(3, 19)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserProfile"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "User Profile"
        Me.fraUserProfileInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
