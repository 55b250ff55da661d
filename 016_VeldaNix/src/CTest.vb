' Holds one practice test session. It loads a test's settings and objectives through a file-based
' data access object, starts a session by pulling questions, grades each submitted answer, and
' scores and records the result. The call order matters. New builds the collection objects.
' Initialize creates the data access object and sets the flag that most public methods check. One
' of the Retrieve methods loads the test and sets the retrieved flag that StartTest and EndTest
' require. Answers then flow through ProcessLocalEngineQuestion until EndTest writes the score.
' TestingMode 4 switches to an adaptive path, where answers and scores go through a CAdaptiveTest
' created in StartTest. Most public methods take psParent: "VB" hands any error to
' moError.RaiseError, and any other value logs it and returns enuFAILURE.
Option Strict Off
Option Explicit On

Imports ADODB
''' <summary>
''' The ProgId attribute registers the class for COM, so scripting hosts can create it by that name.
''' </summary>
<System.Runtime.InteropServices.ProgId("CTest_NET.CTest")> Public Class CTest
	
	
	''' <summary>
	''' Passed with every error report, so logged and raised errors name this class.
	''' </summary>
	Private Const CLASS_NAME As String = "CTest"
	
	''' <summary>
	''' Created only in Initialize and Nothing before that. The objectives, case studies, questions,
	''' references and recommendations all read through this one object.
	''' </summary>
	Private moDataAccess As CFileAccess 'creates the filesystem object reference for the ASCII file
	''' <summary>
	''' Created in the constructor so that Initialize can configure it. WriteTestRecord inserts the
	''' session row and EndTest updates it with the score.
	''' </summary>
	Private moTestRecord As CTestRecord
	Private moError As CError
	''' <summary>
	''' Created only by StartTest when the testing mode is 4. In other modes it stays Nothing and
	''' the adaptive scoring branches are not taken.
	''' </summary>
	Private moAdaptiveTest As CAdaptiveTest 'creates the reference to the adaptive test object
	''' <summary>
	''' Loaded by Retrieve and narrowed by StartTest to the caller's objective list. Scoring,
	''' navigation and the learning plan all read it.
	''' </summary>
	Private mcolObjectives As CObjectives
	''' <summary>
	''' Filled by StartTest, not by Retrieve, so scoring and answer processing need StartTest to
	''' have run first.
	''' </summary>
	Private mcolQuestions As CQuestions
	Private mcolReferenceProducts As CReferenceProducts
	Private moRecommendations As CMsRecommendations
	Private mcolCaseStudys As CCaseStudys
	
	''' <summary>
	''' These test settings are copied from the retrieved test row by FillProperties. The free-test
	''' flag is the exception: it comes from the caller.
	''' </summary>
	Private mlID As Integer 'local copy
	Private msName As String 'local copy
	Private msDescription As String 'local copy
	Private mbRandomizeQuestions As Boolean 'local copy
	Private msingVersion As Single
	Private msGraphicsLocation As String 'local copy
	Private mbBetaTest As Boolean 'local copy
	''' <summary>
	''' Passing score in tenths of a percent, matching the 0 to 1000 scale of GetScoreByTest; for
	''' example, 700 means 70 percent.
	''' </summary>
	Private miPassingScore As Short
	''' <summary>
	''' Reseller, customer and purchase IDs are set by StartTest from its arguments and copied into
	''' the test record by WriteTestRecord.
	''' </summary>
	Private mlResellerID As Integer
	Private mlCustomerID As Integer
	Private mlPurchasedTestID As Integer
	Private mbFreeTest As Boolean 'local copy
	Private msVersionUpdate As String 'local copy
	
	''' <summary>
	''' StartTest switches all three flags on; callers can change them afterwards through the
	''' properties.
	''' </summary>
	Private mbPrintButton As Boolean
	Private mbOptionsButton As Boolean
	Private mbAnswersAfterTest As Boolean
	''' <summary>
	''' Set by EndTest. Once it is true, answer processing still saves marks but grades nothing
	''' more.
	''' </summary>
	Private mbTestOver As Boolean
	''' <summary>
	''' Set in FillProperties to the next free QUESTIONS key minus one, not to a count of this
	''' test's own questions.
	''' </summary>
	Private miTotalQuestions As Short
    ''' <summary>
    ''' The number of questions StartTest asks for. It comes from the test row, or from the
    ''' free-question count for free tests, and is replaced by any positive count passed to
    ''' StartTest.
    ''' </summary>
    Private miDefaultQuestions As Short
    ''' <summary>
    ''' In minutes; GetTimeRemaining multiplies it by 60 to compare it with elapsed seconds.
    ''' </summary>
    Private miTimerLength As Short
    ''' <summary>
    ''' A value of 4 selects the adaptive (certification) route everywhere in this class.
    ''' </summary>
    Private miTestingMode As Short
	Private mbAllowAnswerChanges As Boolean
	''' <summary>
	''' A value of 3 stops navigation after a wrong answer; 4 stops it after any graded answer. See
	''' ProcessLocalEngineQuestion.
	''' </summary>
	Private miDisplayAnswerMode As Short
	Private mbGraphicsInline As Boolean
	''' <summary>
	''' Start, end and timer-start times are stored as CStr(Now) text. GetTimeRemaining parses the
	''' timer start back with CDate, so the stored text must stay a date the current culture can
	''' read.
	''' </summary>
	Private msTestStartTime As String
	Private msTestEndTime As String 'local copy
	Private msTimerStartTime As String
    ''' <summary>
    ''' WriteTestRecord records a value of 1 as an untimed session and any other value as timed.
    ''' </summary>
    Private miTimerMode As Short
    ''' <summary>
    ''' Stored by Initialize and passed to the test record at the same time.
    ''' </summary>
    Private miDSNType As Cenumerators.DSNTypeEnum
	Private miProductType As Short
	Private msPermittedModes As String 'local copy
	Private msEmailCommentsTo As String 'local copy
    Private msXMLContentTypes As String
	Private msVendorTest As String
    ''' <summary>
    ''' Passed to every LogErrorMessage call. Initialize sets it, so errors logged before that carry
    ''' an empty key.
    ''' </summary>
    Private msErrorKey As String
    ''' <summary>
    ''' Set only by a successful Initialize; IsInitialized raises an error while it is false.
    ''' </summary>
    Private mbInitialized As Boolean
    ''' <summary>
    ''' Set by Retrieve, RetrieveTestOnly or RetrieveTestArr. StartTest and EndTest refuse to run
    ''' without it.
    ''' </summary>
    Private mbRetrieved As Boolean

''' <summary>
''' Taken from field 9 of the test row.
''' </summary>
Public ReadOnly Property VendorTest() As String
	Get
		VendorTest = msVendorTest
	End Get
End Property

''' <summary>
''' Loaded per test ID through the data access object in FillProperties.
''' </summary>
Public ReadOnly Property XMLContentTypes() As String
	Get
		XMLContentTypes = msXMLContentTypes
	End Get
End Property

Public ReadOnly Property TestRecord() As CTestRecord
	Get
		TestRecord = moTestRecord
	End Get
End Property

Public ReadOnly Property DSNType() As Cenumerators.DSNTypeEnum
    Get
        DSNType = miDSNType
    End Get
End Property

''' <summary>
''' Returns the location as stored; GetGraphicsLocation is the accessor that adds the end slash.
''' </summary>
Public Property GraphicsLocation() As String
	Get
		GraphicsLocation = msGraphicsLocation
	End Get
	Set(ByVal Value As String)
		msGraphicsLocation = Value
	End Set
End Property

Public Property GraphicsInline() As Boolean
	Get
		GraphicsInline = mbGraphicsInline
	End Get
	Set(ByVal Value As Boolean)
		mbGraphicsInline = Value
	End Set
End Property

''' <summary>
''' Comes from the pbFreeTest flag passed to Retrieve, not from the test row.
''' </summary>
Public ReadOnly Property FreeTest() As Boolean
	Get
		FreeTest = mbFreeTest
	End Get
End Property

Public Property AllowAnswerChanges() As Boolean
	Get
		AllowAnswerChanges = mbAllowAnswerChanges
	End Get
	Set(ByVal Value As Boolean)
		mbAllowAnswerChanges = Value
	End Set
End Property

Public ReadOnly Property CustomerID() As Integer
	Get
		CustomerID = mlCustomerID
	End Get
End Property

Public ReadOnly Property PurchasedTestID() As Integer
	Get
		PurchasedTestID = mlPurchasedTestID
	End Get
End Property

Public ReadOnly Property BetaTest() As Boolean
	Get
		BetaTest = mbBetaTest
	End Get
End Property

Public Property DisplayAnswerMode() As Short
	Get
		DisplayAnswerMode = miDisplayAnswerMode
	End Get
	Set(ByVal Value As Short)
		miDisplayAnswerMode = Value
	End Set
End Property

''' <summary>
''' Both FillProperties and StartTest write this value; whatever it holds when StartTest runs is
''' what Questions.Retrieve receives.
''' </summary>
Public Property DefaultQuestions() As Short
	Get
		DefaultQuestions = miDefaultQuestions
	End Get
	Set(ByVal Value As Short)
	    miDefaultQuestions = Value
	End Set
End Property

''' <summary>
''' Only StartTest sets this value.
''' </summary>
Public ReadOnly Property TestingMode() As Short
	Get
		TestingMode = miTestingMode
	End Get
End Property

''' <summary>
''' Stays false until EndTest succeeds.
''' </summary>
Public ReadOnly Property TestOver() As Boolean
	Get
		TestOver = mbTestOver
	End Get
End Property

Public Property TimerMode() As Short
	Get
		TimerMode = miTimerMode
	End Get
	Set(ByVal Value As Short)
	    miTimerMode = Value
	End Set
End Property

Public ReadOnly Property TestStartTime() As String
	Get
		TestStartTime = msTestStartTime
	End Get
End Property

Public ReadOnly Property TestEndTime() As String
	Get
        TestEndTime = msTestEndTime
	End Get
End Property

''' <summary>
''' Setting this restarts the countdown that GetTimeRemaining measures.
''' </summary>
Public Property TimerStartTime() As String
	Get
		TimerStartTime = msTimerStartTime
	End Get
	Set(ByVal Value As String)
	    msTimerStartTime = Value
	End Set
End Property

Public Property TimerLength() As Short
	Get
		TimerLength = miTimerLength
	End Get
	Set(ByVal Value As Short)
	    miTimerLength = Value
	End Set
End Property

Public ReadOnly Property Description() As String
	Get
		Description = msDescription
	End Get
End Property

''' <summary>
''' Converted with CSng from field 6 of the test row, so the stored text must parse in the current
''' culture.
''' </summary>
Public ReadOnly Property Version() As Single
	Get
		Version = msingVersion
	End Get
End Property

Public ReadOnly Property VersionUpdate() As String
	Get
		VersionUpdate = msVersionUpdate
	End Get
End Property

Public ReadOnly Property Name() As String
	Get
		Name = msName
	End Get
End Property

Public ReadOnly Property ID() As Integer
	Get
		ID = mlID
	End Get
End Property

Public ReadOnly Property PassingScore() As Short
	Get
		PassingScore = miPassingScore
	End Get
End Property

''' <summary>
''' Empty until StartTest retrieves the questions.
''' </summary>
Public ReadOnly Property Questions() As CQuestions
	Get
		Questions = mcolQuestions
	End Get
End Property

Public ReadOnly Property Objectives() As CObjectives
	Get
		Objectives = mcolObjectives
	End Get
End Property

Public ReadOnly Property ReferenceProducts() As CReferenceProducts
	Get
		ReferenceProducts = mcolReferenceProducts
	End Get
End Property

Public ReadOnly Property RandomizeQuestions() As Boolean
	Get
		RandomizeQuestions = mbRandomizeQuestions
	End Get
End Property

Public ReadOnly Property ResellerID() As Integer
	Get
		ResellerID = mlResellerID
	End Get
End Property

Public Property PrintButton() As Boolean
	Get
		PrintButton = mbPrintButton
	End Get
	Set(ByVal Value As Boolean)
	    mbPrintButton = Value
	End Set
End Property

Public Property OptionsButton() As Boolean
	Get
		OptionsButton = mbOptionsButton
	End Get
	Set(ByVal Value As Boolean)
	    mbOptionsButton = Value
	End Set
End Property

Public Property AnswersAfterTest() As Boolean
	Get
		AnswersAfterTest = mbAnswersAfterTest
	End Get
	Set(ByVal Value As Boolean)
	    mbAnswersAfterTest = Value
	End Set
End Property

Public Property ProductType() As Short
	Get
		ProductType = miProductType
	End Get
	Set(ByVal Value As Short)
	    miProductType = Value
	End Set
End Property

''' <summary>
''' Requires Initialize, because the name comes from the data access object. The psParent argument
''' follows the same "VB" error rule as the methods.
''' </summary>
Public ReadOnly Property TestFileName(Optional ByVal psParent As String = "") As String
    Get
        On Error GoTo RaiseError

        Call IsInitialized()
        TestFileName = moDataAccess.FileName

        Exit Property
RaiseError:
        With moError
            ' When the error is only logged, the property returns Nothing instead of a file name.
            If (psParent = "VB") Then
                Call .RaiseError(Err, CLASS_NAME, "TestFileName")
            Else
                Call .LogErrorMessage(Err, CLASS_NAME, "TestFileName", msErrorKey, False, False)
            End If
        End With
    End Get
End Property

Public Property PermittedModes() As String
	Get
		PermittedModes = msPermittedModes
	End Get
	Set(ByVal Value As String)
	    msPermittedModes = Value
	End Set
End Property

Public Property EmailCommentsTo() As String
	Get
		EmailCommentsTo = msEmailCommentsTo
	End Get
	Set(ByVal Value As String)
	    msEmailCommentsTo = Value
	End Set
End Property

Public ReadOnly Property TotalQuestions() As Short
	Get
		TotalQuestions = miTotalQuestions
	End Get
End Property

''' <summary>
''' Nothing unless StartTest ran in testing mode 4.
''' </summary>
Public ReadOnly Property AdaptiveTest() As CAdaptiveTest
	Get
		AdaptiveTest = moAdaptiveTest
	End Get
End Property

Public ReadOnly Property Recommendations() As CMsRecommendations
	Get
		Recommendations = moRecommendations
	End Get
End Property

Public ReadOnly Property CaseStudys() As CCaseStudys
	Get
		CaseStudys = mcolCaseStudys
	End Get
End Property

''' <summary>
''' Returns a fixed HTML fragment with line breaks for display on a page; it needs no
''' initialization.
''' </summary>
Public Function About() As String
	About = "<BR>AssessTech 2.0  Copyright <BR> ExampleCorp 1998 "
End Function

''' <summary>
''' Creates the data access object in open mode and sets up the shared test record with the same
''' connection string, DSN type and a fixed 2. It must be the first call after New. On any failure
''' mbInitialized is reset, so later calls raise "Object not initialized."
''' </summary>
Public Function Initialize(ByRef psConnectStr As String, ByRef psErrorKey As String, _
        ByRef piDSNType As Cenumerators.DSNTypeEnum, Optional ByRef psParent As String = "") _
        As Cenumerators.ReturnTypeEnum
    
    On Error GoTo RaiseError
    
    moDataAccess = New CFileAccess
    Call moDataAccess.Initialize(psConnectStr, Cenumerators.ModesEnum.enuOpen)
    
    ' Relies on the constructor having already created moTestRecord.
    Call moTestRecord.Initialize(psConnectStr, piDSNType, 2)
    
    miDSNType = piDSNType
    msErrorKey = psErrorKey
    ' The flag is set last, so it is true only once both objects were set up.
    mbInitialized = True
    
    Initialize = Cenumerators.ReturnTypeEnum.enuSUCCESS
    Exit Function
    
RaiseError:
    mbInitialized = False
    With moError
        If (psParent = "VB") Then
            Call .RaiseError(Err, CLASS_NAME, "Initialize")
        Else
            ' Logging uses msErrorKey, which is still the earlier value, or empty, if the failure
            ' came before it was assigned.
            Call .LogErrorMessage(Err, CLASS_NAME, "Initialize", msErrorKey, True, False)
        End If
    End With
    
    Initialize = Cenumerators.ReturnTypeEnum.enuFAILURE
End Function

''' <summary>
''' Precondition guard used at the top of most public methods. When the flag is false it fills in an
''' error description and hands Err to RaiseError, so the calling method's own handler takes over.
''' On Error GoTo 0 keeps that raise from jumping back into this routine's handler.
''' </summary>
Private Sub IsInitialized()
    
    On Error GoTo RaiseError
    
    If Not (mbInitialized) Then
        On Error GoTo 0
        Err.Description = "Object not initialized."
        Call moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
    End If
    
    Exit Sub
RaiseError:
    Call moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
End Sub

''' <summary>
''' The same guard for the retrieved flag; StartTest and EndTest call it after IsInitialized.
''' </summary>
Private Sub IsRetrieved()
    
    On Error GoTo RaiseError
    
    If Not (mbRetrieved) Then
        On Error GoTo 0
        Err.Description = "Object not retrieved."
        Call moError.RaiseError(Err, CLASS_NAME, "IsRetrieved")
    End If
    
    Exit Sub
RaiseError:
    Call moError.RaiseError(Err, CLASS_NAME, "IsRetrieved")
End Sub

''' <summary>
''' Returns the graphics folder after AddEndSlash, or "" when no folder is set. If an error is only
''' logged, it also returns "".
''' </summary>
Public Function GetGraphicsLocation(Optional ByRef psParent As String = "") As String
    
    On Error GoTo RaiseError
    
    Call IsInitialized()
    ' An empty location is returned as it is, without passing through AddEndSlash.
    If (msGraphicsLocation = "") Then
        GetGraphicsLocation = ""
        Exit Function
    End If
    Call AddEndSlash(msGraphicsLocation)
    GetGraphicsLocation = msGraphicsLocation
    
    Exit Function
RaiseError:
    If (psParent = "VB") Then
        Call moError.RaiseError(Err, CLASS_NAME, "GetGraphicsLocation")
    Else
        Call moError.LogErrorMessage(Err, CLASS_NAME, "GetGraphicsLocation", msErrorKey, False, False)
    End If
    
    GetGraphicsLocation = ""
End Function

''' <summary>
''' Fills a one-row score array, with fields 1 to 6 in the first dimension and row 1 in the second,
''' and returns the percent in tenths through piPercentScore. In mode 4 the adaptive object supplies
''' the score and the answered counts. Otherwise the score is correct answers divided by answered
''' questions (pbScoreOnlyQuestionsTaken) or by all questions, times 1000. Example: 7 correct, 8
''' answered and 10 questions give 875 when scoring only answered questions and 700 otherwise.
''' </summary>
Public Function GetScoreByTest(ByRef pvScoreArray As String(,), ByRef piPercentScore As Short, _
        Optional ByRef pbScoreOnlyQuestionsTaken As Boolean = False, Optional ByRef psParent As String = "") _
        As Cenumerators.ReturnTypeEnum

    'ScoreArray
    '1 Test ID
    '2 Test Name
    '3 Number of Questions Answered
    '4 Number of Correct Questions Answered
    '5 Total Number of Questions
    '6 Objective Name
    Dim iNumberOfQuestionsAnswered As Short
    Dim iCorrectQuestions As Short
    Dim iTotalQuestions As Short
    
    On Error GoTo RaiseError
    
    Call IsInitialized()
    
    ' The array is sized before anything else, so even a failing call leaves a 7 by 2 array. Index
    ' 0 is unused in both dimensions.
    ReDim pvScoreArray(6, 1)
    GetScoreByTest = Cenumerators.ReturnTypeEnum.enuFAILURE
    ' In the adaptive path the answered count also serves as the total, so field 5 equals field 3.
    If (TestingMode = 4) Then
        'this is the logic for a certification test
        iNumberOfQuestionsAnswered = Questions.AnsweredQuestions(True)
        iCorrectQuestions = Questions.CorrectQuestions("VB")
        iTotalQuestions = Questions.AnsweredQuestions(True)
        piPercentScore = moAdaptiveTest.TotalScore(True)
    Else
        'this is the logic for a normal test
        iNumberOfQuestionsAnswered = Questions.TotalQuestions - Questions.UnansweredQuestions("")
        iCorrectQuestions = Questions.CorrectQuestions("VB")
        iTotalQuestions = Questions.Count
        
        If pbScoreOnlyQuestionsTaken Then
            If iNumberOfQuestionsAnswered > 0 Then
                ' The Double result is stored in a Short with rounding: 2 correct of 3 gives
                ' 666.67, stored as 667.
                piPercentScore = iCorrectQuestions / iNumberOfQuestionsAnswered * 1000
            Else
                piPercentScore = 0
            End If
        Else
            If iNumberOfQuestionsAnswered > 0 Then
                ' The answered check also guards this branch, so a session with nothing answered
                ' scores 0 even though the divisor is the full question count.
                piPercentScore = iCorrectQuestions / Questions.Count * 1000
            Else
                piPercentScore = 0
            End If
        End If
    End If
    
    pvScoreArray(1, 1) = CStr(Me.ID)
    pvScoreArray(2, 1) = Me.Name
    pvScoreArray(3, 1) = CStr(iNumberOfQuestionsAnswered)
    pvScoreArray(4, 1) = CStr(iCorrectQuestions)
    pvScoreArray(5, 1) = CStr(iTotalQuestions)
    ' Field 6 is left empty at test level.
    pvScoreArray(6, 1) = ""
    
    GetScoreByTest = Cenumerators.ReturnTypeEnum.enuSUCCESS
    Exit Function
RaiseError:
    With moError
        If (psParent = "VB") Then
            Call .RaiseError(Err, CLASS_NAME, "GetScoreByTest")
        Else
            Call .LogErrorMessage(Err, CLASS_NAME, "GetScoreByTest", msErrorKey, True, False)
        End If
    End With
    
    GetScoreByTest = Cenumerators.ReturnTypeEnum.enuFAILURE
End Function

''' <summary>
''' Returns one row per objective in the second dimension. In mode 4 the rows come from the adaptive
''' objectives: field 5 repeats the answered count and field 6 holds the adaptive TotalScore.
''' Otherwise each CObjective computes its counts against the session's questions, and field 6 holds
''' this test's ID.
''' </summary>
Public Function GetScoreByObjective(ByRef pvScoreArray As String(,), Optional ByRef psParent As String = "") _
        As Cenumerators.ReturnTypeEnum
    'ScoreArray
    '1 Objective ID
    '2 Objective Name
    '3 Number of Questions Answered
    '4 Number of Correct Questions Answered
    '5 Total Number of Questions
    '6 Test ID
    Dim i As Short
    Dim iNumberOfQuestionsAnswered As Short
    Dim iCorrectQuestions As Short
    Dim iTotalQuestions As Short
    Dim oAdaptiveTest As CAdaptiveTest
    Dim oAdaptiveObjective As CAdaptiveObjective
    Dim oObjective As CObjective
    
    On Error GoTo RaiseError
    
    Call IsInitialized()
    
    GetScoreByObjective = Cenumerators.ReturnTypeEnum.enuFAILURE
    If (TestingMode = 4) Then
        oAdaptiveTest = moAdaptiveTest
        
        ' Sized by the count, so rows 1 to Count are filled and row 0 stays empty. With no
        ' objectives the loop never runs and the array has only row 0.
        ReDim pvScoreArray(6, oAdaptiveTest.Count)
        For i = 1 To oAdaptiveTest.Count
            oAdaptiveObjective = oAdaptiveTest.Item(i, False)
            pvScoreArray(1, i) = oAdaptiveObjective.ObjectiveID
            ' The adaptive entry supplies the ID; the display name is looked up in the Objectives
            ' collection.
            pvScoreArray(2, i) = Me.Objectives.Item(oAdaptiveObjective.ObjectiveID, "").Objective
            pvScoreArray(3, i) = CStr(oAdaptiveObjective.NumberAnswered)
            pvScoreArray(4, i) = CStr(oAdaptiveObjective.NumberCorrect)
            pvScoreArray(5, i) = CStr(oAdaptiveObjective.NumberAnswered)
            pvScoreArray(6, i) = oAdaptiveObjective.TotalScore
            oAdaptiveObjective = Nothing
        Next
        oAdaptiveTest = Nothing
    Else
        ReDim pvScoreArray(6, Me.Objectives.Count)
        For i = 1 To Me.Objectives.Count
            oObjective = Me.Objectives.Item(i, "VB")
            pvScoreArray(1, i) = oObjective.ObjectiveID
            pvScoreArray(2, i) = oObjective.Objective
            ' GetScoreFields fills the three count variables, which are copied out at once before
            ' the next row reuses them.
            Call Me.Objectives.Item(i, "VB").GetScoreFields(mcolQuestions, iNumberOfQuestionsAnswered, _
                iCorrectQuestions, iTotalQuestions, "VB")
            pvScoreArray(3, i) = CStr(iNumberOfQuestionsAnswered)
            pvScoreArray(4, i) = CStr(iCorrectQuestions)
            pvScoreArray(5, i) = CStr(iTotalQuestions)
            pvScoreArray(6, i) = CStr(Me.ID)
            oObjective = Nothing
        Next
    End If
    
    GetScoreByObjective = Cenumerators.ReturnTypeEnum.enuSUCCESS
    Exit Function
RaiseError:
    With moError
        If (psParent = "VB") Then
            Call .RaiseError(Err, CLASS_NAME, "GetScoreByObjective")
        Else
            Call .LogErrorMessage(Err, CLASS_NAME, "GetScoreByObjective", msErrorKey, True, False)
        End If
    End With
    
    GetScoreByObjective = Cenumerators.ReturnTypeEnum.enuFAILURE
End Function

''' <summary>
''' Flattens every objective's sub-objectives into one list, adding a row per sub-objective, with
''' field 6 linking each row to its parent objective ID. Example: objectives with 2 and 3
''' sub-objectives give rows 1 to 5.
''' </summary>
Public Function GetScoreBySubObjective(ByRef pvScoreArray As String(,), Optional ByRef psParent As String = "") _
        As Cenumerators.ReturnTypeEnum
    'ScoreArray
    '1 SubObjective ID
    '2 SubObjective Name
    '3 Number of Questions Answered
    '4 Number of Correct Questions Answered
    '5 Total Number of Questions
    '6 Objectives ID
    Dim j As Short
    Dim lCount As Short
    Dim oObjective As CObjective
    Dim oSubObjective As CSubObjective
    Dim iNumberOfQuestionsAnswered As Short 
    Dim iCorrectQuestions As Short
    Dim iTotalQuestions As Short
    
    On Error GoTo RaiseError
    
    Call IsInitialized()
    
    GetScoreBySubObjective = Cenumerators.ReturnTypeEnum.enuFAILURE
    
    lCount = 0
    ' Starting at 6 by 0 lets ReDim Preserve extend the last dimension, the only one Preserve may
    ' change. This is why rows sit in the second dimension.
    ReDim pvScoreArray(6, 0)
    For Each oObjective In Me.Objectives
        For j = 1 To oObjective.SubObjectives.Count
            oSubObjective = oObjective.SubObjectives.Item(j)
            lCount = lCount + 1
            ReDim Preserve pvScoreArray(6, lCount)
            pvScoreArray(1, lCount) = oSubObjective.SubObjectiveID
            pvScoreArray(2, lCount) = oSubObjective.SubObjective
            Call oSubObjective.GetScoreFields(mcolQuestions, iNumberOfQuestionsAnswered, _
                    iCorrectQuestions, iTotalQuestions, "VB")
            pvScoreArray(3, lCount) = CStr(iNumberOfQuestionsAnswered)
            pvScoreArray(4, lCount) = CStr(iCorrectQuestions)
            pvScoreArray(5, lCount) = CStr(iTotalQuestions)
            pvScoreArray(6, lCount) = oObjective.ObjectiveID
            oSubObjective = Nothing
        Next
    Next oObjective
    
    GetScoreBySubObjective = Cenumerators.ReturnTypeEnum.enuSUCCESS
    Exit Function
RaiseError:
    With moError
        If (psParent = "VB") Then
            Call .RaiseError(Err, CLASS_NAME, "GetScoreBySubObjective")
        Else
            Call .LogErrorMessage(Err, CLASS_NAME, "GetScoreBySubObjective", msErrorKey, True, False)
        End If
    End With
    
    GetScoreBySubObjective = Cenumerators.ReturnTypeEnum.enuFAILURE
End Function

''' <summary>
''' Returns the seconds left on the timer: TimerLength minutes times 60, minus the seconds since
''' TimerStartTime. Example: a 30-minute timer started 100 seconds ago gives 1800 - 100 = 1700. The
''' result goes negative once time runs out; if an error is only logged, it returns 0.
''' </summary>
Public Function GetTimeRemaining(Optional ByRef psParent As String = "") As Integer
    Dim lElapsedTime As Integer
    
    On Error GoTo RaiseError
    
    Call IsInitialized()
    ' CDate raises an error if TimerStartTime is empty or not a date, which is the case before
    ' StartTest sets it.
    lElapsedTime = DateDiff(Microsoft.VisualBasic.DateInterval.Second, CDate(TimerStartTime), _
            Now)
    GetTimeRemaining = (TimerLength * 60) - lElapsedTime
    
    Exit Function
RaiseError:
    If (psParent = "VB") Then
        Call moError.RaiseError(Err, CLASS_NAME, "GetTimeRemaining")
    Else
        Call moError.LogErrorMessage(Err, CLASS_NAME, "GetTimeRemaining", msErrorKey, False, False)
    End If

    GetTimeRemaining = 0
End Function

''' <summary>
''' Builds the reference list for one item by loading a CReferences collection through this test's
''' data access object and returning its full array. The publisher filter is passed only when it is
''' not empty.
''' </summary>
Public Function GetReferences(ByRef psID As String, ByRef psType As String, _
        ByRef pvReferenceArray As String(,), Optional ByRef psPublisher As String = "", _
        Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
    Dim oReferences As CReferences
    
    Dim avRefArr As String(,)
    
    On Error GoTo RaiseError
    
    oReferences = New CReferences

    Call IsInitialized()
    Call moDataAccess.RetrieveReferenceProducts(Me.ID, avRefArr)
    Call oReferences.Initialize(moDataAccess, msErrorKey, "VB")
    
    If Not (psPublisher = "") Then
        Call oReferences.Retrieve(psID, psType, psPublisher, "VB")
    Else
        Call oReferences.Retrieve(psID, psType, "", "VB")
    End If
    
    pvReferenceArray = oReferences.ReturnFullReferencesArray("VB")
    
    oReferences = Nothing

    GetReferences = Cenumerators.ReturnTypeEnum.enuSUCCESS
    Exit Function
RaiseError:
    If (psParent = "VB") Then
        Call moError.RaiseError(Err, CLASS_NAME, "GetReferences")
    Else
        Call moError.LogErrorMessage(Err, CLASS_NAME, "GetReferences", msErrorKey, False, False)
    End If
    GetReferences = Cenumerators.ReturnTypeEnum.enuFAILURE
End Function

''' <summary>
''' Loads a test by ID: it opens a read connection, fills the properties from the test row, loads
''' objectives and case studies, then closes the connection. pbFreeTest decides whether the question
''' count and timer come from the row or from the free-question count. Success sets the retrieved
''' flag that StartTest needs.
''' </summary>
Public Function Retrieve(ByRef plTestID As Integer, ByRef pbFreeTest As Boolean, Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
    Dim vTestArray As String(,)
    
    On Error GoTo RaiseError
    
    Retrieve = Cenumerators.ReturnTypeEnum.enuFAILURE
    
    Call IsInitialized()
    
    ' The collections read through the connection opened here, so it must stay open until both of
    ' them have loaded.
    Call moDataAccess.OpenDBConnection("READ")
    
    Call moDataAccess.RetrieveTest(plTestID, vTestArray)
    Call Me.FillProperties(vTestArray, pbFreeTest)
    
    Call mcolObjectives.Initialize(moDataAccess, msErrorKey, "VB")
    Call mcolObjectives.Retrieve(plTestID, "VB")
    
    Call mcolCaseStudys.Initialize(moDataAccess, msErrorKey, "VB")
    Call mcolCaseStudys.Retrieve((plTestID), "VB")
    
    'Close the DB connection
    Call moDataAccess.CloseDBConnection()
    mbRetrieved = True
    
    Retrieve = Cenumerators.ReturnTypeEnum.enuSUCCESS
    Exit Function
RaiseError:
    With moError
        ' The error is cached before the connection is closed, because the close call can reset
        ' Err. RestoreError then puts it back, so the report describes the original failure.
        Call .CacheErr(Err.Number, Err.Source, Err.Description)
        Call moDataAccess.CloseDBConnection()
        Call .RestoreError(Err)
        
        If (psParent = "VB") Then
            Call .RaiseError(Err, CLASS_NAME, "Retrieve")
        Else
            Call .LogErrorMessage(Err, CLASS_NAME, "Retrieve", msErrorKey, True, False)
        End If
            
    End With
    
    Retrieve = Cenumerators.ReturnTypeEnum.enuFAILURE
End Function

''' <summary>
''' Loads the reference products for this test's ID through the data access object. Unlike Retrieve,
''' it opens no connection and skips the initialization check.
''' </summary>
Public Sub RetrieveReferenceProducts(Optional ByRef psParent As String = "")
    
    On Error GoTo RaiseError
    
    Call mcolReferenceProducts.Initialize(moDataAccess)
    Call mcolReferenceProducts.Retrieve(ID)
    
    Exit Sub
RaiseError:
    With moError
        If (psParent = "VB") Then
            Call .RaiseError(Err, CLASS_NAME, "RetrieveReferenceProducts")
        Else
            Call .LogErrorMessage(Err, CLASS_NAME, "RetrieveReferenceProducts", msErrorKey, True, False)
        End If
    End With
End Sub

''' <summary>
''' Loads recommendations for this test and a reseller (0 by default). With no psParent argument,
''' errors always go to RaiseError.
''' </summary>
Public Sub RetrieveRecomendations(Optional ByRef plResellerID As Integer = 0)
    
    On Error GoTo RaiseError
    
    Call moRecommendations.Initialize(moDataAccess)
    Call moRecommendations.Retrieve(Me.ID, plResellerID)
    
    Exit Sub
RaiseError:
    Call moError.RaiseError(Err, CLASS_NAME, "RetrieveRecomendations")
End Sub

''' <summary>
''' Sets up a session on a retrieved test. It copies the caller's mode, display, timer, reseller,
''' customer and purchase settings, stamps the start times, narrows the objectives to
''' pvObjectiveArray, and then loads the questions. Mode 4 builds a fresh CAdaptiveTest to drive
''' question selection; other modes can instead load a missed-question list given as comma-separated
''' IDs. Print, options and answers-after-test are always switched on.
''' </summary>
Public Function StartTest(ByRef piTestingMode As Short, ByRef pbAllowAnswerChanges As Boolean, _
        ByRef piDisplayAnswerMode As Short, ByRef pbGraphicsInline As Boolean, _
        ByRef plResellerID As Integer, ByRef pvObjectiveArray As String(), _
        ByRef piNumberOfQuestions As Short, ByRef piTimerLength As Short, _
        ByRef piTimerMode As Short, ByRef plCustomerID As Integer, _
        ByRef plPurchasedTestID As Integer, Optional ByRef pbRandomizeQuestions As Boolean = False, _
        Optional ByRef pbMissedQuestionMode As Boolean = False, Optional ByRef psMissedQuestionIDs As String = "", _
        Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
    Dim vQuestionArray() As String
    Dim iObjectiveArrayCount As Short
    
    On Error GoTo RaiseError
    
    StartTest = Cenumerators.ReturnTypeEnum.enuFAILURE
    
    Call IsInitialized()
    Call IsRetrieved()

    ' "12,15,19" becomes {"12","15","19"}; outside missed-question mode the array stays Nothing.
    If (pbMissedQuestionMode) Then
        vQuestionArray = Split(psMissedQuestionIDs, ",")    'Array of question IDs to retrieve
    End If
    
    miTestingMode = piTestingMode
    AllowAnswerChanges = pbAllowAnswerChanges
    DisplayAnswerMode = piDisplayAnswerMode
    GraphicsInline = CStr(pbGraphicsInline)
    mlResellerID = plResellerID
    mlCustomerID = plCustomerID
    mlPurchasedTestID = plPurchasedTestID
    ' Zero or a negative value keeps the count loaded by FillProperties; the timer length below
    ' follows the same rule.
    If (piNumberOfQuestions > 0) Then
        DefaultQuestions = piNumberOfQuestions
    End If
    If (piTimerLength > 0) Then
        TimerLength = piTimerLength
    End If
    TimerMode = piTimerMode
    PrintButton = True
    OptionsButton = True
    AnswersAfterTest = True
    mbTestOver = False
    mbRandomizeQuestions = pbRandomizeQuestions
    ' The session start and the timer start are stamped together, so the countdown begins with the
    ' session.
    msTestStartTime = CStr(Now)
    TimerStartTime = CStr(Now)
    ' The count is taken before ReInitObjectives receives the caller's list, and is passed to
    ' Questions.Retrieve as the last argument.
    iObjectiveArrayCount = mcolObjectives.Count
    Call mcolObjectives.ReInitObjectives(pvObjectiveArray)
    
    ' Questions load through this read connection, which is closed after either branch.
    Call moDataAccess.OpenDBConnection("READ")
    Call mcolQuestions.Initialize(moDataAccess, msErrorKey, "VB")
    
    If (piTestingMode = 4) Then
        ' A new adaptive object is created on every start, so a restarted session drops the
        ' previous one.
        moAdaptiveTest = New CAdaptiveTest
        Call moAdaptiveTest.Initialize(Me.Objectives, msErrorKey, True)
        Call mcolQuestions.Retrieve(mcolObjectives, DefaultQuestions, FreeTest, RandomizeQuestions, _
            TestingMode, mlID, moAdaptiveTest, False, Nothing, "VB", iObjectiveArrayCount)
    Else
        Call mcolQuestions.Retrieve(mcolObjectives, DefaultQuestions, FreeTest, RandomizeQuestions, _
            TestingMode, mlID, _
            Nothing, (pbMissedQuestionMode), vQuestionArray, "VB", iObjectiveArrayCount)
    End If
    
    'Close the DB connection
    Call moDataAccess.CloseDBConnection()
    
    StartTest = Cenumerators.ReturnTypeEnum.enuSUCCESS
    Exit Function
RaiseError:
    With moError
        Call .CacheErr(Err.Number, Err.Source, Err.Description)
        Call moDataAccess.CloseDBConnection()
        Call .RestoreError(Err)
        
        If (psParent = "VB") Then
            Call .RaiseError(Err, CLASS_NAME, "StartTest")
        Else
            Call .LogErrorMessage(Err, CLASS_NAME, "StartTest", msErrorKey, True, False)
        End If
    End With
    
    StartTest = Cenumerators.ReturnTypeEnum.enuFAILURE
End Function

''' <summary>
''' Finishes a session. It stamps the end time, scores the session through GetScoreByTest, compares
''' the score with PassingScore, and saves score, pass flag, unanswered count and missed-question
''' list to the test record with Update. TestOver is set only after the update succeeds, so a failed
''' update leaves the session open.
''' </summary>
Public Function EndTest(Optional ByRef pbScoreOnlyQuestionsTaken As Boolean = False, _
        Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
    Dim iScore As Short
    Dim bPassed As Boolean
    Dim avScoreArray(,) As String

    On Error GoTo RaiseError
    
    Call IsInitialized()
    Call IsRetrieved()
    
    msTestEndTime = CStr(Now())
    
    ' Get the percent score for this test:
    If pbScoreOnlyQuestionsTaken Then
        Call GetScoreByTest(avScoreArray, iScore, True, "VB")
    Else
        Call GetScoreByTest(avScoreArray, iScore, False, "VB")
    End If

    ' Did they pass the test? An adaptive score is a whole percent, PassingScore is in tenths.
    If iScore >= IIf(TestingMode = 4, PassingScore / 10, PassingScore) Then
        bPassed = True
    Else
        bPassed = False
    End If
    ' Write results to TestRecord Object
    With moTestRecord
        .Score = iScore
        .Passed = bPassed
        .Unanswered = Me.Questions.UnansweredQuestions("VB")
        ' TestMode is the value WriteTestRecord put into the record. Modes 1 to 3 keep a list of
        ' missed question IDs; any other mode stores "".
        Select Case .TestMode
            Case 1, 2, 3
                .MissedQuestionIDList = mcolQuestions.MissedQuestionsList()
            Case Else
                .MissedQuestionIDList = ""
        End Select
        Call .Update()
    End With
    
    mbTestOver = True
    EndTest = Cenumerators.ReturnTypeEnum.enuSUCCESS
    
    Exit Function
RaiseError:
    If (psParent = "VB") Then
        Call moError.RaiseError(Err, CLASS_NAME, "EndTest")
    Else
        Call moError.LogErrorMessage(Err, CLASS_NAME, "EndTest", msErrorKey, True, False)
    End If
    EndTest = Cenumerators.ReturnTypeEnum.enuFAILURE
End Function

''' <summary>
''' Returns the opening tag of a POST form named displayquestion, plus a hidden QuestionId field.
''' Example: "answer.asp" and "42" give ACTION='answer.asp' and value=42. DisplayQuestionFormEnd
''' supplies the closing tag. Neither needs initialization.
''' </summary>
Public Function DisplayQuestionFormBegin(ByRef psAction As String, _
        ByRef psQuestionID As String) As String
    
    DisplayQuestionFormBegin = "<FORM ACTION='" & psAction & _
        "' METHOD='POST' name='displayquestion'><input type='hidden' " & _
        "name='QuestionId' value=" & psQuestionID & ">"
    Exit Function
End Function

Public Function DisplayQuestionFormEnd() As String
    DisplayQuestionFormEnd = "</FORM>"
    Exit Function
End Function

''' <summary>
''' Changes the order for stepping through the questions: enuDefault restores the original order,
''' enuObjective groups questions by objective, and enuMarked uses the marked questions. The
''' navigation results are held in iReturn only. Any other value does nothing, and success is
''' reported unless an error is raised.
''' </summary>
Public Function CustomNavigate(ByRef sType As Cenumerators.NavOrderTypeEnum, Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
    
    Dim iReturn As Cenumerators.ReturnTypeEnum
    
    On Error GoTo RaiseError
    
    Select Case sType
        Case Cenumerators.NavOrderTypeEnum.enuDefault
            'Reset it to sequential order
            Me.Questions.UseOriginalNavOrder = True
        
        Case Cenumerators.NavOrderTypeEnum.enuObjective
            iReturn = Me.Questions.NavigateByObjectives(mcolObjectives)
        
        Case Cenumerators.NavOrderTypeEnum.enuMarked
            iReturn = Me.Questions.NavigateByMarked()
    End Select
    
    CustomNavigate = Cenumerators.ReturnTypeEnum.enuSUCCESS
    
    Exit Function
RaiseError:
    If (psParent = "VB") Then
        Call moError.RaiseError(Err, CLASS_NAME, "CustomNavigate")
    Else
        Call moError.LogErrorMessage(Err, CLASS_NAME, "CustomNavigate", msErrorKey, True, False)
    End If
    CustomNavigate = Cenumerators.ReturnTypeEnum.enuFAILURE
End Function

''' <summary>
''' Grades one submitted answer and tells the caller, through pbDoNavigate, whether to move on
''' (True) or stay on the question to show feedback. Mode 4 hands the whole call to
''' ProcessAdaptiveQuestion. Otherwise, an answered question with changes disallowed is skipped, an
''' empty answer is recorded as blank, and a graded answer stays put when DisplayAnswerMode is 4, or
''' when it is wrong and the mode is 3.
''' </summary>
Public Function ProcessLocalEngineQuestion(ByRef pbDoNavigate As Boolean, _
        ByRef psQuestionID As String, ByRef pbMarked As Boolean, _
        ByRef pvAnswerArray As String(), Optional ByRef psParent As String = "") _
            As Cenumerators.ReturnTypeEnum
    
    Dim oQuestion As CQuestion
    Dim iResult As Short
    
    On Error GoTo RaiseError
 
    If (Me.TestingMode = 4) Then
        'Certification route
        Call ProcessAdaptiveQuestion(pbDoNavigate, psQuestionID, pbMarked, pvAnswerArray, True)
        Exit Function
    End If

    ProcessLocalEngineQuestion = Cenumerators.ReturnTypeEnum.enuFAILURE
    oQuestion = Me.Questions.Item(psQuestionID, "VB")
    ' The mark is saved before the TestOver check, so marking still works after the test has
    ' ended.
    oQuestion.IsMarked = pbMarked
    
    pbDoNavigate = True
    
    'The case where the test is already over
    If (TestOver) Then
        ' Returns the enuFAILURE set above, with pbDoNavigate True.
        Exit Function
    End If
    
    'Is the Q answered and changes not allowed??
    If (oQuestion.IsAnswered And (Not (AllowAnswerChanges))) Then
        pbDoNavigate = True 'Yes, go on to the next Q
    Else
        'No, the Q is not answered or it is and changes are allowed. If there's no answer then process it as so. (if it was answered and answer changes are allowed, then if there's no answer, we shouldn't allow them to change it to no answer!
        If (IsNothing(pvAnswerArray)) Then
            iResult = oQuestion.ProcessBlankAnswer()
            pbDoNavigate = True
        Else
            iResult = oQuestion.ProcessAnswer(pvAnswerArray)
            ' Example: in mode 3 a correct answer moves on and a wrong one stays; in mode 4 both
            ' stay.
            If (oQuestion.IsCorrect) Then
                'the question is correct
                'Is study mode Diligent or Tutor
                If (Me.DisplayAnswerMode = 4) Then
                    pbDoNavigate = False
                Else
                    pbDoNavigate = True
                End If
            Else
                'Is study mode Diligent or Tutor
                If (Me.DisplayAnswerMode = 3 Or Me.DisplayAnswerMode = 4) Then
                    pbDoNavigate = False
                Else
                    pbDoNavigate = True
                End If
            End If
        End If
    End If
    
    oQuestion = Nothing
    ProcessLocalEngineQuestion = Cenumerators.ReturnTypeEnum.enuSUCCESS
    Exit Function
RaiseError:
    If (psParent = "VB") Then
        Call moError.RaiseError(Err, CLASS_NAME, "ProcessLocalEngineQuestion")
    Else
        Call moError.LogErrorMessage(Err, CLASS_NAME, "ProcessLocalEngineQuestion", msErrorKey, True, False)
    End If
    ProcessLocalEngineQuestion = Cenumerators.ReturnTypeEnum.enuFAILURE
End Function

''' <summary>
''' Copies the test row into the fields, with fields in the first dimension and row 1 in the second.
''' Nothing is filled unless the first dimension reaches 20, and no error is raised in that case.
''' Fields 4 and 14 are turned into Booleans implicitly, which Option Strict Off allows; text that
''' won't convert raises an error that goes to RaiseError.
''' </summary>
Private Sub FillProperties(ByRef pvPropertyArray As String(,), ByRef pbFreeTest As Boolean)
    
    On Error GoTo RaiseError
    
    If (UBound(pvPropertyArray) >= 20) Then
        mlID = CInt(pvPropertyArray(2, 1))
        msName = pvPropertyArray(3, 1)
        mbRandomizeQuestions = pvPropertyArray(4, 1)
        msingVersion = CSng(pvPropertyArray(6, 1))
        msVersionUpdate = pvPropertyArray(7, 1)
        msDescription = pvPropertyArray(8, 1)
        msVendorTest = pvPropertyArray(9, 1)
        msGraphicsLocation = pvPropertyArray(11, 1)
        mbBetaTest = pvPropertyArray(14, 1)
        
        mbFreeTest = pbFreeTest
        ' Free tests take their question count from the data access object and allow 1.5 minutes
        ' per question. For example, 20 questions give 30 minutes, and 15 give 22.5, which CShort
        ' rounds to 22.
        If (pbFreeTest) Then
            miDefaultQuestions = moDataAccess.GetNumberofFreeQuestions(mlID)
            miTimerLength = CShort(miDefaultQuestions * 1.5)
        Else
            miTimerLength = pvPropertyArray(15, 1)
            miDefaultQuestions = pvPropertyArray(16, 1)
        End If
        
        miPassingScore = pvPropertyArray(17, 1)
        msPermittedModes = pvPropertyArray(22, 1)
        msEmailCommentsTo = pvPropertyArray(23, 1)
        ' The next unused key minus one; for example, a next key of 501 gives 500.
        miTotalQuestions = moDataAccess.GetNextAvailableKey("QUESTIONS") - 1
        msXMLContentTypes = moDataAccess.GetTestXMLContentTypes(mlID)
    End If
    Exit Sub
RaiseError:
    Call moError.RaiseError(Err, CLASS_NAME, "FillProperties")
End Sub

''' <summary>
''' Inserts the session's start record, copying test, customer, start time, timer flag,
''' answer-change flag, question count, display mode, purchase ID and testing mode. Call it after
''' StartTest, so these values exist, and before EndTest, which updates the same record. Nothing is
''' written when TestHistoryLevel is 1.
''' </summary>
Public Sub WriteTestRecord()
    
    On Error GoTo RaiseError
    
    With moTestRecord
        If (.TestHistoryLevel <> 1) Then
            .TestID = Me.ID
            .CustomerID = Me.CustomerID
            .StartTime = Me.TestStartTime
            If (Me.TimerMode = 1) Then
                .Timer_Renamed = False
            Else
                .Timer_Renamed = True
            End If
            .AllowChanges = Me.AllowAnswerChanges
            .Questions = Me.Questions.TotalQuestions
            .StudyMode = Me.DisplayAnswerMode
            .PurchasedTestID = Me.PurchasedTestID
            .TestMode = Me.TestingMode
            Call .Insert()
        End If
    End With
    
    Exit Sub
RaiseError:
    Call moError.RaiseError(Err, CLASS_NAME, "WriteTestRecord")
End Sub

''' <summary>
''' The adaptive counterpart of ProcessLocalEngineQuestion, which is its only caller in this class
''' and passes pbRaiseErrors as True. Every answer is graded and navigation always continues. A
''' blank answer is forced to answered and incorrect, so it counts as a miss, and RecordAnswer then
''' passes the question to the adaptive test.
''' </summary>
Private Function ProcessAdaptiveQuestion(ByRef pbDoNavigate As Boolean, _
        ByRef psQuestionID As String, ByRef pbMarked As Boolean, _
        ByRef pvAnswerArray As String(), Optional ByRef pbRaiseErrors As Boolean = False) _
            As Cenumerators.ReturnTypeEnum
    
    Dim oQuestion As CQuestion
    Dim iResult As Short
    
    On Error GoTo RaiseError
 
    ProcessAdaptiveQuestion = Cenumerators.ReturnTypeEnum.enuFAILURE
    oQuestion = Questions.Item(psQuestionID, "VB")
    oQuestion.IsMarked = pbMarked
    
    pbDoNavigate = True
    
    'The case where the test is already over
    If (TestOver) Then
        Exit Function
    End If
    
    'If It's a blank question
    If (IsNothing(pvAnswerArray)) Then
        iResult = oQuestion.ProcessBlankAnswer()
        oQuestion.IsAnswered = True
        oQuestion.IsCorrect = False
    Else
        iResult = oQuestion.ProcessAnswer(pvAnswerArray)
    End If
    
    ' Always true on the path from ProcessLocalEngineQuestion, and moAdaptiveTest exists only in
    ' this mode.
    If (TestingMode = 4) Then
        Call moAdaptiveTest.RecordAnswer(Questions, psQuestionID)
    End If
    
    oQuestion = Nothing

    ProcessAdaptiveQuestion = Cenumerators.ReturnTypeEnum.enuSUCCESS
    Exit Function
RaiseError:
    If (pbRaiseErrors) Then
        Call moError.RaiseError(Err, CLASS_NAME, "ProcessAdaptiveQuestion")
    Else
        Call moError.LogErrorMessage(Err, CLASS_NAME, "ProcessAdaptiveQuestion", msErrorKey, True, False)
    End If
    
    ProcessAdaptiveQuestion = Cenumerators.ReturnTypeEnum.enuFAILURE
End Function

''' <summary>
''' Loads only the test row into the properties, without objectives or case studies, but still sets
''' the retrieved flag. StartTest will then run with whatever objectives were loaded earlier.
''' </summary>
Public Function RetrieveTestOnly(ByRef plTestID As Integer, ByRef pbFreeTest As Boolean, Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
    Dim vTestArray As String(,)
    
    On Error GoTo RaiseError
    
    RetrieveTestOnly = Cenumerators.ReturnTypeEnum.enuFAILURE
    
    Call IsInitialized()
    
    Call moDataAccess.OpenDBConnection("READ")
    ' The parentheses around plTestID pass a copy, so RetrieveTest cannot change the caller's
    ' variable through ByRef.
    Call moDataAccess.RetrieveTest((plTestID), vTestArray)
    Call FillProperties(vTestArray, pbFreeTest)
    
    'Close the DB connection
    Call moDataAccess.CloseDBConnection()
    mbRetrieved = True
    
    RetrieveTestOnly = Cenumerators.ReturnTypeEnum.enuSUCCESS
    Exit Function
RaiseError:
    With moError
        Call .CacheErr(Err.Number, Err.Source, Err.Description)
        Call moDataAccess.CloseDBConnection()
        Call .RestoreError(Err)
        
        If (psParent = "VB") Then
            Call .RaiseError(Err, CLASS_NAME, "RetrieveTestOnly")
        Else
            Call .LogErrorMessage(Err, CLASS_NAME, "RetrieveTestOnly", msErrorKey, True, False)
        End If
            
    End With
    
    RetrieveTestOnly = Cenumerators.ReturnTypeEnum.enuFAILURE
End Function

''' <summary>
''' Returns selected fields of the test row in a flat array instead of filling the properties, then
''' sets the retrieved flag.
''' </summary>
Public Function RetrieveTestArr(ByRef plTestID As Integer, _
        ByRef pbFreeTest As Boolean, _
        ByRef pvTestArray() As String, _
        Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
    
    Dim vTestInfo As String(,)
    
    On Error GoTo RaiseError
    
    RetrieveTestArr = Cenumerators.ReturnTypeEnum.enuFAILURE
    Call IsInitialized()
    
    Call moDataAccess.OpenDBConnection("READ")
    Call moDataAccess.RetrieveTest((plTestID), vTestInfo)
    
    Call FillTestArr(vTestInfo, pbFreeTest, pvTestArray)
        
    'Close the DB connection
    Call moDataAccess.CloseDBConnection()
    mbRetrieved = True
    
    RetrieveTestArr = Cenumerators.ReturnTypeEnum.enuSUCCESS
    Exit Function
RaiseError:
    With moError
       Call .CacheErr(Err.Number, Err.Source, Err.Description)
       Call moDataAccess.CloseDBConnection()
       Call .RestoreError(Err)
       
       If (psParent = "VB") Then
         Call .RaiseError(Err, CLASS_NAME, "RetrieveTestArr")
       Else
         Call .LogErrorMessage(Err, CLASS_NAME, "RetrieveTestArr", msErrorKey, True, False)
       End If

    End With
   
    RetrieveTestArr = Cenumerators.ReturnTypeEnum.enuFAILURE
End Function

''' <summary>
''' Produces a 27-slot array (0 to 26) holding the ID in slot 2, the name in slot 3 and the
''' vendor-test value in slot 9, the same positions as in the test row; every other slot is Nothing.
''' When the row's first dimension is under 20, the caller's array is left unchanged.
''' </summary>
Private Sub FillTestArr(ByRef pvPropertyArray As String(,), _
            ByRef pbFreeTest As Boolean, _
            ByRef pvTestArray() As String)
    
    On Error GoTo RaiseError
    
    If UBound(pvPropertyArray, 1) >= 20 Then
        ReDim pvTestArray(26)
        
        pvTestArray(2) = pvPropertyArray(2, 1)
        pvTestArray(3) = pvPropertyArray(3, 1)
        pvTestArray(9) = pvPropertyArray(9, 1)
        
    End If
    Exit Sub
RaiseError:
    Call moError.RaiseError(Err, CLASS_NAME, "FillTestArr")
End Sub

''' <summary>
''' Builds a study plan from the per-objective scores. For each objective it walks the session's
''' questions for that objective and their references, skips media types 1 and 2, and merges or
''' drops duplicates. Each new reference adds a 12-field row: objective, percent, score fraction,
''' product ID, media type, names, link, product, chapter list and source info. The rows are then
''' reordered by objective, media category and reference text through a sort recordset.
''' </summary>
Public Function GetLearningPlan(ByRef pvLearningPlanArray As String(,), _
        Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
    Dim bAddToArr As Boolean
    Dim iNewIndex As Integer
    Dim iSortedIndex As Integer
    Dim iMediaType As Integer
    Dim iCnt As Integer
    Dim iCnt2 As Integer
    Dim sChapters As String
    Dim sExistingChapters As String
    Dim sTemp As String
    Dim sURL As String
    
    Dim avScoreArray As String(,)
    
    Dim iScore As Short
    Dim iQTY As Short
    Dim iPercentScore As Short
    
    Dim oSortRS As Recordset
    Dim oQuestion As CQuestion
    Dim oReference As CReference
    Dim avTempArray As String(,)
    Dim sMediaTypeDescription As String
    Dim sReferenceSortText As String
    Dim lIndex As Integer
    
    On Error GoTo RaiseError
    
    oSortRS = New Recordset
    Call IsInitialized()
    GetLearningPlan = Cenumerators.ReturnTypeEnum.enuFAILURE
   
    ' Called without psParent, so errors inside the scoring call are logged there rather than
    ' raised here.
    Call GetScoreByObjective(avScoreArray)
    
    For iCnt = 1 To UBound(avScoreArray, 2)
        sTemp = avScoreArray(1, iCnt)
        
        ' Get percent correct for this objective:
        If (TestingMode = 4) Then
            iScore = avScoreArray(4, iCnt)
            iQTY = avScoreArray(5, iCnt)
            If (iQTY = 0) Then
                iPercentScore = 0
            Else
                iPercentScore = (iScore / iQTY) * 100
            End If
        Else
            iScore = avScoreArray(4, iCnt)
            iQTY = avScoreArray(5, iCnt)
            If (iQTY = 0) Then
                iPercentScore = 0
            Else
                iPercentScore = (iScore / iQTY) * 100
            End If
        End If
        
        ' Code below retrieves the valid web methods and training kits. It filters
        ' invalid or redundant entries
        For Each oQuestion In Me.Questions
            With oQuestion
                If (.ObjectiveID = sTemp) Then
                    For Each oReference In .References
                        With oReference
                            iMediaType = .MediaType
                            
                            If (iMediaType = 1 Or iMediaType = 2) Then
                                bAddToArr = False
                            Else
                                bAddToArr = True
                                
                                ' Duplicate checks scan the rows added so far; on the first pass
                                ' the array is Nothing and the candidate is added.
                                If Not (IsNothing(pvLearningPlanArray)) Then
                                  For iCnt2 = 1 To UBound(pvLearningPlanArray, 2)
                                    ' Course and press references for a product already listed
                                    ' under this objective are folded into that row, with the new
                                    ' chapters appended to field 11 instead of adding a row.
                                    ' Example: a press chapter "Chapters 3" becomes "3"; with "5"
                                    ' already present the field becomes "5,3", and a repeated "3"
                                    ' is skipped.
                                    If (iMediaType = 12 Or iMediaType = 11) Then
                                      If (pvLearningPlanArray(1, iCnt2) = sTemp And pvLearningPlanArray(5, iCnt2) = .ReferenceProductID) Then
                                        'Same product coming in for a check
                                        bAddToArr = False
                                        'build the chapter list for this product
                                        sChapters = .Chapter
                                        If (iMediaType = 12) Then
                                          sChapters = Replace(LCase(sChapters), "chapters", "")
                                          sChapters = Replace(LCase(sChapters), "chapter", "")
                                          sChapters = LTrim(sChapters)
                                        End If
                                        sExistingChapters = pvLearningPlanArray(11, iCnt2)
                                        'Is there no chapter entry, then add one for this product
                                        If (Len(sExistingChapters) = 0) Then
                                          pvLearningPlanArray(11, iCnt2) = sChapters
                                        Else
                                          'Is there a chapter entry, then merge the chapter list
                                          If (Len(.Chapter) > 0) Then
                                            If (InStr(1, sExistingChapters & ",", sChapters & ",") > 0) Then
                                              ' Continue For moves on to the next existing row, so
                                              ' the repeated chapter is not appended.
                                              Continue For
                                            End If
                                            pvLearningPlanArray(11, iCnt2) = sExistingChapters & "," & sChapters
                                          End If
                                        End If
                                      End If
                                    ElseIf (iMediaType = 0) Then
                                      If (UCase(pvLearningPlanArray(12, iCnt2)) = UCase("WEB")) Then
                                        If (pvLearningPlanArray(1, iCnt2) = sTemp And _
                                          LCase(pvLearningPlanArray(7, iCnt2)) = LCase(.Reference) And _
                                          LCase(pvLearningPlanArray(11, iCnt2)) = LCase(.Chapter)) Then
                                            bAddToArr = False
                                            Exit For
                                        End If
                                      ElseIf (InStr(1, LCase(pvLearningPlanArray(10, iCnt2)), LCase("Self-Paced Training Kit")) > 0 Or _
                                          InStr(1, LCase(pvLearningPlanArray(10, iCnt2)), LCase("Self Paced Training Kit")) > 0) Then
                                        If (pvLearningPlanArray(1, iCnt2) = sTemp And pvLearningPlanArray(5, iCnt2) = .ReferenceProductID) Then
                                          bAddToArr = False
                                          Exit For
                                        End If
                                      ElseIf (pvLearningPlanArray(1, iCnt2) = sTemp And _
                                        pvLearningPlanArray(5, iCnt2) = .ReferenceProductID And _
                                        LCase(pvLearningPlanArray(11, iCnt2)) = LCase(.Chapter)) Then
                                          bAddToArr = False
                                          Exit For
                                      End If
                                    Else
                                        'check for duplicates
                                        If (pvLearningPlanArray(1, iCnt2) = sTemp And _
                                          LCase(pvLearningPlanArray(7, iCnt2)) = LCase(.Reference) And _
                                          LCase(pvLearningPlanArray(11, iCnt2)) = LCase(.Chapter)) Then
                                          bAddToArr = False
                                          Exit For
                                        End If
                                    End If
                                  Next iCnt2
                                End If
                            End If
                            
                            If (bAddToArr = True) Then
                                iNewIndex = iNewIndex + 1
                                ' The first append uses a plain ReDim, so anything the caller
                                ' passed in is dropped and rows restart at 1. Later appends keep
                                ' the rows and extend the last dimension.
                                If (iNewIndex = 1) Then
                                    ReDim pvLearningPlanArray(12, iNewIndex)
                                Else
                                    ReDim Preserve pvLearningPlanArray(12, iNewIndex)
                                End If
                                
                                pvLearningPlanArray(1, iNewIndex) = sTemp   'obj ID
                                pvLearningPlanArray(2, iNewIndex) = avScoreArray(2, iCnt)   'obj name
                                pvLearningPlanArray(3, iNewIndex) = iPercentScore
                                If (TestingMode = 4) Then
                                    pvLearningPlanArray(4, iNewIndex) = CStr(iScore) & "/" & CStr(iQTY)
                                Else
                                    pvLearningPlanArray(4, iNewIndex) = CStr(iScore) & "/" & CStr(iQTY)
                                End If
                                
                                pvLearningPlanArray(5, iNewIndex) = CStr(.ReferenceProductID)   'ref ID
                                pvLearningPlanArray(6, iNewIndex) = CStr(iMediaType) 'media type
                                pvLearningPlanArray(7, iNewIndex) = .Reference ' ref detailed name
                                pvLearningPlanArray(8, iNewIndex) = .RefProductDescription 'ref name/desc
                                
                                sURL = ""   'Set url var
                                ' The link is chosen in this order: the reference's own link, then
                                ' the product's link, then a fixed site chosen by media types 11
                                ' to 15. Other types get "".
                                If (Len(.FurtherInfoLink) > 0) Then
                                    'Full info URL first
                                    sURL = .FurtherInfoLink
                                ElseIf (Len(.RefProductFurtherInfoLink) > 0) Then
                                    'but use the product one if necessary
                                    sURL = .RefProductFurtherInfoLink
                                Else
                                    'or just use one of the standard urls...
                                    Select Case iMediaType
                                        Case 11
                                            sURL = "http://www.microsoft.com/traincert/training/"
                                        Case 12
                                            sURL = "http://www.microsoft.com/mspress/"
                                        Case 13
                                            sURL = "http://www.microsoft.com/technet/"
                                        Case 14
                                            sURL = "http://msdn.microsoft.com/"
                                        Case 15
                                            sURL = "http://msdn.microsoft.com/practices/"
                                    End Select
                                End If
                                
                                ' Angle brackets are stripped from the link before it is stored.
                                sURL = ReplaceCharacter(sURL, "<", "")
                                sURL = ReplaceCharacter(sURL, ">", "")
                                
                                pvLearningPlanArray(9, iNewIndex) = sURL    'link url
                                pvLearningPlanArray(10, iNewIndex) = .ReferenceProduct  ' reference product
                                
                                'if TK or other then not chapter related
                                'TK's stuff like 70-062 Exam Prep can have just a chapter number (not pages
                                'like books and tech net
                                
                                If (InStr(1, LCase(pvLearningPlanArray(10, iNewIndex)), LCase("Self-Paced Training Kit")) > 0 Or _
                                    InStr(1, LCase(pvLearningPlanArray(10, iNewIndex)), LCase("Self Paced Training Kit")) > 0) Then
                                    ' tk none
                                    pvLearningPlanArray(11, iNewIndex) = ""
                                Else
                                    pvLearningPlanArray(11, iNewIndex) = .Chapter
                                End If
                                
                                If (iMediaType = 12) Then
                                    pvLearningPlanArray(11, iNewIndex) = Replace(LCase(pvLearningPlanArray(11, iNewIndex)), "chapters", "")
                                    pvLearningPlanArray(11, iNewIndex) = Replace(LCase(pvLearningPlanArray(11, iNewIndex)), "chapter", "")
                                    pvLearningPlanArray(11, iNewIndex) = LTrim(pvLearningPlanArray(11, iNewIndex))
                                End If
                                
                                pvLearningPlanArray(12, iNewIndex) = .RefProductFurtherInfoDescription 'source info for media
                                                                
                            End If
                        End With
                    Next oReference 'References
                End If
            End With
        Next oQuestion 'Questions
    Next iCnt

    ' Sorting runs only when at least one row was added.
    If Not (IsNothing(pvLearningPlanArray)) Then
        With oSortRS
            'client-side cursor to allow batch updates to working connection
            .CursorLocation = CursorLocationEnum.adUseClient
            With .Fields
                .Append("OriginalNdx", DataTypeEnum.adInteger)
                .Append("ObjectiveID", DataTypeEnum.adVarChar, 255)
                .Append("ObjectiveName", DataTypeEnum.adVarChar, 255)
                .Append("MediatypeDescription", DataTypeEnum.adChar, 50)
                .Append("ReferenceSortText", DataTypeEnum.adVarChar, 255)
            End With
            
            Call .Open()
            
            For iNewIndex = 1 To UBound(pvLearningPlanArray, 2)
                ' Reset temp variables for source info:
                sMediaTypeDescription = ""
                sReferenceSortText = ""
                ' The category text drives the sort. The named categories sort alphabetically and
                ' "ZZZOther" after all of them, so miscellaneous sources come last; media types
                ' not listed here leave both texts empty and sort first within their objective.
                Select Case CInt(pvLearningPlanArray(6, iNewIndex))
                    Case 0
                        If (UCase(pvLearningPlanArray(12, iNewIndex)) = UCase("WEB")) Then
                            sMediaTypeDescription = "Web"
                            sReferenceSortText = pvLearningPlanArray(10, iNewIndex)
                        Else
                            'This entry is for some sort of miscellaneous resource
                            sMediaTypeDescription = "ZZZOther"
                            sReferenceSortText = pvLearningPlanArray(10, iNewIndex)
                        End If
                    Case 11
                        sMediaTypeDescription = "Course"
                        sReferenceSortText = pvLearningPlanArray(10, iNewIndex)
                    Case 12
                        sMediaTypeDescription = "Press"
                        sReferenceSortText = pvLearningPlanArray(10, iNewIndex)
                    Case 15
                        sMediaTypeDescription = "ZZZOther"
                        If (Len(pvLearningPlanArray(7, iNewIndex)) > 0) Then
                            sReferenceSortText = pvLearningPlanArray(7, iNewIndex)
                        Else
                            sReferenceSortText = pvLearningPlanArray(8, iNewIndex)
                        End If
                    Case 13
                        sMediaTypeDescription = "TechNet"
                        If (Len(pvLearningPlanArray(7, iNewIndex)) > 0) Then
                            sReferenceSortText = pvLearningPlanArray(7, iNewIndex) & ":  " & pvLearningPlanArray(11, iNewIndex)
                        Else
                            sReferenceSortText = pvLearningPlanArray(8, iNewIndex) & ":  " & pvLearningPlanArray(11, iNewIndex)
                        End If
                    Case 14
                        sMediaTypeDescription = "MSDN"
                        If (Len(pvLearningPlanArray(7, iNewIndex)) > 0) Then
                            sReferenceSortText = pvLearningPlanArray(7, iNewIndex) & ":  " & pvLearningPlanArray(11, iNewIndex)
                        Else
                            sReferenceSortText = pvLearningPlanArray(8, iNewIndex) & ":  " & pvLearningPlanArray(11, iNewIndex)
                        End If
                End Select
                
                With oSortRS
                    Call .AddNew()
                    .Fields("OriginalNdx").Value = iNewIndex
                    .Fields("ObjectiveName").Value = pvLearningPlanArray(2, iNewIndex)
                    .Fields("ObjectiveID").Value = pvLearningPlanArray(1, iNewIndex)
                    .Fields("MediatypeDescription").Value = sMediaTypeDescription
                    .Fields("ReferenceSortText").Value = sReferenceSortText
                    Call .Update()
                End With
            Next iNewIndex
            
            With oSortRS
                ' ObjectiveID is a text field, so IDs sort as text: "10" comes before "2".
                .Sort = "ObjectiveID ASC, MediatypeDescription ASC, ReferenceSortText ASC"
                Call .MoveFirst()
                ReDim avTempArray(12, UBound(pvLearningPlanArray, 2))
                Do While Not (.EOF)
                  ' OriginalNdx maps each sorted record back to its unsorted row, so all 12 fields
                  ' are copied in the new order.
                  lIndex = CShort(.Fields("OriginalNdx").Value)
                  iSortedIndex = iSortedIndex + 1
                  avTempArray(1, iSortedIndex) = pvLearningPlanArray(1, lIndex)
                  avTempArray(2, iSortedIndex) = pvLearningPlanArray(2, lIndex)
                  avTempArray(3, iSortedIndex) = pvLearningPlanArray(3, lIndex)
                  avTempArray(4, iSortedIndex) = pvLearningPlanArray(4, lIndex)
                  avTempArray(5, iSortedIndex) = pvLearningPlanArray(5, lIndex)
                  avTempArray(6, iSortedIndex) = pvLearningPlanArray(6, lIndex)
                  avTempArray(7, iSortedIndex) = pvLearningPlanArray(7, lIndex)
                  avTempArray(8, iSortedIndex) = pvLearningPlanArray(8, lIndex)
                  avTempArray(9, iSortedIndex) = pvLearningPlanArray(9, lIndex)
                  avTempArray(10, iSortedIndex) = pvLearningPlanArray(10, lIndex)
                  ' Chapter lists are sorted here, after all merging is done.
                  avTempArray(11, iSortedIndex) = SortDelimitedStringUsingRecordset(pvLearningPlanArray(11, lIndex), ",")
                  avTempArray(12, iSortedIndex) = pvLearningPlanArray(12, lIndex)
                  Call .MoveNext()
                Loop
                Call .Close()
                ' The sorted copy replaces the caller's array.
                pvLearningPlanArray = avTempArray
            End With
        End With
    End If
    
    avScoreArray = Nothing
    oQuestion = Nothing
    oReference = Nothing
    GetLearningPlan = Cenumerators.ReturnTypeEnum.enuSUCCESS
    Exit Function
    
RaiseError:
    If (psParent = "VB") Then
        Call moError.RaiseError(Err, CLASS_NAME, "GetLearningPlan")
    Else
        Call moError.LogErrorMessage(Err, CLASS_NAME, "GetLearningPlan", msErrorKey, True, False)
    End If
 
    GetLearningPlan = Cenumerators.ReturnTypeEnum.enuFAILURE
End Function

''' <summary>
''' Creates every collaborator except the data access object, which Initialize makes, and the
''' adaptive test, which StartTest makes.
''' </summary>
Private Sub Class_Initialize_Renamed()

    moTestRecord = New CTestRecord
    moError = New CError
    mcolObjectives = New CObjectives
    mcolQuestions = New CQuestions
    mcolReferenceProducts = New CReferenceProducts
    moRecommendations = New CMsRecommendations
    mcolCaseStudys = New CCaseStudys
    
End Sub

''' <summary>
''' Runs the setup so that moTestRecord exists before Initialize is called.
''' </summary>
Public Sub New()
MyBase.New()
    Class_Initialize_Renamed()
End Sub

''' <summary>
''' Releases the references held in the fields.
''' </summary>
Private Sub Class_Terminate_Renamed()

    moTestRecord = Nothing
    moDataAccess = Nothing
    moError = Nothing
    mcolObjectives = Nothing
    mcolQuestions = Nothing
    mcolReferenceProducts = Nothing
    moRecommendations = Nothing
    mcolCaseStudys = Nothing
    
End Sub

''' <summary>
''' Passes the release call on to the test record and the data access object. Either is skipped when
''' Nothing, as moDataAccess is before Initialize.
''' </summary>
Public Sub ReleaseResources()
    
    If Not IsNothing(moTestRecord) Then
        moTestRecord.ReleaseResources()
    End If

    If Not IsNothing(moDataAccess) Then
        moDataAccess.ReleaseResources()
    End If

End Sub
End Class
