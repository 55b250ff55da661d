' Maps numeric indexes onto the form's fixed sets of reference labels, answer radio buttons,
' answer check boxes and enhanced answer controls. For the reference labels and the enhanced
' answer controls, it also finds the highest-numbered one whose Tag marks it visible, by scanning
' down from the top index. The Enter handlers of the console, hot area and live screen controls
' copy miQuestionType into miGotFocusQuestionType. ProcessHotKeyBugFix later reads that copy to
' replay the matching Leave handler, so an Enter must have run first for the replay to reach the
' right control. The Leave handlers save the answer through RecordXmlAnswer(False) and report
' failures through moError.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmQuestionRevised

    Inherits System.Windows.Forms.Form
#Region "Members"

    'local variable(s) to hold property value(s)

#End Region

#Region "Members - Label, OptionButtons and Checkboxes Arrays and Labels"

#Region "Answer Option Buttons"

#End Region

#Region "Question Type Controls"

#End Region

#Region "Enhanced Answer Labels"

#End Region

#Region "Ref labels for Reference Material - reference to an XML node whose value attribute contains the reference material"

#End Region

#End Region


#Region " FreePort Controls"
#End Region

    ''' <summary>
    ''' Dispatches on miGotFocusQuestionType rather than miQuestionType, so the Leave handler that
    ''' is replayed belongs to the control that last received focus. A value not listed here falls
    ''' through and nothing is replayed. Each call passes the control itself as sender and a new
    ''' empty EventArgs, so the handler runs exactly as it would on a real focus loss.
    ''' </summary>
    Private Sub ProcessHotKeyBugFix()
        'hot key gets lost between the move of tabs between the question tab
        '   and the main tab.  here i call the leave event of the question in order to fix the bug

        Select Case miGotFocusQuestionType
            ' Both hot spot types share LormeBexCtrl1, so either value replays that one Leave
            ' handler.
            Case Cenumerators.QuestionTypeEnum.enuQuesHotSpot, Cenumerators.QuestionTypeEnum.enuQuesMultipleHotspot
                LormeBexCtrl1_Leave(LormeBexCtrl1, New System.EventArgs())
            Case Cenumerators.QuestionTypeEnum.enuQuesDropAndConnect
                MsDropAndConnectCtrl1_Leave(MsDropAndConnectCtrl1, New System.EventArgs())
            Case Cenumerators.QuestionTypeEnum.enuQuesCreateTree
                MsCreateATreeCtrl1_Leave(MsCreateATreeCtrl1, New System.EventArgs())
            Case Cenumerators.QuestionTypeEnum.enuQuesSelectAndPlace
                MsSelectPlaceCtrl1_Leave(MsSelectPlaceCtrl1, New System.EventArgs())
            Case Cenumerators.QuestionTypeEnum.enuQuesBuildList
                MsBuildListCtrl1_Leave(MsBuildListCtrl1, New System.EventArgs())
            Case Cenumerators.QuestionTypeEnum.enuQuesReorderList
                MsReOrderListCtrl1_Leave(MsReOrderListCtrl1, New System.EventArgs())
            Case Cenumerators.QuestionTypeEnum.enuQuesBuildAndReorder
                MsBuildAndReorderListCtrl1_Leave(MsBuildAndReorderListCtrl1, New System.EventArgs())
            Case Cenumerators.QuestionTypeEnum.enuQuesConsole
                MsConsoleCtrl1_Leave(MsConsoleCtrl1, New System.EventArgs())
            Case Cenumerators.QuestionTypeEnum.enuQuesHotArea
                MsHotAreaCtrl1_Leave(MsHotAreaCtrl1, New System.EventArgs())
            Case Cenumerators.QuestionTypeEnum.enuQuesLiveScreen
                MsLiveScreenCtrl1_Leave(MsLiveScreenCtrl1, New System.EventArgs())
        End Select

    End Sub
    ''' <summary>
    ''' On Error Resume Next discards any error raised by Close, so the caller carries on whatever
    ''' state the graphic form is in.
    ''' </summary>
    Public Sub UnloadQueGraphicForm()

        On Error Resume Next
        frmMsGraphicRevised.Close()

    End Sub

    ''' <summary>
    ''' Indexes 1 to 12 map to lblReference1 to lblReference12. Any other value leaves the result
    ''' unassigned, so the function returns Nothing, and callers must test for that before touching
    ''' the label. The ByRef argument is only read here, never changed.
    ''' </summary>
    Private Function GetReferenceLabelReference(ByRef pintWhichReferenceLabel As Short) As System.Windows.Forms.Label
        'each label represents a possible display of the reference 
        '   material stored in the XML

        On Error GoTo Err_Handler

        If pintWhichReferenceLabel = 1 Then
            GetReferenceLabelReference = lblReference1
        ElseIf pintWhichReferenceLabel = 2 Then
            GetReferenceLabelReference = lblReference2
        ElseIf pintWhichReferenceLabel = 3 Then
            GetReferenceLabelReference = lblReference3
        ElseIf pintWhichReferenceLabel = 4 Then
            GetReferenceLabelReference = lblReference4
        ElseIf pintWhichReferenceLabel = 5 Then
            GetReferenceLabelReference = lblReference5
        ElseIf pintWhichReferenceLabel = 6 Then
            GetReferenceLabelReference = lblReference6
        ElseIf pintWhichReferenceLabel = 7 Then
            GetReferenceLabelReference = lblReference7
        ElseIf pintWhichReferenceLabel = 8 Then
            GetReferenceLabelReference = lblReference8
        ElseIf pintWhichReferenceLabel = 9 Then
            GetReferenceLabelReference = lblReference9
        ElseIf pintWhichReferenceLabel = 10 Then
            GetReferenceLabelReference = lblReference10
        ElseIf pintWhichReferenceLabel = 11 Then
            GetReferenceLabelReference = lblReference11
        ElseIf pintWhichReferenceLabel = 12 Then
            GetReferenceLabelReference = lblReference12
        End If

        Exit Function

' An error jumps here and the function returns whatever had been assigned so far, without
' reporting the error.
Err_Handler:

    End Function

    ''' <summary>
    ''' Returns the highest-numbered reference label tagged as visible, or Nothing when none is
    ''' tagged. For example, with labels 1 to 4 tagged, passes 12 down to 5 each fetch a label and
    ''' then clear the result. Pass 4 matches and exits, returning lblReference4.
    ''' </summary>
    Private Function GetLastVisibleReferenceLabel() As System.Windows.Forms.Label

        On Error GoTo Err_Handler

        Dim lintWhichLabel As Short

        'start with the last label
        For lintWhichLabel = 12 To 1 Step -1
            GetLastVisibleReferenceLabel = GetReferenceLabelReference(lintWhichLabel)

            ' The Tag is upper-cased before the comparison, so a lower-case or mixed-case tag
            ' still matches as long as LABEL_IS_VISIBLE_TAG_VALUE holds the upper-case form.
            If UCase(GetLastVisibleReferenceLabel.Tag) = LABEL_IS_VISIBLE_TAG_VALUE Then
                'when you find the first visible label - exit
                Exit For
            Else
                ' Clearing the result after each failed test ensures a label that did not match is
                ' never returned when the loop runs out.
                GetLastVisibleReferenceLabel = Nothing
            End If
        Next

        Exit Function

Err_Handler:

    End Function

    ''' <summary>
    ''' Indexes 1 to 10 map to optAnswer1 to optAnswer10. Any other value returns Nothing, as in
    ''' GetReferenceLabelReference.
    ''' </summary>
    Private Function GetAnswerOptionButtonReference(ByRef pintWhichAnswerOptionButton As Short) As System.Windows.Forms.RadioButton


        On Error GoTo Err_Handler

        If pintWhichAnswerOptionButton = 1 Then
            GetAnswerOptionButtonReference = optAnswer1
        ElseIf pintWhichAnswerOptionButton = 2 Then
            GetAnswerOptionButtonReference = optAnswer2
        ElseIf pintWhichAnswerOptionButton = 3 Then
            GetAnswerOptionButtonReference = optAnswer3
        ElseIf pintWhichAnswerOptionButton = 4 Then
            GetAnswerOptionButtonReference = optAnswer4
        ElseIf pintWhichAnswerOptionButton = 5 Then
            GetAnswerOptionButtonReference = optAnswer5
        ElseIf pintWhichAnswerOptionButton = 6 Then
            GetAnswerOptionButtonReference = optAnswer6
        ElseIf pintWhichAnswerOptionButton = 7 Then
            GetAnswerOptionButtonReference = optAnswer7
        ElseIf pintWhichAnswerOptionButton = 8 Then
            GetAnswerOptionButtonReference = optAnswer8
        ElseIf pintWhichAnswerOptionButton = 9 Then
            GetAnswerOptionButtonReference = optAnswer9
        ElseIf pintWhichAnswerOptionButton = 10 Then
            GetAnswerOptionButtonReference = optAnswer10
        End If

        Exit Function

Err_Handler:

    End Function

    ''' <summary>
    ''' Indexes 1 to 10 map to chkAnswer1 to chkAnswer10. Out-of-range values return Nothing.
    ''' </summary>
    Private Function GetAnswerChkboxReference(ByRef pintWhichAnswerCheckbox As Short) As System.Windows.Forms.CheckBox

        On Error GoTo Err_Handler

        If pintWhichAnswerCheckbox = 1 Then
            GetAnswerChkboxReference = chkAnswer1
        ElseIf pintWhichAnswerCheckbox = 2 Then
            GetAnswerChkboxReference = chkAnswer2
        ElseIf pintWhichAnswerCheckbox = 3 Then
            GetAnswerChkboxReference = chkAnswer3
        ElseIf pintWhichAnswerCheckbox = 4 Then
            GetAnswerChkboxReference = chkAnswer4
        ElseIf pintWhichAnswerCheckbox = 5 Then
            GetAnswerChkboxReference = chkAnswer5
        ElseIf pintWhichAnswerCheckbox = 6 Then
            GetAnswerChkboxReference = chkAnswer6
        ElseIf pintWhichAnswerCheckbox = 7 Then
            GetAnswerChkboxReference = chkAnswer7
        ElseIf pintWhichAnswerCheckbox = 8 Then
            GetAnswerChkboxReference = chkAnswer8
        ElseIf pintWhichAnswerCheckbox = 9 Then
            GetAnswerChkboxReference = chkAnswer9
        ElseIf pintWhichAnswerCheckbox = 10 Then
            GetAnswerChkboxReference = chkAnswer10
        End If

        Exit Function

Err_Handler:

    End Function

    ''' <summary>
    ''' Indexes 1 to 10 map to lblEnhancedAnswer1 to lblEnhancedAnswer10. Out-of-range values return
    ''' Nothing.
    ''' </summary>
    Private Function GetAnswerEnhancedLabelReference(ByRef pintWhichAnswerEnhancedLabel As Short) As AxGarteZa.AxGarteZaControl

        On Error GoTo Err_Handler

        If pintWhichAnswerEnhancedLabel = 1 Then
            GetAnswerEnhancedLabelReference = lblEnhancedAnswer1
        ElseIf pintWhichAnswerEnhancedLabel = 2 Then
            GetAnswerEnhancedLabelReference = lblEnhancedAnswer2
        ElseIf pintWhichAnswerEnhancedLabel = 3 Then
            GetAnswerEnhancedLabelReference = lblEnhancedAnswer3
        ElseIf pintWhichAnswerEnhancedLabel = 4 Then
            GetAnswerEnhancedLabelReference = lblEnhancedAnswer4
        ElseIf pintWhichAnswerEnhancedLabel = 5 Then
            GetAnswerEnhancedLabelReference = lblEnhancedAnswer5
        ElseIf pintWhichAnswerEnhancedLabel = 6 Then
            GetAnswerEnhancedLabelReference = lblEnhancedAnswer6
        ElseIf pintWhichAnswerEnhancedLabel = 7 Then
            GetAnswerEnhancedLabelReference = lblEnhancedAnswer7
        ElseIf pintWhichAnswerEnhancedLabel = 8 Then
            GetAnswerEnhancedLabelReference = lblEnhancedAnswer8
        ElseIf pintWhichAnswerEnhancedLabel = 9 Then
            GetAnswerEnhancedLabelReference = lblEnhancedAnswer9
        ElseIf pintWhichAnswerEnhancedLabel = 10 Then
            GetAnswerEnhancedLabelReference = lblEnhancedAnswer10
        End If

        Exit Function

Err_Handler:

    End Function

    ''' <summary>
    ''' Works like GetLastVisibleReferenceLabel over 10 enhanced answer controls. It returns the
    ''' highest-numbered one whose upper-cased Tag equals LABEL_IS_VISIBLE_TAG_VALUE, or Nothing if
    ''' no tag matches. If all ten are tagged, the first pass returns lblEnhancedAnswer10.
    ''' </summary>
    Private Function GetLastVisibleAnswerEnhancedLabel() As AxGarteZa.AxGarteZaControl

        On Error GoTo Err_Handler

        Dim lintWhichLabel As Short

        'start with the last label
        For lintWhichLabel = 10 To 1 Step -1
            ' Each index from 10 to 1 yields a control, so the Tag read below never sees Nothing
            ' from this lookup.
            GetLastVisibleAnswerEnhancedLabel = GetAnswerEnhancedLabelReference(lintWhichLabel)


            If UCase(GetLastVisibleAnswerEnhancedLabel.Tag) = LABEL_IS_VISIBLE_TAG_VALUE Then
                'when you find the first visible label - exit
                Exit For
            Else
                GetLastVisibleAnswerEnhancedLabel = Nothing
            End If
        Next

        Exit Function

Err_Handler:

    End Function

    ''' <summary>
    ''' Records which question type owns focus, so that ProcessHotKeyBugFix can replay this
    ''' control's Leave handler.
    ''' </summary>
    Private Sub MsConsoleCtrl1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MsConsoleCtrl1.Enter

        miGotFocusQuestionType = miQuestionType

    End Sub

    Private Sub MsConsoleCtrl1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MsConsoleCtrl1.Leave

        On Error GoTo Err_Handler

        ' Runs both on a real focus loss and when ProcessHotKeyBugFix calls this handler directly.
        RecordXmlAnswer(False)


        Exit Sub
Err_Handler:

        With moError
            ' Errors the error object classes as application errors are shown by number through
            ' DisplayApplicationMessage. All others go to DisplayErrMessage with the class and
            ' handler name, so the name string must match this handler for the message to point to
            ' the right place.
            If .IsApplicationError(Err) Then
                .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                .DisplayErrMessage(Err, CLASS_NAME, "MsConsoleCtrl1_Leave", MsgBoxStyle.Information)
            End If
        End With

    End Sub

    Private Sub MsHotAreaCtrl1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MsHotAreaCtrl1.Enter

        ' Same focus bookkeeping as the console control, keyed to the hot area question type.
        miGotFocusQuestionType = miQuestionType

    End Sub

    Private Sub MsHotAreaCtrl1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MsHotAreaCtrl1.Leave

        On Error GoTo Err_Handler

        ' Saves the hot area answer on focus loss or on a replay from ProcessHotKeyBugFix, using
        ' the same error routing as the console handler.
        RecordXmlAnswer(False)

        Exit Sub
Err_Handler:

        With moError
            If .IsApplicationError(Err) Then
                .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                .DisplayErrMessage(Err, CLASS_NAME, "MsHotAreaCtrl1_Leave", MsgBoxStyle.Information)
            End If
        End With

    End Sub

    Private Sub MsLiveScreenCtrl1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MsLiveScreenCtrl1.Enter

        ' Same focus bookkeeping as the other Enter handlers, here for the live screen control.
        miGotFocusQuestionType = miQuestionType

    End Sub

    Private Sub MsLiveScreenCtrl1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MsLiveScreenCtrl1.Leave

        On Error GoTo Err_Handler

        ' Saves the live screen answer, and reports failures under the name
        ' MsLiveScreenCtrl1_Leave.
        RecordXmlAnswer(False)

        Exit Sub
Err_Handler:

        With moError
            If .IsApplicationError(Err) Then
                .DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
            Else
                .DisplayErrMessage(Err, CLASS_NAME, "MsLiveScreenCtrl1_Leave", MsgBoxStyle.Information)
            End If
        End With

    End Sub

End Class
