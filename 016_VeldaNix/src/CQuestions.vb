Option Strict Off
Option Explicit On
Imports ADODB

''' <summary>
''' Each question carries both an OriginalNavPosition and a CustomNavPosition. mbUseOriginalNavOrder
''' decides which of the two the navigation methods read.
''' </summary>
<System.Runtime.InteropServices.ProgId("CQuestions_NET.CQuestions")> _
Public Class CQuestions
    Implements System.Collections.IEnumerable
    ' **************************************************************
    ' CQuestions
    '
    ' Description:
    '   CQuestions is a collection class.  It maintains a specific ordering of
    '   questions that may be different from the original ordering.  It has
    '   properties and methods that allow the questions to be navigated through
    '   a number of modes.  Question can be navigated in the original order, in
    '   the order specified by objectives, and in the order specified by having
    '   them marked.
    '
    ' Other Components Used by this Class:
    '   CCommon--general functions
    ' 
    ' **************************************************************
    Private Const CLASS_NAME As String = "CQuestions"

    ' *********************************************************************
    ' Variable Declarations
    ' *********************************************************************
    'Internal References
    Private moDataAccess As CFileAccess
    Private moCommon As CCommon
    Private moError As CError


    'Local copy of collection
    Private mcolQuestions As Collection

    'Property flag variables
    Private mbInitialized As Boolean
    Private mbRetrieved As Boolean
    ''' <summary>
    ''' 1-based position in whichever order is active. It can become 0 after the custom order is
    ''' rebuilt.
    ''' </summary>
    Private miCurrentNavPosition As Short
    Private mbUseOriginalNavOrder As Boolean
    Private miNavOrderTypeInUse As Short
    Private miCustomNavLength As Short
    Private mcolCaseStudys As Collection
    Private mcolFirstQuestionInCaseStudy As Collection
    Private mbIncludesCaseStudyQuestions As Boolean
    Private msErrorKey As String


    ' *********************************************************************
    ' Properties
    ' *********************************************************************
    Default Public ReadOnly Property Item(ByVal pvntIndexKey As Object, Optional ByVal psParent As String = "") As CQuestion
        Get
            On Error GoTo Descend

            Call IsInitialized()
            ' A numeric index is a 1-based collection position; a string is a key. With psParent
            ' "VB" an error is raised to the caller; otherwise it is only logged and Item returns
            ' Nothing.
            Item = mcolQuestions.Item(pvntIndexKey)


            Exit Property

            '***************************************************************
Descend:
            '***************************************************************
            If psParent = "VB" Then
                Call moError.RaiseError(Err, CLASS_NAME, "Item")
            Else
                Call moError.LogErrorMessage(Err, CLASS_NAME, "Item", msErrorKey & vbTab & "Current Question:  " & CStr(miCurrentNavPosition), False, False)
            End If
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolQuestions.Count()
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mcolQuestions.GetEnumerator
    End Function

    ''' <summary>
    ''' Set to 1 for original order, 2 by NavigateByObjectives, 3 by NavigateByMarked and 4 for
    ''' adaptive tests in Retrieve. The setter stores any value unchecked.
    ''' </summary>
    Public Property NavOrderTypeInUse() As Short
        Get
            NavOrderTypeInUse = miNavOrderTypeInUse
        End Get
        Set(ByVal Value As Short)
            miNavOrderTypeInUse = Value
        End Set
    End Property

    Public ReadOnly Property CurrentNavPosition() As Short
        Get
            CurrentNavPosition = miCurrentNavPosition
        End Get
    End Property

    Public ReadOnly Property TotalQuestions() As Short
        Get
            ' CShort raises an overflow error above 32,767 questions.
            TotalQuestions = CShort(Count)
        End Get
    End Property

    Public Property UseOriginalNavOrder() As Boolean
        Get
            UseOriginalNavOrder = mbUseOriginalNavOrder
        End Get
        Set(ByVal Value As Boolean)
            On Error GoTo Descend

            If Value = True Then
                NavOrderTypeInUse = 1
                ' Runs before the flag changes, so GetCurrentQuestionID still resolves the current
                ' position in the old order. The same question stays current after the switch.
                miCurrentNavPosition = Item(GetCurrentQuestionID("VB")).OriginalNavPosition
            End If

            ' Setting False only changes the flag; the position is not translated into the custom
            ' order.
            mbUseOriginalNavOrder = Value

            Exit Property

            '***************************************************************
Descend:
            '***************************************************************
            Call moError.LogErrorMessage(Err, CLASS_NAME, "UseOriginalNavOrder", msErrorKey & vbTab & "Current Question:  " & CStr(miCurrentNavPosition), True, False)
        End Set
    End Property

    ''' <summary>
    ''' Set by the two Navigate methods to the number of custom positions handed out. The navigation
    ''' methods in this class do not read it.
    ''' </summary>
    Public Property CustomNavLength() As Short
        Get
            CustomNavLength = miCustomNavLength
        End Get
        Set(ByVal Value As Short)
            miCustomNavLength = Value
        End Set
    End Property

    Public ReadOnly Property IncludesCaseStudyQuestions() As Boolean
        Get
            IncludesCaseStudyQuestions = mbIncludesCaseStudyQuestions
        End Get
    End Property

    ''' <summary>
    ''' Each count walks the whole collection on every call.
    ''' </summary>
    Public ReadOnly Property UnansweredQuestions(Optional ByVal psParent As String = "") As Short
        Get
            Dim i As Short
            On Error GoTo Descend

            Call IsInitialized()

            UnansweredQuestions = 0
            For i = 1 To Count
                If Item(i, "VB").IsAnswered = False Then
                    UnansweredQuestions = UnansweredQuestions + 1
                End If
            Next

            Exit Property

            '***************************************************************
Descend:
            '***************************************************************
            If psParent = "VB" Then
                Call moError.RaiseError(Err, CLASS_NAME, "UnansweredQuestions")
            Else
                Call moError.LogErrorMessage(Err, CLASS_NAME, "UnansweredQuestions", msErrorKey & vbTab & "Current Question:  " & CStr(miCurrentNavPosition), False, False)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Chooses between raising and logging with a Boolean rather than psParent.
    ''' </summary>
    Public ReadOnly Property AnsweredQuestions(Optional ByVal pbRaiseErrors As Boolean = False) As Short
        Get
            Dim i As Short
            On Error GoTo Descend

            Call IsInitialized()

            AnsweredQuestions = 0
            For i = 1 To Count
                If Item(i, "VB").IsAnswered = True Then
                    AnsweredQuestions = AnsweredQuestions + 1
                End If
            Next

            Exit Property

            '***************************************************************
Descend:
            '***************************************************************
            If pbRaiseErrors Then
                Call moError.RaiseError(Err, CLASS_NAME, "AnsweredQuestions")
            Else
                Call moError.LogErrorMessage(Err, CLASS_NAME, "AnsweredQuestions", msErrorKey & vbTab & "Current Question:  " & CStr(miCurrentNavPosition), False, False)
            End If
        End Get
    End Property

    Public ReadOnly Property MarkedQuestions(Optional ByVal psParent As String = "") As Short
        Get
            Dim i As Short
            On Error GoTo Descend

            Call IsInitialized()

            MarkedQuestions = 0
            For i = 1 To Count
                If Item(i, "VB").IsMarked = True Then
                    MarkedQuestions = MarkedQuestions + 1
                End If
            Next

            Exit Property

            '***************************************************************
Descend:
            '***************************************************************
            If psParent = "VB" Then
                Call moError.RaiseError(Err, CLASS_NAME, "MarkedQuestions")
            Else
                Call moError.LogErrorMessage(Err, CLASS_NAME, "MarkedQuestions", msErrorKey & vbTab & "Current Question:  " & CStr(miCurrentNavPosition), False, False)
            End If
        End Get
    End Property

    Public ReadOnly Property CorrectQuestions(Optional ByVal psParent As String = "") As Short
        Get
            Dim i As Short
            On Error GoTo Descend

            Call IsInitialized()

            CorrectQuestions = 0
            For i = 1 To Count
                If Item(i, "VB").IsCorrect = True Then
                    CorrectQuestions = CorrectQuestions + 1
                End If
            Next

            Exit Property

            '***************************************************************
Descend:
            '***************************************************************
            If psParent = "VB" Then
                Call moError.RaiseError(Err, CLASS_NAME, "CorrectQuestions")
            Else
                Call moError.LogErrorMessage(Err, CLASS_NAME, "CorrectQuestions", msErrorKey & vbTab & "Current Question:  " & CStr(miCurrentNavPosition), False, False)
            End If
        End Get
    End Property


    ' **************************************************************
    ' ItemExists
    '
    ' Description:
    '   Check to see if a specific item exists in the collection or
    '   not.  Default kind of question is CQuestion.  Returns TRUE
    '   if the item exists, otherwise the value in ItemExists is
    '   not valid.
    ' **************************************************************
    Public ReadOnly Property ItemExists(ByVal psKey As String, Optional ByVal psParent As String = "") As Boolean
        Get
            ' There is no initialization check here. Each question's Key is compared, and the
            ' result stays False when none matches. Item is called without "VB", so a failure
            ' there is logged rather than raised.
            Dim i As Short
            On Error GoTo Descend

            For i = 1 To Count
                If Item(i).Key = psKey Then
                    ItemExists = True
                    Exit Property
                End If
            Next i

            Exit Property

            '***************************************************************
Descend:
            '***************************************************************
            If psParent = "VB" Then
                Call moError.RaiseError(Err, CLASS_NAME, "ItemExists")
            Else
                Call moError.LogErrorMessage(Err, CLASS_NAME, "ItemExists", msErrorKey, False, False)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Must run before any member that calls IsInitialized. It only stores the data access object
    ''' and the error key.
    ''' </summary>
    Friend Sub Initialize(ByRef poDataAccess As CFileAccess, ByRef psErrorKey As String, Optional ByRef psParent As String = "")
        On Error GoTo Descend

        moDataAccess = poDataAccess
        msErrorKey = psErrorKey

        mbInitialized = True
        Exit Sub

        '***************************************************************
Descend:
        '***************************************************************
        If psParent = "VB" Then
            Call moError.RaiseError(Err, CLASS_NAME, "Initialize")
        Else
            Call moError.LogErrorMessage(Err, CLASS_NAME, "Initialize", msErrorKey, True, False)
        End If
    End Sub

    Private Sub IsInitialized()
        On Error GoTo Descend

        ' Error trapping is switched off first, so RaiseError receives Err with only the
        ' description set.
        If mbInitialized = False Then
            On Error GoTo 0
            Err.Description = "Object not initialized."
            Call moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        End If

        Exit Sub

        '***************************************************************
Descend:
        '***************************************************************
        Call moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
    End Sub

    Private Sub IsRetrieved()
        On Error GoTo Descend
        If mbRetrieved = False Then
            On Error GoTo 0
            Call moError.RaiseError(Err, CLASS_NAME, "IsRetrieved")
        End If
        Exit Sub

        '***************************************************************
Descend:
        '***************************************************************
        Call moError.RaiseError(Err, CLASS_NAME, "IsRetrieved")
    End Sub

    ''' <summary>
    ''' Returns 0 for a question outside the custom order, which NavigateByMarked relies on. An
    ''' unknown ID fails inside Item, which raises to this method's handler because "VB" is passed.
    ''' </summary>
    Public Function JumpToQuestionID(ByRef psQuestionID As String, Optional ByRef psParent As String = "") As Short
        ' **************************************************************
        ' JumpToQuestionID
        '
        ' Description:
        '   Take a QuestionID, find the corresponding NavPosition in the
        '   current mode and set NavPosition to it.  The current question is
        '   then returned.
        ' Parameters:
        '   Inputs:
        '     psQuestionID - ID identifying the question in the db.
        '   OutPuts:
        '     integer - current navigation position--1 based.
        ' **************************************************************
        On Error GoTo Descend

        Call IsInitialized()

        psQuestionID = psQuestionID
        If mbUseOriginalNavOrder = True Then
            miCurrentNavPosition = Item(psQuestionID, "VB").OriginalNavPosition
        Else
            miCurrentNavPosition = Item(psQuestionID, "VB").CustomNavPosition
        End If

        JumpToQuestionID = miCurrentNavPosition

        Exit Function

        '***************************************************************
Descend:
        '***************************************************************
        If psParent = "VB" Then
            Call moError.RaiseError(Err, CLASS_NAME, "JumpToQuestionID")
        Else
            Call moError.LogErrorMessage(Err, CLASS_NAME, "JumpToQuestionID", msErrorKey & vbTab & "Current Question:  " & CStr(miCurrentNavPosition), True, False)
        End If
    End Function

    ''' <summary>
    ''' The current question's ID is read before the custom order is cleared and the mode switched,
    ''' because GetCurrentQuestionID resolves the position in the mode still in effect. Only marked
    ''' questions get custom positions 1..n; all others keep 0.
    ''' </summary>
    Friend Function NavigateByMarked() As Cenumerators.ReturnTypeEnum
        Dim i As Short
        Dim iStatus As Short
        Dim iCount As Short

        Dim sCurrentQuestionID As String
        On Error GoTo Descend

        Call IsInitialized()

        NavigateByMarked = Cenumerators.ReturnTypeEnum.enuFAILURE

        ' Keep track of the Current Question's ID so that we can find it again in the new Nav Order.
        sCurrentQuestionID = GetCurrentQuestionID()

        ' Turn off original navigation.
        mbUseOriginalNavOrder = False

        ' *************************************************************
        ' To keep track of the current nav order spot.  
        ' *************************************************************
        i = 1

        ' *************************************************************
        ' Clear out the old order, as it was made up only of questions
        ' that were marked at the time the nav was built.
        ' *************************************************************
        Call ClearCustomNavOrder("VB")

        ' ***************************************************************
        ' Adding to the nav order goes here
        ' Iterate throught the actual collection of questions--
        ' NavPosition is determined by the order related to the 
        ' state of the marked property.
        ' *************************************************************
        For iCount = 1 To Count
            ' Marked questions are numbered in collection order. With Q2 and Q5 marked, Q2 gets 1
            ' and Q5 gets 2.
            With Item(iCount, "VB")
                If .IsMarked = True Then
                    .CustomNavPosition = i
                    i = i + 1
                End If
            End With
        Next

        ' i ends one past the last position given, so three marked questions give 3 and none give
        ' 0.
        miCustomNavLength = i - 1

        ' ***************************************************************
        ' Find the current question in the new nav order.
        ' *************************************************************
        iStatus = JumpToQuestionID(sCurrentQuestionID, "VB")

        ' *************************************************************
        ' If JumpTo question did not work, current question is not
        ' in the new order, so go to the first question.
        ' *************************************************************
        If iStatus = 0 Then
            ' A return of 0 means the current question was not marked and so holds custom position
            ' 0.
            sCurrentQuestionID = GetIDForQuestionNumber(1, , "VB")
            ' When nothing is marked, GetIDForQuestionNumber returns "". VB compares a String with
            ' Nothing as if Nothing were "", so the jump is skipped and the position stays 0.
            If (sCurrentQuestionID <> Nothing) Then
                JumpToQuestionID(sCurrentQuestionID, "VB")
            End If
        End If

        NavOrderTypeInUse = 3
        NavigateByMarked = Cenumerators.ReturnTypeEnum.enuSUCCESS

        Exit Function

        '***************************************************************
Descend:
        '***************************************************************
        Call moError.RaiseError(Err, CLASS_NAME, "NavigateByMarked")
        NavigateByMarked = Cenumerators.ReturnTypeEnum.enuFAILURE
    End Function

    ''' <summary>
    ''' Questions are numbered objective by objective in pcolObjectives order, and in collection
    ''' order within an objective. A question whose objective is not listed keeps 0. An objective
    ''' listed twice has its questions renumbered on the second pass, leaving the first numbers
    ''' unused.
    ''' </summary>
    Friend Function NavigateByObjectives(ByRef pcolObjectives As CObjectives) As Cenumerators.ReturnTypeEnum
        Dim i As Short
        Dim oObjective As CObjective
        Dim iCount As Short

        Dim sCurrentQuestionID As String
        On Error GoTo Descend

        Call IsInitialized()

        NavigateByObjectives = Cenumerators.ReturnTypeEnum.enuFAILURE

        'Keep track of the Current Question's ID so that we can find it again in the new Nav Order.
        sCurrentQuestionID = GetCurrentQuestionID()

        ' Turn off original navigation.
        mbUseOriginalNavOrder = False

        ' *************************************************************
        ' To keep track of the current nav order spot.  
        ' *************************************************************
        i = 1

        ' *************************************************************
        ' Clear out the old order before the new one is built.
        ' *************************************************************
        Call ClearCustomNavOrder("VB")

        ' ***************************************************************
        ' Adding to the nav order goes here
        ' Iterate throught the actual collection of questions--
        ' NavPosition is determined by the order of objectives
        ' and all questions for an objective are inserted at once.
        ' *************************************************************
        For Each oObjective In pcolObjectives
            For iCount = 1 To Count
                With Item(iCount, "VB")
                    If .ObjectiveID = oObjective.ObjectiveID Then
                        .CustomNavPosition = i
                        i = i + 1
                    End If
                End With
            Next
        Next

        miCustomNavLength = i - 1

        ' ***************************************************************
        ' Find the current question in the new nav order.
        ' *************************************************************
        Call JumpToQuestionID(sCurrentQuestionID, "VB")

        ' Unlike NavigateByMarked, there is no fallback to the first question. A current question
        ' outside the new order leaves the position at 0.
        NavOrderTypeInUse = 2
        NavigateByObjectives = Cenumerators.ReturnTypeEnum.enuSUCCESS

        Exit Function

        '***************************************************************
Descend:
        '***************************************************************
        Call moError.RaiseError(Err, CLASS_NAME, "NavigateByObjectives")
        NavigateByObjectives = Cenumerators.ReturnTypeEnum.enuFAILURE
    End Function

    Public Function GetCurrentQuestionID(Optional ByRef psParent As String = "") As String
        On Error GoTo Descend

        Call IsInitialized()

        GetCurrentQuestionID = GetIDForQuestionNumber(CurrentNavPosition, , "VB")

        Exit Function

        '***************************************************************
Descend:
        '***************************************************************
        If psParent = "VB" Then
            Call moError.RaiseError(Err, CLASS_NAME, "GetCurrentQuestionID")
        Else
            Call moError.LogErrorMessage(Err, CLASS_NAME, "GetCurrentQuestionID", msErrorKey & vbTab & "Current Question:  " & CStr(miCurrentNavPosition), True, False)
        End If
    End Function

    Public Function GetIDForQuestionNumber(ByRef piNavPosition As Short, Optional ByRef pbUseOriginalNavOrder As Boolean = False, Optional ByRef psParent As String = "") As String
        Dim oQuestion As CQuestion
        On Error GoTo Descend

        '*********************************************************************
        ' GetIDForQuestionNumber
        '
        ' Description:
        '   This function takes a navposition and finds out the question ID
        '
        ' Return:
        '   String --Question ID
        '
        ' Parameters:
        '   Passed by Reference:  piNavPosition as Integer
        '*********************************************************************
        Call IsInitialized()

        ' Stays "" when no question holds the requested position.
        GetIDForQuestionNumber = ""
        For Each oQuestion In mcolQuestions
            ' Either the stored mode or pbUseOriginalNavOrder selects original positions. The
            ' parameter cannot force custom positions while original order is in use.
            If mbUseOriginalNavOrder = True Or pbUseOriginalNavOrder = True Then
                If (oQuestion.OriginalNavPosition = piNavPosition) Then
                    GetIDForQuestionNumber = oQuestion.QuestionID
                    Exit For
                End If
            Else
                ' Questions outside the custom order hold CustomNavPosition 0, so asking for
                ' position 0 in custom mode returns the first of them rather than "".
                If (oQuestion.CustomNavPosition = piNavPosition) Then
                    GetIDForQuestionNumber = oQuestion.QuestionID
                    Exit For
                End If
            End If
        Next

        Exit Function

        '***************************************************************
Descend:
        '***************************************************************
        If psParent = "VB" Then
            Call moError.RaiseError(Err, CLASS_NAME, "GetIDForQuestionNumber")
        Else
            Call moError.LogErrorMessage(Err, CLASS_NAME, "GetIDForQuestionNumber", msErrorKey & vbTab & "Current Question:  " & CStr(miCurrentNavPosition), True, False)
        End If
    End Function

    ''' <summary>
    ''' Returns the Key of the next question and moves to it. PreviewNextQuestionID runs the same
    ''' search without moving.
    ''' </summary>
    Public Function GetNextQuestionID(Optional ByRef psParent As String = "") As String
        Dim oQuestion As CQuestion
        On Error GoTo Descend

        oQuestion = New CQuestion
        GetNextQuestionID = ""

        Call IsInitialized()
        ' The end test uses TotalQuestions in both modes. In a custom order shorter than the
        ' collection, the search below finds no next position at the end of that order, returns ""
        ' and leaves the position unchanged.
        If miCurrentNavPosition = TotalQuestions Then
            Exit Function
        End If

        If mbUseOriginalNavOrder = True Then
            For Each oQuestion In mcolQuestions
                With oQuestion
                    If .OriginalNavPosition = miCurrentNavPosition + 1 Then
                        GetNextQuestionID = .Key
                        ' The position advances only when a question holding the next position is
                        ' found.
                        miCurrentNavPosition = miCurrentNavPosition + 1
                        Exit For
                    End If
                End With
            Next
        Else
            For Each oQuestion In mcolQuestions
                With oQuestion
                    If .CustomNavPosition = miCurrentNavPosition + 1 Then
                        GetNextQuestionID = .Key
                        miCurrentNavPosition = miCurrentNavPosition + 1
                        Exit For
                    End If
                End With
            Next
        End If

        oQuestion = Nothing

        Exit Function

        '***************************************************************
Descend:
        '***************************************************************
        oQuestion = Nothing
        If psParent = "VB" Then
            Call moError.RaiseError(Err, CLASS_NAME, "GetNextQuestionID")
        Else
            Call moError.LogErrorMessage(Err, CLASS_NAME, "GetNextQuestionID", msErrorKey & vbTab & "Current Question:  " & CStr(miCurrentNavPosition), True, False)
        End If
    End Function

    Public Function GetPreviousQuestionID(Optional ByRef psParent As String = "") As String
        Dim oQuestion As CQuestion
        On Error GoTo Descend

        oQuestion = New CQuestion
        GetPreviousQuestionID = ""

        Call IsInitialized()
        ' At position 1 this returns "" without searching and without moving.
        If miCurrentNavPosition = 1 Then
            Exit Function
        End If

        If mbUseOriginalNavOrder = True Then
            For Each oQuestion In mcolQuestions
                With oQuestion
                    If .OriginalNavPosition = miCurrentNavPosition - 1 Then
                        GetPreviousQuestionID = .Key
                        miCurrentNavPosition = miCurrentNavPosition - 1
                        Exit For
                    End If
                End With
            Next
        Else
            For Each oQuestion In mcolQuestions
                With oQuestion
                    If .CustomNavPosition = miCurrentNavPosition - 1 Then
                        GetPreviousQuestionID = .Key
                        miCurrentNavPosition = miCurrentNavPosition - 1
                        Exit For
                    End If
                End With
            Next
        End If

        oQuestion = Nothing

        Exit Function

        '***************************************************************
Descend:
        '***************************************************************
        oQuestion = Nothing
        If psParent = "VB" Then
            Call moError.RaiseError(Err, CLASS_NAME, "GetPreviousQuestionID")
        Else
            Call moError.LogErrorMessage(Err, CLASS_NAME, "GetPreviousQuestionID", msErrorKey & vbTab & "Current Question:  " & CStr(miCurrentNavPosition), True, False)
        End If
    End Function

    Public Sub Clear(Optional ByRef psParent As String = "")
        On Error GoTo Descend

        Call IsInitialized()

        'Empty the collection
        mcolQuestions = New Collection
        Exit Sub

        '***************************************************************
Descend:
        '***************************************************************
        If psParent = "VB" Then
            Call moError.RaiseError(Err, CLASS_NAME, "Clear")
        Else
            Call moError.LogErrorMessage(Err, CLASS_NAME, "Clear", msErrorKey, False, False)
        End If
    End Sub

    ''' <summary>
    ''' 0 is the value meaning "not in the custom order", since custom positions start at 1.
    ''' </summary>
    Public Sub ClearCustomNavOrder(Optional ByRef psParent As String = "")
        ' **************************************************************
        ' ClearCustomNavOrder
        '
        ' Description:
        '   Arbitrarily set all the custom nav order to zero
        '
        ' ***************************************************************
        Dim i As Short
        On Error GoTo Descend

        For i = 1 To Count
            Item(i).CustomNavPosition = 0
        Next

        Exit Sub

        '***************************************************************
Descend:
        '***************************************************************
        If psParent = "VB" Then
            Call moError.RaiseError(Err, CLASS_NAME, "ClearCustomNavOrder")
        Else
            Call moError.LogErrorMessage(Err, CLASS_NAME, "ClearCustomNavOrder", msErrorKey & vbTab & "Current Question:  " & CStr(miCurrentNavPosition), False, False)
        End If
    End Sub

    ''' <summary>
    ''' Removing a question does not renumber OriginalNavPosition or CustomNavPosition of the
    ''' others.
    ''' </summary>
    Public Sub Remove(ByRef pvntIndexKey As Object, Optional ByRef psParent As String = "")
        ' **************************************************************
        ' Remove
        '
        ' Description:
        '   Remove Questions from the collection.  Index is either
        '   the question's ID or the question's "object number" (1-based).
        '
        ' **************************************************************
        On Error GoTo Descend

        Call IsInitialized()

        Call mcolQuestions.Remove(pvntIndexKey)
        Exit Sub

        '***************************************************************
Descend:
        '***************************************************************
        If psParent = "VB" Then
            Call moError.RaiseError(Err, CLASS_NAME, "Remove")
        Else
            Call moError.LogErrorMessage(Err, CLASS_NAME, "Remove", msErrorKey, False, False)
        End If
    End Sub

    Private Sub RandomFilter(ByRef piTotalQuestions As Short, ByRef piNumObjectives As Short, ByRef pcolQuestionList As Collection)
        ' **************************************************************
        ' RandomFilter 
        '
        ' Description:
        '   This function mimics QSelect by randomly removing questions
        '   from the candidates until the total number of questions
        '   desired is obtained.  It also maintains the minimum
        '   number of questions per objective--one.  If it removes
        '   a question, it checks to make sure the object has at
        '   least one more question in the list--not a newly inserted
        '   question, but one that was not removed.
        '   *******************************************************************************
        Dim i As Short
        Dim iQuestionsToRemove As Short
        Dim oQuestionListItem As CQuestionListItem
        Dim iNewIndex As Short

        On Error GoTo Descend
        ' *************************************************************
        'Get the total number of questions that need to be removed.
        ' *************************************************************
        If piTotalQuestions < piNumObjectives Then
            ' The list is never cut below one question per objective. With 20 candidates, 10
            ' objectives and 8 requested, 10 are removed; with 15 requested, 5 are removed. A zero
            ' or negative count skips the loop.
            iQuestionsToRemove = pcolQuestionList.Count - piNumObjectives
        Else
            iQuestionsToRemove = pcolQuestionList.Count - piTotalQuestions
        End If

        ' *************************************************************
        'Iterate through the candidate list, randomly removing questions
        ' while leaving at least one question per objective.
        ' *************************************************************
        i = 0
        Do While i < iQuestionsToRemove

            ' *************************************************************
            ' Get a random integer between one and the number of candidates.
            ' *************************************************************
            iNewIndex = common.ReturnRandomNumber(CShort(1), CShort(pcolQuestionList.Count))
            ' A new index is drawn on every pass. A draw that lands on an objective's last
            ' question is discarded without counting, so i counts only actual removals.
            oQuestionListItem = pcolQuestionList.Item(iNewIndex)
            ' *************************************************************
            ' If it is the last question from this Objective, don't remove it and randomize again.  
            ' *************************************************************
            If OKToRemoveQuestion(oQuestionListItem.ObjectiveID, pcolQuestionList) Then
                ' Removing by index shifts later items down, which does not matter because the
                ' next index is drawn afresh.
                pcolQuestionList.Remove(iNewIndex)

                ' *************************************************************
                ' Increment a counter for loop control. 
                ' *************************************************************
                i = i + 1
            End If
            oQuestionListItem = Nothing
        Loop
        oQuestionListItem = Nothing

        Exit Sub

        '***************************************************************
Descend:
        '***************************************************************
        Call moError.RaiseError(Err, CLASS_NAME, "RandomFilter")
        Exit Sub
    End Sub

    ''' <summary>
    ''' True only when the objective occurs at least twice in the list, so removing one question
    ''' still leaves the objective represented. An empty list gives False.
    ''' </summary>
    Private Function OKToRemoveQuestion(ByRef psObjectiveID As String, ByRef pcolQuestionList As Collection) As Boolean
        ' **************************************************************
        ' OKToRemoveQuestion
        '
        ' Description:
        '   This function returns true if the objective that psObjectiveID
        '   points to is represented by at least two questions in pcolQuestionList
        '
        ' *******************************************************************************
        Dim i As Short
        Dim iOccurances As Short
        Dim oQuestionListItem As CQuestionListItem

        On Error GoTo Descend
        iOccurances = 0
        ' *************************************************************
        ' For loop iterate through the collection until it sees the
        ' specified objective twice or it can't find it more than once.
        ' *************************************************************
        For i = 1 To pcolQuestionList.Count
            ' *************************************************************
            ' Pick off one question of the list 
            ' *************************************************************
            oQuestionListItem = pcolQuestionList.Item(i)
            ' *************************************************************
            ' If the ObjectiveID matches the one passed in then bump up counter variable.
            ' *************************************************************
            If (oQuestionListItem.ObjectiveID = psObjectiveID) Then
                iOccurances = iOccurances + 1
            End If

            ' *************************************************************
            ' If there is more than one question in the for this objective, quit going through it
            ' *************************************************************
            If iOccurances = 2 Then
                ' Two occurrences settle the answer, so the rest of the list is not scanned.
                Exit For
            End If

            oQuestionListItem = Nothing
        Next i

        ' *************************************************************
        ' Deal with the fact that the iterator is an integer without sacrificing
        ' readability.
        ' *************************************************************
        If iOccurances > 1 Then
            OKToRemoveQuestion = True
        Else
            OKToRemoveQuestion = False
        End If

        oQuestionListItem = Nothing

        Exit Function

        '***************************************************************
Descend:
        '***************************************************************
        Call moError.RaiseError(Err, CLASS_NAME, "OKToRemoveQuestion")
        Exit Function
    End Function

    ''' <summary>
    ''' Testing mode 4 requires poAdaptiveTest. Missed question mode requires pvMissedQuestionArray.
    ''' piTotalQuestions is passed on only to NonRandomFilter, which neither of those modes calls.
    ''' </summary>
    Public Sub Retrieve(ByRef poObjectives As CObjectives, ByRef piTotalQuestions As Short, ByRef pbFreeTest As Boolean, ByRef pbRandomizeQuestions As Boolean, ByRef piTestingMode As Short, ByRef plTestID As Integer, Optional ByRef poAdaptiveTest As CAdaptiveTest = Nothing, Optional ByRef pbMissedQuestionMode As Boolean = False, Optional ByRef pvMissedQuestionArray As String() = Nothing, _
     Optional ByRef psParent As String = "", Optional ByRef pintNumOfObjectivesIfAllQuesInTestIncluded As Short = 0)
        ' **************************************************************
        ' Retrieve
        '
        ' Description:
        '   Populate questions in the collection.  Objectives collection
        '   is used to get Objective_IDs that we'll need.
        '
        '   For questions that are not on pre-set tests:  The array returned
        '   by calling GetQuestionIDsForObjectives is filled with candidate
        '   questions.  Depending on whether the test is randomized or not,
        '   and the testing mode (i.e., self, class, comp, final), we
        '   narrow it down to the right number of questions for the test.
        '
        '   In randomized tests of all modes and the non-randomized tests of competency
        '   level or above:  Each question is taken from a different objective until
        '   either we run out of questions or we run out of objectives.  Once we run
        '   run out of objectives we start retreiving questions from different
        '   Objectives. This method is similar to "dealing" the questions out like you
        '   would deal cards in a game.  One deal would give you a question from each
        '   objective (if any had questions left), another deal would give you the second
        '   question from all of the objectives that had at least two questions and
        '   so on.  The result of this process is the properly
        '   filtered list of candidate questions.
        '
        '   If the test is not randomized and the test mode is self or class an
        '   identical procedure is followed except that the order of adding questions
        '   is not random, but the exact order of the obectives in the objectives
        '   collection instead.
        '
        '   A collection of questions is then built form this list.
        '   A temporary collection of questions is used to create the collection
        '   of SStack objects that we use to implement the Deal order for
        '   adding of the questions according to which objective they
        '   belong to.
        ' *************************************************************
        Dim bAddQuestion As Boolean
        Dim colQuestionList As Collection
        Dim colSStack As Collection
        Dim objCaseStudyQuestionLink As CCaseStudyQuestionLinks
        Dim oQuestionListItem As CQuestionListItem
        Dim iCurrentObjectiveID As String 'Added for SCR-3336
        Dim oSStack As CSStack
        Dim oSStackItem As CSStackItem
        Dim oObjectiveIDArray(,) As String 'new array

        On Error GoTo Descend
        ' *************************************************************
        ' Create a new collection to which we can add the filtered candidate questions.
        ' *************************************************************
        colQuestionList = New Collection
        ' Create a new collection into which we'll place our questions in the proper order.  
        ' *************************************************************
        colSStack = New Collection
        objCaseStudyQuestionLink = New CCaseStudyQuestionLinks

        iCurrentObjectiveID = ""
        oSStack = Nothing
        Call IsInitialized()

        ' *************************************************************
        'Get the potential candidate questions
        'Use an array because iterating through a collection and popping questions
        ' off an SStack for sorting probably sacrifices speed for sake of maintainability
        ' and convenience.
        ' *************************************************************
        Call moDataAccess.GetQuestionIDsForObjectives(poObjectives, pbFreeTest, oObjectiveIDArray)
        'Must New the CaseStudyQuestionLink object here because it is used throughout all the
        'different retrieval routines.  In the CaseStudyQuestionLink object, it does not get deallocated
        'after creating one of the determining case study links so each time the retain status is remembered
        'and assigned to who ever called the object.
        Call objCaseStudyQuestionLink.Initialize(moDataAccess, msErrorKey, "VB")
        Call objCaseStudyQuestionLink.Retrieve(plTestID, "VB")

        ' *************************************************************
        'Iterate through the collection of filtered candidate questions
        'and add questions to the list that will win the Randomizing contest.
        'Also, if one of the Questions is part of a Case Study, then add the 
        'case study to the case study collection.
        ' *************************************************************
        Dim iIndex As Short
        ' oObjectiveIDArray has one column per candidate, holding QuestionID, ObjectiveID and
        ' Difficulty in rows 1 to 3; column 0 is not read.
        For iIndex = 1 To UBound(oObjectiveIDArray, 2)

            ' *************************************************************
            ' In missed question mode only the missed questions are added.
            ' *************************************************************
            If pbMissedQuestionMode = True Then
                ' In missed question mode a candidate is kept only if its QuestionID is in
                ' pvMissedQuestionArray. The trimming filter below is then skipped, so every
                ' missed question still among the candidates goes into the test.
                If moCommon.IsInArray(oObjectiveIDArray(1, iIndex), pvMissedQuestionArray) Then
                    bAddQuestion = True
                Else
                    bAddQuestion = False
                End If
            Else
                bAddQuestion = True
            End If

            oQuestionListItem = Nothing
            If bAddQuestion = True Then

                ' *************************************************************
                'oQuestionList item is our smallest unit that actually gets 
                ' manipulated in this method.  We create a new one everytime
                ' the current row of the array contains a question to be 
                ' added.  Then we add the question to colQuestionList. 
                ' *************************************************************
                oQuestionListItem = New CQuestionListItem

                ' *************************************************************
                ' Take all the input from the array and put it into the 
                ' oQuestionListItem
                ' *************************************************************
                With oQuestionListItem
                    .QuestionID = oObjectiveIDArray(1, iIndex)
                    .ObjectiveID = oObjectiveIDArray(2, iIndex)
                    .Difficulty = oObjectiveIDArray(3, iIndex)
                    .CaseStudyID = objCaseStudyQuestionLink.Item(.QuestionID)
                End With
                ' *************************************************************
                ' Add the question to the collection to-be-manipulated
                ' *************************************************************
                colQuestionList.Add(oQuestionListItem, oQuestionListItem.Key)
                oQuestionListItem = Nothing
            End If
        Next iIndex
        oQuestionListItem = Nothing

        ' *************************************************************
        'Fill the SStack Collection that will be used to sort the questions.
        'Each question for a particular objective is pushed onto a different
        'SStack.  When the SStack for a particular objective is popped the 
        ' first question that was pushed onto it will be popped off first. 
        ' The resulting list of questions will be the desired deal like order.
        ' *************************************************************
        If pbRandomizeQuestions = True Then
            ' Randomize_Renamed replaces colQuestionList through ByRef and fills colSStack. Both
            ' branches therefore leave one SStack per objective for NonRandomFilter.
            Call Randomize_Renamed(colQuestionList, colSStack)
        Else
            ' Without randomizing, questions are pushed in the order the array returned them.
            For iIndex = 1 To colQuestionList.Count()

                ' *************************************************************
                ' Pick one Question off the colQuestionList object
                ' *************************************************************
                oQuestionListItem = colQuestionList.Item(iIndex)

                ' *************************************************************
                ' If we are dealing with a question from a new Objective, or are we
                ' starting off a new SStack--don't push anything yet, 
                ' just get the search key set up. 
                ' *************************************************************
                If iCurrentObjectiveID = oQuestionListItem.ObjectiveID Then
                Else
                    ' The cached objective only saves a lookup while consecutive questions share
                    ' an objective. Otherwise the SStack is fetched again by ObjectiveID and
                    ' created below if there is none.
                    iCurrentObjectiveID = oQuestionListItem.ObjectiveID
                    oSStack = Nothing
                    oSStack = moCommon.GetSStack(oQuestionListItem.ObjectiveID, colSStack)
                End If

                ' *************************************************************
                ' If this step returns a nothing value we slept on the first question
                ' of this new Objective so push this question.  
                ' Whether this step returns a nothing value or not 
                ' the next step pushes it.
                ' *************************************************************
                If oSStack Is Nothing Then
                    oSStack = New CSStack
                    oSStackItem = New CSStackItem
                    With oQuestionListItem
                        oSStackItem.DataValue = .QuestionID
                        oSStack.PushStackItem(oSStackItem)
                        colSStack.Add(oSStack, .ObjectiveID)
                    End With
                    'UPGRADE_NOTE: Object oSStackItem may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
                    oSStackItem = Nothing
                Else
                    ' *************************************************************
                    ' This step pushes the first question onto the SStack and pushes
                    ' all the rest of the questions.
                    ' *************************************************************
                    oSStackItem = New CSStackItem
                    With oQuestionListItem
                        oSStackItem.DataValue = .QuestionID
                        oSStack.PushStackItem(oSStackItem)
                    End With
                    'UPGRADE_NOTE: Object oSStackItem may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
                    oSStackItem = Nothing
                End If
            Next iIndex
            'UPGRADE_NOTE: Object oQuestionListItem may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            oQuestionListItem = Nothing
        End If

        ' *************************************************************
        'If the testing mode is adaptive, then subclass the adaptive test
        ' object and allow it to manage the question order.
        ' *************************************************************
        If piTestingMode = 4 Then

            ' Adaptive mode needs poAdaptiveTest to be passed in.
            If poAdaptiveTest Is Nothing Then
                Call moError.RaiseApplicationErr(CLASS_NAME, "Retrieve", CError.ErrorCodesEnum.errNotInitialized, "Adaptive Class is nothing")
            End If
            'Sends the populated list to the CAdaptiveTest object that contains a reference to this
            'CQuestion object.
            Call poAdaptiveTest.RetrieveQuestions(colQuestionList)
            ' Only the questions left in colQuestionList are loaded. The OriginalNavPosition given
            ' here is rewritten afterwards when ReorderForCaseStudy replaces mcolQuestions.
            Call RetrieveFromDatabase(colQuestionList, plTestID)
            ' Called after the load, so mcolQuestions is populated when Me is handed over.
            ' Adaptive tests then navigate in custom order.
            Call poAdaptiveTest.SetCustomNav(Me, 2)
            NavOrderTypeInUse = 4
            'SCR-47880
            mbUseOriginalNavOrder = False
        Else
            ' *************************************************************
            ' In missed question mode bypass the non-random filter.
            ' *************************************************************
            If pbMissedQuestionMode = True Then
            Else
                ' *************************************************************
                'Trim down the colQuestionList collection to contain the number of 
                ' questions that we want.
                ' *************************************************************
                Call NonRandomFilter(piTotalQuestions, poObjectives, colQuestionList, colSStack, piTestingMode, _
                      pintNumOfObjectivesIfAllQuesInTestIncluded)
            End If

            'Release the memory for the colSStack Collection.
            'UPGRADE_NOTE: Object oSStack may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            oSStack = Nothing
            ' The SStacks are only needed while filtering.
            colSStack = Nothing

            ' Only the trimmed list is loaded, and navigation starts in original order.
            ' ReorderForCaseStudy then moves case study questions after all others and renumbers
            ' OriginalNavPosition.
            Call RetrieveFromDatabase(colQuestionList, plTestID)
            NavOrderTypeInUse = 1
            'SCR-47880
            mbUseOriginalNavOrder = True
        End If
        ' *************************************************************
        ' At this point the questions are in the correct order for the test. If the test has been pre-set
        ' to include case study questions, this is where the shift needs to be to put the case study questions
        ' at the beginning of a case study.
        ' *************************************************************
        mcolQuestions = ReorderForCaseStudy(mcolQuestions)
        'UPGRADE_NOTE: Object objCaseStudyQuestionLink may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objCaseStudyQuestionLink = Nothing
        Exit Sub

        '***************************************************************
Descend:
        '***************************************************************
        Call moError.CacheErr(Err.Number, Err.Source, Err.Description)
        Call moError.RestoreError(Err)
        If psParent = "VB" Then
            Call moError.RaiseError(Err, CLASS_NAME, "Retrieve")
        Else
            Call moError.LogErrorMessage(Err, CLASS_NAME, "Retrieve", msErrorKey, True, False)
        End If
    End Sub

    Private Sub CountThem(ByRef pcolQuestionList As Collection, ByRef psObjectiveID As String)
        Dim i As Short
        Dim iCount As Short
        Dim oQuestionListItem As CQuestionListItem

        iCount = 0
        For i = 1 To pcolQuestionList.Count()
            oQuestionListItem = pcolQuestionList.Item(i)
            If oQuestionListItem.ObjectiveID = psObjectiveID Then
                iCount = iCount + 1
            End If
            oQuestionListItem = Nothing
        Next i

        oQuestionListItem = Nothing

    End Sub

    ''' <summary>
    ''' Adds to mcolQuestions. A key already present raises a duplicate-key error and ends the load
    ''' through Descend.
    ''' </summary>
    Private Sub RetrieveFromDatabase(ByRef pcolQuestionList As Collection, ByRef plTestID As Integer)
        ' **************************************************************
        ' RetrieveFromDatabase
        '
        ' Description:
        '   This function makes the database access to actually retreive
        '   the question text to go with the questions in pcolQuestionList
        '
        ' Collections:
        '   the copy collection--the one that will be returned to the
        '   package object--stores absolute navigation position, not
        '   relative navigation position, so KEEP ORIGINALNAVPOSITION+1
        ' **************************************************************
        Dim iCount As Short
        Dim i As Short
        Dim iCopyCollectionIndex As Short
        Dim vdata(,) As String
        Dim objCaseStudyQuestionLink As CCaseStudyQuestionLinks
        'UPGRADE_NOTE: Object oQuestion may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim oQuestion As CQuestion 'Objects

        'UPGRADE_NOTE: Object oQuestionListItem may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim oQuestionListItem As CQuestionListItem
        On Error GoTo Descend

        objCaseStudyQuestionLink = New CCaseStudyQuestionLinks
        ' *************************************************************
        ' Initialize code ensures that collection is cleared.
        ' Get Questions from SQL server.
        ' *************************************************************
        Call IsInitialized()
        Call moDataAccess.RetrieveQuestions(pcolQuestionList, vdata, False)

        'Must New the CaseStudyQuestionLink object here because it is used throughout all the
        'different retrieval routines.  In the CaseStudyQuestionLink object, it does not get deallocated
        'after creating one of the determining case study links so each time the retain status is remembered
        'and assigned to who ever called the object.

        Call objCaseStudyQuestionLink.Initialize(moDataAccess, msErrorKey, "VB")
        Call objCaseStudyQuestionLink.Retrieve(plTestID, "VB")

        ' *************************************************************
        ' Iterate through the returned array, which has a question in each
        ' row, and fill in the rest of the fields (of CQuestion) in the object.
        ' Bump iCopyCollectionIndex Only when the collection gets bumped.
        ' *************************************************************

        iCopyCollectionIndex = 1
        ' Questions are added in pcolQuestionList order, not in vdata order, so the order chosen
        ' by the filters survives the load.
        For iCount = 1 To pcolQuestionList.Count
            'Item in source collection
            oQuestionListItem = pcolQuestionList.Item(iCount)
            'Find the corresponding row in the returned array
            For i = 1 To UBound(vdata, 2)
                ' vdata has one column per returned question, with QuestionID in row 2; column 0
                ' is not read. A list item with no matching column is skipped and uses up no
                ' position, so OriginalNavPosition runs 1, 2, 3 without gaps.
                If vdata(2, i) = oQuestionListItem.QuestionID Then
                    oQuestion = New CQuestion
                    With oQuestion

                        ' *************************************************************
                        ' Initialize the question object with the file access and error key. 
                        ' *************************************************************
                        Call .Initialize(moDataAccess, msErrorKey, "VB")

                        ' *************************************************************
                        ' Fill all the Question info from the array returned by the
                        ' proper query.  The order of the variables in the vdata array
                        ' is determined by the order of the variables in the stored
                        ' procedure.  Please consult the stored procedure for the 
                        ' order of returned variables.
                        ' *************************************************************
                        .QuestionID = vdata(2, i)
                        .ObjectiveID = vdata(3, i)
                        .Question = vdata(4, i)
                        .Explanation = vdata(5, i)
                        ' CBool and CShort raise on text they cannot convert. Such an error leaves
                        ' through Descend, and the questions already added stay in mcolQuestions.
                        .FreeQuestion = CBool(vdata(6, i))
                        .RandomizeAnswers = CBool(vdata(7, i))
                        .Difficulty = CShort(vdata(8, i))
                        .GraphicFileName = vdata(9, i)
                        ' A blank height or width is stored as 0, because CShort of an empty
                        ' string raises.
                        If Trim(vdata(10, i)) = "" Then
                            .GraphicHeight = 0
                        Else
                            .GraphicHeight = CShort(vdata(10, i))
                        End If
                        If Trim(vdata(11, i)) = "" Then
                            .GraphicWidth = 0
                        Else
                            .GraphicWidth = CShort(vdata(11, i))
                        End If
                        .QuestionType = CType(CInt(vdata(12, i)), Cenumerators.QuestionTypeEnum)
                        .SubObjectiveID = vdata(13, i)
                        ' Row 16 exists only when the array's first bound is above 15; otherwise
                        ' XMLQuestion is left unset.
                        If UBound(vdata, 1) > 15 Then
                            .XMLQuestion = vdata(16, i)
                        End If
                        .IsAnswered = False
                        .IsMarked = False
                        .CaseStudyID = objCaseStudyQuestionLink.Item(.QuestionID)

                        ' *************************************************************
                        ' Insert the question fully populated into the collection.  
                        ' Also set its navigation position to iCopyCollectionIndex.
                        '
                        ' Navigation position is 1 based, not 0 based, 
                        ' so increment the counter. 
                        ' *************************************************************

                        .OriginalNavPosition = iCopyCollectionIndex
                        ' Example: with three list items and the second missing from vdata, the
                        ' two loaded questions get positions 1 and 2.
                        iCopyCollectionIndex = iCopyCollectionIndex + 1

                        '1st index of the Questions Collection is 1 not 0

                        mcolQuestions.Add(oQuestion, .Key)

                        ' References are loaded after the Add, so an error here leaves the
                        ' question in mcolQuestions.
                        Call .References.Initialize(moDataAccess, msErrorKey, "VB")
                        Call .References.Retrieve(.QuestionID, "QUESTION", "", "")

                    End With
                    'Set things up for exiting this nested for-next
                    oQuestion = Nothing
                    Exit For
                End If
            Next  ' i
            oQuestionListItem = Nothing
        Next  ' iCount

        ' Navigation restarts at position 1 after every load, even when nothing was loaded.
        miCurrentNavPosition = 1
        mbRetrieved = True

        'UPGRADE_NOTE: Object objCaseStudyQuestionLink may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objCaseStudyQuestionLink = Nothing

        Exit Sub

        '***************************************************************
Descend:
        '***************************************************************
        'UPGRADE_NOTE: Object oQuestion may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        oQuestion = Nothing
        Call moError.RaiseError(Err, CLASS_NAME, "RetrieveFromDatabase")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Replaces pcolQuestionList, through ByRef, with a new collection in the order given by the
    ''' random numbers. It also fills pcolSStack with one SStack per objective, keyed by
    ''' ObjectiveID, pushing questions in that random order.
    ''' </summary>
    Private Sub Randomize_Renamed(ByRef pcolQuestionList As Collection, ByRef pcolSStack As Collection)
        ' *************************************************************
        'One last sort added to randomize the questions in the test.
        ' *************************************************************
        Dim colTempQuestions As Collection
        'UPGRADE_NOTE: Object oSStack may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim oSStack As CSStack
        'UPGRADE_NOTE: Object oSStackItem may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim oSStackItem As CSStackItem
        'UPGRADE_NOTE: Object oQuestionListItem may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim oQuestionListItem As CQuestionListItem
        Dim vRandomNumbers() As Short
        Dim iCount As Short
        Dim iCurrentObjectiveID As String

        On Error GoTo Descend
        colTempQuestions = New Collection
        iCurrentObjectiveID = ""
        oSStack = Nothing

        Call IsInitialized()
        ' *************************************************************
        ' Use vRandomNumbers to store the randomly generated numbers.
        ' *************************************************************
        Call common.ReturnRandom(vRandomNumbers, CShort(pcolQuestionList.Count()))

        ' *************************************************************
        ' Use the random number to grab a random question off the list, push it onto
        'a SStack.
        ' *************************************************************
        For iCount = 0 To UBound(vRandomNumbers)
            ' vRandomNumbers is read from index 0, and each value is used as a 1-based position in
            ' pcolQuestionList. A repeated value would fail at the keyed Add below with a
            ' duplicate-key error.
            oQuestionListItem = pcolQuestionList.Item(vRandomNumbers(iCount))
            colTempQuestions.Add(oQuestionListItem, oQuestionListItem.Key)
            ' Same caching as in Retrieve: the SStack lookup is skipped only while consecutive
            ' questions share an objective.
            If iCurrentObjectiveID = oQuestionListItem.ObjectiveID Then
            Else
                iCurrentObjectiveID = oQuestionListItem.ObjectiveID
                oSStack = Nothing
                oSStack = moCommon.GetSStack(oQuestionListItem.ObjectiveID, pcolSStack)
            End If

            If oSStack Is Nothing Then
                oSStack = New CSStack
                oSStackItem = New CSStackItem
                With oQuestionListItem
                    oSStackItem.DataValue = .QuestionID
                    oSStack.PushStackItem(oSStackItem)
                    pcolSStack.Add(oSStack, .ObjectiveID)
                End With
                oSStackItem = Nothing
            Else
                oSStackItem = New CSStackItem
                With oQuestionListItem
                    oSStackItem.DataValue = .QuestionID
                    oSStack.PushStackItem(oSStackItem)
                End With
                oSStackItem = Nothing
            End If
            oQuestionListItem = Nothing
        Next iCount
        ' *************************************************************
        'Set the original collection to the new randomized collection
        ' *************************************************************
        pcolQuestionList = Nothing
        pcolQuestionList = colTempQuestions
        oQuestionListItem = Nothing
        colTempQuestions = Nothing
        oSStack = Nothing
        Exit Sub

        '***************************************************************
Descend:
        '***************************************************************
        colTempQuestions = Nothing
        Call moError.RaiseError(Err, CLASS_NAME, "Randomize_Renamed")
        Exit Sub
    End Sub


    ''' <summary>
    ''' pcolSStack is expected to hold one SStack per objective, keyed by ObjectiveID, as Retrieve
    ''' and Randomize_Renamed build it.
    ''' </summary>
    Private Sub NonRandomFilter(ByRef piQuestionsRequested As Short, ByRef poObjectives As CObjectives, ByRef pcolQuestionList As Collection, ByRef pcolSStack As Collection, ByRef piTestingMode As Short, ByRef pintNumOfObjectivesIfAllQuesInTestIncluded As Short)
        ' *******************************************************************************
        ' NonRandomFilter 
        '
        ' Description:
        '   Trims the candidate list down to the number of questions
        '   requested by dealing one question per objective at a time
        '   off the SStacks, then adds the questions that belong to
        '   the case studies that were picked up.
        '   *******************************************************************************
        Dim bQuestionDispatched As Boolean
        Dim colTempQuestions As Collection
        Dim colCaseStudys As Collection
        Dim colOneQuestionForEachDifficulty As Collection
        Dim i As Short
        Dim iCount As Integer
        Dim iCandidates As Short
        Dim iNumObj As Short
        Dim oQuestionListItem As CQuestionListItem
        Dim oSStack As CSStack
        Dim oSStackItem As CSStackItem
        Dim strQuestionID As String
        Dim strCurrentCaseStudyID As String
        Dim strCaseStudyID As String

        On Error GoTo Descend
        colTempQuestions = New Collection
        colCaseStudys = New Collection
        colOneQuestionForEachDifficulty = New Collection

        '*** Added for SCRs 3006, 3176, and 3187 ***

        ' ****************************************************************************
        ' Resolving SCR 3006 by increasing the limit. 
        ' ****************************************************************************

        ' ****************************************************************************
        ' Resolving SCR 10125 by changing the if condition to see if more questions than
        ' objectives were requested or not.
        ' ****************************************************************************
        If piQuestionsRequested < poObjectives.Count Then
            ' iNumObj is the larger of the two counts, so every objective can be dealt a question
            ' even when fewer were requested. Five requested over eight objectives deals eight;
            ' twelve requested deals twelve.
            iNumObj = poObjectives.Count
        Else
            iNumObj = piQuestionsRequested
        End If


        ' *************************************************************
        'Resolving SCR 3176 - Removing the 50 question limit.
        ' ****************************************************************************

        ' *************************************************************
        ' Calculating the total possible number of questions (sum of all SStacks
        'in the collection).  This value may be less than the number of objectives
        ' in a supervisor created test, due to the fact that a question may have
        ' more than one objective.
        ' *************************************************************
        If pcolSStack Is Nothing Then
        Else
            ' iCount stays 0 when pcolSStack is Nothing. Because iNumObj is never below
            ' poObjectives.Count, the early exit below is then always taken.
            For iCandidates = 1 To pcolSStack.Count()
                'UPGRADE_WARNING: Couldn't resolve default property of object pcolSStack.ItemCount. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                iCount = iCount + pcolSStack.Item(iCandidates).ItemCount()
            Next
        End If

        ' *************************************************************
        'Build two new collections one of questions that should be distributed
        'to the test and the other of questions that should not go in the test
        ' but should not be included in removing questions.
        ' *************************************************************
        For Each oQuestionListItem In pcolQuestionList
            If oQuestionListItem.CaseStudyID = "" Then
            Else
                ' When the objective count matches pintNumOfObjectivesIfAllQuesInTestIncluded,
                ' case study questions stay among the candidates and their distinct case study IDs
                ' are gathered; duplicate adds are ignored. Otherwise they are removed from the
                ' candidates, so an ID popped for one of them later finds nothing.
                If poObjectives.Count = pintNumOfObjectivesIfAllQuesInTestIncluded Then
                    On Error Resume Next
                    colOneQuestionForEachDifficulty.Add(oQuestionListItem.CaseStudyID, oQuestionListItem.CaseStudyID)
                    On Error GoTo Descend
                Else
                    strQuestionID = oQuestionListItem.QuestionID
                    pcolQuestionList.Remove(strQuestionID)
                End If
            End If
        Next

        ' *************************************************************
        ' Get out now if we have no more candidates than the number
        ' of questions we need.
        ' *************************************************************
        If iNumObj >= pcolQuestionList.Count Or iNumObj >= iCount Then
            ' Returning here leaves pcolQuestionList untrimmed and adds no case study questions,
            ' so the caller keeps every remaining candidate.
            Exit Sub
        End If

        ' *************************************************************
        '    Iterate through the filtered candidate list and
        '    dispatch a question to the filtered templist.
        ' *************************************************************
        i = 0
        ' Each pass of the inner For deals at most one question per objective, in poObjectives
        ' order. Example: objectives A (3 candidates), B (1) and C (2) with iNumObj 5. The first
        ' pass dispatches from A, B and C (i = 3). The second dispatches from A and C, B's stack
        ' being empty, and stops at i = 5.
        Do While i < iNumObj
            ' *************************************************************
            ' Check to see if we are getting the number of questions
            ' requested.
            ' *************************************************************
            For iCandidates = 1 To poObjectives.Count
                ' Checked inside the pass so that reaching iNumObj partway through a pass stops
                ' the dealing there.
                If i = iNumObj Then Exit For

                ' *************************************************************
                ' Have to make sure that if we ever have fewer 
                ' candidates from an objective than we need, 
                ' to stop the search forever for that objective 
                ' since we exhausted all the candidates.
                ' *************************************************************
                ' Getting the question ID out of the SStack and then verify the CQuestionListItem exists.
                oSStack = moCommon.GetSStack(poObjectives(iCandidates).ObjectiveID, pcolSStack)
                ' An objective with no SStack, or an empty one, dispatches nothing in this pass
                ' and is asked again on the next pass.
                If oSStack Is Nothing Then
                    bQuestionDispatched = False
                Else
                    oSStackItem = oSStack.PopStackItem
                    If oSStackItem Is Nothing Then
                        bQuestionDispatched = False
                    Else
                        strQuestionID = oSStackItem.DataValue
                        On Error Resume Next
                        ' Reset before the guarded lookup, because a missing key under Resume Next
                        ' leaves the variable unchanged and the previous item would be dispatched
                        ' again. An ID is missing when its question was removed above or was
                        ' already dispatched.
                        oQuestionListItem = Nothing
                        oQuestionListItem = pcolQuestionList.Item(strQuestionID)
                        On Error GoTo Descend

                        If oQuestionListItem Is Nothing Then
                            bQuestionDispatched = False
                        Else
                            colTempQuestions.Add(oQuestionListItem, oQuestionListItem.Key)
                            If oQuestionListItem.CaseStudyID = "" Then
                            Else
                                On Error Resume Next
                                ' The first question dealt from a case study records its ID; later
                                ' ones hit the duplicate key and are ignored.
                                colCaseStudys.Add(oQuestionListItem.CaseStudyID, oQuestionListItem.CaseStudyID)
                                On Error GoTo Descend
                            End If
                            ' Removing the dispatched question means the same ID popped later from
                            ' another objective's stack is skipped rather than added twice.
                            pcolQuestionList.Remove(strQuestionID)
                            bQuestionDispatched = True
                        End If
                    End If
                End If
                ' *************************************************************
                ' Count the question if one was dispatched.
                ' *************************************************************
                If bQuestionDispatched Then i = i + 1

                oSStackItem = Nothing
                oSStack = Nothing
            Next iCandidates
        Loop

        oQuestionListItem = Nothing
        ' When case study IDs were gathered above but dealing picked none of their questions, one
        ' of those case studies is chosen at random.
        If piTestingMode = 2 Then
            ' *************************************************************
            ' If Class Testing, just include one question from each case study.
            ' *************************************************************
            If colOneQuestionForEachDifficulty.Count > 0 Then
                If colCaseStudys.Count > 0 Then
                Else
                    strCaseStudyID = colOneQuestionForEachDifficulty.Item(common.ReturnRandomNumber(CShort(1), CShort(colOneQuestionForEachDifficulty.Count)))
                    colCaseStudys.Add(strCaseStudyID, strCaseStudyID)
                End If
            End If
        End If

        ' *************************************************************
        ' Reference a case study name in the collection with its linked question.
        ' Only if the question is not already picked up.
        ' *************************************************************
        On Error Resume Next
        ' Every remaining candidate of a chosen case study is added, so the result can hold more
        ' than iNumObj questions.
        If colCaseStudys.Count > 0 Then
            For iCandidates = 1 To pcolQuestionList.Count
                oQuestionListItem = pcolQuestionList.Item(iCandidates)
                If oQuestionListItem.CaseStudyID = "" Then
                Else
                    ' Reset because a failed lookup under Resume Next leaves the variable as it
                    ' was. An empty value then means the question's case study was not chosen.
                    strCurrentCaseStudyID = ""
                    strCurrentCaseStudyID = colCaseStudys(oQuestionListItem.CaseStudyID)
                    If strCurrentCaseStudyID = "" Then
                    Else
                        colTempQuestions.Add(oQuestionListItem, oQuestionListItem.Key)
                    End If
                End If
            Next iCandidates
            oQuestionListItem = Nothing
        End If
        On Error GoTo Descend

        oQuestionListItem = Nothing

        ' *************************************************************
        ' Clean up--copy new collection into old one.
        ' *************************************************************
        pcolQuestionList = Nothing
        ' pcolQuestionList is ByRef, so the caller now holds the trimmed list: dealt questions in
        ' dealing order, then the added case study questions.
        pcolQuestionList = colTempQuestions
        colTempQuestions = Nothing

        Exit Sub

        '***************************************************************
Descend:
        '***************************************************************
        Call moError.RaiseError(Err, CLASS_NAME, "NonRandomFilter")
        Exit Sub
    End Sub

    Private Function AddOneQuestionForObjective(ByRef psObjectiveID As String, ByRef pcolQuestionList As Collection, ByRef pcolNewQuestionList As Collection) As Boolean
        ' **************************************************************
        ' AddOneQuestionForObjective
        '
        ' Description:
        '   This function takes pcolNewQuestionList and inserts a question
        ' that matches psObjectiveID returns true if it succeeded in 
        ' finding a question that matched psObjectiveID.  Otherwise
        ' it returns false.
        ' **************************************************************
        Dim i As Short
        'UPGRADE_NOTE: Object oQuestionListItem may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim oQuestionListItem As CQuestionListItem

        On Error GoTo Descend
        AddOneQuestionForObjective = False
        ' *************************************************************
        ' For Loop area
        ' *************************************************************
        For i = 1 To pcolQuestionList.Count
            oQuestionListItem = pcolQuestionList.Item(i)
            ' *************************************************************
            ' Move the question to pcolNewQuestionList if its ObjectiveID matches psObjectiveID
            ' *************************************************************
            If oQuestionListItem.ObjectiveID = psObjectiveID Then
                ' Added without a key, so pcolNewQuestionList cannot find it by key. The loop
                ' exits right after the Remove, before the shifted indexes could matter.
                pcolNewQuestionList.Add(oQuestionListItem)
                pcolQuestionList.Remove(i)
                AddOneQuestionForObjective = True
                Exit For
            End If
        Next i
        oQuestionListItem = Nothing

        Exit Function

        '***************************************************************
Descend:
        '***************************************************************
        Call moError.RaiseError(Err, CLASS_NAME, "AddOneQuestionForObjective")
        Exit Function
    End Function

    Private Function RemoveOneQuestionForObjective(ByRef psObjectiveID As String, ByRef pcolQuestionList As Collection) As Boolean
        ' **************************************************************
        ' RemoveOneQuestionForObjective
        '
        ' Description:
        '   Find a question that matches psObjective and remove it.
        ' **************************************************************
        Dim i As Short
        'UPGRADE_NOTE: Object oQuestionListItem may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim oQuestionListItem As CQuestionListItem

        On Error GoTo Descend
        RemoveOneQuestionForObjective = False
        ' *************************************************************
        ' Iterate through the collection
        ' *************************************************************
        For i = 1 To pcolQuestionList.Count
            oQuestionListItem = pcolQuestionList.Item(i)
            ' *************************************************************
            ' If the objective matchs psObjectiveID remove this question.
            ' *************************************************************
            If oQuestionListItem.ObjectiveID = psObjectiveID Then
                ' If the first match fails this check, every later match of the same objective
                ' fails it too, so the function returns False without removing anything.
                If OKToRemoveQuestion(psObjectiveID, pcolQuestionList) Then
                    pcolQuestionList.Remove(i)
                    RemoveOneQuestionForObjective = True
                    Exit For
                End If
            End If
            oQuestionListItem = Nothing
        Next
        oQuestionListItem = Nothing

        Exit Function

        '***************************************************************
Descend:
        '***************************************************************
        Call moError.RaiseError(Err, CLASS_NAME, "RemoveOneQuestionForObjective")
        Exit Function
    End Function

    ''' <summary>
    ''' Returns a new collection. The question objects are shared with poQuestionCol and have their
    ''' OriginalNavPosition and, for first case study questions, FirstQuestionInCaseStudy rewritten.
    ''' </summary>
    Public Function ReorderForCaseStudy(ByRef poQuestionCol As Collection) As Collection
        ' **************************************************************
        ' ReorderForCaseStudy
        '
        ' Description:
        '   The first question form a Case Study is marked as such in the 
        '   Question Collections.  Then the Questions are reorderd so that
        '   the case study questions come after all other questions.
        ' **************************************************************
        Dim i As Short
        Dim j As Short
        Dim iCaseStudyCount As Short
        Dim k As Short
        Dim m As Integer
        Dim iPosition As Integer
        Dim bDontReorder As Boolean
        Dim oQuestion As CQuestion
        Dim colHelp As Collection
        Dim colHelp1 As Collection
        Dim colQuestions As Collection
        'UPGRADE_NOTE: Object oQuestColTemp may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim oQuestColTemp As Collection
        Dim aTempArray() As Short

        'Purpose of colHelp:  Collect all the first questions of each case study  

        colHelp1 = New Collection
        colHelp = New Collection
        colQuestions = New Collection
        ' Error handling stays on Resume Next for the whole function. Missing keys and duplicate
        ' Add calls are part of the logic, so no error from here reaches the caller. A second
        ' question with the same QuestionID fails its Add into oQuestColTemp silently and is left
        ' out of the result.
        On Error Resume Next
        ' Both collections are rebuilt on every call. mcolCaseStudys lists case studies in
        ' first-seen order for GetNextCaseStudy. mcolFirstQuestionInCaseStudy maps each case study
        ' ID to its first QuestionID for GetFirstQuestionInCaseStudy.
        mcolCaseStudys = New Collection
        mcolFirstQuestionInCaseStudy = New Collection
        mbIncludesCaseStudyQuestions = False
        For i = 1 To poQuestionCol.Count
            oQuestion = poQuestionCol.Item(i)
            With oQuestion
                If .CaseStudyID <> "" Then
                    ' A duplicate Add fails silently, so colHelp holds each case study ID once, in
                    ' the order its first question appears.
                    colHelp.Add(.CaseStudyID, .CaseStudyID)
                    ' A case study's first question has no entry in colHelp1 yet, so this lookup
                    ' raises an error. Under On Error Resume Next, an error in an If test carries
                    ' on into the Then block, and that is what marks the first question. Later
                    ' questions of the same case study find a stored position below i and take the
                    ' Else branch.
                    If colHelp1.Item(.CaseStudyID) > i Then
                        ' If this is a case study question and it is the first case study question...
                        '   ...assign that to the collection of first case study question
                        mbIncludesCaseStudyQuestions = True
                        .FirstQuestionInCaseStudy = True
                        mcolCaseStudys.Add(.CaseStudyID, .CaseStudyID)
                        mcolFirstQuestionInCaseStudy.Add(.QuestionID, .CaseStudyID)
                        colHelp1.Remove(.CaseStudyID)
                        ' colHelp1 maps each case study ID to the position, in colQuestions, of
                        ' the last question of that case study placed so far. For a first question
                        ' that position is i, because colQuestions then holds exactly i items.
                        colHelp1.Add(i, .CaseStudyID)
                        colQuestions.Add(oQuestion, CStr(i))
                    Else
                        ' The fourth argument of Collection.Add is After, and a numeric value is
                        ' read as a position. So the question goes straight behind the last placed
                        ' question of its case study, keeping each case study's questions
                        ' together. Example: A, B(X), C, D(X) becomes A, B, D, C.
                        colQuestions.Add(oQuestion, CStr(i), , colHelp1.Item(.CaseStudyID))
                        ' The insert pushed everything behind it down one place, so this case
                        ' study's stored position moves to the new question, m.
                        m = colHelp1.Item(.CaseStudyID) + 1
                        colHelp1.Remove(.CaseStudyID)
                        colHelp1.Add(m, .CaseStudyID)
                        ' ****************************************************************
                        ' the following loop renumbers elements in colHelp1 when inserting
                        ' a case study question in a non-case study position between 
                        ' existing case study questions.
                        ' ****************************************************************
                        For j = 1 To colHelp.Count
                            ' Other case studies whose last question sat at or after position m
                            ' were pushed down by the insert, so their stored position grows by
                            ' one. Example: input B(X), E(Y), D(X) gives X = 1 and Y = 2 after two
                            ' questions. Inserting D after position 1 yields B, D, E, so X becomes
                            ' 2 and Y becomes 3.
                            If (m <= colHelp1.Item(colHelp.Item(j))) And (colHelp.Item(j) <> .CaseStudyID) Then
                                'Retrieve qty at the j position in colHelp
                                iPosition = colHelp1.Item(colHelp.Item(j))
                                'Remove jth element from colHelp1 and re-add it with the next position.
                                colHelp1.Remove(colHelp.Item(j))
                                colHelp1.Add(iPosition + 1, CStr(colHelp.Item(j)))
                            End If
                        Next j
                    End If
                    ' Clears the error left by an expected failed lookup or Add so it does not
                    ' remain in Err for the next question.
                    If Err.Number <> 0 Then
                        Err.Clear()
                    End If
                Else
                    colQuestions.Add(oQuestion, CStr(i))
                End If
            End With
        Next i

        'UPGRADE_NOTE: Object oQuestion may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        oQuestion = Nothing

        oQuestColTemp = New Collection
        iCaseStudyCount = 0
        k = 0
        ReDim aTempArray(0)
        ' aTempArray is used from index 1; element 0 stays unused. bDontReorder remains True only
        ' when no question belongs to a case study.
        bDontReorder = True

        ' Second pass: questions outside any case study get OriginalNavPosition 1..k in the
        ' grouped order, then the case study questions are numbered after them. From A, B(X),
        ' D(X), C this gives A = 1, C = 2, B = 3, D = 4.
        For i = 1 To colQuestions.Count
            oQuestion = colQuestions.Item(i)
            With oQuestion
                If .CaseStudyID = "" Then
                    k = k + 1
                    .OriginalNavPosition = k
                    oQuestColTemp.Add(oQuestion, .QuestionID)
                Else
                    iCaseStudyCount = iCaseStudyCount + 1
                    ReDim Preserve aTempArray(iCaseStudyCount)
                    aTempArray(iCaseStudyCount) = i
                    bDontReorder = False
                End If
            End With
        Next i

        If bDontReorder = True Then
        Else
            For i = 1 To iCaseStudyCount
                oQuestion = colQuestions.Item(aTempArray(i))
                With oQuestion
                    k = k + 1
                    .OriginalNavPosition = k
                    oQuestColTemp.Add(oQuestion, .QuestionID)
                End With
            Next i
        End If

        ' The returned collection is keyed by QuestionID, so after Retrieve, string lookups
        ' through Item and JumpToQuestionID use that ID. CustomNavPosition is not touched here.
        ReorderForCaseStudy = oQuestColTemp
    End Function

    Friend Function MissedQuestionsList() As String
        ' **************************************************************
        ' Returns a comma separated list of the IDs of the questions
        ' that were not answered correctly.
        ' **************************************************************
        Dim i As Short
        'UPGRADE_NOTE: Object oQuestion may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim oQuestion As CQuestion

        On Error GoTo Descend

        MissedQuestionsList = ""
        For i = 1 To mcolQuestions.Count()
            oQuestion = mcolQuestions.Item(i)
            If oQuestion.IsCorrect Then
            Else
                ' Each ID is put in front, so the list comes out in reverse collection order.
                ' Example: Q1, Q2, Q3 with Q1 and Q3 not correct gives "Q3,Q1,".
                MissedQuestionsList = oQuestion.QuestionID & "," & MissedQuestionsList
            End If
        Next i
        'UPGRADE_NOTE: Object oQuestion may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        oQuestion = Nothing

        If Len(MissedQuestionsList) > 0 Then
            ' Cuts the trailing comma, giving "Q3,Q1". An empty collection returns "".
            MissedQuestionsList = Mid(MissedQuestionsList, 1, Len(MissedQuestionsList) - 1)
        End If

        Exit Function

        '***************************************************************
Descend:
        '***************************************************************
        Call moError.RaiseError(Err, CLASS_NAME, "MissedQuestionsList")
    End Function

    ''' <summary>
    ''' Under Resume Next, an unknown case study ID, or a call before ReorderForCaseStudy has run,
    ''' leaves the result at Nothing, which VB string comparisons treat as "".
    ''' </summary>
    Public Function GetFirstQuestionInCaseStudy(ByRef pstrCaseStudyID As String) As String
        On Error Resume Next
        GetFirstQuestionInCaseStudy = mcolFirstQuestionInCaseStudy(pstrCaseStudyID)
    End Function


    Public Function PreviewNextQuestionID(Optional ByRef psParent As String = "") As String
        Dim oQuestion As CQuestion
        On Error GoTo Descend

        oQuestion = New CQuestion
        PreviewNextQuestionID = ""

        Call IsInitialized()
        If miCurrentNavPosition = TotalQuestions Then
            Exit Function
        End If

        If mbUseOriginalNavOrder = True Then
            For Each oQuestion In mcolQuestions
                With oQuestion
                    If .OriginalNavPosition = miCurrentNavPosition + 1 Then
                        PreviewNextQuestionID = .Key
                        Exit For
                    End If
                End With
            Next
        Else
            For Each oQuestion In mcolQuestions
                With oQuestion
                    If .CustomNavPosition = miCurrentNavPosition + 1 Then
                        PreviewNextQuestionID = .Key
                        Exit For
                    End If
                End With
            Next
        End If

        oQuestion = Nothing

        Exit Function
        '***************************************************************
Descend:
        '***************************************************************
        oQuestion = Nothing
        If psParent = "VB" Then
            Call moError.RaiseError(Err, CLASS_NAME, "PreviewNextQuestionID")
        Else
            Call moError.LogErrorMessage(Err, CLASS_NAME, "PreviewNextQuestionID", msErrorKey & vbTab & "Current Question:  " & CStr(miCurrentNavPosition), True, False)
        End If
    End Function


    Public Function PreviewPreviousQuestionID(Optional ByRef psParent As String = "") As String
        Dim oQuestion As CQuestion
        On Error GoTo Descend

        oQuestion = New CQuestion
        PreviewPreviousQuestionID = ""

        Call IsInitialized()
        If miCurrentNavPosition = 1 Then
            Exit Function
        End If

        If mbUseOriginalNavOrder = True Then
            For Each oQuestion In mcolQuestions
                With oQuestion
                    If .OriginalNavPosition = miCurrentNavPosition - 1 Then
                        PreviewPreviousQuestionID = .Key
                        Exit For
                    End If
                End With
            Next
        Else
            For Each oQuestion In mcolQuestions
                With oQuestion
                    If .CustomNavPosition = miCurrentNavPosition - 1 Then
                        PreviewPreviousQuestionID = .Key
                        Exit For
                    End If
                End With
            Next
        End If

        oQuestion = Nothing

        Exit Function
        '***************************************************************
Descend:
        '***************************************************************
        oQuestion = Nothing
        If psParent = "VB" Then
            Call moError.RaiseError(Err, CLASS_NAME, "PreviewPreviousQuestionID")
        Else
            Call moError.LogErrorMessage(Err, CLASS_NAME, "PreviewPreviousQuestionID", msErrorKey & vbTab & "Current Question:  " & CStr(miCurrentNavPosition), True, False)
        End If
    End Function

    Public Function GetNextCaseStudy(ByRef strCaseStudyID As String) As String
        On Error GoTo Descend

        Dim iIndex As Short
        GetNextCaseStudy = ""

        ' *************************************************************
        ' If the current case study is nothing then send back the first case
        ' In the collection.  Otherwise iterate through the collection 
        ' of case study IDs to find a mactch and if there is a match
        ' send back the next case study ID at the index position that
        ' is iIndex+1.
        ' *************************************************************
        If strCaseStudyID = "" Then
            ' An empty ID gives the first case study. With no case studies, Item(1) raises and
            ' Descend returns "".
            GetNextCaseStudy = mcolCaseStudys.Item(1)
        Else
            For iIndex = 1 To mcolCaseStudys.Count()
                If strCaseStudyID = mcolCaseStudys.Item(iIndex) Then
                    ' For the last case study, Item(Count + 1) raises and Descend returns "". An
                    ' ID not in the list also ends with "".
                    GetNextCaseStudy = mcolCaseStudys.Item(iIndex + 1)
                    Exit For
                End If
            Next iIndex
        End If


        ' *************************************************************
        Exit Function

        '***************************************************************
Descend:
        '***************************************************************
        GetNextCaseStudy = ""

    End Function


    Public Function ReturnCurrentQuestion(Optional ByRef psParent As String = "") As CQuestion
        '--Will Return the Current Question Object, Otherwise Return Nothing
        On Error GoTo Descend
        Dim strQuestionID As String

        Call IsInitialized()

        strQuestionID = GetIDForQuestionNumber(CurrentNavPosition, , "VB")
        ' Nothing is returned when no question holds the current position.
        If strQuestionID = "" Then
            ReturnCurrentQuestion = Nothing
        Else
            ReturnCurrentQuestion = mcolQuestions.Item(strQuestionID)
        End If

        Exit Function

        '***************************************************************
Descend:
        '***************************************************************
        If psParent = "VB" Then
            Call moError.RaiseError(Err, CLASS_NAME, "ReturnCurrentQuestion")
        Else
            Call moError.LogErrorMessage(Err, CLASS_NAME, "ReturnCurrentQuestion", msErrorKey & vbTab & "Current Question:  " & CStr(miCurrentNavPosition), True, False)
        End If
    End Function

    Public Function NumberOfCaseStudysIncluded() As Short
        ' *************************************************************
        ' Return the number of case studies in the current test, or 0
        ' when no case studies have been collected.
        ' *************************************************************
        On Error GoTo Descend

        If mcolCaseStudys Is Nothing Then
            NumberOfCaseStudysIncluded = 0
        Else
            NumberOfCaseStudysIncluded = mcolCaseStudys.Count()
        End If
        Exit Function

        '***************************************************************
Descend:
        '***************************************************************
        NumberOfCaseStudysIncluded = 0
    End Function

    ''' <summary>
    ''' moError is created here because every error handler uses it, including the one in
    ''' Initialize.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        mcolQuestions = New Collection
        moCommon = New CCommon
        moError = New CError
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        ' **************************************************************
        ' Class_Terminate
        '
        ' Description:
        '   Clear collection when destructing.
        ' **************************************************************
        mcolQuestions = Nothing
        moDataAccess = Nothing
        moCommon = Nothing
        moError = Nothing
    End Sub
End Class
