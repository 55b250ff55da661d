' Shows a modal dialog of answer instructions for a numeric question type. Display picks the text,
' formats it, clears the initializing flag and then blocks in ShowDialog until the user closes the
' dialog. A type with no matching case closes the form instead and returns without showing it.
' FormClosing sets the closing flag, and FormClosed clears it again and disposes the form, so each
' instance is shown at most once.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Friend Class frmInstructions
	Inherits System.Windows.Forms.Form
	
	Private Const CLASS_NAME As String = "frmInstructions"
	
	''' <summary>
	''' Error helper used by Display's handler to pass failures on to the caller.
	''' </summary>
	Private moError As New CError
	
	Private mblnIsInitializingForm As Boolean = True
	Private mblnIsClosingForm As Boolean 'True if the form is in the process of closing
	Private mblnIsHidingForm As Boolean
	
	
    ''' <summary>
    ''' Types 4 and 16 share one text, and type 5 still opens the dialog but with an empty box.
    ''' </summary>
    Public Sub Display(ByRef pintQuestionType As Short)
        On Error GoTo ErrorHandler

        Select Case pintQuestionType
            Case 1
                rtxtInstructions.Text = "Select a single answer by clicking one of the option buttons provided."
            Case 2
                rtxtInstructions.Text = "Select multiple answers by using the check boxes provided."
            Case 3
                rtxtInstructions.Text = "Place your answer in the empty box provided. Answers are NOT case-sensitive. "
            Case 4, 16
                rtxtInstructions.Text = "Click on the exhibit displayed to place a mark indicating your answer."
            Case 5
                rtxtInstructions.Text = ""
            Case 6
                rtxtInstructions.Text = "In the list on the right, select an item. " & vbCrLf & vbCrLf & "Place your selection in the list on the left under the appropriate node by clicking the node, then clicking the arrow. " & vbCrLf & vbCrLf & "You may use items from the list on the right more than once, and you do not have to use each item from the list."
            Case 7
                rtxtInstructions.Text = "Drag an exhibit on the left to the appropriate target area. " & vbCrLf & vbCrLf & "You may use exhibits more than once. You may not need to use all of the exhibits or all target areas."
            Case 8
                rtxtInstructions.Text = "In the list on the right, select an item. " & vbCrLf & vbCrLf & "Place your selection in the list on the left by clicking the arrow button. " & vbCrLf & vbCrLf & "You may not need to use all of the items from the list on the right."
            Case 9
                rtxtInstructions.Text = "Arrange the entries in the list in the order requested. " & vbCrLf & vbCrLf & "Place the first item at the top of the list. Use the up and down buttons to rearrange items."
            Case 10
                rtxtInstructions.Text = "In the list on the right, select each item. Place your selections in the list on the left in the order requested. " & vbCrLf & vbCrLf & "Place your selections in the list on the left by clicking the arrow button. You can also use the up and down buttons to rearrange items in the list on the left. " & vbCrLf & vbCrLf & "You may not need to use all of the items from the list on the right."
            Case 13
                rtxtInstructions.Text = "Manipulate controls on the exhibit displayed on each tab to indicate your answers."
            Case 15
                rtxtInstructions.Text = "Click on the exhibit displayed to place several marks indicating your answers."
            Case 17
                rtxtInstructions.Text = "Manipulate controls on the exhibit displayed to indicate your answers."
            ' Any other value, for example 11, 12 or 14, closes the form and leaves before the
            ' formatting and ShowDialog steps run.
            Case Else
                Me.Close()
                Exit Sub
        End Select


        With rtxtInstructions
            '--- Select the whole text
            .SelectionStart = 0
            ' The length comes from the text just assigned, so the font change below covers every
            ' character of whichever message was chosen.
            .SelectionLength = Len(.Text)

            '--- Set its font and size
            .SelectionFont = VB6.FontChangeName(.SelectionFont, "Verdana")
            ' The name is applied first and the size second, and each call builds its font from
            ' the current selection font, so the result is Verdana at 10 points.
            .SelectionFont = VB6.FontChangeSize(.SelectionFont, 10)

            '--- Un-select the text
            .SelectionStart = 0
        End With

        ' The flag is cleared before ShowDialog because that call only returns after the dialog
        ' has closed.
        mblnIsInitializingForm = False
        Me.ShowDialog()

        Exit Sub

' Errors the helper recognizes as application errors are re-raised as they are, while any other
' error is raised again with this class and method name attached.
ErrorHandler:
        With moError
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "Display")
            End If
        End With
    End Sub
	
    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmInstructions_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The flag set in FormClosing is reset here, and the form is then disposed so this
        ' instance cannot be shown again.
        mblnIsClosingForm = False
        Dispose()
    End Sub

    Private Sub frmInstructions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        mblnIsClosingForm = True
    End Sub
End Class
