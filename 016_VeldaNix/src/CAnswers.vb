' Keeps the answers of one question in a Collection keyed by AnswerID, either loaded from
' CFileAccess or added one at a time. Initialize must run first, because it supplies the
' data-access object and the error key. Item, Add, Clear, Remove and Retrieve each check the
' initialized flag. Retrieve marks the set as loaded, and Randomize_Renamed requires that before
' it reorders the answers. Errors are raised through CError when psParent is "VB" and are
' otherwise logged under msErrorKey.
Option Explicit On

Imports ADODB

<System.Runtime.InteropServices.ProgId("CAnswers_NET.CAnswers")> _
Public Class CAnswers
Implements System.Collections.IEnumerable
'************************************************************************************
' CAnswers VB Class Module
'************************************************************************************

Private Const CLASS_NAME        As String = "CAnswers"

Private moDataAccess            As CFileAccess
Private moError                 As CError

Private mcolAnswers             As Collection
''' <summary>
''' Set only by Initialize; IsInitialized raises while it is False.
''' </summary>
Private mbInitialized           As Boolean
''' <summary>
''' Set by Retrieve only after every column of the array has been stored; Randomize_Renamed refuses
''' to run until then.
''' </summary>
Private mbRetrieved             As Boolean
Private msErrorKey              As String

'************************************************************************************
'************************************************************************************
Public ReadOnly Property IsRetrieved() As Boolean
    Get
        IsRetrieved = mbRetrieved
    End Get
End Property
Public ReadOnly Property Count() As Integer
    Get
        Count = mcolAnswers.Count
    End Get
End Property
''' <summary>
''' Counts answers whose ScoreValue is exactly 1, so a score of 2 or -1 is not counted. Item is
''' called with "VB", so a lookup failure raises into this trap instead of being logged.
''' </summary>
Public ReadOnly Property NumCorrect(Optional ByVal psParent As String = "") As Short
    Get
Dim lsCorrect As Short
Dim liIndex As Short

On Error GoTo ErrorTrap

    lsCorrect = 0
    For liIndex = 1 To CShort(Count)
        If Item(liIndex, "VB").ScoreValue = 1 Then
            lsCorrect = CShort(lsCorrect + CShort(1))
        End If
    Next

    NumCorrect = lsCorrect

    Exit Property

ErrorTrap:
    If psParent = "VB" Then
        moError.RaiseError(Err, CLASS_NAME, "NumCorrect")
    Else
        moError.LogErrorMessage(Err, CLASS_NAME, "NumCorrect", msErrorKey, False, False)
    End If
    End Get
End Property
''' <summary>
''' A numeric index is a 1-based position and a string is an AnswerID key. An absent key or an
''' out-of-range index goes to the trap, where psParent decides between raising and logging.
''' </summary>
Public ReadOnly Property Item(ByVal pvntIndexKey As Object, Optional ByVal psParent As String = "") As CAnswer
    Get
On Error GoTo ErrorTrap

    Call IsInitialized()
    Item = CType(mcolAnswers.Item(pvntIndexKey), CAnswer)

    Exit Property
ErrorTrap:
    If psParent = "VB" Then
        moError.RaiseError(Err, CLASS_NAME, "Item")
    Else
        moError.LogErrorMessage(Err, CLASS_NAME, "Item", msErrorKey, False, False)
    End If
    End Get
End Property
''' <summary>
''' Scans linearly, comparing each Key with psKey. It returns False when nothing matches or the set
''' is empty. Item is called without "VB", so any lookup failure there follows Item's logging
''' branch.
''' </summary>
Public ReadOnly Property ItemExists(ByVal psKey As String, Optional ByVal psParent As String = "") As Boolean
    Get
Dim lsIndex As Short
On Error GoTo ErrorTrap

    For lsIndex = 1 To CShort(Count)
        If Item(lsIndex).Key = psKey Then
            ItemExists = True
            Exit Property
        End If
    Next

    Exit Property
ErrorTrap:
    If psParent = "VB" Then
        moError.RaiseError(Err, CLASS_NAME, "ItemExists")
    Else
        moError.LogErrorMessage(Err, CLASS_NAME, "ItemExists", msErrorKey, False, False)
    End If
    End Get
End Property
''' <summary>
''' Enumerates the stored CAnswer objects in collection order, which is the shuffled order once
''' Randomize_Renamed has run.
''' </summary>
Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
    GetEnumerator = mcolAnswers.GetEnumerator
End Function

''' <summary>
''' Stores the data-access object and the error key, which Retrieve and every logging branch use,
''' and then sets the initialized flag.
''' </summary>
Public Sub Initialize(ByRef poDataAccess As CFileAccess, _
                      ByRef psErrorKey As String, _
                      Optional ByRef psParent As String = "")
On Error GoTo ErrorTrap

    moDataAccess = poDataAccess
    msErrorKey = psErrorKey

    mbInitialized = True

    Exit Sub

ErrorTrap:
    If psParent = "VB" Then
        moError.RaiseError(Err, CLASS_NAME, "Initialize")
    Else
        moError.LogErrorMessage(Err, CLASS_NAME, "Initialize", msErrorKey, True, False)
    End If
End Sub
Private Sub IsInitialized()
    On Error GoTo ErrorTrap

    If Not mbInitialized Then
        ' The trap is switched off first, so the raise below is not caught by this routine's own
        ' handler.
        On Error GoTo 0
        Err.Description = "Object not initialized."
        Call moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
    End If

    Exit Sub

ErrorTrap:
    moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
End Sub
Public Sub Clear(Optional ByRef psParent As String = "")
On Error GoTo ErrorTrap

    Call IsInitialized()

    ' Replaces the collection with an empty one; IsRetrieved keeps its current value.
    mcolAnswers = New Collection

    Exit Sub

ErrorTrap:
    If psParent = "VB" Then
        moError.RaiseError(Err, CLASS_NAME, "Clear")
    Else
        moError.LogErrorMessage(Err, CLASS_NAME, "Clear", msErrorKey, False, False)
    End If
End Sub

''' <summary>
''' Builds a CAnswer, stores it under its AnswerID and returns it. A repeated AnswerID makes
''' Collection.Add fail and sends control to the trap; if the trap returns, the result is Nothing.
''' </summary>
Public Function Add(ByRef psAnswerID As String, _
                    ByRef psAnswer As String, _
                    ByRef piScoreValue As Short, _
                    ByRef pbAnswerSelected As Boolean, _
                    Optional ByRef psParent As String = "") As CAnswer
Dim loAnswer As New CAnswer

On Error GoTo ErrorTrap

    Add = Nothing
    Call IsInitialized()

    With loAnswer
        .AnswerID = psAnswerID
        .Answer = psAnswer
        .ScoreValue = piScoreValue
        .AnswerSelected = pbAnswerSelected
        Call mcolAnswers.Add(loAnswer, .Key)
    End With

    Add = loAnswer

    loAnswer = Nothing

    Exit Function

ErrorTrap:
    loAnswer = Nothing
    If psParent = "VB" Then
        moError.RaiseError(Err, CLASS_NAME, "Add")
    Else
        moError.LogErrorMessage(Err, CLASS_NAME, "Add", msErrorKey, False, False)
    End If
End Function
Public Sub Retrieve(ByRef psQuestionID As String, _
                    ByRef piQuestionTotalScore As Short, _
                    Optional ByRef psParent As String = "")
Dim laasAnswers(,)  As String
Dim loAnswer        As CAnswer
Dim liIndex         As Short

On Error GoTo ErrorTrap
On Error GoTo ErrorTrap

    Call IsInitialized()

    ' RetrieveAnswers fills a two-dimensional string array for the question. Rows 2, 4 and 6 of
    ' each column hold the answer ID, the text and the score.
    moDataAccess.RetrieveAnswers(psQuestionID, _
                                 laasAnswers, _
                                 False)
    ' piQuestionTotalScore is an output value. It is reset to 0 and then increased by each
    ' positive score, so scores 1, 0, 2 and -1 give 3.
    piQuestionTotalScore = 0
    ' Columns run from 1 to the upper bound, so column 0 is not read. Answers are appended to
    ' whatever the collection already holds.
    For liIndex = 1 To CShort(UBound(laasAnswers, 2))
        loAnswer = New CAnswer

        With loAnswer
                .AnswerID = laasAnswers(2, liIndex)
                .Answer = laasAnswers(4, liIndex)
                ' A non-numeric score fails in CShort or CDbl and sends control to the trap. The
                ' answers read so far stay stored, and mbRetrieved stays False.
                .ScoreValue = CShort(laasAnswers(6, liIndex))
                If CDbl(laasAnswers(6, liIndex)) > 0 Then
                    piQuestionTotalScore = CShort(CDbl(laasAnswers(6, liIndex)) + piQuestionTotalScore)
                End If

                mcolAnswers.Add(loAnswer, .Key)
        End With
        loAnswer = Nothing
    Next liIndex

    mbRetrieved = True

    Exit Sub

ErrorTrap:

    loAnswer = Nothing

    If psParent = "VB" Then
        moError.RaiseError(Err, CLASS_NAME, "Retrieve")
    Else
        moError.LogErrorMessage(Err, CLASS_NAME, "Retrieve", msErrorKey, True, False)
    End If
End Sub
''' <summary>
''' Reorders the answers using the array from common.ReturnRandom, treating each entry as a 1-based
''' position in the current collection. The new collection replaces the old one only after every
''' answer has been added, so a failure part way through keeps the old order.
''' </summary>
Friend Sub Randomize_Renamed()
Dim lasAnswersOrder()   As Short
Dim liIndex             As Short
Dim loAnswer            As CAnswer
Dim loNewAnswerCol      As Collection

On Error GoTo ErrorTrap

    loNewAnswerCol = New Collection

    Call IsInitialized()

    ' Reordering is allowed only after Retrieve; answers added only through Add do not count.
    If Not IsRetrieved Then
        On Error GoTo 0
        Err.Description = "Object not retrieved."
        Call moError.RaiseError(Err, CLASS_NAME, "Randomize")
    End If

    If Count > 0 Then
        Call common.ReturnRandom(lasAnswersOrder, CShort(Count))

        For liIndex = 0 To CShort(UBound(lasAnswersOrder))
            loAnswer = Item(lasAnswersOrder(liIndex))
            Call loNewAnswerCol.Add(loAnswer, loAnswer.Key)
        Next
        mcolAnswers = loNewAnswerCol
        loAnswer = Nothing

        loNewAnswerCol = Nothing
    End If

    Exit Sub

ErrorTrap:
    moError.RaiseError(Err, CLASS_NAME, "Randomize")
End Sub
''' <summary>
''' Accepts either a 1-based position or an AnswerID key, like Item.
''' </summary>
Public Sub Remove(ByRef pvntIndexKey As Object, _
                  Optional ByRef psParent As String = "")
On Error GoTo ErrorTrap

    Call IsInitialized()

    Call mcolAnswers.Remove(pvntIndexKey)

    Exit Sub

ErrorTrap:
    If psParent = "VB" Then
        moError.RaiseError(Err, CLASS_NAME, "Remove")
    Else
        moError.LogErrorMessage(Err, CLASS_NAME, "Remove", msErrorKey, False, False)
    End If
End Sub
''' <summary>
''' Puts the first answer with AnswerSelected set into poAnswer and returns True. When none is
''' selected, poAnswer is left unchanged and the result is False.
''' </summary>
Public Function GetSelectedAnswer(ByRef poAnswer As CAnswer, _
                                  Optional ByRef psParent As String = "") As Boolean
Dim lsIndex             As Short
On Error GoTo ErrorTrap

    GetSelectedAnswer = False
    For lsIndex = 1 To CShort(Count)
        If Item(lsIndex).AnswerSelected Then
            poAnswer = Item(lsIndex)
            GetSelectedAnswer = True
            Exit Function
        End If
    Next

    Exit Function

ErrorTrap:
    If psParent = "VB" Then
        moError.RaiseError(Err, CLASS_NAME, "GetSelectedAnswer")
    Else
        moError.LogErrorMessage(Err, CLASS_NAME, "GetSelectedAnswer", msErrorKey, False, False)
    End If
End Function
''' <summary>
''' Trims the text, drops backspace, tab, line feed and carriage return characters, and then trims
''' again. The second trim is needed because dropping those characters can expose edge spaces: "A "
''' followed by a carriage return becomes "A " and then "A".
''' </summary>
Private Function RemoveSpecialChars(ByVal psAnswerText As String, _
                                    Optional ByRef psParent As String = "") As String
Dim liIndex As Short
Dim lsTempChar As String
Dim lsTempAnswer As String

On Error GoTo ErrorTrap

    lsTempAnswer = ""
    psAnswerText = Trim(psAnswerText)
    For liIndex = 1 To CShort(Len(psAnswerText))
        lsTempChar = Mid(psAnswerText, liIndex, 1)
        Select Case Asc(lsTempChar)
            Case &H8       'Backspace
            Case &H9       'Tab
            Case &HA       'Line feed
            Case &HD       'Carriage return
            Case Else
                lsTempAnswer = lsTempAnswer & lsTempChar
        End Select
    Next
    RemoveSpecialChars = Trim(lsTempAnswer)

    Exit Function

ErrorTrap:
    If psParent = "VB" Then
        moError.RaiseError(Err, CLASS_NAME, "RemoveSpecialChars")
    Else
        moError.LogErrorMessage(Err, CLASS_NAME, "RemoveSpecialChars", msErrorKey, False, False)
    End If
End Function

Private Sub Class_Initialize_Renamed()
    ' The collection exists from construction, so Count and GetEnumerator work before Initialize.
    mcolAnswers = New Collection
    moError = New CError
End Sub

Public Sub New()
    Call Class_Initialize_Renamed()
End Sub

Private Sub Class_Terminate_Renamed()
    mcolAnswers = Nothing
    moDataAccess = Nothing
    moError = Nothing
End Sub

Protected Overrides Sub Finalize()
    Call Class_Terminate_Renamed()
    MyBase.Finalize()
End Sub

End Class
