Imports System.Runtime.InteropServices

<ProgId("CObjective_NET.CObjective")> _
Public Class CObjective

    '*********************************************************************************************
    'Class Name:            CObjective
    '
    'Procedure List:        GetObjectiveText
    '                           Initialize
    '                           Class_Initialize
    '                           Class_Terminate
    '                           IsInitialized
    '                           GetScoreFields
    '*********************************************************************************************
    '*********************************************************************************************
    ' Name: CObjective
    ' Procedures: GetObjectiveText
    '             GetScoreFields
    '             Initialize
    '
    ' Description: Has details objective which the cognitive test is testing.
    ' Created:    - 03 30/03/2000 - Changed code to use errors everywhere, rather than
    '                   do special tests to see if an object exists
    ' Revisions: 0 - 24/10/00 - Added UniqueKey support
    '             - 04 - Login Error event has been handled.
    '            1 - 20/04/2001 - Issues from Fault ID N4596 - error
    '            2 - added IsInitialized function & error raises.
    '*********************************************************************************************
    Private Const CLASS_NAME As String = "CObjective"   'The name of this class

    '**********************************************************************************
    ' Local variables
    '***********************************************************************************
    Private moError As CError
    Private moDataAccess As CFileAccess
    Private mbInitialized As Boolean
    Private msObjectiveID As String
    Private msObjective As String
    Private msDescription As String
    Private msFurtherInfoLink As String
    Private msFurtherInfoDescription As String
    Private miPercentageOfTest As Short
    Private moSubObjectives As CSubObjectives
    'Added the associated error key - i.e. value in the Global Items of the Diag var
    'causing the error.  Helps the V.B. top level raise a specific error.
    Private msErrorKey As String

#Region "Properties"
    Public Property PercentageOfTest() As Short
        Get
            PercentageOfTest = miPercentageOfTest
        End Get

        Set(ByVal Value As Short)
            miPercentageOfTest = Value
        End Set
    End Property

    Public Property FurtherInfoDescription() As String
        Get
            FurtherInfoDescription = msFurtherInfoDescription
        End Get

        Set(ByVal Value As String)
            msFurtherInfoDescription = Value
        End Set
    End Property
    Public Property FurtherInfoLink() As String
        Get
            FurtherInfoLink = msFurtherInfoLink
        End Get

        Set(ByVal Value As String)
            msFurtherInfoLink = Value
        End Set
    End Property


    Public Property Description() As String
        Get
            Description = msDescription
        End Get

        Set(ByVal Value As String)
            msDescription = Value
        End Set
    End Property


    ''' <summary>
    ''' Key is the ObjectiveID itself. Changing ObjectiveID changes what Key returns, but a
    ''' collection that stored this object under the old value keeps the old key.
    ''' </summary>
    Public ReadOnly Property Key() As String
        Get
            Key = msObjectiveID
        End Get
    End Property


    Public Property Objective() As String
        Get
            Objective = msObjective
        End Get

        Set(ByVal Value As String)
            msObjective = Value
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


    Public ReadOnly Property SubObjectives() As CSubObjectives
        Get
            SubObjectives = moSubObjectives
        End Get
    End Property
#End Region

    '**********************************************************************************
    'Description: Function to return the objective text
    'Parameters: psParent - Where called from (if used)
    'Returns:     String - objective text
    'Modified:    - 04 - Login Error event has been handled.
    '           16/04/2001 - Changed error handling to enable the calling top level
    '                   function to handle the error and raise a VB error.
    '        06/10/2002 - Added IsInitialized check on entry
    '**********************************************************************************
    Public Function GetObjectiveText(Optional ByRef psParent As String = "") As String

        On Error GoTo ErrHandler
        ' Errors here, including a missing Initialize, are raised only when psParent is exactly
        ' "VB". Otherwise they are logged under msErrorKey and an empty string is returned.
        IsInitialized()
        'Return the local text
        GetObjectiveText = Objective

        Exit Function

ErrHandler:

        'return a specific error number (ErrGetObjectiveText) as the default error
        'description of the top-level function
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "GetObjectiveText")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "GetObjectiveText", msErrorKey, False, False)
        End If

        GetObjectiveText = ""

        Exit Function
    End Function

    '**********************************************************************************
    'Description: Counts the questions of this objective, how many were answered
    '             and how many were answered correctly
    'Modification:
    '20 Sep 2000 - Changed numeric returns to use Cenumerators method.
    '<24 July 2001> <Added IsInitialized check>
    '**********************************************************************************
    Public Function GetScoreFields(ByRef pcolQuestions As CQuestions, ByRef piNumberAnswered As Short, ByRef piNumberCorrect As Short, ByRef piTotalQuestions As Short, Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
        Dim lpQuestion As CQuestion

        On Error GoTo ErrHandler
        ' An uninitialized object jumps to ErrHandler before the counts are zeroed, so the
        ' caller's values are left as they were.
        IsInitialized()

        'If we fail we return failure
        GetScoreFields = Cenumerators.ReturnTypeEnum.enuFAILURE
        ' The outputs are reset on each call, so they never add to earlier totals.
        piNumberAnswered = 0
        piNumberCorrect = 0
        piTotalQuestions = 0

        'Go through each question.
        For Each lpQuestion In pcolQuestions
            'If the questions belong to a particular objective...
            If lpQuestion.ObjectiveID = Me.ObjectiveID Then
                'Increment the number of questions values.
                piTotalQuestions = piTotalQuestions + 1

                ' Only answered questions can count as correct, so piNumberCorrect <=
                ' piNumberAnswered <= piTotalQuestions. With 5 questions for this objective, 4
                ' answered and 3 of those right, the outputs are 4 answered, 3 correct and 5
                ' total. The counts are Short, so more than 32767 matching questions overflows.
                If lpQuestion.IsAnswered Then
                    'Increment the number of objectives answered.
                    piNumberAnswered = piNumberAnswered + 1
                    'Encrement the number correct if the answer is correct.
                    If lpQuestion.IsCorrect Then
                        piNumberCorrect = piNumberCorrect + 1
                    End If
                End If
            End If

        Next

        GetScoreFields = Cenumerators.ReturnTypeEnum.enuSUCCESS

        Exit Function

ErrHandler:

        ' psParent must be exactly "VB" for the error to be raised. Any other value, including the
        ' default, logs it and returns enuFAILURE.
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "GetScoreFields")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "GetScoreFields", msErrorKey, True, False)
        End If

        GetScoreFields = Cenumerators.ReturnTypeEnum.enuFAILURE

        Exit Function
    End Function

    '**********************************************************************************
    'Description: Initialisation function to create a new object
    'Parameters: Object Id, psErrorKey - for error handling (optional)
    '        If passed, logs error & raises new generic error.
    '        psParent - where called from (if used)
    'Created:      - 04 - Login Error event has been handled.
    'Revisions:  - 05 - 07/05/2001 - psErrorKey returning empty from Diag.
    '            - 06 - 15/05/2001 - Added Diag access for Ref Lib properties
    '            - 07 - 06/10/2002 - Changed error handler to not raise error on
    '                                       initialization.  Raises error here allows details
    '                                       of initialization error to be lost and if logging
    '                                       is not on we do not get the error details.
    '**********************************************************************************
    Public Sub Initialize(ByRef poDataAccess As CFileAccess, ByRef psErrorKey As String, Optional ByRef psParent As String = "")
        On Error GoTo ErrHandler
        ' psErrorKey is stored for logging by the other methods. Only this method sets
        ' mbInitialized, so GetObjectiveText and GetScoreFields fail their check until it has run.
        moDataAccess = poDataAccess

        'Added - if control erred, condition passed will be processed below
        'even though msErrorKey = ""
        msErrorKey = psErrorKey
        'indicate that the object has been initialized
        mbInitialized = True

        Exit Sub

ErrHandler:

        ' When this handler runs, mbInitialized stays False and later calls fail their check.
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "Initialize")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "Initialize", msErrorKey, True, False)
        End If

    End Sub
    '*********************************************************************************************
    'Description: Checks if the object has been initialized
    'Parameters:
    'Returns:
    'Revisions:            - 01 -
    '       06/10/2002 - Changed from function to a subroutine.  If not initialized
    '                           raise an error otherwise don't do anything.
    '       07/02/2003 - Added error Handling
    '*********************************************************************************************
    Private Sub IsInitialized()
        On Error GoTo ErrHandler
        If Not mbInitialized Then
            ' The handler is switched off so the error reaches the caller instead of re-entering
            ' ErrHandler.
            On Error GoTo 0
            Err.Description = "Object not initialized."
            moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        End If
        Exit Sub

ErrHandler:
        moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        Exit Sub

    End Sub

    Private Sub Class_Initialize_Renamed()
        ' SubObjectives has no setter, so this instance is the one callers always receive.
        moSubObjectives = New CSubObjectives
        moError = New CError
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        moSubObjectives = Nothing
        moError = Nothing
        moDataAccess = Nothing
    End Sub
End Class
