' Runs a question screen: it lays out the banner, the bottom panel and the timer, gathers the
' user's answer from whichever answer control is in use, and hands that answer to goTest when
' ProcessQuestion is called. Option buttons, the text box and the hotspot control all write into
' the shared 1-based array mvAnswerArray, mostly through RecordAnswer; the reorder and
' select-place controls go through RecordXmlAnswer instead. ProcessQuestion then passes that
' array, the question ID and the mark checkbox to the test engine. The flags
' mblnIsInitializingForm, mblnIsClosingForm and mblnIsHidingForm tell Layout and the change
' handlers to do nothing while the form is being built, hidden or torn down.
' mblnCloseInvokedFromCode decides whether a user-style close request is let through.
Option Strict Off
Option Explicit On

Imports VeldaNix
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmQuestionRevised
    Inherits System.Windows.Forms.Form

    Private Sub frmQuestionRevised_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Setting the closing flag first makes any Layout event raised during Dispose exit at
        ' once. Resetting the code-close flag leaves no stale permission behind.
        mblnIsClosingForm = True
        mblnCloseInvokedFromCode = False

        Dispose()
    End Sub

    Private Sub frmQuestionRevised_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' The cancel decision is built in a local and written back at the end, so every branch
        ' below must set Cancel explicitly.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        'To prohibit the user from closing the form via the Close option (X) in the
        'upper right corner of the form's title bar, we must handle a Close request  "made by the user"
        'a bit differently than we handle a Close request made by our code.
        If UnloadMode = System.Windows.Forms.CloseReason.UserClosing Then
            ' A UserClosing request goes through only when mblnCloseInvokedFromCode is True. The
            ' same CloseReason therefore covers both the title-bar X and a Close call that first
            ' set the flag.
            If mblnCloseInvokedFromCode Then
                Cancel = False
                mblnIsClosingForm = True
            Else
                Cancel = True
                ' Clearing the closing flag on a refused close keeps Layout running, since the
                ' form stays on screen.
                mblnIsClosingForm = False
            End If
        Else
            'All other close requests processed, for example, from Task Manager - close the form.
            Cancel = False
            mblnIsClosingForm = True
        End If

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub frmQuestionRevised_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
        Dim iOffset As Integer
        On Error GoTo frmQuestionRevised_LayoutErr
        ' Layout is skipped while the form is being built, hidden or closed, so controls that are
        ' not ready yet are never resized.
        If mblnIsInitializingForm Or mblnIsClosingForm Or mblnIsHidingForm Then Exit Sub
        ' The banner image is chosen only once per form instance. The objective and lesson review
        ' modes get the review logo and every other mode gets the practice logo, so the LargeLogo
        ' assignment is always replaced straight away.
        If Not mblnIsBannerLoaded Then
            With picPrivateLabel
                .Image = goPrivateLabel.LargeLogo
                If giApplicationMode = AppExecutionModeEnum.enuAppObjectiveReviewMode Or giApplicationMode = AppExecutionModeEnum.enuAppLessonReviewMode Then
                    .Image = goPrivateLabel.ObjReviewLogo
                Else
                    .Image = goPrivateLabel.PracticeLogo
                End If
                mblnIsBannerLoaded = True
            End With
        End If
        With panelBottom
            ' The bottom panel is pinned to the bottom of the client area and spans the full
            ' window width.
            .Top = Me.ClientRectangle.Height - panelBottom.Height
            .Width = Me.Width
        End With
        With panelTop
            .Width = Me.Width - 10
            ' The top panel fills the height left between the banner and the bottom panel. When
            ' that height would be zero or negative, the last height is kept rather than set to an
            ' invalid size.
            If Me.ClientRectangle.Height - panelBottom.Height - picPrivateLabel.Height > 0 Then .Height = Me.ClientRectangle.Height - panelBottom.Height - picPrivateLabel.Height
        End With
        ' When the top panel shows a vertical scrollbar, the divider is shortened by the scrollbar
        ' width plus one pixel so it does not run under the bar.
        If panelTop.VerticalScroll.Visible Then
            lblLabelUsedAsTopDividerLine.Width = panelTop.Width - (System.Windows.Forms.SystemInformation.VerticalScrollBarWidth + 1)
        Else
            lblLabelUsedAsTopDividerLine.Width = panelTop.Width
        End If
        lblLabelUsedAsBottomDividerLine.Width = panelBottom.Width
        ' lblMode is centred only while the client area is wider than the label. Otherwise it
        ' keeps its last Left so it is not pushed off the left edge.
        If VB6.PixelsToTwipsX(Me.ClientRectangle.Width) / 2 > VB6.PixelsToTwipsX(lblMode.Width) / 2 Then
            lblMode.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) / 2 - VB6.PixelsToTwipsX(lblMode.Width) / 2)
        End If
        '   keep the timer centered at the bottom of the window
        iOffset = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(panelBottom.Width) / 2 - VB6.PixelsToTwipsX(framTimer.Width) / 2)
        ' A negative offset means the timer frame is wider than the panel, and its position is
        ' then left unchanged. For example, a 600-pixel panel and a 200-pixel frame give an offset
        ' of about 200.
        If iOffset >= 0 Then
            ' If the centred position would overlap btnJumpToGraphic, the timer moves 30 pixels to
            ' the right of that button instead. With the button at Left 150 and Width 80, an
            ' offset of 200 is at most 230, so the timer goes to 260.
            If iOffset >= 0 And iOffset <= btnJumpToGraphic.Left + btnJumpToGraphic.Width Then
                framTimer.Left = btnJumpToGraphic.Left + btnJumpToGraphic.Width + 30
            Else
                framTimer.Left = iOffset
            End If
        End If

        Exit Sub

frmQuestionRevised_LayoutErr:
        ' Layout errors are shown to the user rather than raised, because an event handler has no
        ' caller to pass them to.
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "frmQuestionRevised_Layout", MsgBoxStyle.Information)
        End If
        Exit Sub
    End Sub

    Public Function ProcessQuestion() As Boolean

        On Error GoTo ProcessQuestionErr

        ' Outside the full testing mode, ProcessHotKeyBugFix runs before the answer is submitted.
        If goTest.TestingMode <> Cenumerators.TestingModeEnum.tstFull Then
            ProcessHotKeyBugFix()
        End If
        ' Resetting the focus question type means no answer control counts as focused once the
        ' question has been processed.
        miGotFocusQuestionType = 0

        ' The function's own return variable is handed to goTest.ProcessLocalEngineQuestion as its
        ' first argument. Nothing else in this method assigns it, so the result comes only from
        ' that call.
        goTest.ProcessLocalEngineQuestion(ProcessQuestion, msQuestionID, CBool(chkMark.CheckState), mvAnswerArray, "")
        ' The MARKED menu is refreshed after submission because the mark checkbox state has just
        ' been passed along.
        frmMain.MenuEnable("MARKED")

        Exit Function

ProcessQuestionErr:
        ' Unlike the event handlers, this public method re-raises errors so its caller decides how
        ' to report them.
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "ProcessQuestion")
        End If
        Exit Function
    End Function

    Private Sub RecordAnswer(ByRef psAction As String, ByRef psAnswerID As String)
        Dim i As Short
        On Error GoTo RecordAnswerErr
        ' The action is upper-cased, so callers may pass "Add" or "ADD". Any action other than ADD
        ' or REMOVE does nothing.
        Select Case UCase(psAction)
            Case "ADD"
                ' Index 0 is never used, and answers start at element 1. Adding to Nothing creates
                ' {_, id}, and a second add grows the array to UBound 2 with the new id last.
                If VB.IsNothing(mvAnswerArray) Then
                    ReDim mvAnswerArray(1)
                    mvAnswerArray(1) = psAnswerID
                Else
                    ReDim Preserve mvAnswerArray(UBound(mvAnswerArray) + 1)
                    mvAnswerArray(UBound(mvAnswerArray)) = psAnswerID
                End If
            Case "REMOVE"
                ' Removal does not keep the order. Removing "a" from {_, a, b, c} copies "c" into
                ' slot 1 and trims the array to {_, c, b}. Only the first match is removed because
                ' of the Exit For.
                For i = 1 To UBound(mvAnswerArray)
                    ' With one matching entry left, the array is cleared to Nothing.
                    If UBound(mvAnswerArray) = 1 Then
                        If mvAnswerArray(1) = psAnswerID Then mvAnswerArray = Nothing
                    Else
                        If mvAnswerArray(i) = psAnswerID Then
                            'when the answer to be removed is the last element in the answers array shorten the array down
                            If i = UBound(mvAnswerArray) Then
                                ReDim Preserve mvAnswerArray(i - 1)
                            Else
                                'when the answer to be removed is in the interior of the answer array, replace it with
                                'the last element in the answer array, then shorten it by one.
                                mvAnswerArray(i) = mvAnswerArray(UBound(mvAnswerArray))
                                ReDim Preserve mvAnswerArray(UBound(mvAnswerArray) - 1)
                            End If
                            Exit For
                        End If
                    End If
                Next
        End Select

        Exit Sub

RecordAnswerErr:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "RecordAnswer")
        End If
        Exit Sub
    End Sub

    Private Function GetIDFromHtml(ByRef psHtmlString As String) As String
        'This function expects its input parameter to look like this.
        '<input type='radio' name='optAnswers' value='a1' ></input><a href='javascript:...A_Click("a1")' language='vbs' onclick='Call ClickAction_Onclick(event.srcElement.sourceIndex)'>Answer One</a>
        'The idea is to extract the a1 substring - ie the response id.

        Dim liStart As Short
        Dim liLenPrefix As Short
        Dim liEnd As Short
        On Error GoTo GetIDFromHtmlErr
        ' The search ignores case and takes the first "value" in the string. Because the positions
        ' are Short, a string longer than 32767 characters overflows and goes to the handler.
        ' VeldaNix writes the attribute as "value ='a1'"; the space is dropped so the prefix below fits.
        Dim lsHtml As String = Replace(psHtmlString, "value =", "value=")
        ' Example: if "value" starts at position 20, the seven-character prefix value=' puts the
        ' ID at 27. A closing quote at 29 then gives Mid(…, 27, 2), which returns "a1".
        liStart = InStr(1, lsHtml, "value", CompareMethod.Text)
        liLenPrefix = Len("value='")
        liEnd = InStr(liStart + liLenPrefix, lsHtml, "'")
        If liStart = 0 Or liEnd = 0 Then
            ' Error trapping is switched off before raising, so this "not found" error goes
            ' straight to the caller instead of passing through the local handler.
            On Error GoTo 0
            moError.RaiseApplicationErr(CLASS_NAME, "GetIDFromHtml", CError.ErrorCodesEnum.errUnanticipated, "ID not found in html string.")
        End If
        GetIDFromHtml = Mid(lsHtml, liStart + liLenPrefix, liEnd - (liStart + liLenPrefix))
        Exit Function

GetIDFromHtmlErr:
        If moError.IsApplicationError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "GetIDFromHtml")
        End If
        Exit Function
    End Function

    Private Sub LormeBexCtrl1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LormeBexCtrl1.Enter

        ' Remembering the question type on Enter records which kind of answer control currently
        ' has focus.
        miGotFocusQuestionType = miQuestionType

    End Sub

    Private Sub LormeBexCtrl1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LormeBexCtrl1.Leave

        Dim liQuestionType As Cenumerators.QuestionTypeEnum
        On Error GoTo LormeBexCtrl1_LeaveErr

        ' The question type is read from goTest's question collection rather than from
        ' miQuestionType, so the answer stored here follows the engine's view of the current
        ' question.
        liQuestionType = goTest.Questions.Item(msQuestionID, "").QuestionType
        ' A single hotspot replaces the whole array with one compiled answer. A multiple hotspot
        ' keeps the array and overwrites only element 1, creating it first if it is Nothing.
        If liQuestionType = VeldaNix.Cenumerators.QuestionTypeEnum.enuQuesHotSpot Then
            mvAnswerArray = Nothing
            RecordAnswer("Add", LormeBexCtrl1.CompileAnswer())
        ElseIf liQuestionType = VeldaNix.Cenumerators.QuestionTypeEnum.enuQuesMultipleHotspot Then
            If VB.IsNothing(mvAnswerArray) Then ReDim mvAnswerArray(1)
            mvAnswerArray(1) = LormeBexCtrl1.CompileAnswer()
        End If

        Exit Sub

LormeBexCtrl1_LeaveErr:
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "LormeBexCtrl1_Leave", MsgBoxStyle.Information)
        End If
        Exit Sub

    End Sub


    Private Sub imgQuestionGraphic_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgQuestionGraphic.MouseDown

        Dim liButton As Short = eventArgs.Button \ &H100000
        Dim liShift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim lfX As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim lfY As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        If miQuestionType = VeldaNix.Cenumerators.QuestionTypeEnum.enuQuesHotSpot Then
        End If

    End Sub


    Private Sub lblReference1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblReference1.Click
        DoReferenceLabelClickedAction(lblReference1)
    End Sub


    Private Sub lblReference2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblReference2.Click
        DoReferenceLabelClickedAction(lblReference2)
    End Sub


    Private Sub lblReference3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblReference3.Click
        DoReferenceLabelClickedAction(lblReference3)
    End Sub


    Private Sub lblReference4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblReference4.Click
        DoReferenceLabelClickedAction(lblReference4)
    End Sub


    Private Sub lblReference5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblReference5.Click
        DoReferenceLabelClickedAction(lblReference5)
    End Sub


    Private Sub lblReference6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblReference6.Click
        DoReferenceLabelClickedAction(lblReference6)
    End Sub


    Private Sub lblReference7_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblReference7.Click
        DoReferenceLabelClickedAction(lblReference7)
    End Sub


    Private Sub lblReference8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblReference8.Click
        DoReferenceLabelClickedAction(lblReference8)
    End Sub


    Private Sub lblReference9_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblReference9.Click
        DoReferenceLabelClickedAction(lblReference9)
    End Sub


    Private Sub lblReference10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblReference10.Click
        DoReferenceLabelClickedAction(lblReference10)
    End Sub


    Private Sub lblReference11_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblReference11.Click
        DoReferenceLabelClickedAction(lblReference11)
    End Sub


    Private Sub lblReference12_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblReference12.Click
        DoReferenceLabelClickedAction(lblReference12)
    End Sub

    Private Sub DoReferenceLabelClickedAction(ByRef pobjRefLabel As System.Windows.Forms.Label)

        On Error GoTo DoReferenceLabelClickedActionErr
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Labels whose Tag is not set do nothing when clicked.
        If pobjRefLabel.Tag <> Nothing Then
            ' A Tag starting with "RP:" opens the reference-product window with the text after the
            ' prefix. Any other Tag is passed to Execute along with this form's window handle.
            If VB.Left(pobjRefLabel.Tag, 3) = "RP:" Then
                frmReferenceProduct.Display(Mid(pobjRefLabel.Tag, 4))
            Else
                Execute(Me.Handle.ToInt32, pobjRefLabel.Tag)
            End If
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default

        Exit Sub

DoReferenceLabelClickedActionErr:
        ' The wait cursor set on entry is restored on the error path as well, so a failed
        ' reference never leaves the cursor stuck.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "DoReferenceLabelClickedAction", MsgBoxStyle.Information)
        End If
        Exit Sub

    End Sub

    Private Sub lblSort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblSort.Click

        On Error GoTo lblSort_ClickErr

        ' After the main form re-sorts its question navigation, the question is redisplayed so
        ' this form matches the new order.
        frmMain.NavigateSortByQuestions()
        Display(goTest.TestOver, goTest.TestOver, "", False, False)

        Exit Sub

lblSort_ClickErr:
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "lblSort_Click", MsgBoxStyle.Information)
        End If
        Exit Sub

    End Sub




    Private Sub optAnswer1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAnswer1.CheckedChanged
        ' Changes made while the form is being initialised are ignored, so preset option states
        ' are not recorded as user answers.
        If mblnIsInitializingForm Then Exit Sub
        ' Checking one option in a group also raises CheckedChanged on the option being unchecked.
        ' Acting only when Checked is True records just the newly chosen answer.
        If eventSender.Checked Then
            DoAnswerOptionButtonClickedAction(optAnswer1)
        End If

    End Sub

    Private Sub optAnswer2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAnswer2.CheckedChanged
        If mblnIsInitializingForm Then Exit Sub
        If eventSender.Checked Then
            DoAnswerOptionButtonClickedAction(optAnswer2)
        End If

    End Sub

    Private Sub optAnswer3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAnswer3.CheckedChanged
        If mblnIsInitializingForm Then Exit Sub
        If eventSender.Checked Then
            DoAnswerOptionButtonClickedAction(optAnswer3)
        End If

    End Sub


    Private Sub optAnswer4_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAnswer4.CheckedChanged
        If mblnIsInitializingForm Then Exit Sub
        If eventSender.Checked Then
            DoAnswerOptionButtonClickedAction(optAnswer4)
        End If

    End Sub

    Private Sub optAnswer5_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAnswer5.CheckedChanged
        If mblnIsInitializingForm Then Exit Sub
        If eventSender.Checked Then
            DoAnswerOptionButtonClickedAction(optAnswer5)
        End If

    End Sub

    Private Sub optAnswer6_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAnswer6.CheckedChanged
        If mblnIsInitializingForm Then Exit Sub
        If eventSender.Checked Then
            DoAnswerOptionButtonClickedAction(optAnswer6)
        End If

    End Sub

    Private Sub optAnswer7_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAnswer7.CheckedChanged
        If mblnIsInitializingForm Then Exit Sub
        If eventSender.Checked Then
            DoAnswerOptionButtonClickedAction(optAnswer7)
        End If

    End Sub

    Private Sub optAnswer8_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAnswer8.CheckedChanged
        If mblnIsInitializingForm Then Exit Sub
        If eventSender.Checked Then
            DoAnswerOptionButtonClickedAction(optAnswer8)
        End If

    End Sub

    Private Sub optAnswer9_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAnswer9.CheckedChanged
        If mblnIsInitializingForm Then Exit Sub
        If eventSender.Checked Then
            DoAnswerOptionButtonClickedAction(optAnswer9)
        End If

    End Sub

    Private Sub optAnswer10_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAnswer10.CheckedChanged
        If mblnIsInitializingForm Then Exit Sub
        If eventSender.Checked Then
            DoAnswerOptionButtonClickedAction(optAnswer10)
        End If

    End Sub


    'Either the user has clicked on the answer option button, or pressed the
    'corresponding answer letter, or 1 and 2.
    Private Sub DoAnswerOptionButtonClickedAction(ByRef pobjAnswerOptionButton As System.Windows.Forms.RadioButton)

        On Error GoTo DoAnswerOptionButtonClickedActionErr

        ' Erasing leaves the array as Nothing, so RecordAnswer takes its create branch and the
        ' array holds exactly one answer, the option's Tag, in element 1.
        Erase mvAnswerArray 'Erase any previous responses.
        RecordAnswer("ADD", CStr(pobjAnswerOptionButton.Tag))
        Exit Sub

DoAnswerOptionButtonClickedActionErr:
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "DoAnswerOptionButtonClickedAction", MsgBoxStyle.Information)
        End If
        Exit Sub

    End Sub

    Private Sub MsReOrderListCtrl1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MsReOrderListCtrl1.Enter

        ' As with the hotspot control, the question type is remembered while the reorder control
        ' has focus.
        miGotFocusQuestionType = miQuestionType

    End Sub

    Private Sub MsReOrderListCtrl1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MsReOrderListCtrl1.Leave

        On Error GoTo MsReOrderListCtrl1_LeaveErr
        ' The reorder answer is captured when focus leaves the control, not on each change inside
        ' it.
        RecordXmlAnswer(False)

        Exit Sub

MsReOrderListCtrl1_LeaveErr:
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "MsReOrderListCtrl1_Leave", MsgBoxStyle.Information)
        End If
        Exit Sub

    End Sub

    Private Sub MsSelectPlaceCtrl1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MsSelectPlaceCtrl1.Enter

        ' The select-place control follows the same Enter/Leave pattern as the reorder control.
        miGotFocusQuestionType = miQuestionType

    End Sub

    Private Sub MsSelectPlaceCtrl1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MsSelectPlaceCtrl1.Leave

        On Error GoTo MsSelectPlaceCtrl1_LeaveErr
        ' The select-place answer is likewise stored only when focus leaves the control.
        RecordXmlAnswer(False)

        Exit Sub

MsSelectPlaceCtrl1_LeaveErr:
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "MsSelectPlaceCtrl1_Leave", MsgBoxStyle.Information)
        End If
        Exit Sub

    End Sub

    Private Sub txtAnswer_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAnswer.TextChanged

        On Error GoTo txtAnswer_TextChangedErr
        ' Text set while the form is being initialised is not treated as an answer.
        If mblnIsInitializingForm Then Exit Sub
        ' Each change clears the stored answers and then adds the whole current text, so only the
        ' latest full text is kept, never a per-keystroke history.
        Call ClearAnswers()
        Call RecordAnswer("ADD", txtAnswer.Text)

        Exit Sub

txtAnswer_TextChangedErr:
        If moError.IsApplicationError(Err) Then
            moError.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
        Else
            moError.DisplayErrMessage(Err, CLASS_NAME, "txtAnswer_TextChanged", MsgBoxStyle.Information)
        End If
        Exit Sub

    End Sub
End Class
