<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsGraphicRevised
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelPic = New System.Windows.Forms.Panel
        Me.picExhibit = New System.Windows.Forms.PictureBox
        Me.btnTile = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.panelPic.SuspendLayout()
        CType(Me.picExhibit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelPic
        '
        Me.panelPic.AutoScroll = True
        Me.panelPic.Controls.Add(Me.picExhibit)
        Me.panelPic.Location = New System.Drawing.Point(1, 1)
        Me.panelPic.Name = "panelPic"
        Me.panelPic.Size = New System.Drawing.Size(655, 401)
        Me.panelPic.TabIndex = 0
        '
        'picExhibit
        '
        Me.picExhibit.Location = New System.Drawing.Point(0, 0)
        Me.picExhibit.Name = "picExhibit"
        Me.picExhibit.Size = New System.Drawing.Size(109, 89)
        Me.picExhibit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picExhibit.TabIndex = 0
        Me.picExhibit.TabStop = False
        '
        'btnTile
        '
        Me.btnTile.Location = New System.Drawing.Point(107, 434)
        Me.btnTile.Name = "btnTile"
        Me.btnTile.Size = New System.Drawing.Size(194, 42)
        Me.btnTile.TabIndex = 1
        Me.btnTile.Text = "&Tile"
        Me.btnTile.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(362, 434)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(194, 42)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmMsGraphicRevised
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(655, 513)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnTile)
        Me.Controls.Add(Me.panelPic)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMsGraphicRevised"
        Me.Text = "Exhibit"
        Me.panelPic.ResumeLayout(False)
        Me.panelPic.PerformLayout()
        CType(Me.picExhibit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelPic As System.Windows.Forms.Panel
    Friend WithEvents btnTile As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents picExhibit As System.Windows.Forms.PictureBox
End Class
