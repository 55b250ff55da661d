Imports VB = Microsoft.VisualBasic

''' <summary>
''' Holds one sub-objective read from the data layer: its ID, its text and the ID of the objective
''' it belongs to. It also counts how the questions tagged with its ID were scored.
''' </summary>
<System.Runtime.InteropServices.ProgId("CSubObjective_NET.CSubObjective")> Public Class CSubObjective
	'--------------------------------------------------------------------------------
	'    Component : CSubObjective
	'    Project   : VeldaNix
	'
	'    Description: Contains the members for the CSubObjective class.
	'		The class represent a SubObjective bookmark.  It contains
	'       the information for a single SubObjective.
	'--------------------------------------------------------------------------------

	'--------------------------------------------------------------------------------
	'   Constants
	'--------------------------------------------------------------------------------
    Private Const CLASS_NAME As String = "CSubObjective"


	'--------------------------------------------------------------------------------
	'   Local variables
	'--------------------------------------------------------------------------------
    Private moError As CError
    Private moDataAccess As CFileAccess
    Private mbInitialized As Boolean
    Private msErrorKey As String

    Private msSubObjectiveID As String
    Private msSubObjective As String

    Private msObjectiveID As String

	'--------------------------------------------------------------------------------
	'   Properties
	'--------------------------------------------------------------------------------
    Public ReadOnly Property Key() As String
        Get
            ' The key is the SubObjectiveID. A keyed Collection stores the key when the item is
            ' added. Changing SubObjectiveID afterwards does not change the key the collection
            ' finds the item by.
            Key = msSubObjectiveID
        End Get
    End Property

    Public Property SubObjectiveID() As String
        Get
            SubObjectiveID = msSubObjectiveID
        End Get
        Set(ByVal Value As String)
            msSubObjectiveID = Value
        End Set
    End Property

    Public Property ObjectiveID() As String
        Get
            ObjectiveID = msObjectiveID
        End Get
        Set(ByVal Value As String)
            msObjectiveID = Value
        End Set
    End Property


    Public Property [SubObjective]() As String
        Get
            SubObjective = msSubObjective
        End Get
        Set(ByVal Value As String)
            msSubObjective = Value
        End Set
    End Property


	'--------------------------------------------------------------------------------
	'                   Methods For CSubObjective
	'--------------------------------------------------------------------------------
    Public Function Initialize(ByRef poDataAccess As CFileAccess, ByRef psErrorKey As String, Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
        '--------------------------------------------------------------------------------
        '    Proc: Initialize
        '      Description: Class initialization.
        '    Inputs:
        '        None
        '    Returns:
        '        Success or failure
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR

        ' This only stores the references; nothing is read here. GetScoreFields raises through
        ' IsInitialized until this has run.
        moDataAccess = poDataAccess
        msErrorKey = psErrorKey

        mbInitialized = True
        Initialize = Cenumerators.ReturnTypeEnum.enuSUCCESS

PROC_EXIT:
        Exit Function

PROC_ERR:
        mbInitialized = False
        moError.RaiseError(Err, CLASS_NAME, "Initialize")
        Initialize = Cenumerators.ReturnTypeEnum.enuFAILURE
        Resume PROC_EXIT
    End Function

    Private Sub IsInitialized()
        '--------------------------------------------------------------------------------
        '    Proc: IsInitialized
        '      Description: Verifies that the object has been initialized.
        '    Inputs:
        '        None
        '    Returns:
        '        Nothing
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR

        If Not mbInitialized Then
            ' The local handler is switched off first. An error raised by RaiseError then leaves
            ' this routine for the caller's handler instead of landing in PROC_ERR below.
            On Error GoTo 0
            Err.Description = "Object not initialized."
            moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        End If

PROC_EXIT:
        Exit Sub

PROC_ERR:
        moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        Resume PROC_EXIT
    End Sub

    ''' <summary>
    ''' The three counts are reset to zero on entry, so each call reports this sub-objective alone
    ''' and the caller does the summing. Example: five matching questions, four answered and three
    ''' of those correct give total 5, answered 4, correct 3. An empty collection gives all zeros
    ''' and success. The counts are Short, so more than 32,767 matching questions overflow into the
    ''' error handler.
    ''' </summary>
    Public Function GetScoreFields(ByRef pcolQuestions As CQuestions, ByRef piNumberAnswered As Short, ByRef piNumberCorrect As Short, ByRef piTotalQuestions As Short, Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
        '--------------------------------------------------------------------------------
        '    Proc: GetScoreFields
        '      Description: Retrieves the score fields from the ATNet.
        '		This function uses the input parameters to return its scores as
        '		there may be multiple scores for the given subobjective.
        '
        '		The calling object, for example CTest, will sum up the results
        '		as calculated by the current object.
        '    Inputs:
        '        None
        '    Returns:
        '        Success or failure
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR
        Dim oQuestion As CQuestion

        IsInitialized()
        ' This is set before any work so every error path returns failure. The counts then hold
        ' whatever was tallied before the error.
        GetScoreFields = Cenumerators.ReturnTypeEnum.enuFAILURE

        piNumberAnswered = 0
        piNumberCorrect = 0
        piTotalQuestions = 0

		'Cycle through the questions, looking for those that match this subobjective's
		' questionID, the calling object should have filtered the m for just the
		' ones retrieved (through QuestionID) of this test.
        For Each oQuestion In pcolQuestions
            ' Questions for other sub-objectives are skipped, so the caller may pass the whole
            ' test's questions.
            If oQuestion.SubObjectiveID = SubObjectiveID Then
                piTotalQuestions = piTotalQuestions + 1
                If oQuestion.IsAnswered Then
                    piNumberAnswered = piNumberAnswered + 1
                    ' Correctness is only checked for answered questions. Correct therefore never
                    ' exceeds answered, and answered never exceeds total.
                    If oQuestion.IsCorrect Then
                        piNumberCorrect = piNumberCorrect + 1
                    End If
                End If
            End If
        Next oQuestion

        GetScoreFields = Cenumerators.ReturnTypeEnum.enuSUCCESS

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' With a parent of "VB" the error goes back to the caller. Otherwise it is logged and the
        ' function returns failure.
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "GetScoreFields")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "GetScoreFields", msErrorKey, True, False)
        End If
        Resume PROC_EXIT
    End Function

	Private Sub Class_Initialize_Renamed()
		'--------------------------------------------------------------------------------
		'    Proc: Class_Initialize
		'      Desc: Set our error object
		'--------------------------------------------------------------------------------
        moError = New CError

	End Sub
	''' <summary>
	''' The error object is created here rather than in Initialize because the error handlers in
	''' Initialize and IsInitialized already need it.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	Private Sub Class_Terminate_Renamed()
		'--------------------------------------------------------------------------------
		'    Proc: Class_Terminate
		'      Desc: Release our objects
		'--------------------------------------------------------------------------------
        moError = Nothing
        moDataAccess = Nothing

	End Sub
End Class
