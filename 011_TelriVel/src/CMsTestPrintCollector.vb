' Builds a tagged plain-text print document for a test, made of question pages, a score report,
' recommendations and a learning plan. Initialize stores the test object, the test type and the
' optional student and history arrays. SortQuestions can then reorder the test's questions.
' PrepareTestEngineTestOutput assembles the text by calling private Prepare builders, each of
' which returns a string that its caller appends. Markers such as [PageBreak], [RegBold], [Ctr]
' and [BigHeader] are embedded inline for whatever renders the text. Most sections produce text
' only when the stored test type is 1, and history requests read the arrays given to Initialize
' instead of querying the test.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports VeldaNix

Friend Class CMsTestPrintCollector
	
	'************************************************************************************************
	'Constants
	'************************************************************************************************
	
	Const CLASS_NAME As String = "CMsTestPrintCollector"
	
	''' <summary>
	''' Printed between report sections by several builders; PrepareScoreHistoricalProcess writes
	''' the same underscores as a literal instead of using this constant.
	''' </summary>
	Const PRINT_SEPARATOR_LINE As String = "______________________________________________________________________________________________________________________________________________"
	
	'************************************************************************************************
	'Enums
	'************************************************************************************************
	Public Enum PrintCalls
		''' <summary>
		''' SortQuestions switches on these values; enuTestPrint and enuPrintCancelled have no case
		''' of their own and get its default ordering.
		''' </summary>
		enuTestPrint = 1 'Test module
		enuAuthorPrint = 2 'Test preview or print testlet from studio
		enuTestEnginePrint = 3 'Study or compliance mode
		enuPrintCancelled = 4 'user cancelled print action from common dialog 
	End Enum
	
	'************************************************************************************************
	'Properties
	'************************************************************************************************
	
	Private moCommon As CCommon
	''' <summary>
	''' Every error handler in the class reports through this object, so it must exist before any
	''' method runs; the constructor creates it.
	''' </summary>
	Private moError As CError
	
	''' <summary>
	''' Late-bound under Option Strict Off, so each member used on it is resolved at run time, and a
	''' missing member fails only when reached, landing in the calling method's error handler.
	''' </summary>
	Private moTest As Object
	Public ReadOnly Property Test() As Object
		Get
			Test = moTest
		End Get
	End Property
	
	Private mbInitialized As Boolean
	''' <summary>
	''' Compared against 1 throughout; that value enables timing, selected-answer markers,
	''' references, recommendations, score and learning plan output.
	''' </summary>
	Private miTestType As Short
	Public ReadOnly Property TestType() As Short
		Get
			TestType = miTestType
		End Get
	End Property
	
	Private msAppPath As String
	Private mbIsPrinting As Boolean
	Private msStudentFirstName As String
	Public ReadOnly Property StudentFirstName() As String
		Get
			StudentFirstName = msStudentFirstName
		End Get
	End Property
	Private msStudentLastName As String
	Public ReadOnly Property StudentLastName() As String
		Get
			StudentLastName = msStudentLastName
		End Get
	End Property
	''' <summary>
	''' History arrays are read from index 1 upward (score fields 2 to 11, objective rows 1 to
	''' UBound of dimension 2); they are only used when a history request is printed.
	''' </summary>
	Private mvScoreHistory() As String
	Private mvScoreHistoryObjectives(,) As String
	Private mvLearningPlan(,) As String
	
	''' <summary>
	''' Reports True only when Initialize received a learning plan array; an unset array or any
	''' run-time error yields False.
	''' </summary>
	Public Function LearningPlanAvailable() As Boolean
		
		On Error GoTo LearningPlanAvailable_LearningPlanNotAvailable
		
		If IsNothing(mvLearningPlan) Then
			LearningPlanAvailable = False
			Exit Function
		End If
		
		If IsNothing(mvLearningPlan) Then
			LearningPlanAvailable = False
			Exit Function
		End If
		
		LearningPlanAvailable = True
		Exit Function
		
LearningPlanAvailable_LearningPlanNotAvailable: 
		LearningPlanAvailable = False
		Exit Function
		
	End Function

	''' <summary>
	''' Stores the arguments without validating them and sets the initialized flag; omitted names
	''' become empty strings and omitted arrays stay Nothing. Arrays are reference types, so the
	''' fields share the caller's arrays rather than copies.
	''' </summary>
	Public Sub Initialize(ByRef poTest As Object, ByRef piTestType As Short, ByRef psAppPath As String, Optional ByRef psStudentFirstName As String = "", Optional ByRef psStudentLastName As String = "", Optional ByRef pvarrScoreHistory() As String = Nothing, Optional ByRef pvarrScoreHistoryObjectives(,) As String = Nothing, Optional ByRef pvarrLearningPlan(,) As String = Nothing)
		
		On Error GoTo Initialize_Error
		
		moTest = poTest
		msAppPath = psAppPath
		miTestType = piTestType
		msStudentFirstName = psStudentFirstName
		msStudentLastName = psStudentLastName
		mvScoreHistory = pvarrScoreHistory
		mvScoreHistoryObjectives = pvarrScoreHistoryObjectives
		mvLearningPlan = pvarrLearningPlan
		
		mbInitialized = True
		
		Exit Sub
		
Initialize_Error: 
		' Application errors are re-raised unchanged, while other errors are wrapped with the
		' class and method name; most handlers below use one or both of these paths.
		If moError.IsApplicationError(Err) Then
			moError.ReRaiseErr(Err)
		Else
			moError.RaiseError(Err, CLASS_NAME, "Initialize")
		End If
		
	End Sub
	
	
	
	''' <summary>
	''' Raises "Object not initialized." when Initialize has not run; SortQuestions is the only
	''' caller here.
	''' </summary>
	Private Sub IsInitialized()
		
		On Error GoTo IsInitialized_Error
		
		If mbInitialized Then
			Exit Sub
		End If
		
		' Turning the handler off first lets the error raised next propagate to the caller instead
		' of jumping to IsInitialized_Error and being raised a second time.
		On Error GoTo 0
		Err.Description = "Object not initialized."
		
		moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
		
		Exit Sub
		
IsInitialized_Error: 
		moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
		
	End Sub
	
	
	''' <summary>
	''' Walks a 1-based collection through Count and Item. A Nothing collection yields an empty
	''' string, but any non-Nothing one starts with a newline, even when it is empty, and the
	''' heading appears only when at least one item exists.
	''' </summary>
	Private Function PrepareReferencesOutput(ByRef poReferences As Object) As String
		
		On Error GoTo PrepareReferencesOutput_Error
		
		Dim i As Short
		Dim sReturn As New StringBuilder("")
		
		If poReferences Is Nothing Then
			PrepareReferencesOutput = sReturn.ToString
			Exit Function
		End If
		sReturn.Append(vbNewLine)
		With poReferences
			If .Count >= 1 Then
				sReturn.Append("[RegBold]References:" & vbNewLine)
			End If
			For i = 1 To .Count
				sReturn.Append(PrepareReferenceOutput(.Item(i)))
				sReturn.Append(vbNewLine)
			Next i
		End With
		
		PrepareReferencesOutput = sReturn.ToString
		Exit Function
		
PrepareReferencesOutput_Error: 
		
		moError.RaiseError(Err, CLASS_NAME, "PrepareReferencesOutput")
		
	End Function
	
	''' <summary>
	''' Formats one reference object as a name line, a product and publisher line, an optional
	''' chapter or page line, and two further-info lines.
	''' </summary>
	Private Function PrepareReferenceOutput(ByRef poReference As Object) As String
		
		On Error GoTo PrepareReferenceOutput_Error
		
		Dim sReturn As New StringBuilder("")
		
		With poReference
			sReturn.Append(.Reference & vbNewLine)
			
			Dim sProduct As String
			' The product name is looked up in the test's ReferenceProducts by the reference's
			' product ID converted to a string key.
			sProduct = moTest.ReferenceProducts(CStr(poReference.ReferenceProductID)).ReferenceProduct & ", " & .Publisher
			sReturn.Append(sProduct & vbNewLine)
			
			sReturn.Append(vbNewLine)
			
			Dim sChapter As String = ""
			' With neither page set, the chapter alone is printed; otherwise FormatPageAndChapter
			' builds the line, which can come back empty and is then skipped.
			If CStr(.PageStart) = vbNullString And CStr(.PageEnd) = vbNullString Then
				sChapter = .Chapter
			Else
				sChapter = FormatPageAndChapter(.Chapter, CStr(.PageStart), CStr(.PageEnd))
			End If
			
			If VB.Len(sChapter) > 0 Then sReturn.Append(sChapter & vbNewLine)
			
			sReturn.Append("Further Info Description   " & .FurtherInfoDescription & vbNewLine)
			sReturn.Append("Further Info Link       " & .FurtherInfoLink & vbNewLine)
			sReturn.Append(vbNewLine)
		End With
		
		PrepareReferenceOutput = sReturn.ToString
		Exit Function
		
PrepareReferenceOutput_Error: 
		
		moError.RaiseError(Err, CLASS_NAME, "PrepareReferenceOutput")
		
	End Function
	
	
	''' <summary>
	''' Returns an empty string for Nothing or for a recommendation with empty text; in VB,
	''' comparing a string with Nothing treats "" as equal, so empty fields are skipped.
	''' </summary>
	Private Function PrepareRecommendationOutput(ByRef poRecommendation As Object) As String
		
		On Error GoTo PrepareRecommendationOutput_Error
		
		Dim sReturn As New StringBuilder("")
		
		If poRecommendation Is Nothing Then
			PrepareRecommendationOutput = sReturn.ToString
			Exit Function
		End If
		
		With poRecommendation
			If .Recommendation <> Nothing Then
				sReturn.Append(vbNewLine)
				Dim sAppliesTo As String
				' The objective ID "None" marks the overall-test recommendation; any other ID is
				' resolved through the test's Objectives collection.
				If .ObjectiveID = "None" Then
					sAppliesTo = "Overall Test"
				Else
					sAppliesTo = moTest.Objectives.Item(CStr(.ObjectiveID)).Objective
				End If
				sReturn.Append("Applies to:  " & sAppliesTo & vbNewLine)
				sReturn.Append("Range:       " & .BottomRange & " - " & .TopRange & vbNewLine)
				If .FurtherInfoDescription <> Nothing Then
					sReturn.Append("Further Info Description" & .FurtherInfoDescription & vbNewLine)
				End If
				If .FurtherInfoLink <> Nothing Then
					sReturn.Append("Further Info Link" & .FurtherInfoLink & vbNewLine)
				End If
				If .ImageLink <> Nothing Then
					sReturn.Append("Image Link" & .ImageLink & vbNewLine)
				End If
				sReturn.Append("Recommendation: " & .Recommendation & vbNewLine)
				
				sReturn.Append(vbNewLine)
			End If
		End With
		
		PrepareRecommendationOutput = sReturn.ToString
		Exit Function
		
PrepareRecommendationOutput_Error: 
		
		moError.RaiseError(Err, CLASS_NAME, "PrepareRecommendationOutput")
		
	End Function
	
	
	''' <summary>
	''' Prints references fetched by ID and type from the test into a two-dimensional string array,
	''' columns by row, with rows running from 1.
	''' </summary>
	Private Function PrepareAssessTechReferences(ByRef pvID As Object, ByRef psType As String) As String
		
		On Error GoTo PrepareAssessTechReferences_Error
		
		Dim i As Short
		Dim sReturn As New StringBuilder("")
		Dim sPageAndChapter As String
		Dim sReferences(,) As String = Nothing
		
		moTest.GetReferences(pvID, psType, sReferences, , "VB")
		
		' When the test fills no array, the method returns an empty string.
		If IsNothing(sReferences) Then
		Else
			If UBound(sReferences, 2) >= 1 Then
				sReturn.Append("[RegBold]References:" & vbNewLine)
			End If
			'Print the references
			For i = 1 To UBound(sReferences, 2)
				sReturn.Append(sReferences(3, i) & vbNewLine)
				sReturn.Append(sReferences(9, i) & vbNewLine)
				sPageAndChapter = ""
				' Columns 6 and 7 feed the page range and column 8 the chapter: with both page
				' columns empty, only column 8 is printed.
				If sReferences(6, i) = Nothing And sReferences(7, i) = Nothing Then
					sPageAndChapter = sReferences(8, i)
				Else
					sPageAndChapter = FormatPageAndChapter(sReferences(8, i), sReferences(6, i), sReferences(7, i))
				End If
				If VB.Len(sPageAndChapter) > 0 Then sReturn.Append(sPageAndChapter & vbNewLine)
				'Print a further information description if available
				If sReferences(5, i) <> "" Then
					sReturn.Append(sReferences(5, i) & vbNewLine)
				End If
				'Print a further information link if available
				If sReferences(4, i) <> "" Then
					sReturn.Append("Link: " & sReferences(4, i) & vbNewLine)
				End If
				sReturn.Append(vbNewLine)
			Next i
		End If
		
		PrepareAssessTechReferences = sReturn.ToString
		
		Exit Function
		
PrepareAssessTechReferences_Error: 
		
		moError.RaiseError(Err, CLASS_NAME, "PrepareAssessTechReferences")
		
	End Function
	
	
	''' <summary>
	''' Builds one question page: test name header, number and ID, optional case study, separator,
	''' question text, answers for list-type questions, explanation, objective and sub-objective,
	''' then references for test type 1. Question and answer text pass through the moCommon helper
	''' that strips special format tags.
	''' </summary>
	Private Function PrepareQuestionOutput(ByRef poQuestion As Object) As String
		
		On Error GoTo PrepareQuestionOutput_Error
		
		Dim sReturn As New StringBuilder("")
		Dim sId As String
		Dim sSubId As String
		With poQuestion
			
			sReturn.Append("[MedHeader]" & moTest.Name & vbNewLine)
			sReturn.Append(vbNewLine)
			sReturn.Append("Question Number  (ID) :   " & CStr(.OriginalNavPosition) & "  (" & .QuestionID & ")" & vbNewLine)
			If .CaseStudyID <> "" Then
				sReturn.Append("Case Study ID :  " & .CaseStudyID & vbNewLine)
			End If
			sReturn.Append(vbNewLine)
			sReturn.Append(PRINT_SEPARATOR_LINE & vbNewLine)
			sReturn.Append(vbNewLine)
			sReturn.Append(moCommon.RemoveSpecialFennovioFormatTags(CStr(.Question)) & vbNewLine)
			sReturn.Append(vbNewLine)
			
			' Answers are loaded on demand when absent or not yet retrieved, so later printing
			' sees a filled Answers collection.
			If poQuestion.Answers Is Nothing OrElse poQuestion.Answers.IsRetrieved = False Then
				poQuestion.RetrieveAnswers()
			End If
			
			
			Select Case poQuestion.QuestionType
				Case Cenumerators.QuestionTypeEnum.enuQuesSingle, _
						Cenumerators.QuestionTypeEnum.enuQuesReorderList, _
						Cenumerators.QuestionTypeEnum.enuQuesMultiple
					sReturn.Append(PrepareAnswersOutput(poQuestion.Answers) & vbNewLine)
					
				' Question types in this range list no answers; only the explanation and later
				' sections print for them.
				Case Cenumerators.QuestionTypeEnum.enuQuesHotSpot To Cenumerators.QuestionTypeEnum.enuQuesLiveScreen
			End Select
			
			
			sReturn.Append("[RegBold]Explanation:" & vbNewLine)
			sReturn.Append(moCommon.RemoveSpecialFennovioFormatTags(CStr(.Explanation)) & vbNewLine)
			sReturn.Append(vbNewLine)
			
			'Print the question objective info
			sId = .ObjectiveID
			sReturn.Append("[RegBold]Objective:" & vbNewLine)
			' The objective ID must exist in the test's Objectives, or the lookup fails into this
			' method's handler.
			sReturn.Append(moTest.Objectives(sId).Objective & vbNewLine)
			
			sReturn.Append(vbNewLine)
			
			'Print the question sub objective info
			sSubId = .SubObjectiveID
			sReturn.Append("[RegBold]Sub Objective(s):" & vbNewLine)
			
			' The sub-objective heading is always printed, but its text only when an ID is set,
			' looked up under the question's objective.
			If .SubObjectiveID <> "" Then
				sReturn.Append(moTest.Objectives(sId).SubObjectives.Item(sSubId).SubObjective & vbNewLine)
			End If
			
			sReturn.Append(vbNewLine)
			
			If miTestType = 1 Then
				
				sReturn.Append(PrepareAssessTechReferences(.QuestionID, "QUESTION"))
				
			End If
			
		End With
		
		PrepareQuestionOutput = sReturn.ToString
		
		Exit Function
		
PrepareQuestionOutput_Error: 
		
		moError.RaiseError(Err, CLASS_NAME, "PrepareQuestionOutput")
		
	End Function
	
	
	Private Function PrepareAnswersOutput(ByRef poAnswers As Object) As String
		
		On Error GoTo PrepareAnswersOutput_Error
		
		Dim i As Short
		' The builder starts with a newline, so even a Nothing or empty Answers collection returns
		' one blank line.
		Dim sReturn As New StringBuilder(vbNewLine)
		
		If poAnswers Is Nothing Then
			PrepareAnswersOutput = sReturn.ToString
			Exit Function
		End If
		
		With poAnswers
			For i = 1 To .Count
				sReturn.Append(PrepareAnswerOutput(.Item(i), i))
			Next i
		End With
		
		PrepareAnswersOutput = sReturn.ToString
		
		Exit Function
		
PrepareAnswersOutput_Error: 
		
		moError.RaiseError(Err, CLASS_NAME, "PrepareAnswersOutput")
		
	End Function
	
	''' <summary>
	''' Produces one numbered answer line followed by a blank line, e.g. "2.  &gt;&gt;answer text",
	''' a tab, then "  &lt;Correct&gt;".
	''' </summary>
	Private Function PrepareAnswerOutput(ByRef poAnswer As Object, ByRef iAnswerNumber As Short) As String
		
		On Error GoTo PrepareAnswerOutput_Error
		
		Dim sReturn As New StringBuilder("")
		
		Dim sChoice As String
		Dim sCorrect As String
		With poAnswer
			sChoice = ""
			sCorrect = ""
			' The ">>" selection marker is shown only for test type 1.
			If miTestType = 1 Then
				If .AnswerSelected = True Then
					sChoice = ">>"
				End If
			End If
			
			' Any answer with a positive score value is labelled correct, so several answers can
			' carry the label.
			If .ScoreValue > 0 Then
				sCorrect = "  <Correct>"
				
			Else
				sCorrect = ""
			End If
			
			sReturn.Append(CStr(iAnswerNumber) + ".  " & sChoice & moCommon.RemoveSpecialFennovioFormatTags(CStr(.Answer)) & vbTab & sCorrect & vbNewLine)
			
			
			sReturn.Append(vbNewLine)
			
		End With
		
		PrepareAnswerOutput = sReturn.ToString
		Exit Function
		
PrepareAnswerOutput_Error: 
		
		moError.RaiseError(Err, CLASS_NAME, "PrepareAnswerOutput")
		
	End Function
	
	
	''' <summary>
	''' Calls IsInitialized first, then reorders moTest's questions. For test type 1 it uses the
	''' test's navigation orders; for other types it sorts the Questions collection by a named key.
	''' </summary>
	Public Sub SortQuestions(ByRef piSortType As Short)
		
		On Error GoTo SortQuestion_Error
		
		IsInitialized()
		
		Select Case piSortType
			Case PrintCalls.enuAuthorPrint
				If miTestType = 1 Then
					moTest.CustomNavigate(Cenumerators.NavOrderTypeEnum.enuObjective)
				Else
					moTest.Questions.Sort("Objective ID")
				End If
				
			Case PrintCalls.enuTestEnginePrint
				If miTestType = 1 Then
					moTest.CustomNavigate(Cenumerators.NavOrderTypeEnum.enuCustom)
				End If
				
			Case Else
				If miTestType = 1 Then
					
					' Default printing restores the original navigation order for test type 1.
					moTest.Questions.UseOriginalNavOrder = True
					
					moTest.Questions.NavOrderTypeInUse = Cenumerators.NavOrderTypeEnum.enuDefault
					
				Else
					
					moTest.Questions.Sort("Question ID")
					
				End If
		End Select
		
		Exit Sub
		
SortQuestion_Error: 
		
		moError.RaiseError(Err, CLASS_NAME, "SortQuestions")
		
	End Sub
	
	''' <summary>
	''' Visits every question once, starting at question number 1 and following GetNextQuestionID,
	''' and appends each matching question followed by a page break.
	''' </summary>
	Private Function CustomPrintQuestions(ByRef pbPrintUnanswered As Boolean, ByRef pbPrintCorrect As Boolean, ByRef pbPrintIncorrect As Boolean, ByRef pbPrintMarked As Boolean) As String
		
		On Error GoTo CustomPrintQuestions_Error
		Dim i As Short
		Dim sReturn As String = ""
		Dim sQuestionID As String
		
		sQuestionID = moTest.Questions.GetIDForQuestionNumber(1)
		moTest.Questions.JumpToQuestionID(sQuestionID)
		
		With moTest.Questions
			For i = 1 To .Count
				' The ElseIf chain prints a question at most once, for the first matching
				' category. For example, an unanswered question that is also marked prints once
				' when pbPrintUnanswered is set; with that flag off, it can still print under the
				' correct, incorrect or marked flags.
				If .Item(sQuestionID).IsAnswered = False And (pbPrintUnanswered) Then
					sReturn = sReturn + PrepareQuestionOutput(.Item(sQuestionID))
					sReturn = sReturn & "[PageBreak]" & vbNewLine
				ElseIf (.Item(sQuestionID).IsCorrect = True) And (pbPrintCorrect) Then 
					sReturn = sReturn + PrepareQuestionOutput(.Item(sQuestionID))
					sReturn = sReturn & "[PageBreak]" & vbNewLine
				ElseIf (.Item(sQuestionID).IsCorrect = False) And (pbPrintIncorrect) Then 
					sReturn = sReturn + PrepareQuestionOutput(.Item(sQuestionID))
					sReturn = sReturn & "[PageBreak]" & vbNewLine
				ElseIf (.Item(sQuestionID).IsMarked = True) And (pbPrintMarked) Then 
					sReturn = sReturn + PrepareQuestionOutput(.Item(sQuestionID))
					sReturn = sReturn & "[PageBreak]" & vbNewLine
				End If
				' Advances through the test's navigation, so the order printed follows whatever
				' order SortQuestions set.
				sQuestionID = moTest.Questions.GetNextQuestionID
			Next i
		End With
		CustomPrintQuestions = sReturn
		
		Exit Function
		
CustomPrintQuestions_Error: 
		
		moError.RaiseError(Err, CLASS_NAME, "CustomPrintQuestions")
		
	End Function
	
	
	''' <summary>
	''' Builds the chapter and page text. For example, ("3","10","20") gives "Chapter:   3
	''' Pages: 10 - 20" and ("3","10","") gives "Chapter:   3     Page: 10". Empty strings count as
	''' missing here.
	''' </summary>
	Private Function FormatPageAndChapter(ByRef sChapter As String, ByRef sStartPage As String, ByRef sEndPage As String) As String
		
		On Error GoTo FormatPageAndChapter_Error
		
		Dim sReturn As String = ""
		
		If sChapter <> Nothing Then
			sReturn = "Chapter:   " & sChapter & "     "
		End If
		
		If sStartPage <> Nothing And sEndPage <> Nothing Then
			sReturn = sReturn & "Pages: " & sStartPage & " - " & sEndPage
		ElseIf sStartPage <> Nothing And sEndPage = Nothing Then 
			sReturn = sReturn & "Page: " & sStartPage
		Else
			' Without a start page the whole result is cleared, including any chapter text already
			' built.
			sReturn = ""
		End If
		
		FormatPageAndChapter = sReturn
		
		Exit Function
		
FormatPageAndChapter_Error: 
		
		moError.RaiseError(Err, CLASS_NAME, "FormatPageAndChapter")
		
	End Function
	
	
	''' <summary>
	''' Chooses between the stored history arrays and live scores from the test.
	''' </summary>
	Private Function PrepareScoreReport(Optional ByRef pbIsTestHistoryRequest As Boolean = False) As String
		
		On Error GoTo PrepareScoreReport_Error
		
		Dim sReturn As New StringBuilder("")
		
		'Print the score report
		If pbIsTestHistoryRequest Then
			sReturn.Append(PrepareScoreHistoricalProcess)
		Else
			sReturn.Append(PrepareScoreNonHistoricalProcess)
		End If
		
		PrepareScoreReport = sReturn.ToString
		
		Exit Function
		
PrepareScoreReport_Error: 
		
		moError.RaiseError(Err, CLASS_NAME, "PrepareScoreReport")
		
		
	End Function
	
	''' <summary>
	''' For test type 1 with recommendations, prints the overall recommendation for the test score
	''' and then one per objective row from GetScoreByObjective, each selected by the test ID,
	''' objective ID, 0 and a score percentage.
	''' </summary>
	Private Function PrepareRecommendationsOutput() As String
		
		On Error GoTo PrepareRecommendationsOutput_Error
		
		Dim i As Short
		Dim sReturn As New StringBuilder("")
		
		Dim vntReturn As Object
		Dim vntAdaptivePercent As Short
		Dim varrGetScoreByObjective(,) As String = Nothing
		Dim vntTopScoreValue As Object = Nothing
		
		If miTestType = 1 Then
			moTest.RetrieveRecomendations()
			If moTest.Recommendations.Count > 0 Then
				
				' Fills the score array and the overall score; only the score is used here, and
				' the array is refilled per objective below.
				moTest.GetScoreByTest(varrGetScoreByObjective, vntAdaptivePercent)
				
				' Non-adaptive scores are divided by 10 and rounded, e.g. 853 becomes 85.
				If moTest.TestingMode <> Cenumerators.TestingModeEnum.tstAdaptive Then
					vntAdaptivePercent = CShort(vntAdaptivePercent / 10)
				End If
				
				
				vntReturn = CObj(moTest.Recommendations.GetSpecificRecommendation(moTest.ID, "None", 0, vntAdaptivePercent))
				sReturn.Append(PrepareRecommendationOutput(vntReturn) & vbNewLine)
				moTest.GetScoreByObjective(varrGetScoreByObjective)
				For i = 1 To UBound(varrGetScoreByObjective, 2)
					If moTest.TestingMode = Cenumerators.TestingModeEnum.tstAdaptive Then
						' Columns 4 and 5 give correct and total counts; adaptive mode passes
						' column 6 so GetScoreValue returns that value instead of a computed
						' percentage.
						vntTopScoreValue = GetScoreValue(CShort(varrGetScoreByObjective(4, i)), CShort(varrGetScoreByObjective(5, i)), varrGetScoreByObjective(6, i))
					Else
						vntTopScoreValue = GetScoreValue(CShort(varrGetScoreByObjective(4, i)), CShort(varrGetScoreByObjective(5, i)))
					End If
					vntReturn = moTest.Recommendations.GetSpecificRecommendation(moTest.ID, CStr(varrGetScoreByObjective(1, i)), 0, CShort(vntTopScoreValue))
					sReturn.Append(PrepareRecommendationOutput(vntReturn))
				Next i
			End If
		End If
		PrepareRecommendationsOutput = sReturn.ToString
		
		Exit Function
		
PrepareRecommendationsOutput_Error: 
		
		moError.RaiseError(Err, CLASS_NAME, "PrepareRecommendationsOutput")
		
	End Function
	
	''' <summary>
	''' Returns elapsed minutes and seconds between the test's timer start and end for test type 1,
	''' and an empty string otherwise.
	''' </summary>
	Private Function GetElapsedTime() As String
		
		On Error GoTo GetElapsedTime_Error
		
		Dim piElapsedSeconds As Integer
		Dim piElapsedMinutes As Integer
		Dim piSeconds As Integer
		Dim sReturn As String = ""
		
		If miTestType = 1 Then
			' Durations above 32767 seconds overflow the CShort conversion and go to the error
			' handler.
			piElapsedSeconds = CShort(DateDiff(DateInterval.Second, CDate(moTest.TimerStartTime), CDate(moTest.TestEndTime)))
			' A run longer than the timer length in minutes is capped, e.g. TimerLength 90 prints
			' "90:00".
			If piElapsedSeconds > moTest.TimerLength * 60 Then
				sReturn = CStr(moTest.TimerLength & ":00")
			Else
				If piElapsedSeconds >= 60 Then
					piElapsedMinutes = CShort(piElapsedSeconds \ 60)
					piSeconds = CShort(piElapsedSeconds Mod 60)
				Else
					piElapsedMinutes = 0
					piSeconds = piElapsedSeconds
				End If
				' Seconds are padded to two digits, e.g. 125 seconds gives 2 minutes and 5
				' seconds, printed "2:05".
				If piSeconds < 10 Then
					sReturn = CStr(piElapsedMinutes & ":0" & piSeconds)
				Else
					sReturn = CStr(piElapsedMinutes & ":" & piSeconds)
				End If
			End If
		End If
		
		GetElapsedTime = sReturn
		
		Exit Function
		
GetElapsedTime_Error: 
		
		If moError.IsApplicationError(Err) Then
			moError.ReRaiseErr(Err)
		Else
			moError.RaiseError(Err, CLASS_NAME, "GetElapsedTime")
		End If
		
	End Function
	
	
	''' <summary>
	''' Maps the test's mode to a label for test type 1; an unlisted mode or another test type gives
	''' an empty string.
	''' </summary>
	Private Function GetTestingMode() As String
		
		On Error GoTo GetTestingMode_Error
		
		Dim sReturn As String = ""
		
		If miTestType = 1 Then
			Select Case moTest.TestingMode
				Case Cenumerators.TestingModeEnum.tstCert
					sReturn = "Certification"
					
				Case Cenumerators.TestingModeEnum.tstStudy
					sReturn = "Study"
				Case Cenumerators.TestingModeEnum.tstCustom
					sReturn = "Custom"
				Case Cenumerators.TestingModeEnum.tstAdaptive
					sReturn = "Adaptive"
			End Select
		End If
		
		GetTestingMode = sReturn
		
		Exit Function
		
GetTestingMode_Error: 
		
		If moError.IsApplicationError(Err) Then
			moError.ReRaiseErr(Err)
		Else
			moError.RaiseError(Err, CLASS_NAME, "GetTestingMode")
		End If
		
	End Function
	
	''' <summary>
	''' Without an adaptive value, returns the rounded percentage correct, e.g. 7 of 9 gives 77.78,
	''' rounded to 78, and a zero total gives 0. With one, it returns that value unchanged.
	''' </summary>
	Private Function GetScoreValue(ByRef piNumCorrect As Short, ByRef piTotalNum As Short, Optional ByRef pvAdaptivePercent As Object = Nothing) As Object
		
		On Error GoTo GetScoreValue_Error
		
		If pvAdaptivePercent Is Nothing Then
			If piTotalNum = 0 Then
				GetScoreValue = 0
			Else
				GetScoreValue = CShort(piNumCorrect / piTotalNum * 100)
			End If
		Else
			GetScoreValue = pvAdaptivePercent
		End If
		
		Exit Function
		
GetScoreValue_Error: 
		
		If moError.IsApplicationError(Err) Then
			moError.ReRaiseErr(Err)
		Else
			moError.RaiseError(Err, CLASS_NAME, "GetScoreValue")
		End If
		
	End Function
	
	' piPrintMode : 0 - current question
	' iPrintModes : 1 - Users Range
	' piPrintModes : 2 - Custom
	' piPrintModes : - 99 - Single moTest.PrintQuestions (PrintTestletButton)
	Public Function PrepareTestEngineTestOutput(ByRef piPrintMode As Short, Optional ByRef piStartQuestion As Integer = 0, Optional ByRef piEndQuestion As Integer = 0, Optional ByRef pbUnanswered As Boolean = False, Optional ByRef pbCorrect As Boolean = False, Optional ByRef pbIncorrect As Boolean = False, Optional ByRef pbMarked As Boolean = False, Optional ByRef pbPrintScore As Boolean = False, Optional ByRef pbIsTestHistoryRequest As Boolean = False, Optional ByRef pbPrintLearningPlan As Boolean = False) As String
		
		' Mode -99 prints no questions, so only the score and learning plan sections selected by
		' the flags are produced. Mode 0 prints the current question, 1 a numbered range, and 2
		' the custom filter; any other mode also prints no questions.
		On Error GoTo PrepareTestEngineTestOutput_Error
		
		Dim i As Short
		Dim sReturn As New StringBuilder("")
		Dim sQuestionID As String
		
		If piPrintMode = -99 Then
			sQuestionID = ""
			
		ElseIf piPrintMode = 0 Then 'Current Question
			sQuestionID = moTest.Questions.GetCurrentQuestionID
			sReturn.Append(PrepareQuestionOutput(moTest.Questions.Item(sQuestionID)))
			
		ElseIf piPrintMode = 1 Then 'Users Range
			' Each question number in the range is mapped to an ID. A page break separates
			' questions, with none after the last; for example, 3 to 5 gives three pages and two
			' breaks.
			For i = CShort(piStartQuestion) To CShort(piEndQuestion)
				sQuestionID = moTest.Questions.GetIDForQuestionNumber(i)
				sReturn.Append(PrepareQuestionOutput(moTest.Questions.Item(sQuestionID)))
				If i <> piEndQuestion Then
					sReturn.Append("[PageBreak]" & vbNewLine)
				End If
			Next i
		ElseIf piPrintMode = 2 Then 'Custom
			sReturn.Append(CustomPrintQuestions(pbUnanswered, pbCorrect, pbIncorrect, pbMarked))
		End If
		
		
		' History reports omit recommendations, since those are computed from the live test.
		If pbPrintScore Then
			If pbIsTestHistoryRequest Then
				sReturn.Append(PrepareScoreReport(pbIsTestHistoryRequest))
				sReturn.Append(vbNewLine)
				sReturn.Append(PRINT_SEPARATOR_LINE & vbNewLine)
				sReturn.Append(vbNewLine)
			Else
				sReturn.Append(PrepareScoreReport)
				sReturn.Append(vbNewLine)
				sReturn.Append(PRINT_SEPARATOR_LINE & vbNewLine)
				sReturn.Append(vbNewLine)
				sReturn.Append(PrepareRecommendationsOutput)
			End If
		End If
		
		If pbPrintLearningPlan Then
			
			sReturn.Append(PrepareLearningPlanReport(pbIsTestHistoryRequest))
			
		End If
		
		PrepareTestEngineTestOutput = sReturn.ToString
		
		Exit Function
		
PrepareTestEngineTestOutput_Error: 
		' The error details are cached before re-raising, so the cache receives them whichever
		' raise path runs next.
		moError.CacheErr(Err.Number, Err.Source, Err.Description)
		
		If moError.IsApplicationError(Err) Then
			moError.ReRaiseErr(Err)
		Else
			moError.RaiseError(Err, CLASS_NAME, "PrepareTestEngineTestOutput")
		End If
		
	End Function
	
	''' <summary>
	''' Builds the live score report from GetScoreByTest, row 1 of its array (column 2 name, 4
	''' correct, 5 total), then a table of per-objective rows. It has no error handler, so failures
	''' propagate to PrepareScoreReport's handler.
	''' </summary>
	Private Function PrepareScoreNonHistoricalProcess() As String
		
		Dim i, k As Short
		Dim sReturn As New StringBuilder("")
		Dim vntScore, varrGetScore As Object
		Dim vntTempScore As Short
		
		vntTempScore = Nothing
		
		varrGetScore = Nothing
		
		If miTestType = 1 Then
			moTest.GetScoreByTest(varrGetScore, vntTempScore)
			sReturn.Append("[PageBreak]" & vbNewLine)
			sReturn.Append("[Ctr][BigHeader]Score Report" & vbNewLine)
			sReturn.Append(vbNewLine)
			sReturn.Append(vbNewLine)
			sReturn.Append("Test Name:      " & CStr(varrGetScore(2, 1)) & vbNewLine)
			sReturn.Append("Date:                " & Today & vbNewLine)
			sReturn.Append("Elapsed Time:  " & GetElapsedTime & vbNewLine)
			sReturn.Append("Testing Mode:  " & GetTestingMode & vbNewLine)
			sReturn.Append(vbNewLine)
			' PassingScore divided by 1000 is the required fraction; k is the number of questions
			' needed. For example, 30 questions at 710 gives 21.3, rounded to 21, and because
			' 21/30 = 0.70 falls below 0.71 the check raises it to 22.
			k = CShort(CShort(varrGetScore(5, 1)) * (moTest.PassingScore / 1000))
			
			If (k / CShort(varrGetScore(5, 1))) < (moTest.PassingScore / 1000) Then
				k = k + 1
			End If
			
			If moTest.TestingMode <> Cenumerators.TestingModeEnum.tstAdaptive Then
				vntScore = CShort(vntTempScore / 10)
			Else
				vntScore = vntTempScore
			End If
			
			sReturn.Append("Overall Score:   " & CStr(vntScore) & "%     (" & CStr(varrGetScore(4, 1)) & "/" & CStr(varrGetScore(5, 1)) & ")" & vbNewLine)
			' The passing percentage is recomputed from k, e.g. 22/30 prints 73%.
			vntScore = CShort(k / CShort(varrGetScore(5, 1)) * 100)
			sReturn.Append("Passing Score:  " & CStr(vntScore) & "%     (" & CStr(k) & "/" & CStr(varrGetScore(5, 1)) & ")" & vbNewLine)
			sReturn.Append(vbNewLine)
			sReturn.Append(PRINT_SEPARATOR_LINE & vbNewLine)
			sReturn.Append(vbNewLine)
			sReturn.Append(vbTab & "Percentage (%)" & vbTab & "Correct / Total" & vbTab & "Objective Name" & vbNewLine)
			sReturn.Append(vbNewLine)
			moTest.GetScoreByObjective(varrGetScore)
			
			For i = 1 To UBound(varrGetScore, 2)
				If moTest.TestingMode = Cenumerators.TestingModeEnum.tstAdaptive Then
					vntScore = GetScoreValue(CShort(varrGetScore(4, i)), CShort(varrGetScore(5, i)), varrGetScore(6, i))
				Else
					vntScore = GetScoreValue(CShort(varrGetScore(4, i)), CShort(varrGetScore(5, i)))
				End If
				' Scores below 10 gain a leading zero, e.g. 7 prints as "07"; vntScore then holds
				' a string.
				If vntScore < 10 Then vntScore = "0" & vntScore
				sReturn.Append(vbTab & Space(10) & CStr(vntScore))
				sReturn.Append(vbTab & Space(7) & CStr(varrGetScore(4, i)) & " / " & CStr(varrGetScore(5, i)))
				sReturn.Append(vbTab & Space(15) & CStr(varrGetScore(2, i)) & vbNewLine)
			Next i
		End If
		PrepareScoreNonHistoricalProcess = sReturn.ToString
		
	End Function
	
	''' <summary>
	''' Reads the report entirely from the history arrays: the score fields by fixed index and
	''' objective rows with columns 1 to 4. Both arrays must have been passed to Initialize, or
	''' indexing fails and, with no local handler, propagates.
	''' </summary>
	Private Function PrepareScoreHistoricalProcess() As String
		
		Dim i As Short
		Dim sReturn As New StringBuilder("")
		
		If miTestType = 1 Then
			sReturn.Append("[Ctr][BigHeader]Score Report" & vbNewLine)
			sReturn.Append(vbNewLine)
			sReturn.Append(vbNewLine)
			sReturn.Append("Test Name:      " & mvScoreHistory(2) & vbNewLine)
			sReturn.Append("Date:                " & mvScoreHistory(3) & vbNewLine)
			sReturn.Append("Elapsed Time:  " & mvScoreHistory(5) & vbNewLine)
			sReturn.Append("Testing Mode:  " & mvScoreHistory(6) & vbNewLine)
			sReturn.Append(vbNewLine)
			sReturn.Append("Overall Score: " & mvScoreHistory(9) & "%     (" & mvScoreHistory(8) & "/" & mvScoreHistory(7) & ")" & vbNewLine)
			' Mode text is compared in lowercase; adaptive modes print a passing score equal to
			' the total count in field 7.
			If LCase(mvScoreHistory(6)) = "certification/adaptive" Or LCase(mvScoreHistory(6)) = "adaptive" Then
				sReturn.Append("Passing Score: 100%     (" & mvScoreHistory(7) & "/" & mvScoreHistory(7) & ")" & vbNewLine)
			Else
				sReturn.Append("Passing Score: " & mvScoreHistory(11) & "%     (" & mvScoreHistory(10) & "/" & mvScoreHistory(7) & ")" & vbNewLine)
			End If
			sReturn.Append(vbNewLine)
			sReturn.Append("______________________________________________________________________________________________________________________________________________" & vbNewLine)
			sReturn.Append(vbNewLine)
			sReturn.Append(vbTab & "Percentage (%)" & vbTab & "Correct / Total" & vbTab & "Objective Name" & vbNewLine)
			sReturn.Append(vbNewLine)
			
			For i = 1 To UBound(mvScoreHistoryObjectives, 2)
				sReturn.Append(Space(10) & mvScoreHistoryObjectives(4, i))
				sReturn.Append(Space(7) & mvScoreHistoryObjectives(3, i) & " / " & mvScoreHistoryObjectives(2, i))
				sReturn.Append(vbTab & Space(15) & mvScoreHistoryObjectives(1, i) & vbNewLine)
			Next i
			
		End If
		PrepareScoreHistoricalProcess = sReturn.ToString
		
	End Function
	
	''' <summary>
	''' History requests use the stored learning plan array; otherwise the plan is fetched from the
	''' test.
	''' </summary>
	Private Function PrepareLearningPlanReport(Optional ByRef pbIsTestHistoryRequest As Boolean = False) As String
		
		On Error GoTo PrepareLearningPlanReport_Error
		
		Dim sReturn As New StringBuilder("")
		Dim varrLearningPlan(,) As String = Nothing
		
		If pbIsTestHistoryRequest Then
			sReturn.Append(PrepareLearningPlanProcess(pbIsTestHistoryRequest, mvLearningPlan))
		Else
			moTest.GetLearningPlan(varrLearningPlan)
			sReturn.Append(PrepareLearningPlanProcess(pbIsTestHistoryRequest, varrLearningPlan))
		End If
		
		PrepareLearningPlanReport = sReturn.ToString
		
		Exit Function
		
PrepareLearningPlanReport_Error: 
		
		moError.RaiseError(Err, CLASS_NAME, "PrepareLearningPlanReport")
		
	End Function
	''' <summary>
	''' Rows are expected grouped by objective ID in column 1. Consecutive rows with the same ID
	''' print the heading (column 2 and column 3 as a percentage) once, and each row prints one
	''' resource line labelled by the code in column 6.
	''' </summary>
	Private Function PrepareLearningPlanProcess(ByRef pbIsTestHistoryRequest As Object, ByRef pvarrLearningPlanArray As Object) As String
		
		Dim i As Integer
		Dim sReturn As New StringBuilder("")
		
		Dim sTestType, sIntro As String
		Dim sObjCompare, sType As String
		
		sTestType = ""
		sObjCompare = ""
		
		If miTestType = 1 Then
			' A Nothing array, or a test type other than 1, gives an empty result.
			If (IsNothing(pvarrLearningPlanArray)) Then
				'The learning plan was not retrieved from the dll
				'There is no point in printing the learning plan if nothing was retrieved
				PrepareLearningPlanProcess = sReturn.ToString
			Else
				
				sReturn.Append("[PageBreak]" & vbNewLine)
				sReturn.Append("[Ctr][BigHeader]Learning Plan" & vbNewLine)
				sReturn.Append(vbNewLine)
				sReturn.Append(vbNewLine)
				sReturn.Append("Test Name:   ")
				
				If pbIsTestHistoryRequest = True Then
					sReturn.Append(mvScoreHistory(2) & vbNewLine)
				Else
					sReturn.Append(moTest.Name & vbNewLine)
				End If
				
				sReturn.Append(vbNewLine)
				sIntro = "Find the objectives for which you need to improve your skills. The learning plan below provides recommended references to content"
				
				sIntro = sIntro & " published by Microsoft to increase your knowledge and give you the skills you need to meet your goals."
				sReturn.Append(sIntro & vbNewLine)
				sReturn.Append(vbNewLine)
				sReturn.Append(PRINT_SEPARATOR_LINE & vbNewLine)
				sReturn.Append(vbNewLine)
				
				For i = 1 To UBound(pvarrLearningPlanArray, 2)
					If sObjCompare = pvarrLearningPlanArray(1, i) Then
						'Array adds in references repeated for every objective.  For objectives with
						'more than one reference, we need to eliminate duplicates in the learning plan
					Else
						' Groups after the first are separated by four blank lines.
						If (i > 1) Then
							sReturn.Append(vbNewLine)
							sReturn.Append(vbNewLine)
							sReturn.Append(vbNewLine)
							sReturn.Append(vbNewLine)
						End If
						
						sObjCompare = CStr(pvarrLearningPlanArray(1, i))
						sReturn.Append("[RegBold]" & CStr(pvarrLearningPlanArray(2, i)) & " " & vbTab & vbTab & CStr(pvarrLearningPlanArray(3, i)) & "%" & vbNewLine)
						sReturn.Append(vbNewLine)
					End If
					
					Select Case CInt(pvarrLearningPlanArray(6, i))
						Case 11
							sTestType = "Course"
						Case 12
							sTestType = "Press"
						Case 0, 15
							sTestType = "Other"
						Case 13
							sTestType = "TechNet"
						Case 14
							sTestType = "MSDN"
					End Select
					
					sReturn.Append(sTestType)
					
					' For code 0, the detail prints only when column 10 contains one of three
					' fixed product terms, compared in uppercase; otherwise the line holds just
					' the label.
					If CInt(pvarrLearningPlanArray(6, i)) = 0 Then
						If InStr(1, UCase(pvarrLearningPlanArray(10, i)), "MICROSOFT") > 0 Or InStr(1, UCase(pvarrLearningPlanArray(10, i)), "WINDOWS") > 0 Or InStr(1, UCase(pvarrLearningPlanArray(10, i)), "SQL SERVER") > 0 Then
							If Len(pvarrLearningPlanArray(11, i)) > 0 Then
								sReturn.Append(vbTab & vbTab & pvarrLearningPlanArray(10, i) & ": " & pvarrLearningPlanArray(11, i))
							Else
								sReturn.Append(vbTab & vbTab & pvarrLearningPlanArray(10, i))
							End If
						End If
					Else
						' For codes 11 and 12, column 10 prints, with column 11 appended as the
						' chapter or module focus when it is present.
						If CInt(pvarrLearningPlanArray(6, i)) = 12 Or CInt(pvarrLearningPlanArray(6, i)) = 11 Then
							If Len(pvarrLearningPlanArray(11, i)) > 0 Then
								sReturn.Append(vbTab & vbTab & pvarrLearningPlanArray(10, i) & " with a focus on chapters/modules " & pvarrLearningPlanArray(11, i))
							Else
								sReturn.Append(vbTab & vbTab & pvarrLearningPlanArray(10, i))
							End If
						Else
							' Other codes print column 7, falling back to column 8, and codes 13
							' and 14 also append column 11 when it is not empty.
							If Len(pvarrLearningPlanArray(7, i)) > 0 Then
								sType = pvarrLearningPlanArray(7, i)
							Else
								sType = pvarrLearningPlanArray(8, i)
							End If
							If CInt(pvarrLearningPlanArray(6, i)) = 14 Or CInt(pvarrLearningPlanArray(6, i)) = 13 Then
								If CStr(pvarrLearningPlanArray(11, i)) <> "" Then
									sType = sType & ":  " & CStr(pvarrLearningPlanArray(11, i))
								End If
							End If
							sReturn.Append(vbTab & vbTab & sType)
						End If
					End If
					sReturn.Append(vbNewLine)
					
				Next i
			End If
		End If
		PrepareLearningPlanProcess = sReturn.ToString
		
	End Function
	
	
	Private Sub Class_Initialize_Renamed()
		
		moCommon = New CCommon
		moError = New CError
		
	End Sub
	
	''' <summary>
	''' Creates the helper and error objects that every method and error handler depends on.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	''' <summary>
	''' Releases the helper, error and test references when the instance is finalized.
	''' </summary>
	Private Sub Class_Terminate_Renamed()
		
		moCommon = Nothing
		moError = Nothing
		moTest = Nothing
		
	End Sub
	
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
	
End Class
