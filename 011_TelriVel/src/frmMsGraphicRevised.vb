' An MDI child form that shows a supplied image in a picture box inside a panel, with buttons to
' close it or tile the main form's child windows. Display sets a fixed size, assigns the image and
' shows the form; the Layout handler then sizes the panel and moves the buttons below it. Flags
' set by the constructor and the closing events make the Layout handler skip its work while the
' form is being built or closed.
Imports VeldaNix
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmMsGraphicRevised
    Inherits System.Windows.Forms.Form

    ' local constant(s)
    Private Const CLASS_NAME As String = "frmMsGraphicRevised"

    ' local variable(s)
    Private mblnIsInitializingForm As Boolean
    Private mblnIsClosingForm As Boolean
    Private mblnIsHidingForm As Boolean

    Public Sub Display(ByRef poGraphic As Image, ByRef psGraphicPath As String)

        ' show exhibit

        On Error GoTo ErrorHandler

        ' [image]
        Me.SuspendLayout()
        With Me
            ' Twips are converted at the screen's current DPI, so the pixel size changes with
            ' display scaling.
            .Height = CInt(VB6.TwipsToPixelsY(8145))
            .Width = CInt(VB6.TwipsToPixelsX(9855))
        End With
        picExhibit.Image = poGraphic
        ' [~image]
        Me.ResumeLayout()
        ' [view]
        Me.Show()
        ' [~view]

PROC_EXIT:
        Exit Sub

' Errors are dropped here with no report; control simply reaches End Sub.
ErrorHandler:

    End Sub

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click

        ' release form from memory

        On Error GoTo ErrorHandler

        ' [close]
        Me.Close()
        ' [~close]

PROC_EXIT:
        Exit Sub

ErrorHandler:

    End Sub

    Private Sub btnTile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnTile.Click
        frmQuestionRevised.Activate()
        frmMain.LayoutMdi(System.Windows.Forms.MdiLayout.TileHorizontal)
    End Sub

    Private Sub frmMsGraphicRevised_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        mblnIsClosingForm = False
        ' After Dispose this instance can't be shown again.
        Dispose()
    End Sub

    Private Sub frmMsGraphicRevised_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        mblnIsClosingForm = True
    End Sub

    Private Sub frmMsGraphicRevised_Layout(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout

        ' resize form

        On Error GoTo ErrorHandler

        ' (bypass)
        If mblnIsInitializingForm Or mblnIsClosingForm Or mblnIsHidingForm Then
            Exit Sub
        End If
        ' (~bypass)

        ' [dimensioning]
        With panelPic
            ' The width leaves room for a vertical scroll bar plus one pixel, e.g. a 657-pixel
            ' form with a 17-pixel bar gives a 639-pixel panel; the height leaves 200 pixels for
            ' the button row.
            .Width = Me.Width - (System.Windows.Forms.SystemInformation.VerticalScrollBarWidth + 1)
            .Height = Me.Height - 200
        End With

        ' 50 pixels below the panel keeps the buttons inside the 200 pixels reserved under it.
        btnTile.Top = panelPic.Height + 50            ' lower button
        btnClose.Top = panelPic.Height + 50            ' lower button
        ' [~dimensioning]

PROC_EXIT:
        Exit Sub

ErrorHandler:

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        mblnIsInitializingForm = True
        InitializeComponent()
        ' Cleared only after InitializeComponent, so Layout events raised while controls are added
        ' are skipped.
        mblnIsInitializingForm = False

        ' The main form is shown so this child has a visible MDI container.
        MdiParent = frmMain : frmMain.Show()
    End Sub

End Class
