' Models one exam question: it holds the question's metadata, loads its answers, turns them into
' HTML input rows, grades a submitted response according to the question type, and returns parsed
' XML text for the question and its answers. Initialize must run before any public Get or Retrieve
' method, because each of them first calls IsInitialized. The answer collection is created only by
' RetrieveAnswers, and GetAnswerText and GetXMLAnswerText call it when Answers is still Nothing.
' ProcessAnswer clears every selection flag, grades the submission, sets IsCorrect and IsAnswered,
' and for most non-choice types adds the raw submission under key "99999". The display methods
' later read the selected answer back through GetSelectedAnswer.
Option explicit On
Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' The ProgId attribute registers the class for COM under that name, so COM clients can create it
''' as well as .NET code.
''' </summary>
<System.Runtime.InteropServices.ProgId("CQuestion_NET.CQuestion")> Public Class CQuestion
	
	''' <summary>
	''' Every error handler passes this name to CError so that logged or raised errors identify this
	''' class.
	''' </summary>
	Const CLASS_NAME As String = "CQuestion"
	
    'local variable(s) to hold property value(s)
	Private moError As CError
    ''' <summary>
    ''' Supplied by Initialize and passed on to the answer collection in RetrieveAnswers; this class
    ''' does not create it.
    ''' </summary>
    Private moDataAccess As CFileAccess
    ''' <summary>
    ''' Created in the constructor and shared by the grading branches and the XML text methods to
    ''' break each question type's XML into comparable strings or display parts.
    ''' </summary>
    Private mobjXMLParser As CXMLParser

    'local variable(s) to hold property value(s)
	Private mbInitialized As Boolean
	''' <summary>
	''' Both navigation positions are only stored and returned here; nothing in this class reads
	''' them.
	''' </summary>
	Private miOriginalNavPosition As Short
	Private miCustomNavPosition As Short
	Private msQuestionID As String
	Private msQuestion As String
	Private msExplanation As String
	Private mbFreeQuestion As Boolean
	Private mbRandomizeAnswers As Boolean
	Private miDifficulty As Short
	Private msGraphicFileName As String
	Private miGraphicHeight As Short
	Private miGraphicWidth As Short
	Private msObjectiveID As String
	Private msSubObjectiveID As String
	Private msCaseStudyID As String
	Private mbIsMarked As Boolean
	Private mbIsAnswered As Boolean
	Private mbIsCorrect As Boolean
	''' <summary>
	''' Raw question XML, parsed by GetXMLQuestionText and GetXMLAnswerText. Those methods skip it
	''' or pass it to the parser depending on the question type.
	''' </summary>
	Private msXMLQuestion As String
	''' <summary>
	''' Passed to mcolAnswers.Retrieve in RetrieveAnswers. No other code in this class assigns it,
	''' and the TotalScoreValue property exposes it read-only.
	''' </summary>
	Private miTotalScoreValue As Short
	Private mbFirstQuestionInCaseStudy As Boolean
	''' <summary>
	''' Context string that Initialize copies from the caller. The logging handlers prefix it to the
	''' question ID, separated by a tab.
	''' </summary>
	Private msErrorKey As String
	Private miQuestionType As Cenumerators.QuestionTypeEnum
    ''' <summary>
    ''' Stays Nothing until RetrieveAnswers runs, and each call to RetrieveAnswers replaces it with
    ''' a new collection.
    ''' </summary>
    Private mcolAnswers As CAnswers
    Private mcolReferences As CReferences

    ''' <summary>
    ''' Returns the same field as QuestionID, but read-only, so callers that collect questions can
    ''' use the ID as a lookup key.
    ''' </summary>
    Public ReadOnly Property Key() As String
        Get
            Key = msQuestionID
        End Get
    End Property


    Public Property XMLQuestion() As String
        Get
            XMLQuestion = msXMLQuestion
        End Get
        Set(Value As String)
            msXMLQuestion = Value
        End Set
    End Property

    Public ReadOnly Property TotalScoreValue() As Short
        Get
            TotalScoreValue = miTotalScoreValue
        End Get
    End Property

    Public Property GraphicWidth() As Short
        Get
            GraphicWidth = miGraphicWidth
        End Get
        Set(Value As Short)
            miGraphicWidth = Value
        End Set
    End Property

    Public Property GraphicHeight() As Short
        Get
            GraphicHeight = miGraphicHeight
        End Get
        Set(Value As Short)
            miGraphicHeight = Value
        End Set
    End Property

    Public Property GraphicFileName() As String
        Get
            GraphicFileName = msGraphicFileName
        End Get
        Set(Value As String)
            msGraphicFileName = Value
        End Set
    End Property

    Public Property Difficulty() As Short
        Get
            Difficulty = miDifficulty
        End Get
        Set(Value As Short)
            miDifficulty = Value
        End Set
    End Property

    Public Property RandomizeAnswers() As Boolean
        Get
            RandomizeAnswers = mbRandomizeAnswers
        End Get
        Set(Value As Boolean)
            mbRandomizeAnswers = Value
        End Set
    End Property

    Public Property FreeQuestion() As Boolean
        Get
            FreeQuestion = mbFreeQuestion
        End Get
        Set(Value As Boolean)
            mbFreeQuestion = Value
        End Set
    End Property

    Public Property Explanation() As String
        Get
            Explanation = msExplanation
        End Get
        Set(Value As String)
            msExplanation = Value
        End Set
    End Property

    Public Property Question() As String
        Get
            Question = msQuestion
        End Get
        Set(Value As String)
            msQuestion = Value
        End Set
    End Property

    Public Property ObjectiveID() As String
        Get
            ObjectiveID = msObjectiveID
        End Get
        Set(Value As String)
            msObjectiveID = Value
        End Set
    End Property

    Public Property OriginalNavPosition() As Short
        Get
            OriginalNavPosition = miOriginalNavPosition
        End Get
        Set(Value As Short)
            miOriginalNavPosition = Value
        End Set
    End Property

    Public Property CustomNavPosition() As Short
        Get
            CustomNavPosition = miCustomNavPosition
        End Get
        Set(Value As Short)
            miCustomNavPosition = Value
        End Set
    End Property

    Public Property QuestionID() As String
        Get
            QuestionID = msQuestionID
        End Get
        Set(Value As String)
            msQuestionID = Value
        End Set
    End Property

    Public Property QuestionType() As Cenumerators.QuestionTypeEnum
        Get
            QuestionType = miQuestionType
        End Get
        Set(Value As Cenumerators.QuestionTypeEnum)
            miQuestionType = Value
        End Set
    End Property

    Public Property IsMarked() As Boolean
        Get
            IsMarked = mbIsMarked
        End Get
        Set(Value As Boolean)
            mbIsMarked = Value
        End Set
    End Property

    Public Property IsAnswered() As Boolean
        Get
            IsAnswered = mbIsAnswered
        End Get
        Set(Value As Boolean)
            mbIsAnswered = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing until RetrieveAnswers has run. Methods that iterate Answers without the
    ''' lazy-load check depend on an earlier load.
    ''' </summary>
    Public ReadOnly Property Answers() As CAnswers
        Get
            Answers = mcolAnswers
        End Get
    End Property

    ''' <summary>
    ''' Writable from outside, but ProcessAnswer also overwrites it through the backing field on
    ''' every grading pass.
    ''' </summary>
    Public Property IsCorrect() As Boolean
        Get
            IsCorrect = mbIsCorrect
        End Get
        Set(Value As Boolean)
            mbIsCorrect = Value
        End Set
    End Property

    Public Property SubObjectiveID() As String
        Get
            SubObjectiveID = msSubObjectiveID
        End Get
        Set(Value As String)
            msSubObjectiveID = Value
        End Set
    End Property

    Public Property CaseStudyID() As String
        Get
            CaseStudyID = msCaseStudyID
        End Get
        Set(Value As String)
            msCaseStudyID = Value
        End Set
    End Property

    Public Property FirstQuestionInCaseStudy() As Boolean
        Get
            FirstQuestionInCaseStudy = mbFirstQuestionInCaseStudy
        End Get
        Set(Value As Boolean)
            mbFirstQuestionInCaseStudy = Value
        End Set
    End Property
    ''' <summary>
    ''' Stores the data-access object and the error key, then marks the instance ready. Nothing here
    ''' validates poDataAccess, so a Nothing value only fails later, inside RetrieveAnswers.
    ''' </summary>
    Public Sub Initialize(ByRef poDataAccess As CFileAccess, ByRef psErrorKey As String, Optional ByRef psParent As String = "")
        On Error GoTo ErrorHandler

        moDataAccess = poDataAccess
        msErrorKey = psErrorKey

        mbInitialized = True

        Exit Sub

ErrorHandler:

        ' Shared convention for every public method: a caller passing "VB" gets the error
        ' re-raised through CError, and any other caller has it logged with the error key instead.
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "Initialize")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "Initialize", msErrorKey, True, False)
        End If
    End Sub


    ''' <summary>
    ''' Guard called at the top of public methods. It raises "Object not initialized." when
    ''' Initialize has not yet set mbInitialized.
    ''' </summary>
    Private Sub IsInitialized()
        On Error GoTo ErrorHandler

        If Not mbInitialized Then
            ' With the local handler turned off, an error raised by RaiseError goes straight back
            ' to the caller instead of re-entering ErrorHandler below.
            On Error GoTo 0
            Err.Description = "Object not initialized."
            moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        End If

        Exit Sub

ErrorHandler:
        moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
    End Sub
    ''' <summary>
    ''' Returns the Explanation property after the initialisation check. The method exists so the
    ''' text is read under the same error-handling convention as the other Get methods.
    ''' </summary>
    Public Function GetExplanationText(Optional ByRef psParent As String = "") As String
        On Error GoTo ErrorHandler

        IsInitialized()

        GetExplanationText = Me.Explanation

        Exit Function

ErrorHandler:

        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "GetExplanationText")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "GetExplanationText", msErrorKey & vbTab & "QuestionID: " & msQuestionID, False, False)
        End If
    End Function
    ''' <summary>
    ''' Returns a string array whose index 1 holds the graphic file name, index 2 the height and
    ''' index 3 the width. For example, a height of 120 and a width of 300 give "120" and "300" at
    ''' indexes 2 and 3.
    ''' </summary>
    Public Function GetGraphicInfo(Optional ByRef psParent As String = "") As String()
        On Error GoTo ErrorHandler

        Dim vsToken As String
        ' Declared with an upper bound of 3, so there are four slots, 0 through 3; slot 0 is never
        ' filled.
        Dim vsGraphicInfo(3) As String


        IsInitialized()

        ' With no file name, slot 1 is left unset, but the height and width are still returned.
        If Me.GraphicFileName = "" Then
            '               no GraphicFileName specified
        Else
            vsToken = Me.GraphicFileName
            ' The file name goes through RemoveBeginSlash before it is stored, so slot 1 can
            ' differ from GraphicFileName.
            RemoveBeginSlash(vsToken)
            vsGraphicInfo(1) = vsToken
        End If

        vsGraphicInfo(2) = CStr(Me.GraphicHeight)
        vsGraphicInfo(3) = CStr(Me.GraphicWidth)

        ' The caller receives a copy made by CopyArray, not the local array itself.
        GetGraphicInfo = VB6.CopyArray(vsGraphicInfo)

        Exit Function

ErrorHandler:

        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "GetGraphicInfo")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "GetGraphicInfo", msErrorKey & vbTab & "QuestionID: " & msQuestionID, False, False)
        End If
    End Function
    Public Function GetQuestionText(Optional ByRef psParent As String = "") As String
        On Error GoTo ErrorHandler

        IsInitialized()

        GetQuestionText = Question

        Exit Function

ErrorHandler:

        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "GetQuestionText")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "GetQuestionText", msErrorKey & vbTab & "QuestionID: " & msQuestionID, False, False)
        End If
    End Function
    ''' <summary>
    ''' Builds a checkbox named Mark that is checked when IsMarked is true. Its onclick calls the
    ''' page's FormChanged script, so marking a question counts as a form change.
    ''' </summary>
    Public Function GetMarkedHTML(Optional ByRef psParent As String = "") As String
        On Error GoTo ErrorHandler

        IsInitialized()

        If IsMarked Then
            GetMarkedHTML = "<input type='checkbox' checked name='Mark' value='1'"
        Else
            GetMarkedHTML = "<input type='checkbox' name='Mark' value='1'"
        End If

        ' For example, a marked question yields "<input type='checkbox' checked name='Mark'
        ' value='1' onclick='FormChanged(this.form);'>".
        GetMarkedHTML = GetMarkedHTML & " onclick='FormChanged(this.form);'>"

        Exit Function

ErrorHandler:

        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "GetMarkedHTML")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "GetMarkedHTML", msErrorKey & vbTab & "QuestionID: " & msQuestionID, False, False)
        End If
    End Function
    ''' <summary>
    ''' Fills pvAnswerArray as a 4-row grid: (0,0) holds the answer count, row 1 the answer text,
    ''' row 2 an HTML input or an image, and row 3 whether the answer scores exactly 1. Each column
    ''' 1..Count is one answer. Blank and HotSpot questions are handed to their own helpers.
    ''' </summary>
    Public Function GetAnswerText(ByRef pvAnswerArray As String(,), Optional ByRef pbShowGraphics As Boolean = False, Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
        On Error GoTo ErrorHandler

        Dim vbIsCorrect As Boolean
        Dim viCount As Short
        Dim vsAnswerSelected As String = ""

        IsInitialized()

        ' Starts at failure and is set to success only after every branch completes. When the
        ' error is logged rather than raised, the caller sees enuFAILURE.
        GetAnswerText = Cenumerators.ReturnTypeEnum.enuFAILURE

        ' Loads the answers on first use. "VB" is passed so that a load failure is re-raised into
        ' this method's handler.
        If Answers Is Nothing Then
            RetrieveAnswers("VB")
        End If

        Select Case QuestionType
            Case Cenumerators.QuestionTypeEnum.enuQuesBlank
                Call GetAnswerTextForQuesBlank(pvAnswerArray, pbShowGraphics)
            Case Cenumerators.QuestionTypeEnum.enuQuesHotSpot
                Call GetAnswerTextForQuesHotSpot(pvAnswerArray, pbShowGraphics)
            Case Else
                With Answers
                    ' The array is redimensioned to the current count. For example, 3 answers give
                    ' a (3,3) array with columns 0..3, and column 0 is unused apart from (0,0).
                    ReDim pvAnswerArray(3, .Count)

                    ' The array is of type String, so the count is stored as text, for example
                    ' "3".
                    pvAnswerArray(0, 0) = .Count

                    For viCount = 1 To .Count
                        pvAnswerArray(1, viCount) = .Item(viCount, "VB").Answer

                        With .Item(viCount, "VB")
                            If .AnswerSelected Then
                                vsAnswerSelected = "checked"
                            Else
                                vsAnswerSelected = ""
                            End If

                            ' Only a ScoreValue of exactly 1 is flagged as correct. A score of 2
                            ' is recorded as False here, although ProcessAnswer's default branch
                            ' treats any non-zero score as correct.
                            If .ScoreValue = 1 Then
                                vbIsCorrect = True
                            Else
                                vbIsCorrect = False
                            End If
                        End With

                        ' Only Single and Multiple types fill row 2 in this loop. For any other
                        ' type that reaches Case Else, row 2 stays unset while rows 1 and 3 are
                        ' still filled.
                        Select Case QuestionType
                            Case Cenumerators.QuestionTypeEnum.enuQuesSingle
                                If pbShowGraphics Then
                                    If vsAnswerSelected = "checked" Then
                                        pvAnswerArray(2, viCount) = "<img src=images/marks/selected.gif alt='Selected'>"
                                    Else
                                        pvAnswerArray(2, viCount) = "<img src=images/marks/unselected.gif alt='Unselected'>"
                                    End If
                                Else
                                    ' The radio value is the answer's key, not its text. This
                                    ' matches ProcessAnswer's default branch, which looks each
                                    ' submitted value up through Answers.Item as a key.
                                    pvAnswerArray(2, viCount) = "<input type='radio' " & vsAnswerSelected & " name='Answer' value ='" & .Item(viCount, "").Key & "' onclick='FormChanged(this.form);'>"
                                End If
                            Case Cenumerators.QuestionTypeEnum.enuQuesMultiple
                                If pbShowGraphics Then
                                    If vsAnswerSelected = "checked" Then
                                        pvAnswerArray(2, viCount) = "<img src=images/marks/checked.gif alt='Checked'>"
                                    Else
                                        pvAnswerArray(2, viCount) = "<img src=images/marks/unchecked.gif alt='Unchecked'>"
                                    End If
                                Else
                                    pvAnswerArray(2, viCount) = "<input type='checkbox' " & vsAnswerSelected & " name='Answer' value ='" & .Item(viCount, "").Key & "' onclick='FormChanged(this.form);'>"
                                End If
                        End Select

                        ' A Boolean stored in the String array becomes "True" or "False".
                        pvAnswerArray(3, viCount) = vbIsCorrect
                    Next viCount
                End With
        End Select

        GetAnswerText = Cenumerators.ReturnTypeEnum.enuSUCCESS

        Exit Function

ErrorHandler:
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "GetAnswerText")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "GetAnswerText", msErrorKey & vbTab & "QuestionID: " & msQuestionID, False, False)
        End If
    End Function

    ''' <summary>
    ''' Renders fill-in-the-blank answers. Column 1 is reserved for the user's typed answer, or an
    ''' empty text box if none is selected, and every answer that is not selected follows from
    ''' column 2 onward.
    ''' </summary>
    Private Sub GetAnswerTextForQuesBlank(ByRef pvAnswerArray As String(,), ByRef pbShowGraphics As Boolean)
        On Error GoTo ErrorHandler

        Dim vbRetVal As Boolean
        Dim iIndex As Short
        Dim iCount As Short
        Dim oAnswer As New CAnswer

        ' Asks the collection for the selected answer. The Boolean result decides which layout is
        ' built below.
        vbRetVal = Answers.GetSelectedAnswer(oAnswer, "")
        iIndex = 2

        With Answers
            If vbRetVal Then
                ' When a selected answer exists it takes column 1, so Count columns suffice. For
                ' example, 3 answers with one selected fill columns 1, 2 and 3.
                ReDim pvAnswerArray(3, .Count)
                pvAnswerArray(0, 0) = .Count
                pvAnswerArray(1, 1) = oAnswer.Answer
                ' The typed answer is lower-cased and HTML-encoded before it goes into the value
                ' attribute, so quotes or angle brackets in it cannot break the tag.
                pvAnswerArray(2, 1) = "<input type='text' name='Answer' value ='" & System.Net.WebUtility.HtmlEncode(LCase(oAnswer.Answer)) & "' onchange='FormChanged(this.form);'>"
                If oAnswer.ScoreValue = 1 Then
                    pvAnswerArray(3, 1) = True
                Else
                    pvAnswerArray(3, 1) = False
                End If
            Else
                ' With nothing selected, one extra column holds the empty text box. For example, 3
                ' answers give a (3,4) array: column 1 is empty and columns 2 to 4 hold the three
                ' answers.
                ReDim pvAnswerArray(3, .Count + 1)
                pvAnswerArray(0, 0) = .Count + 1
                pvAnswerArray(1, 1) = ""
                pvAnswerArray(2, 1) = "<input type='text' name='Answer' value ='' onchange='FormChanged(this.form);'>"
                pvAnswerArray(3, 1) = False
            End If

            ' iIndex starts at 2 and advances only for answers that are not selected, so the
            ' selected one, already placed in column 1, is not written twice.
            For iCount = 1 To .Count
                With .Item(iCount, "VB")
                    If Not .AnswerSelected Then
                        pvAnswerArray(1, iIndex) = .Answer

                        If pbShowGraphics Then
                            pvAnswerArray(2, iIndex) = .Answer
                        Else
                            pvAnswerArray(2, iIndex) = "<input type='text' name='Answer' value ='" & System.Net.WebUtility.HtmlEncode(LCase(.Answer)) & "' onclick='FormChanged(this.form);'>"
                        End If

                        If .ScoreValue = 1 Then
                            pvAnswerArray(3, iIndex) = True
                        Else
                            pvAnswerArray(3, iIndex) = False
                        End If

                        iIndex = iIndex + 1
                    End If
                End With
            Next iCount
        End With

        oAnswer = Nothing

        Exit Sub

ErrorHandler:
        moError.RaiseError(Err, CLASS_NAME, "GetAnswerTextForQuesBlank")
    End Sub


    ''' <summary>
    ''' Same column layout as the blank helper. Inputs here are hidden fields named answer, and
    ''' their values are HTML-encoded but not lower-cased.
    ''' </summary>
    Private Sub GetAnswerTextForQuesHotSpot(ByRef pvAnswerArray As String(,), ByRef pbShowGraphics As Boolean)
        On Error GoTo ErrorHandler

        Dim vbRetVal As Boolean
        Dim iIndex As Short
        Dim iCount As Short
        Dim oAnswer As New CAnswer

        vbRetVal = Answers.GetSelectedAnswer(oAnswer, "")
        iIndex = 2

        With Answers
            If vbRetVal Then
                ReDim pvAnswerArray(3, .Count)
                pvAnswerArray(0, 0) = .Count
                pvAnswerArray(1, 1) = oAnswer.Answer
                ' The stored answer for a hotspot is the clicked coordinate text that
                ' ProcessAnswer saved. Keeping it in a hidden field sends it back unchanged on the
                ' next submit.
                pvAnswerArray(2, 1) = "<input type='hidden' name='answer' value='" & System.Net.WebUtility.HtmlEncode(oAnswer.Answer) & "'>"
                If oAnswer.ScoreValue = 1 Then
                    pvAnswerArray(3, 1) = True
                Else
                    pvAnswerArray(3, 1) = False
                End If
            Else
                ReDim pvAnswerArray(3, .Count + 1)
                pvAnswerArray(0, 0) = .Count + 1
                pvAnswerArray(1, 1) = ""
                pvAnswerArray(2, 1) = "<input type='hidden' name='answer' value=''>"
                pvAnswerArray(3, 1) = False
            End If

            For iCount = 1 To .Count
                With .Item(iCount, "VB")
                    If Not .AnswerSelected Then
                        pvAnswerArray(1, iIndex) = .Answer

                        If pbShowGraphics Then
                            pvAnswerArray(2, iIndex) = .Answer
                        Else
                            pvAnswerArray(2, iIndex) = "<input type='hidden' name='answer' value='" & System.Net.WebUtility.HtmlEncode(.Answer) & "'>"
                        End If

                        If .ScoreValue = 1 Then
                            pvAnswerArray(3, iIndex) = True
                        Else
                            pvAnswerArray(3, iIndex) = False
                        End If

                        iIndex = iIndex + 1
                    End If
                End With
            Next iCount
        End With

        oAnswer = Nothing

        Exit Sub

ErrorHandler:
        moError.RaiseError(Err, CLASS_NAME, "GetAnswerTextForQuesHotSpot")
    End Sub

    ''' <summary>
    ''' Grades one submission. For the non-choice types, the response is in pvAnswerArray(1); for
    ''' the default choice types, answer keys fill indexes 1 through UBound. It returns False when
    ''' grading finishes and True when an error was trapped.
    ''' </summary>
    Friend Function ProcessAnswer(ByRef pvAnswerArray As String()) As Boolean
        On Error GoTo ErrorHandler

        Dim vsAnswer As String
        Dim vsSuppliedAnswer As String

        Dim viIndex As Short
        Dim viTotalScoreValue As Short

        Dim voAnswer As CAnswer
        Dim vsAnswerArray As String()

        ' All selection flags are cleared before grading, so at most the answers this submission
        ' marks, plus any new "99999" entry, end up selected.
        Call ClearAllAnswers()

        Select Case QuestionType

            ' The drag-style types share one pattern. The stored and submitted XML are parsed into
            ' strings, a length mismatch fails at once, and otherwise every ";" chunk of the
            ' stored answer must appear somewhere in the user's string, ignoring case. For
            ' example, stored "A-1;B-2" and submitted "b-2;a-1" have equal length and both chunks
            ' are found, so order does not matter.
            Case Cenumerators.QuestionTypeEnum.enuQuesDropAndConnect

                mbIsCorrect = False

                'remove the new answer so there aren't two new answers
                If Answers.ItemExists("99999", "") Then
                    Answers.Remove("99999", "")
                End If

                'find the right answer
                voAnswer = Answers.Item(1, "VB")

                'answer is what is sent in by the user
                vsAnswer = mobjXMLParser.ParseXMLDropAndConnectAnswer(pvAnswerArray(1), False)

                'suppliedAnswer is what is in the database
                vsSuppliedAnswer = mobjXMLParser.ParseXMLDropAndConnectAnswer(voAnswer.Answer, False)

                'if the answers aren't the same length immediately tag it as incorrect
                If (Len(vsAnswer) <> Len(vsSuppliedAnswer)) Then
                    ' The length test stops a submission with extra pairs from passing. For
                    ' example, "A-1;B-2;C-3" contains both stored chunks but is longer, so it is
                    ' marked incorrect.
                    mbIsCorrect = False
                Else
                    'split the answer from the database into smaller chunks at the semicolon
                    vsAnswerArray = Split(vsSuppliedAnswer, ";")

                    'loop through and check each chunk
                    For viIndex = 0 To UBound(vsAnswerArray)
                        'if the answer is found then it might be correct, if not tag it as incorrect and stop checking
                        If (InStr(1, UCase(vsAnswer), UCase(vsAnswerArray(viIndex))) > 0) Then
                            mbIsCorrect = True
                        Else
                            mbIsCorrect = False
                            Exit For
                        End If
                    Next viIndex
                End If

                If mbIsCorrect Then
                    ' Only the first answer in the collection is treated as the reference
                    ' solution. A correct submission selects it instead of adding a new entry.
                    voAnswer.AnswerSelected = True
                Else
                    'create a new answer
                    Answers.Add("99999", pvAnswerArray(1), False, True, "VB")
                End If

            ' Same chunk comparison as Drop and Connect, using the tree parser on both the
            ' submitted XML and the stored XML.
            Case Cenumerators.QuestionTypeEnum.enuQuesCreateTree
                mbIsCorrect = False

                'remove the new answer so there aren't two new answers
                If Answers.ItemExists("99999", "") Then
                    Answers.Remove("99999", "")
                End If

                'find the right answer
                voAnswer = Answers.Item(1, "VB")

                'answer is what is sent in by the user
                vsAnswer = mobjXMLParser.ParseXMLTreeAnswer(pvAnswerArray(1))

                'suppliedAnswer is what is in the database
                vsSuppliedAnswer = mobjXMLParser.ParseXMLTreeAnswer(voAnswer.Answer)

                'if the answers aren't the same length immediately tag it as incorrect
                If (Len(vsAnswer) <> Len(vsSuppliedAnswer)) Then
                    mbIsCorrect = False
                Else
                    'split the answer from the database into smaller chunks at the semicolon
                    vsAnswerArray = Split(vsSuppliedAnswer, ";")

                    'loop through and check each chunk
                    For viIndex = 0 To UBound(vsAnswerArray)
                        'if the answer is found then it might be correct, if not tag it as incorrect and stop checking
                        If (InStr(1, UCase(vsAnswer), UCase(vsAnswerArray(viIndex))) > 0) Then
                            mbIsCorrect = True
                        Else
                            mbIsCorrect = False
                            Exit For
                        End If
                    Next viIndex
                End If

                If mbIsCorrect Then
                    voAnswer.AnswerSelected = True
                Else
                    'create a new answer
                    Answers.Add("99999", pvAnswerArray(1), False, True, "VB")
                End If

            ' Both sides go through the Select and Place parser with identical flags, so the two
            ' strings are built the same way before their lengths and chunks are compared.
            Case Cenumerators.QuestionTypeEnum.enuQuesSelectAndPlace
                mbIsCorrect = False

                'remove the new answer so there aren't two new answers
                If Answers.ItemExists("99999", "") Then
                    Answers.Remove("99999", "")
                End If

                'find the right answer
                voAnswer = Answers.Item(1, "VB")

                'answer is what is sent in by the user
                vsAnswer = mobjXMLParser.ParseXMLSelectAndPlaceAnswer(pvAnswerArray(1), True, False, False, False)

                'suppliedAnswer is what is in the database
                vsSuppliedAnswer = mobjXMLParser.ParseXMLSelectAndPlaceAnswer(voAnswer.Answer, True, False, False, False)

                'if the answers aren't the same length immediately tag it as incorrect
                If (Len(vsAnswer) <> Len(vsSuppliedAnswer)) Then
                    mbIsCorrect = False
                Else
                    'split the answer from the database into smaller chunks at the semicolon
                    vsAnswerArray = Split(vsSuppliedAnswer, ";")

                    'loop through and check each chunk
                    For viIndex = 0 To UBound(vsAnswerArray)
                        'if the answer is found then it might be correct, if not tag it as incorrect and stop checking
                        If (InStr(1, UCase(vsAnswer), UCase(vsAnswerArray(viIndex))) > 0) Then
                            mbIsCorrect = True
                        Else
                            mbIsCorrect = False
                            Exit For
                        End If
                    Next viIndex
                End If

                If mbIsCorrect Then
                    voAnswer.AnswerSelected = True
                Else
                    'create a new answer
                    Answers.Add("99999", pvAnswerArray(1), False, True, "VB")
                End If

            ' Console and Live Screen share this branch. There is no length check here, and the
            ' stored answer is split on the two-character separator "|;". Extra text in the user's
            ' answer therefore does not make it wrong, as long as every stored chunk appears in
            ' it.
            Case Cenumerators.QuestionTypeEnum.enuQuesConsole, Cenumerators.QuestionTypeEnum.enuQuesLiveScreen
                mbIsCorrect = False

                'remove the new answer so there aren't two new answers
                If Answers.ItemExists("99999", "") Then
                    Answers.Remove("99999", "")
                End If

                'find the right answer
                voAnswer = Answers.Item(1, "VB")

                'answer is what is sent in by the user
                vsAnswer = mobjXMLParser.ParseXMLConsoleAnswerCompare(pvAnswerArray(1), True)

                'suppliedAnswer is what is in the database
                vsSuppliedAnswer = mobjXMLParser.ParseXMLConsoleAnswerCompare(voAnswer.Answer, True)

                'split the answer from the database into smaller chunks
                vsAnswerArray = Split(vsSuppliedAnswer, "|;")

                'loop through and check each chunk
                For viIndex = 0 To UBound(vsAnswerArray)
                    'if the answer is found then it might be correct, if not tag it as incorrect and stop checking
                    If (InStr(1, UCase(vsAnswer), UCase(vsAnswerArray(viIndex))) > 0) Then
                        mbIsCorrect = True
                    Else
                        mbIsCorrect = False
                        Exit For
                    End If
                Next viIndex

                If mbIsCorrect Then
                    voAnswer.AnswerSelected = True
                Else
                    'create a new answer
                    Answers.Add("99999", pvAnswerArray(1), False, True, "VB")
                End If

            ' The stored command is split on the literal two-character string "/s" rather than on
            ' a space, and each piece must occur in the user's parsed command, ignoring case.
            Case Cenumerators.QuestionTypeEnum.enuQuesCommandLine
                mbIsCorrect = False

                'remove the new answer so there aren't two new answers
                If Answers.ItemExists("99999", "") Then
                    Answers.Remove("99999", "")
                End If

                'find the right answer
                voAnswer = Answers.Item(1, "VB")

                'answer is what is sent in by the user
                vsAnswer = mobjXMLParser.ParseXMLCommandLineAnswer(pvAnswerArray(1))

                'suppliedAnswer is what is in the database
                vsSuppliedAnswer = mobjXMLParser.ParseXMLCommandLineAnswer(voAnswer.Answer)

                'split the answer from the database into smaller chunks
                vsAnswerArray = Split(vsSuppliedAnswer, "/s")

                'loop through and check each chunk
                For viIndex = 0 To UBound(vsAnswerArray)
                    'if the answer is found then it might be correct, if not tag it as incorrect and stop checking
                    If (InStr(1, UCase(vsAnswer), UCase(vsAnswerArray(viIndex))) > 0) Then
                        mbIsCorrect = True
                    Else
                        mbIsCorrect = False
                        Exit For
                    End If
                Next viIndex

                If mbIsCorrect Then
                    voAnswer.AnswerSelected = True
                Else
                    'create a new answer
                    Answers.Add("99999", pvAnswerArray(1), False, True, "VB")
                End If

            ' Same length check and containment test as the other drag types, but the stored list
            ' is split on commas.
            Case Cenumerators.QuestionTypeEnum.enuQuesBuildList
                mbIsCorrect = False

                'remove the new answer so there aren't two new answers
                If Answers.ItemExists("99999", "") Then
                    Answers.Remove("99999", "")
                End If

                'find the right answer
                voAnswer = Answers.Item(1, "VB")

                'answer is what is sent in by the user
                vsAnswer = mobjXMLParser.ParseXMLBuildListAnswer(pvAnswerArray(1))

                'suppliedAnswer is what is in the database
                vsSuppliedAnswer = mobjXMLParser.ParseXMLBuildListAnswer(voAnswer.Answer)

                'if the answers aren't the same length immediately tag it as incorrect
                If (Len(vsAnswer) <> Len(vsSuppliedAnswer)) Then
                    mbIsCorrect = False
                Else
                    'split the answer from the database into smaller chunks at the comma
                    vsAnswerArray = Split(vsSuppliedAnswer, ",")

                    'loop through and check each chunk
                    For viIndex = 0 To UBound(vsAnswerArray)
                        'if the answer is found then it might be correct, if not tag it as incorrect and stop checking
                        If (InStr(1, UCase(vsAnswer), UCase(vsAnswerArray(viIndex))) > 0) Then
                            mbIsCorrect = True
                        Else
                            mbIsCorrect = False
                            Exit For
                        End If
                    Next viIndex
                End If

                If mbIsCorrect Then
                    voAnswer.AnswerSelected = True
                Else
                    'create a new answer
                    Answers.Add("99999", pvAnswerArray(1), False, True, "VB")
                End If

            ' Unlike the chunk-based types, Reorder List needs an exact match of the whole parsed
            ' string after upper-casing, so the order of the items counts.
            Case Cenumerators.QuestionTypeEnum.enuQuesReorderList
                mbIsCorrect = False

                'remove the new answer so there aren't two new answers
                If Answers.ItemExists("99999", "") Then
                    Answers.Remove("99999", "")
                End If

                'find the right answer
                voAnswer = Answers.Item(1, "VB")

                'answer is what is sent in by the user
                vsAnswer = UCase(mobjXMLParser.ParseXMLReorderListAnswer(pvAnswerArray(1)))

                'suppliedAnswer is what is in the database
                vsSuppliedAnswer = mobjXMLParser.ParseXMLReorderListAnswer(voAnswer.Answer)

                ' The user's side was upper-cased when it was parsed, and the stored side is
                ' upper-cased here, so the comparison ignores case only.
                If vsAnswer = UCase(vsSuppliedAnswer) Then
                    mbIsCorrect = True
                    voAnswer.AnswerSelected = True
                Else
                    'create a new answer
                    Answers.Add("99999", pvAnswerArray(1), False, True, "VB")
                End If

            Case Cenumerators.QuestionTypeEnum.enuQuesBuildAndReorder
                mbIsCorrect = False

                'remove the new answer so there aren't two new answers
                If Answers.ItemExists("99999", "") Then
                    Answers.Remove("99999", "")
                End If

                'find the right answer
                voAnswer = Answers.Item(1, "VB")

                'answer is what is sent in by the user
                vsAnswer = UCase(mobjXMLParser.ParseXMLBuildAndReorderAnswer(pvAnswerArray(1)))

                'suppliedAnswer is what is in the database
                vsSuppliedAnswer = mobjXMLParser.ParseXMLBuildAndReorderAnswer(voAnswer.Answer)

                If vsAnswer = UCase(vsSuppliedAnswer) Then
                    mbIsCorrect = True
                    voAnswer.AnswerSelected = True
                Else
                    'create a new answer
                    Answers.Add("99999", pvAnswerArray(1), False, True, "VB")
                End If

            ' Each answer is tested in turn for whether the clicked coordinates fall inside its
            ' region. The first region that contains the click decides both correctness and the
            ' score recorded.
            Case Cenumerators.QuestionTypeEnum.enuQuesHotSpot
                mbIsCorrect = False

                'remove the new answer so there aren't two new answers
                If Answers.ItemExists("99999", "") Then
                    Answers.Remove("99999", "")
                End If

                ' Stays 0 when the click hits no region, so the stored submission then carries a
                ' zero score.
                viTotalScoreValue = 0

                For Each voAnswer In Answers
                    If voAnswer.IsInAnswerCoordinates(pvAnswerArray(1), QuestionType) Then
                        If voAnswer.ScoreValue > 0 Then
                            mbIsCorrect = True
                        End If

                        ' The score of the first region that was hit is kept even when it is 0 or
                        ' negative; only a positive score makes the answer correct.
                        viTotalScoreValue = voAnswer.ScoreValue
                        Exit For
                    End If
                Next voAnswer

                ' The click is always stored as a new "99999" entry, with the matched score,
                ' whether or not it hit a region.
                Answers.Add("99999", pvAnswerArray(1), viTotalScoreValue, True, "VB")

                '"Answer" contains x,y coordinates clicked by the user

            Case Cenumerators.QuestionTypeEnum.enuQuesBlank
                ' Compares the typed text with every stored answer, ignoring case. A stored wrong
                ' answer can match too, and it is then selected but left incorrect.
                Dim bFound As Boolean

                mbIsCorrect = False
                bFound = False

                'remove the new answer so there aren't two new answers
                If Answers.ItemExists("99999", "") Then
                    Answers.Remove("99999", "")
                End If

                'find the right answer
                For Each voAnswer In Answers
                    'look at each answer and compare to the answer typed in by the user
                    If UCase(voAnswer.Answer) = UCase(pvAnswerArray(1)) Then
                        'The user's answer matches an answer in the database.  Determine if the answer the user gave is correct
                        If voAnswer.ScoreValue > 0 Then
                            mbIsCorrect = True
                        Else
                            mbIsCorrect = False
                        End If

                        'Mark the user's answer as selected
                        voAnswer.AnswerSelected = True

                        bFound = True
                        'found the answer so jump out of the loop
                        Exit For
                    End If
                Next voAnswer

                ' Text that matches no stored answer is kept as a new "99999" entry, so it can be
                ' shown back to the user later.
                If bFound = False Then
                    'create a new answer
                    Answers.Add("99999", pvAnswerArray(1), False, True, "VB")
                End If

            ' Only the first answer's region is tested here, unlike the single HotSpot branch,
            ' which walks every answer.
            Case Cenumerators.QuestionTypeEnum.enuQuesMultipleHotspot
                mbIsCorrect = False

                'remove the new answer so there aren't two new answers
                If Answers.ItemExists("99999", "") Then
                    Answers.Remove("99999", "")
                End If

                viTotalScoreValue = 0

                voAnswer = Answers.Item(1, "VB")
                If voAnswer.IsInAnswerCoordinates(pvAnswerArray(1), Cenumerators.QuestionTypeEnum.enuQuesMultipleHotspot) Then
                    mbIsCorrect = True
                    viTotalScoreValue = voAnswer.ScoreValue
                End If
                voAnswer = Nothing

                Answers.Add("99999", pvAnswerArray(1), viTotalScoreValue, True, "VB")

            ' Uses the chunk comparison, but the submission is added as "99999" with a score of 0
            ' even when it is correct. A correct answer also selects the reference answer.
            Case Cenumerators.QuestionTypeEnum.enuQuesHotArea
                mbIsCorrect = False

                'remove the new answer so there aren't two new answers
                If Answers.ItemExists("99999", "") Then
                    Answers.Remove("99999", "")
                End If

                'find the right answer
                voAnswer = Answers.Item(1, "VB")

                'answer is what is sent in by the user
                vsAnswer = mobjXMLParser.ParseXMLHotAreaAnswer(pvAnswerArray(1))

                'suppliedAnswer is what is in the database
                vsSuppliedAnswer = mobjXMLParser.ParseXMLHotAreaAnswer(voAnswer.Answer)

                'if the answers aren't the same length immediately tag it as incorrect
                If (Len(vsAnswer) <> Len(vsSuppliedAnswer)) Then
                    mbIsCorrect = False
                Else
                    'split the answer from the database into smaller chunks at the semicolon
                    vsAnswerArray = Split(vsSuppliedAnswer, ";")

                    'loop through and check each chunk
                    For viIndex = 0 To UBound(vsAnswerArray)
                        'if the answer is found then it might be correct, if not tag it as incorrect and stop checking
                        If (InStr(1, UCase(vsAnswer), UCase(vsAnswerArray(viIndex))) > 0) Then
                            mbIsCorrect = True
                        Else
                            mbIsCorrect = False
                            Exit For
                        End If
                    Next viIndex
                End If

                If mbIsCorrect Then
                    voAnswer.AnswerSelected = True
                End If

                'create a new answer
                Answers.Add("99999", pvAnswerArray(1), 0, True, "VB")

            ' The choice types end up here. mbIsCorrect starts true and is cleared if any chosen
            ' key has a zero score or if the number chosen differs from the number of correct
            ' answers. For example, with correct keys A and C, choosing only A, or choosing A, B
            ' and C, is marked wrong.
            Case Else
                mbIsCorrect = True

                ' Index 0 of the submitted array is skipped; the keys are read from index 1
                ' upward. A key that is missing from the collection raises an error and sends
                ' control to ErrorHandler.
                For viIndex = 1 To UBound(pvAnswerArray)
                    Answers.Item(pvAnswerArray(viIndex), "VB").AnswerSelected = True

                    If Answers.Item(pvAnswerArray(viIndex), "VB").ScoreValue = 0 Then
                        mbIsCorrect = False
                    End If
                Next viIndex

                ' The count of chosen keys, UBound of the array, must also equal the number of
                ' correct answers. With keys at indices 1 and 2, UBound is 2.
                If UBound(pvAnswerArray) <> Answers.NumCorrect("") Then
                    mbIsCorrect = False
                End If
        End Select

        ' Reached after every branch, so any submission that grades without error counts as
        ' answered, whether it was right or wrong.
        mbIsAnswered = True

        ProcessAnswer = False

        Exit Function

ErrorHandler:
        ' The True return value is set before RaiseError, so a caller that traps the raised error
        ' can still see the failure flag.
        ProcessAnswer = True

        moError.RaiseError(Err, CLASS_NAME, "ProcessAnswer")
    End Function
    ''' <summary>
    ''' Resets the question to unanswered by clearing every selection flag. Neither IsCorrect nor
    ''' any stored "99999" entry is touched.
    ''' </summary>
    Friend Function ProcessBlankAnswer() As Cenumerators.ReturnTypeEnum
        On Error GoTo ErrorHandler

        ProcessBlankAnswer = Cenumerators.ReturnTypeEnum.enuFAILURE

        Call ClearAllAnswers()

        IsAnswered = False

        ProcessBlankAnswer = Cenumerators.ReturnTypeEnum.enuSUCCESS

        Exit Function

ErrorHandler:
        moError.RaiseError(Err, CLASS_NAME, "ProcessAnswer")
    End Function
    ''' <summary>
    ''' Walks the whole collection and sets each answer's selection flag to False. It depends on
    ''' Answers having been loaded.
    ''' </summary>
    Private Sub ClearAllAnswers()
        On Error GoTo ErrorHandler

        Dim oAnswer As CAnswer

        For Each oAnswer In Answers
            oAnswer.AnswerSelected = False
        Next 

        Exit Sub

ErrorHandler:
        moError.RaiseError(Err, CLASS_NAME, "ClearAllAnswers")
    End Sub
    ''' <summary>
    ''' Creates a fresh collection, initialises it with the same data access and error key, and
    ''' loads this question's answers by QuestionID. Selections held by the earlier collection are
    ''' discarded.
    ''' </summary>
    Public Sub RetrieveAnswers(Optional ByRef psParent As String = "")
        On Error GoTo ErrorHandler

        IsInitialized()

        mcolAnswers = New CAnswers

        ' "VB" is passed so that errors inside the collection are re-raised into this method's
        ' handler rather than logged there.
        mcolAnswers.Initialize(moDataAccess, msErrorKey, "VB")
        mcolAnswers.Retrieve(QuestionID, miTotalScoreValue, "VB")

        ' Shuffling happens right after loading, so the column order in GetAnswerText follows the
        ' randomised order.
        If RandomizeAnswers Then
            mcolAnswers.Randomize_Renamed()
        End If

        Exit Sub

ErrorHandler:

        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "RetrieveAnswers")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "RetrieveAnswers", msErrorKey & vbTab & "QuestionID: " & msQuestionID, True, False)
        End If
    End Sub
    ''' <summary>
    ''' Parses msXMLQuestion into display parts for the XML-based question types. It returns Nothing
    ''' when the XML is empty or when the type is not listed below.
    ''' </summary>
    Public Function GetXMLQuestionText(Optional ByRef psParent As String = "") As String()
        On Error GoTo ErrorHandler

        Dim vsQuestionText() As String
        Dim oAns As CAnswer

        IsInitialized()

        Select Case QuestionType
            Case Cenumerators.QuestionTypeEnum.enuQuesDropAndConnect
                If msXMLQuestion <> "" Then
                    mobjXMLParser.ParseXMLDropAndConnectQuestion(msXMLQuestion, vsQuestionText)
                End If

            Case Cenumerators.QuestionTypeEnum.enuQuesCreateTree
                If msXMLQuestion <> "" Then
                    mobjXMLParser.ParseXMLTreeQuestion(msXMLQuestion, vsQuestionText)
                End If

            Case Cenumerators.QuestionTypeEnum.enuQuesSelectAndPlace
                If msXMLQuestion <> "" Then
                    Call mobjXMLParser.ParseXMLSelectAndPlaceQuestion(msXMLQuestion, vsQuestionText)
                    ' One slot is added to the parser's array for the reference answer. For
                    ' example, parts at indexes 0 to 2 become 0 to 3, and the answer goes into
                    ' index 3.
                    ReDim Preserve vsQuestionText(UBound(vsQuestionText) + 1)

                    ' Iterates Answers without loading it first, so the answers must already be
                    ' loaded. The first answer with a positive score is the one whose parsed text
                    ' is appended.
                    For Each oAns In Answers
                        With oAns
                            If .ScoreValue > 0 Then
                                vsQuestionText(UBound(vsQuestionText)) = mobjXMLParser.ParseXMLSelectAndPlaceAnswer(.Answer, False, True, True, False)
                                Exit For
                            End If
                        End With
                    Next oAns
                End If

            Case Cenumerators.QuestionTypeEnum.enuQuesBuildList
                If msXMLQuestion <> "" Then
                    mobjXMLParser.ParseXMLBuildListQuestion(msXMLQuestion, vsQuestionText)
                End If

            Case Cenumerators.QuestionTypeEnum.enuQuesReorderList
                If msXMLQuestion <> "" Then
                    mobjXMLParser.ParseXMLReorderListQuestion(msXMLQuestion, vsQuestionText)
                End If

            Case Cenumerators.QuestionTypeEnum.enuQuesBuildAndReorder
                If msXMLQuestion <> "" Then
                    mobjXMLParser.ParseXMLBuildAndReorderQuestion(msXMLQuestion, vsQuestionText)
                End If

            Case Cenumerators.QuestionTypeEnum.enuQuesConsole, Cenumerators.QuestionTypeEnum.enuQuesLiveScreen
                If msXMLQuestion <> "" Then
                    mobjXMLParser.ParseXMLConsoleQuestion(msXMLQuestion, vsQuestionText)
                End If

            Case Cenumerators.QuestionTypeEnum.enuQuesCommandLine
                If msXMLQuestion <> "" Then
                    mobjXMLParser.ParseXMLCommandLineQuestion(msXMLQuestion, vsQuestionText)
                End If

            Case Cenumerators.QuestionTypeEnum.enuQuesHotArea
                If msXMLQuestion <> "" Then
                    mobjXMLParser.ParseXMLHotAreaQuestion(msXMLQuestion, vsQuestionText)
                End If
        End Select

        ' vsQuestionText is only filled by the parser calls, so for any type not listed in the
        ' Select it stays unassigned.
        GetXMLQuestionText = vsQuestionText

        Exit Function

ErrorHandler:
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "GetXMLQuestionText")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "GetXMLQuestionText", msErrorKey & vbTab & "QuestionID: " & msQuestionID, False, False)
        End If
    End Function

    ''' <summary>
    ''' Returns the parsed question parts, then one slot holding the first positive-scoring answer's
    ''' parsed text. When pbIncludeUserAnswer is set, a final slot holds the user's parsed answer,
    ''' or "" if the question is unanswered. For example, 3 question parts give the answer at index
    ''' 3 and the user answer at index 4.
    ''' </summary>
    Public Function GetXMLAnswerText(Optional ByRef pbIncludeUserAnswer As Boolean = False, Optional ByRef psParent As String = "") As String()
        On Error GoTo ErrorHandler

        Dim vsAnswerText() As String
        Dim oAns As CAnswer

        IsInitialized()

        If Answers Is Nothing Then
            RetrieveAnswers("VB")
        End If

        'Call the parse XML functions to return the answer text
        Select Case QuestionType
            Case Cenumerators.QuestionTypeEnum.enuQuesDropAndConnect
                mobjXMLParser.ParseXMLDropAndConnectQuestion(msXMLQuestion, vsAnswerText)
                ' Unlike GetXMLQuestionText, this parses msXMLQuestion without checking whether it
                ' is empty first.
                ReDim Preserve vsAnswerText(UBound(vsAnswerText) + 1)

                For Each oAns In Answers
                    With oAns
                        If .ScoreValue > 0 Then
                            vsAnswerText(UBound(vsAnswerText)) = mobjXMLParser.ParseXMLDropAndConnectAnswer(.Answer, True)
                            Exit For
                        End If
                    End With
                Next oAns

            Case Cenumerators.QuestionTypeEnum.enuQuesCreateTree
                mobjXMLParser.ParseXMLTreeQuestion(msXMLQuestion, vsAnswerText)
                ReDim Preserve vsAnswerText(UBound(vsAnswerText) + 1)

                For Each oAns In Answers
                    With oAns
                        If .ScoreValue > 0 Then
                            vsAnswerText(UBound(vsAnswerText)) = mobjXMLParser.ParseXMLTreeAnswer(.Answer)
                            Exit For
                        End If
                    End With
                Next oAns

            Case Cenumerators.QuestionTypeEnum.enuQuesSelectAndPlace
                mobjXMLParser.ParseXMLSelectAndPlaceQuestion(msXMLQuestion, vsAnswerText)
                ReDim Preserve vsAnswerText(UBound(vsAnswerText) + 1)

                For Each oAns In Answers
                    With oAns
                        If .ScoreValue > 0 Then
                            vsAnswerText(UBound(vsAnswerText)) = mobjXMLParser.ParseXMLSelectAndPlaceAnswer(.Answer, True, True, True, False)
                            Exit For
                        End If
                    End With
                Next oAns

            Case Cenumerators.QuestionTypeEnum.enuQuesBuildList
                mobjXMLParser.ParseXMLBuildListQuestion(msXMLQuestion, vsAnswerText)
                ReDim Preserve vsAnswerText(UBound(vsAnswerText) + 1)

                For Each oAns In Answers
                    With oAns
                        If .ScoreValue > 0 Then
                            vsAnswerText(UBound(vsAnswerText)) = mobjXMLParser.ParseXMLBuildListAnswer(.Answer)
                            Exit For
                        End If
                    End With
                Next oAns

            Case Cenumerators.QuestionTypeEnum.enuQuesReorderList
                mobjXMLParser.ParseXMLReorderListQuestion(msXMLQuestion, vsAnswerText)
                ReDim Preserve vsAnswerText(UBound(vsAnswerText) + 1)

                For Each oAns In Answers
                    With oAns
                        If .ScoreValue > 0 Then
                            vsAnswerText(UBound(vsAnswerText)) = mobjXMLParser.ParseXMLReorderListAnswer(.Answer)
                            Exit For
                        End If
                    End With
                Next oAns

            Case Cenumerators.QuestionTypeEnum.enuQuesBuildAndReorder
                mobjXMLParser.ParseXMLBuildAndReorderQuestion(msXMLQuestion, vsAnswerText)
                ReDim Preserve vsAnswerText(UBound(vsAnswerText) + 1)

                For Each oAns In Answers
                    With oAns
                        If .ScoreValue > 0 Then
                            vsAnswerText(UBound(vsAnswerText)) = mobjXMLParser.ParseXMLBuildAndReorderAnswer(.Answer)
                            Exit For
                        End If
                    End With
                Next oAns

            Case Cenumerators.QuestionTypeEnum.enuQuesConsole, Cenumerators.QuestionTypeEnum.enuQuesLiveScreen
                mobjXMLParser.ParseXMLConsoleQuestion(msXMLQuestion, vsAnswerText)
                ReDim Preserve vsAnswerText(UBound(vsAnswerText) + 1)

                For Each oAns In Answers
                    With oAns
                        If .ScoreValue > 0 Then
                            vsAnswerText(UBound(vsAnswerText)) = mobjXMLParser.ParseXMLConsoleAnswer(.Answer)
                            Exit For
                        End If
                    End With
                Next oAns

            Case Cenumerators.QuestionTypeEnum.enuQuesCommandLine
                mobjXMLParser.ParseXMLCommandLineQuestion(msXMLQuestion, vsAnswerText)
                ReDim Preserve vsAnswerText(UBound(vsAnswerText) + 1)

                For Each oAns In Answers
                    With oAns
                        If .ScoreValue > 0 Then
                            vsAnswerText(UBound(vsAnswerText)) = mobjXMLParser.ParseXMLCommandLineAnswer(.Answer)
                            Exit For
                        End If
                    End With
                Next oAns

            Case Cenumerators.QuestionTypeEnum.enuQuesMultipleHotspot
                mobjXMLParser.ParseXMLMultiHotspotQuestion(msXMLQuestion, vsAnswerText)
                ReDim Preserve vsAnswerText(UBound(vsAnswerText) + 1)

                For Each oAns In Answers
                    With oAns
                        ' The selected answer is skipped here because, for Multiple Hotspot, the
                        ' selected entry is the user's stored click. The first positive-scoring
                        ' answer that is not selected is the reference.
                        If .ScoreValue > 0 And Not .AnswerSelected Then
                            vsAnswerText(UBound(vsAnswerText)) = mobjXMLParser.ParseXMLMultiHotspotAnswer(.Answer)
                            Exit For
                        End If
                    End With
                Next oAns

            Case Cenumerators.QuestionTypeEnum.enuQuesHotArea
                mobjXMLParser.ParseXMLHotAreaQuestion(msXMLQuestion, vsAnswerText)
                ReDim Preserve vsAnswerText(UBound(vsAnswerText) + 1)

                For Each oAns In Answers
                    With oAns
                        If .ScoreValue > 0 Then
                            vsAnswerText(UBound(vsAnswerText)) = mobjXMLParser.ParseXMLHotAreaAnswer(.Answer)
                            Exit For
                        End If
                    End With
                Next oAns
        End Select

        ' The extra slot is added only on request, so callers that do not ask for it get one
        ' element fewer.
        If pbIncludeUserAnswer Then
            'Grab the user's answers only if requested
            ReDim Preserve vsAnswerText(UBound(vsAnswerText) + 1)
            ' Multiple Hotspot returns the stored coordinates as they are. The other types go back
            ' through their XML parser.
            If IsAnswered Then
                If QuestionType = Cenumerators.QuestionTypeEnum.enuQuesMultipleHotspot Then
                    vsAnswerText(UBound(vsAnswerText)) = GetUserAnswerTextForQuesMultiHotSpot()
                Else
                    vsAnswerText(UBound(vsAnswerText)) = GetXMLParsedUserAnswerText()
                End If
            Else
                vsAnswerText(UBound(vsAnswerText)) = ""
            End If
        End If

        GetXMLAnswerText = vsAnswerText

        Exit Function

ErrorHandler:

        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "GetXMLAnswerText")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "GetXMLAnswerText", msErrorKey & vbTab & "QuestionID: " & msQuestionID, False, False)
        End If
    End Function
    ''' <summary>
    ''' Fetches the selected answer, which after grading is either the matched stored answer or the
    ''' "99999" submission. It then parses that answer with the same parser, and the same flags,
    ''' used for the reference answer in GetXMLAnswerText. It returns "" when nothing is selected or
    ''' the type is not listed.
    ''' </summary>
    Private Function GetXMLParsedUserAnswerText() As String
        On Error GoTo ErrorHandler

        Dim voAnswer As CAnswer
        Dim vsAnswerText As String
        Dim vsXMLAnswerText As String

        vsAnswerText = ""
        vsXMLAnswerText = ""

        ' If no answer is selected, vsAnswerText stays "" and the parsing below is skipped.
        If Answers.GetSelectedAnswer(voAnswer, "VB") Then
            With voAnswer
                vsAnswerText = .Answer
            End With
        End If

        If vsAnswerText <> "" Then
            Select Case QuestionType
                Case Cenumerators.QuestionTypeEnum.enuQuesDropAndConnect
                    vsXMLAnswerText = mobjXMLParser.ParseXMLDropAndConnectAnswer(vsAnswerText, True)

                Case Cenumerators.QuestionTypeEnum.enuQuesCreateTree
                    vsXMLAnswerText = mobjXMLParser.ParseXMLTreeAnswer(vsAnswerText)

                Case Cenumerators.QuestionTypeEnum.enuQuesSelectAndPlace
                    vsXMLAnswerText = mobjXMLParser.ParseXMLSelectAndPlaceAnswer(vsAnswerText, True, True, True, False)

                Case Cenumerators.QuestionTypeEnum.enuQuesBuildList
                    vsXMLAnswerText = mobjXMLParser.ParseXMLBuildListAnswer(vsAnswerText)

                Case Cenumerators.QuestionTypeEnum.enuQuesReorderList
                    vsXMLAnswerText = mobjXMLParser.ParseXMLReorderListAnswer(vsAnswerText)

                Case Cenumerators.QuestionTypeEnum.enuQuesBuildAndReorder
                    vsXMLAnswerText = mobjXMLParser.ParseXMLBuildAndReorderAnswer(vsAnswerText)

                Case Cenumerators.QuestionTypeEnum.enuQuesConsole, Cenumerators.QuestionTypeEnum.enuQuesLiveScreen
                    vsXMLAnswerText = mobjXMLParser.ParseXMLConsoleAnswer(vsAnswerText)

                Case Cenumerators.QuestionTypeEnum.enuQuesCommandLine
                    vsXMLAnswerText = mobjXMLParser.ParseXMLCommandLineAnswer(vsAnswerText)

                Case Cenumerators.QuestionTypeEnum.enuQuesHotArea
                    vsXMLAnswerText = mobjXMLParser.ParseXMLHotAreaAnswer(vsAnswerText)
            End Select
        End If

        GetXMLParsedUserAnswerText = vsXMLAnswerText
        Exit Function

ErrorHandler:
        moError.RaiseError(Err, CLASS_NAME, "GetXMLParsedUserAnswerText")
        Exit Function
    End Function

    ''' <summary>
    ''' Returns the selected answer's raw text unparsed, or "" when no answer is selected.
    ''' </summary>
    Private Function GetUserAnswerTextForQuesMultiHotSpot() As String
        On Error GoTo ErrorHandler

        Dim voAnswer As CAnswer
        Dim vsAnswerText As String

        'Since we store only a single answer per user, we can restore a previously seen question's
        'user answers by pulling the stored answer out of the database independently of the marked
        'correct answers.
        If Not Answers.GetSelectedAnswer(voAnswer, "VB") Then
            GetUserAnswerTextForQuesMultiHotSpot = ""
            Exit Function
        Else
            With voAnswer
                vsAnswerText = .Answer
            End With
        End If

        ' For Multiple Hotspot, the selected entry is the "99999" record that ProcessAnswer added,
        ' so this text is the submitted coordinate data.
        GetUserAnswerTextForQuesMultiHotSpot = vsAnswerText
        Exit Function

ErrorHandler:
        moError.RaiseError(Err, CLASS_NAME, "GetUserAnswerTextForQuesMultiHotSpot")
        GetUserAnswerTextForQuesMultiHotSpot = ""
        Exit Function
    End Function

    ''' <summary>
    ''' Creates the helpers every instance needs right away. Answers are left as Nothing for
    ''' RetrieveAnswers, and data access for Initialize.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
		moError = New CError
		mobjXMLParser = New CXMLParser
		mcolReferences = New CReferences
	End Sub
	''' <summary>
	''' The constructor delegates to Class_Initialize_Renamed so that the helpers exist before any
	''' other member runs.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	''' <summary>
	''' Releases the references to the helpers and collections so that this instance no longer holds
	''' them.
	''' </summary>
	Private Sub Class_Terminate_Renamed()
        'dispose objects
		mcolAnswers = Nothing
		moError = Nothing
        moDataAccess = Nothing
		mobjXMLParser = Nothing
        mcolReferences = Nothing
	End Sub
    ''' <summary>
    ''' Runs the release step when the garbage collector finalises the object, then lets the base
    ''' class finalise.
    ''' </summary>
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub

    ''' <summary>
    ''' The collection is created in the constructor and exposed read-only; nothing else in this
    ''' class fills or reads it.
    ''' </summary>
    Public ReadOnly Property References() As CReferences
        Get
            References = mcolReferences
        End Get
    End Property
End Class
