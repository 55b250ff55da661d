' Tracks a learner's progress through the objectives of an adaptive test, holding one
' CAdaptiveObjective per objective in a Collection keyed by objective ID. Initialize must be
' called first: it copies the objective IDs from a CObjectives list, and the members that call
' IsInitialized raise an error until it has run. RetrieveQuestions then trims a question list to
' three questions per objective and difficulty, drops objectives that cannot supply that many, and
' selects the first current objective. Each RecordAnswer call scores the answer against the
' current objective, moves on after three correct or three incorrect answers, and gives the next
' unanswered question of the chosen difficulty a custom navigation position.
Option Explicit On
<System.Runtime.InteropServices.ProgId("CAdaptiveTest_NET.CAdaptiveTest")> Public Class CAdaptiveTest
    Implements System.Collections.IEnumerable
    '------------------------------------------------------------------------------------------------------------------
    ' Class Name:           CAdaptiveTest.cls
    ' Description:          Information regarding the users attempts at answering questions relative to their ability
    ' Created:              7/5/2000

    '------------------------------------------------------------------------------------------------------------------
    '------------------------------------------------------------------------------------------------------------------
    ' VBMS Header Information - (Used by VBMS Configuration Management System)
    ' VBMS Libary Revision:             1.64
    ' La.st VBMS Check-in Date:           8/11/2000 12:07:04 PM
    ' File Revision:                    1.13
    '------------------------------------------------------------------------------------------------------------------
    ' Required Components:
    ' OPTIONAL:
    Private Const CLASS_NAME = "CAdaptiveTest"
    ''' <summary>
    ''' Points added per answer, by difficulty 1, 2 and 3 and by correctness; for example, a correct
    ''' answer at difficulty 2 adds 70 to CorrectScore, and an incorrect one at difficulty 3 adds 70
    ''' to InCorrectScore.
    ''' </summary>
    Private Const LOW_CORRECT_SCORE As Short = 40
    Private Const LOW_INCORRECT_SCORE As Short = 10
    Private Const MEDIUM_CORRECT_SCORE As Short = 70
    Private Const MEDIUM_INCORRECT_SCORE As Short = 40
    Private Const HIGH_CORRECT_SCORE As Short = 100
    Private Const HIGH_INCORRECT_SCORE As Short = 70
    ' Standard Base Class Property Variables
    Private moError As CError
    ' Standard property variables
    Private mbInitialized As Boolean
    Private msErrorKey As String
    ''' <summary>
    ''' Empty until SetNextObjectiveID first runs, then an objective ID, then "0" once no objective
    ''' follows; RecordAnswer stops scoring when it holds "0".
    ''' </summary>
    Private msCurrentObjectiveID As String
    ''' <summary>
    ''' Next CustomNavPosition to hand out; Initialize resets it to 1 and SetCustomNav increments it
    ''' each time it assigns a position.
    ''' </summary>
    Private miNextNavPosition As Short
    ' 'local' variable(s) to hold property value(s)
    Private mcolAdaptiveObjectives As Collection 'local copy

    ' Standard Base Class Properties
    ' Standard Base Class Methods
    ' Standard property procedures, property variables found within class module GlobalDefs.cls
    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolAdaptiveObjectives.Count()
        End Get
    End Property
    ''' <summary>
    ''' Accepts either a 1-based position or an objective ID key, as Collection.Item does; when
    ''' pbRaiseErrors is False a failed lookup is only logged and Nothing comes back, so callers
    ''' must check the result.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal pvntIndexKey As Object, Optional ByVal pbRaiseErrors As Boolean = False) As CAdaptiveObjective
        Get
            ' ItemBegin:
            On Error GoTo ItemErr

            Call IsInitialized()
            Item = CType(mcolAdaptiveObjectives.Item((pvntIndexKey)), CAdaptiveObjective)
            Exit Property
ItemErr:
            If pbRaiseErrors Then
                Call moError.RaiseError(Err, CLASS_NAME, "Item")
            Else
                moError.LogErrorMessage(Err, CLASS_NAME, "Item", msErrorKey, False, False)
            End If
        End Get
    End Property

    Public ReadOnly Property TotalScore(Optional ByVal pbRaiseError As Boolean = False) As Single
        Get
            Dim iIndex As Short
            Dim obj As CAdaptiveObjective
            Dim singTotal As Single

            ' TotalScoreErr:
            On Error GoTo TotalScoreErr

            singTotal = 0
            ' Averages each objective's own TotalScore, which is its correct plus incorrect points
            ' divided by its answers; for example, objectives averaging 70 and 40 give 55.
            For iIndex = 1 To Me.Count()
                obj = Me.Item(iIndex)
                singTotal = singTotal + obj.TotalScore
                obj = Nothing
            Next

            TotalScore = singTotal / Me.Count()

            Exit Property
TotalScoreErr:
            If pbRaiseError Then
                Call moError.RaiseError(Err, CLASS_NAME, "TotalScore")
            Else
                moError.LogErrorMessage(Err, CLASS_NAME, "TotalScore", msErrorKey, False, False)
            End If
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return mcolAdaptiveObjectives.GetEnumerator
    End Function

    ''' <summary>
    ''' Probes the collection by key; a missing key raises error 5, which the handler turns into
    ''' False, so that error is the normal not-found path rather than a failure.
    ''' </summary>
    Public Function ItemExists(ByRef psKey As String, Optional ByRef pbRaiseErrors As Boolean = False) As Boolean
        Dim obj As CAdaptiveObjective

        ' ItemExistsBegin:
        On Error GoTo ItemExistsErr

        Call IsInitialized()
        ItemExists = False

        If mcolAdaptiveObjectives Is Nothing Then Exit Function

        obj = CType(mcolAdaptiveObjectives(psKey), CAdaptiveObjective)

        ItemExists = True
        obj = Nothing
        Exit Function

ItemExistsErr:
        Select Case Err.Number
            Case 0, 5
                ItemExists = False
            Case Else
                obj = Nothing
                If pbRaiseErrors Then
                    Call moError.RaiseError(Err, CLASS_NAME, "ItemExists")
                Else
                    moError.LogErrorMessage(Err, CLASS_NAME, "ItemExists", msErrorKey, False, False)
                End If

        End Select
    End Function

    Public Sub Initialize(ByRef poObjectives As CObjectives, ByRef psErrorKey As String, Optional ByRef pbRaiseErrors As Boolean = False)

        ' Initializebegin:
        On Error GoTo InitializeErr

        ' The initialized flag is set before FillCollection because each Add calls IsInitialized
        ' and would otherwise fail.
        msErrorKey = psErrorKey
        miNextNavPosition = 1
        mbInitialized = True
        Call FillCollection(poObjectives)
        Exit Sub
InitializeErr:
        If pbRaiseErrors Then
            Call moError.RaiseError(Err, CLASS_NAME, "Initialize")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "Initialize", msErrorKey, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Used as an entry guard by the public members, so the error it raises lands in the caller's
    ''' own handler and is logged or raised there.
    ''' </summary>
    Private Sub IsInitialized()
        ' InitializeBegin:
        On Error GoTo InitializeErr

        If Not mbInitialized Then
            On Error GoTo 0
            Err.Description = "Object not initialized."
            Call moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        End If
        Exit Sub
InitializeErr:
        Call moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
    End Sub
    Public Sub Clear(Optional ByRef pbRaiseErrors As Boolean = False)

        ' ClearBegin:
        On Error GoTo ClearErr

        Call IsInitialized()
        ' The initialized flag stays set, so Add can be used again on the new empty collection.
        mcolAdaptiveObjectives = New Collection
        Exit Sub
ClearErr:
        If pbRaiseErrors Then
            Call moError.RaiseError(Err, CLASS_NAME, "Clear")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "Clear", msErrorKey, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Creates an objective with zero scores and counts, keyed by its ObjectiveID; a duplicate ID
    ''' makes Collection.Add fail, so the error is logged or raised and Nothing is returned.
    ''' </summary>
    Public Function Add(ByRef psObjectiveID As String, Optional ByRef pbRaiseErrors As Boolean = False) As CAdaptiveObjective
        ' AddBegin:
        Dim oAdaptiveObjective As CAdaptiveObjective
        oAdaptiveObjective = New CAdaptiveObjective()
        On Error GoTo AddErr

        Add = Nothing
        Call IsInitialized()

        With oAdaptiveObjective
            .ObjectiveID = psObjectiveID
            .CorrectScore = 0
            .InCorrectScore = 0
            .NumberCorrect = 0
            .NumberInCorrect = 0
            Call mcolAdaptiveObjectives.Add((oAdaptiveObjective), .Key)
        End With

        Add = oAdaptiveObjective
        oAdaptiveObjective = Nothing

        Exit Function
AddErr:
        oAdaptiveObjective = Nothing
        If pbRaiseErrors Then
            Call moError.RaiseError(Err, CLASS_NAME, "Add")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "Add", msErrorKey, False, False)
        End If
    End Function

    Public Sub Remove(ByRef pvntIndexKey As Object, Optional ByRef pbRaiseErrors As Boolean = False)
        ' RemoveBegin:
        On Error GoTo RemoveErr

        Call IsInitialized()
        mcolAdaptiveObjectives.Remove(pvntIndexKey)

        Exit Sub
RemoveErr:
        If pbRaiseErrors Then
            Call moError.RaiseError(Err, CLASS_NAME, "Remove")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "Remove", msErrorKey, False, False)
        End If
    End Sub

    Private Sub FillCollection(ByRef poObjectives As CObjectives)
        Dim iIndex As Short
        Dim sObjectiveID As String
        On Error GoTo FillCollectionErr

        For iIndex = 1 To poObjectives.Count
            sObjectiveID = poObjectives.Item(iIndex, "").ObjectiveID
            ' Passing True makes a failed Add raise into this handler, which raises again out to
            ' Initialize instead of skipping the objective silently.
            Call Me.Add(sObjectiveID, True)

        Next iIndex

        Exit Sub
FillCollectionErr:

        Call moError.RaiseError(Err, CLASS_NAME, "FillCollection")

    End Sub

    ''' <summary>
    ''' For difficulty 1, then 2, then 3, every remaining objective must keep exactly three
    ''' questions at that difficulty: extras beyond the third are removed, and an objective with
    ''' fewer is removed along with all its questions. For example, an objective with 5 easy, 3
    ''' medium and 2 hard questions loses two easy ones, survives the medium pass and is dropped on
    ''' the hard pass.
    ''' </summary>
    Public Sub RetrieveQuestions(ByRef pcolQuestionList As Collection)
        Dim iIndex, iDifficulty As Short
        Dim oObjective As CAdaptiveObjective
        Dim iEnumNext As System.Collections.IEnumerator
        Dim sObjectiveID As String

        On Error GoTo FillCollectionErr

        For iDifficulty = 1 To 3
            iEnumNext = mcolAdaptiveObjectives.GetEnumerator
            Do While (iEnumNext.MoveNext)
                oObjective = CType(iEnumNext.Current, CAdaptiveObjective)
                'remove the questions that arent needed for each objective
                If Not Me.FilterByObjective(iDifficulty, oObjective.ObjectiveID, pcolQuestionList) Then
                    ' RemoveObjective replaces pcolQuestionList through ByRef, so the caller's
                    ' variable ends up pointing at the new, filtered collection.
                    Call Me.RemoveObjective(oObjective.ObjectiveID, pcolQuestionList)
                End If
            Loop
        Next iDifficulty
        ' Runs after all passes, so the first objective chosen is one that kept three questions at
        ' every difficulty.
        Call Me.SetNextObjectiveID()
        Exit Sub
FillCollectionErr:

        Call moError.RaiseError(Err, CLASS_NAME, "RetrieveQuestions")

    End Sub

    ''' <summary>
    ''' Difficulties are compared as strings via CStr; returns True only when exactly three matching
    ''' questions remain after extras are removed.
    ''' </summary>
    Private Function FilterByObjective(ByRef piDifficulty As Short, ByRef psObjectiveID As String, ByRef pcolQuestionList As Collection) As Boolean
        Dim iCount, iIndex As Short
        Dim oQuestionItem As CQuestionListItem

        On Error GoTo FilterByObjectiveErr
        iCount = 0
        iIndex = 1
        FilterByObjective = False
        For Each oQuestionItem In pcolQuestionList
            With oQuestionItem
                If CStr(.Difficulty) = CStr(piDifficulty) And .ObjectiveID = psObjectiveID Then
                    iCount = iCount + 1
                    ' iIndex is the 1-based position of the current item; after a removal it is
                    ' stepped back so the following increment keeps it aligned with the shrunken
                    ' collection, and iCount returns to 3.
                    If iCount > 3 Then
                        Call pcolQuestionList.Remove(iIndex)
                        iIndex = iIndex - 1
                        iCount = iCount - 1
                    End If
                End If
                iIndex = iIndex + 1
            End With
        Next
        If iCount = 3 Then
            FilterByObjective = True
        Else
            FilterByObjective = False

        End If

        Exit Function

FilterByObjectiveErr:
        Call moError.RaiseError(Err, CLASS_NAME, "FilterByObjective")
    End Function
    Private Sub TestStub(ByRef colList As Collection)
        Dim iIndex, iIndex2, iCount As Short
        Dim oQuestionItem As CQuestionListItem
        Dim sObjectiveID As String
        For iIndex = 1 To Me.Count
            sObjectiveID = Me.Item(iIndex).ObjectiveID
            iCount = 0
            For iIndex2 = 1 To colList.Count
                oQuestionItem = CType(colList.Item(iIndex2), CQuestionListItem)
                With oQuestionItem
                    If .ObjectiveID = sObjectiveID Then
                        iCount = iCount + 1
                    End If
                End With
            Next iIndex2
        Next
    End Sub
    ''' <summary>
    ''' Walks the questions in enumeration order and gives the first unanswered question of the
    ''' current objective at piDifficulty the next navigation position, then exits; if none matches,
    ''' nothing is assigned and the counter is unchanged.
    ''' </summary>
    Public Sub SetCustomNav(ByRef poQuestions As CQuestions, ByRef piDifficulty As Short)
        Dim oQuestion As CQuestion
        Dim oEnum As IEnumerator

        On Error GoTo SetCustomNavErr

        oEnum = poQuestions.GetEnumerator
        Do While oEnum.MoveNext
            oQuestion = CType(oEnum.Current, CQuestion)
            If oQuestion.ObjectiveID = msCurrentObjectiveID Then
                If oQuestion.IsAnswered Then
                    GoTo contin
                End If
                If oQuestion.Difficulty = piDifficulty Then
                    oQuestion.CustomNavPosition = miNextNavPosition
                    miNextNavPosition = miNextNavPosition + 1
                    Exit Sub
                End If
            End If
contin:
        Loop

        Exit Sub

SetCustomNavErr:
        Call moError.RaiseError(Err, CLASS_NAME, "SetCustomNav")
    End Sub

    ''' <summary>
    ''' With no current objective, the first in the collection is chosen; otherwise the one after
    ''' the current in collection order. If the value ends up unchanged (current is last, not found,
    ''' or the collection is empty), it becomes "0" to mark the end. For example, with A, B and C, a
    ''' current C becomes "0".
    ''' </summary>
    Private Sub SetNextObjectiveID()
        Dim iIndex As Short
        Dim sTempObjectiveId As String

        ' SetNextObjectiveIDErr:
        On Error GoTo SetNextObjectiveIDErr

        sTempObjectiveId = msCurrentObjectiveID
        If Len(msCurrentObjectiveID) = 0 Then
            If Me.Count >= 1 Then
                msCurrentObjectiveID = Me.Item(1).ObjectiveID
            End If
        Else
            For iIndex = 1 To Me.Count
                If Me.Item(iIndex).ObjectiveID = msCurrentObjectiveID Then
                    If iIndex + 1 <= Me.Count Then
                        msCurrentObjectiveID = Me.Item(iIndex + 1).ObjectiveID
                        Exit For
                    End If
                End If

            Next iIndex
        End If
        If sTempObjectiveId = msCurrentObjectiveID Then
            msCurrentObjectiveID = CStr(0)
        End If

        Exit Sub
SetNextObjectiveIDErr:

        Call moError.RaiseError(Err, CLASS_NAME, "GetNextObjectiveID")
    End Sub

    ''' <summary>
    ''' Copies every question of other objectives into a new collection keyed by QuestionID, hands
    ''' it back through the ByRef parameter, then removes the objective itself from this collection
    ''' by its key.
    ''' </summary>
    Private Sub RemoveObjective(ByRef psObjectiveID As String, ByRef pcolQuestionList As Collection)
        Dim colNew As Collection
        Dim oQuestion As CQuestionListItem
        Dim oEnum As IEnumerator
        Dim iIndex As Short

        On Error GoTo RemoveObjectiveErr

        colNew = New Collection
        For iIndex = 1 To pcolQuestionList.Count
            oQuestion = CType(pcolQuestionList.Item(iIndex), CQuestionListItem)
            With oQuestion
                If .ObjectiveID = psObjectiveID Then
                    'wont be added to new collection
                Else
                    colNew.Add(oQuestion, .QuestionID)
                End If
            End With
            oQuestion = Nothing
        Next

        oQuestion = Nothing

        pcolQuestionList = Nothing
        pcolQuestionList = colNew
        colNew = Nothing

        Me.Remove(psObjectiveID)
        Exit Sub


RemoveObjectiveErr:

        Call moError.RaiseError(Err, CLASS_NAME, "RemoveObjective")
    End Sub

    Public Sub RecordAnswer(ByRef poQuestions As CQuestions, ByRef psQuestionID As String)
        Dim bCorrect, bForceNext As Boolean
        Dim iDifficulty As Short

        On Error GoTo RecordAnswerErr

        ' Correctness and difficulty are read from the answered question before the "0" check, so
        ' they come from the question even when no objective is being scored.
        With poQuestions.Item(psQuestionID, "")
            bCorrect = .IsCorrect
            iDifficulty = .Difficulty
        End With

        If msCurrentObjectiveID = "0" Then Exit Sub

        ' Passing True makes a missing current objective raise into this method's handler rather
        ' than returning Nothing.
        With Me.Item(msCurrentObjectiveID, True)
            If bCorrect Then
                .NumberCorrect = CShort(.NumberCorrect + 1)
                .CorrectScore = .CorrectScore + Me.GetScoreForDifficulty(iDifficulty, True)
            Else
                .NumberInCorrect = CShort(.NumberInCorrect + 1)
                .InCorrectScore = .InCorrectScore + Me.GetScoreForDifficulty(iDifficulty, False)
            End If

            ' An objective finishes after three correct or three incorrect answers, so it takes
            ' three to five answers; for example, two correct and two incorrect continue, and a
            ' third of either kind finishes it.
            If .NumberCorrect = 3 Or .NumberInCorrect = 3 Then
                'user has answered 3 questions under this objective. if their score
                'is with in some tolerance of 3, they move on to the next objective.
                'else they are done, and they get 3 questions of the next difficulty.
                If .TotalScore >= MEDIUM_CORRECT_SCORE Then
                    iDifficulty = CShort(3)
                    bCorrect = True
                Else
                    iDifficulty = CShort(1)
                    bCorrect = True
                End If
                Call SetNextObjectiveID()

            End If
        End With

        ' For an unfinished objective this moves one level up after a correct answer and one down
        ' after an incorrect one, held within 1 to 3.
        iDifficulty = Me.GetDifficulty(iDifficulty, bCorrect)

        Call SetCustomNav(poQuestions, iDifficulty)

        Exit Sub
RecordAnswerErr:

        Call moError.RaiseError(Err, CLASS_NAME, "RecordAnswer")
    End Sub

    ''' <summary>
    ''' For example, 2 and correct gives 3, 2 and incorrect gives 1, while 3 and correct stays 3 and
    ''' 1 and incorrect stays 1.
    ''' </summary>
    Private Function GetDifficulty(ByRef piDifficulty As Short, ByRef pbCorrect As Boolean) As Short
        ' The difficulty at the lowest and highest levels
        ' will never change depending on the user's answer.
        On Error GoTo GetDifficultyErr

        If piDifficulty = 3 And pbCorrect = True Then
            ' nothing will change, same difficulty
            GetDifficulty = CShort(piDifficulty)
        ElseIf piDifficulty = 1 And pbCorrect = False Then
            ' nothing will change, same difficulty
            GetDifficulty = CShort(piDifficulty)
        Else
            ' it will go up if correct, down if incorrect
            If pbCorrect Then
                GetDifficulty = CShort(piDifficulty + 1)
            Else
                GetDifficulty = CShort(piDifficulty - 1)
            End If
        End If

        Exit Function
GetDifficultyErr:
        Call moError.RaiseError(Err, CLASS_NAME, "GetDifficulty")
    End Function

    Private Function GetScoreForDifficulty(ByRef piDifficulty As Short, ByRef pbCorrect As Boolean) As Short
        ' this will return the correct answer score for a difficulty if correct is true
        ' it will return the incorrect answer score for a difficulty if correct is false
        On Error GoTo GetScoreForDifficultyErr

        ' A difficulty outside 1 to 3 matches no case, so the function returns 0 and adds no
        ' points.
        Select Case piDifficulty
            Case 1
                If pbCorrect Then
                    GetScoreForDifficulty = LOW_CORRECT_SCORE
                Else
                    GetScoreForDifficulty = LOW_INCORRECT_SCORE
                End If
            Case 2
                If pbCorrect Then
                    GetScoreForDifficulty = MEDIUM_CORRECT_SCORE
                Else
                    GetScoreForDifficulty = MEDIUM_INCORRECT_SCORE
                End If
            Case 3
                If pbCorrect Then
                    GetScoreForDifficulty = HIGH_CORRECT_SCORE
                Else
                    GetScoreForDifficulty = HIGH_INCORRECT_SCORE
                End If
        End Select

        Exit Function
GetScoreForDifficultyErr:
        Call moError.RaiseError(Err, CLASS_NAME, "GetScoreForDifficulty")

    End Function

    '******************************************************************************
    ' Class Intialize / Class_Termintate
    '******************************************************************************
    Private Sub Class_Initialize_Renamed()
        ' 'create the collection object
        mcolAdaptiveObjectives = New Collection
        moError = New CError
    End Sub

    Public Sub New()
        MyBase.New()
        ' Creates the collection and error object before any member can run; Finalize releases
        ' both.
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        mcolAdaptiveObjectives = Nothing
        moError = Nothing
    End Sub

    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
