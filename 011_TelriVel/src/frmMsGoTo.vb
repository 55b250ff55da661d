Option Strict Off
Option Explicit On

Imports VeldaNix
''' <summary>
''' Go-to dialog. Every successful move also opens frmQuestionRevised for the new current question.
''' </summary>
Friend Class frmMsGoTo
    '-----Constants -----
    Private Const CLASS_NAME As String = "frmMsGoTo" ' Used for error handling
    '-----Module Objects -----
    Dim moError As New CError
    Dim moCommon As New CCommon
    '-----Module Variables -----
    Dim mblnIsInitializingForm As Boolean = True
    Dim mblnIsClosingForm As Boolean
    Dim mblnIsHidingForm As Boolean
    '---------------------------------------------------------

    Public Sub Display()
        On Error GoTo ErrorHandler

        ' Description:      Displays frmMsGoTo

        optGoToNumberedQuestion.Text = "Enter a number from 1 to " & goTest.Questions.Count
        ' The question-ID option stays hidden unless debug mode is on.
        If goPrivateLabel.InFennovioDebugMode Then
            optGoToQuestionID.Visible = True
            txtQuestionID.Visible = True
        End If
        ' Modal. Control returns here only after the dialog closes. After disposal this instance
        ' cannot be shown again, so each use needs a new form.
        ShowDialog()
        Dispose()

        Exit Sub
ErrorHandler: 
        ' Errors already raised pass up unchanged, and new ones are wrapped with the class and
        ' method name. Event handlers show a message instead, because no caller of theirs would
        ' catch a re-raise.
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "Display")
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        On Error GoTo ErrorHandler

        ' Description:      Cancels the dialog

        Me.Close()

        Exit Sub
ErrorHandler: 
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "btnCancel_Click", MsgBoxStyle.Information)
        End If

    End Sub

    Private Sub btnGoTo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGoTo.Click
        On Error GoTo ErrorHandler

        ' Description:      "Ok" button was clicked from the "Go to which question?" dialog
        Dim lsCurrentID As String
        Dim loQuestion As CQuestion
        Dim liFirstUnanswered As Short
        Dim lsCaseStudyIDJumpingFrom As String
        Dim msgStr As String
        Dim msgTitle As String

        lsCaseStudyIDJumpingFrom = ""
        msgTitle = "Navigation Error"
        msgStr = "Test has case studies. Cannot jump between test sections until test has been scored."

        With goTest.Questions
            ' Saved before any jump so that a move refused by the case-study rule can restore the
            ' original position.
            lsCurrentID = .GetCurrentQuestionID("")
            ' Obtain the ID of the current item in the Results array.
            loQuestion = goTest.Questions.ReturnCurrentQuestion("")
            ' When there is no current question, the origin is treated as having no case study.
            If loQuestion Is Nothing Then
                lsCaseStudyIDJumpingFrom = ""
            Else
                lsCaseStudyIDJumpingFrom = loQuestion.CaseStudyID
            End If
            loQuestion = Nothing
        End With

        If optGoToNumberedQuestion.Checked = True Then
            ' Determine whether a valid number was entered
            If txtQuestionNumber.Text = "" Then
                ' An empty box becomes "0" so that CDbl does not fail and the entry falls into the
                ' out-of-range message instead.
                txtQuestionNumber.Text = CStr(0)
            End If

            If Not (txtQuestionNumber.Text = vbNullString) Then
                If CDbl(txtQuestionNumber.Text) > 0 And CDbl(txtQuestionNumber.Text) <= goTest.Questions.Count Then
                    ' The extra parentheses pass a temporary copy into the ByRef Short parameter,
                    ' so the text box is never written back. The check above keeps the value
                    ' between 1 and Count.
                    AdvancePointerToQuestion((txtQuestionNumber.Text)) ' Current object is now the question indicated by the number.
                    Me.Close()
                    ' This runs after the pointer has moved, because PassesCaseStudyNavRestriction
                    ' compares against the question now current. On failure the pointer is put
                    ' back to the ID saved before the jump.
                    If PassesCaseStudyNavRestriction(lsCaseStudyIDJumpingFrom) Then
                        frmQuestionRevised.Display(goTest.TestOver, goTest.TestOver, "", False, False)
                    Else
                        MsgBox(msgStr, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, msgTitle)
                        ' return to appropriate ID
                        goTest.Questions.JumpToQuestionID(lsCurrentID, "")
                    End If
                Else
                    Dim msg As String = "Question number must be greater than zero and less than or equal to " & goTest.Questions.Count & "."
                    MsgBox(msg, MsgBoxStyle.OKOnly, "Invalid question number")
                    ' The dialog stays open with the bad entry selected, so the user can retype
                    ' it.
                    txtQuestionNumber.SelectionStart = 0
                    txtQuestionNumber.SelectionLength = Len(txtQuestionNumber.Text)
                    txtQuestionNumber.Focus()
                End If
            End If
        ElseIf optGoToFirstQuestion.Checked Then
            ' Find and display the first question in the list box.
            AdvancePointerToQuestion((1))
            Me.Close()
            If PassesCaseStudyNavRestriction(lsCaseStudyIDJumpingFrom) Then
                frmQuestionRevised.Display(goTest.TestOver, goTest.TestOver, "", False, False)
            Else
                MsgBox(msgStr, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, msgTitle)
                goTest.Questions.JumpToQuestionID(lsCurrentID, "")
            End If
        ElseIf optGoToLastQuestion.Checked Then
            ' Find and display the final question in the list box.
            AdvancePointerToQuestion((goTest.Questions.Count))
            Me.Close()
            If PassesCaseStudyNavRestriction(lsCaseStudyIDJumpingFrom) Then
                frmQuestionRevised.Display(goTest.TestOver, goTest.TestOver, "", False, False)
            Else
                MsgBox(msgStr, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, msgTitle)
                goTest.Questions.JumpToQuestionID(lsCurrentID, "")
            End If
        ElseIf optGoToFirstUnansweredQuestion.Checked Then
            ' Find and display the "first unanswered" question
            liFirstUnanswered = GetFirstUnanswered()
            ' Zero means every question is answered, and the dialog then stays open without a
            ' message.
            If Not liFirstUnanswered = 0 Then
                AdvancePointerToQuestion((liFirstUnanswered))
                Me.Close()
                If PassesCaseStudyNavRestriction(lsCaseStudyIDJumpingFrom) Then
                    frmQuestionRevised.Display(goTest.TestOver, goTest.TestOver, "", False, False)
                Else
                    MsgBox(msgStr, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, msgTitle)
                    goTest.Questions.JumpToQuestionID(lsCurrentID, "")
                End If
            End If
        ElseIf optGoToQuestionID.Checked Then
            With goTest.Questions
                ' An unknown ID leaves the pointer and the dialog as they were, with no message.
                If .ItemExists(txtQuestionID.Text, "") Then ' Determine if the ID is a valid ID
                    .JumpToQuestionID(txtQuestionID.Text, "") ' Set the current pointer to the ID entered.
                    Me.Close()
                    If PassesCaseStudyNavRestriction(lsCaseStudyIDJumpingFrom) Then
                        frmQuestionRevised.Display(goTest.TestOver, goTest.TestOver, "", False, False)
                    Else
                        MsgBox(msgStr, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, msgTitle)
                        goTest.Questions.JumpToQuestionID(lsCurrentID, "")
                    End If
                Else
                    ' Do nothing; the ID was invalid.
                End If
            End With
        Else
            ' No option selected in the Results Control.
        End If

        Exit Sub
ErrorHandler: 
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "btnGoTo_Click", MsgBoxStyle.Information)
        End If

    End Sub


    Private Sub frmMsGoTo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        'Reset flags
        mblnIsClosingForm = False
    End Sub

    Private Sub frmMsGoTo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'Set flag
        mblnIsClosingForm = True
    End Sub

    Private Sub frmMsGoTo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' KeyPreview is on, so Escape closes the dialog even while a text box has focus.
        If KeyAscii = System.Windows.Forms.Keys.Escape Then
            Close()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub frmMsGoTo_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
        On Error GoTo ErrorHandler

        ' The constructor clears mblnIsInitializingForm after InitializeComponent, so layout
        ' events raised during construction stop here.
        If mblnIsInitializingForm = True Or mblnIsClosingForm = True Or mblnIsHidingForm = True Then
            Exit Sub
        End If

        Exit Sub
ErrorHandler: 
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "frmMsGoTo_Layout", MsgBoxStyle.Information)
        End If

    End Sub

    Private Sub txtQuestionID_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtQuestionID.KeyPress
        On Error GoTo ErrorHandler

        ' Description:      When user types in the Question ID, radio button gets selected.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Typing in the ID box selects its option, so OK acts on what was typed.
        optGoToQuestionID.Checked = True

        GoTo EventExitSub
ErrorHandler: 
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "txtQuestionID_KeyPress", MsgBoxStyle.Information)
        End If
EventExitSub: 
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtQuestionNumber_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtQuestionNumber.KeyPress
        On Error GoTo ErrorHandler

        ' Description:      When user types in the question number, radio button gets selected.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Same rule for the number box, so typing a number alone is enough for OK to use it.
        optGoToNumberedQuestion.Checked = True

        ' KeyAscii is written back to the event below, and a value of 0 there marks the key as
        ' handled.
        moCommon.RestrictToNumeric(KeyAscii)

        GoTo EventExitSub
ErrorHandler: 
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "txtQuestionNumber_KeyPress", MsgBoxStyle.Information)
        End If
EventExitSub: 
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Callers pass the argument in parentheses, so only a copy is ever passed by reference.
    ''' </summary>
    Private Sub AdvancePointerToQuestion(ByRef piQuestionNumber As Short)
        On Error GoTo ErrorHandler

        ' Description:      Shifts the question pointer to the number in the argument
        Dim lsQuestionID As String
        With goTest.Questions
            lsQuestionID = .GetIDForQuestionNumber(piQuestionNumber, False, "") ' Get the question ID that corresponds to the given position #.
            goTest.Questions.JumpToQuestionID(lsQuestionID, "")
        End With

        Exit Sub
ErrorHandler: 
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "AdvancePointerToQuestion")
        End If

    End Sub
    ''' <summary>
    ''' Returns the navigation position, not the loop index, of the first unanswered question, or 0
    ''' if every question is answered. The pointer is moved while walking and is restored before
    ''' returning.
    ''' </summary>
    Private Function GetFirstUnanswered() As Short
        On Error GoTo ErrorHandler

        ' Description:      Goes to the first unanswered question.
        Dim lsCurrentQuestionID As String
        Dim lsCurrentID As String
        Dim liCount As Short
        Dim liFirstUnanswered As Short

        ' Obtain the ID of the current item in the Results array.
        liFirstUnanswered = 0
        With goTest.Questions
            lsCurrentQuestionID = .GetCurrentQuestionID("")
            ' Move to the first item in the Results array.
            lsCurrentID = .GetIDForQuestionNumber(1, False, "")
            ' Move to the first item in the array.
            .JumpToQuestionID(lsCurrentID, "")

            ' Loop through the array until the current item is not answered.
            For liCount = 1 To .Count
                lsCurrentID = .GetCurrentQuestionID("")
                If Not .Item(lsCurrentID, "").IsAnswered Then
                    ' This is the first item in the array that hasn't been answered.
                    ' Display it in the list box.
                    If goTest.Questions.UseOriginalNavOrder Then
                        ' The position follows whichever order is active, so
                        ' AdvancePointerToQuestion maps it back to the same question. For example,
                        ' a question placed third in the custom order returns 3.
                        liFirstUnanswered = goTest.Questions.Item(lsCurrentID, "").OriginalNavPosition
                    Else
                        liFirstUnanswered = goTest.Questions.Item(lsCurrentID, "").CustomNavPosition
                    End If
                    Exit For
                Else
                    ' The loop relies on this call advancing the current pointer. Its return value
                    ' is not used.
                    .GetNextQuestionID("")
                End If
            Next

            ' Return the current pointer to where it was when the function was called.
            .JumpToQuestionID(lsCurrentQuestionID, "")
        End With

        GetFirstUnanswered = liFirstUnanswered

        Exit Function
ErrorHandler: 
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "GetFirstUnanswered")
        End If

    End Function
    ''' <summary>
    ''' Returns True when the test has no case-study questions, when the test is over, or when the
    ''' current question has the same CaseStudyID as the origin. Callers must move the pointer
    ''' first.
    ''' </summary>
    Private Function PassesCaseStudyNavRestriction(ByRef psCaseStudyIDJumpingFrom As String) As Boolean
        On Error GoTo ErrorHandler

        ' Description:      Checks whether navigation between cs and non-cs questions can occur

        If goTest.Questions.IncludesCaseStudyQuestions = True Then
            If goTest.TestOver = True Then
                PassesCaseStudyNavRestriction = True
            Else
                Dim loQuestion As CQuestion
                loQuestion = goTest.Questions.ReturnCurrentQuestion("")
                If psCaseStudyIDJumpingFrom = loQuestion.CaseStudyID Then
                    PassesCaseStudyNavRestriction = True
                Else
                    PassesCaseStudyNavRestriction = False
                End If
                loQuestion = Nothing
            End If
        Else
            PassesCaseStudyNavRestriction = True
        End If

        Exit Function
ErrorHandler: 
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "PassesCaseStudyNavRestriction")
        End If

    End Function

End Class
