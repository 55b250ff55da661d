Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' One objective's question counts for one sitting. CObjectiveRecords.Add creates each instance,
''' initializes it and sets every field before reading Key.
''' </summary>
<System.Runtime.InteropServices.ProgId("CObjectiveRecord_NET.CObjectiveRecord")> Public Class CObjectiveRecord
    '**************************************************************************************
    '*   CObjectiveRecord :
    '*           Objective Record object class file.
    '*           Each Objective Record is a
    '*           record of the scores for each
    '*           objective for a test (sitting).
    '*           This class is not
    '*           persistent.
    '*
    '*   Amendments:
    ' v2.01.0000    29/07/2003 Out of Box testing
    ' v4.01.0000    22/03/2006 Soap Compliance
	' v8.0.0000		10/09/2010 Access 2010 compliance
    '**************************************************************************************

    Private Const CLASS_NAME As String = "CObjectiveRecord"

    'internal objects
    Private moError As CError
    Private moDataAccess As CFileAccess

    'initialisation flag
    Private mbIsInitialized As Boolean

    ''' <summary>
    ''' TestID, CustomerID, StartTime and ObjectiveID together make up Key, so all four must be set
    ''' before the record is added to a keyed collection.
    ''' </summary>
    Private mlTestID As Integer
    Private mlCustomerID As Integer
    Private msStartTime As String

    Private msObjectiveID As String
    ''' <summary>
    ''' The counts are Short, so each is limited to 32767.
    ''' </summary>
    Private miTotalQuestions As Short
    Private miCorrectQuestions As Short
    Private miAnsweredQuestions As Short

    Public ReadOnly Property Key() As String
        '**************************************
        '*   Read only property Key
        '**************************************
        Get
            ' Fields are joined with "-" in a fixed order. For example, test 12, customer 345,
            ' start "S1" and objective "A1" give "12-345-S1-A1". No field is escaped, so a hyphen
            ' inside StartTime or ObjectiveID can make two different records give the same key.
            ' Changing a field after the record is in a collection does not change the key it was
            ' stored under.
            Key = CStr(mlTestID) & "-" & CStr(mlCustomerID) & "-" & msStartTime _
                & "-" & msObjectiveID
        End Get

    End Property

    Public Property ObjectiveID() As String
        '**************************************
        '*   Get property ObjectiveID
        '**************************************
        Get
            ObjectiveID = msObjectiveID
        End Get
        Set(ByVal Value As String)
            msObjectiveID = Value
        End Set
    End Property

    Public Property TestID() As Integer
        '**************************************
        '*   Get property TestID
        '**************************************
        Get
            TestID = mlTestID
        End Get
        Set(ByVal Value As Integer)
            mlTestID = Value
        End Set
    End Property

    Public Property CustomerID() As Integer
        '**************************************
        '*   Get property CustomerID
        '**************************************
        Get
            CustomerID = mlCustomerID
        End Get
        Set(ByVal Value As Integer)
            mlCustomerID = Value
        End Set
    End Property

    Public Property StartTime() As String
        '**************************************
        '*   Get property StartTime
        '**************************************
        Get
            StartTime = msStartTime
        End Get
        Set(ByVal Value As String)
            msStartTime = Value
        End Set
    End Property

    Public Property TotalQuestions() As Short
        '**************************************
        '*   Get property TotalQuestions
        '**************************************
        Get
            TotalQuestions = miTotalQuestions
        End Get
        Set(ByVal Value As Short)
            miTotalQuestions = Value
        End Set
    End Property

    Public Property CorrectQuestions() As Short
        '**************************************
        '*   Get property CorrectQuestions
        '**************************************
        Get
            CorrectQuestions = miCorrectQuestions
        End Get
        Set(ByVal Value As Short)
            miCorrectQuestions = Value
        End Set
    End Property

    Public Property AnsweredQuestions() As Short
        '**************************************
        '*   Get property AnsweredQuestions
        '**************************************
        Get
            AnsweredQuestions = miAnsweredQuestions
        End Get
        Set(ByVal Value As Short)
            miAnsweredQuestions = Value
        End Set
    End Property

    ReadOnly Property PercentCorrect() As Short
        Get
            On Error GoTo PercentCorrect_Error

            ' With no questions the result stays 0 instead of dividing by zero.
            If TotalQuestions <> 0 Then
                ' Doubles keep the fraction before scaling. The implicit conversion to Short
                ' rounds to nearest, with ties to even: 2 of 3 gives 66.67 and returns 67, and 1
                ' of 8 gives 12.5 and returns 12. CorrectQuestions above TotalQuestions gives more
                ' than 100, and a result beyond 32767 overflows into the error handler.
                PercentCorrect = CDbl(CorrectQuestions) / CDbl(TotalQuestions) * 100
            End If

            On Error GoTo 0
            Exit Property

PercentCorrect_Error:

            Call moError.RaiseError(Err, CLASS_NAME, "PercentCorrect")

        End Get
    End Property

    Public Sub Initialize(ByRef poDataAccess As CFileAccess)
        '**************************************************************************************
        '*   Sub Routine:
        '*           Initialize
        '*
        '*   Actions:
        '*           Fill properties for this object
        '*
        '*   Returns:
        '*           Nothing
        '*
        '*   Parameters:
        '*           poDataAccess [<I]   - CFileAccess object
        '*
        '*   Assumes:
        '*           n/a
        '*   Revision History:
        '*           Date            Description
        ' v4.01.0000    22/03/2006     Soap Compliance
        '**************************************************************************************

        On Error GoTo Initialize_Error

        ' The data access object is shared, not owned. CObjectiveRecords.Add hands the same
        ' instance to every record it creates.
        moDataAccess = poDataAccess
        mbIsInitialized = True

        On Error GoTo 0
        Exit Sub

Initialize_Error:

        Call moError.RaiseError(Err, CLASS_NAME, "Initialize")

    End Sub

    Private Sub IsInitialized()
        '**************************************************************************************
        '*   Sub Routine:
        '*           IsInitialized
        '*
        '*   Actions:
        '*           Tests initialisation status -  if not then raise an error
        '*
        '*   Returns:
        '*           Nothing
        '*
        '*   Parameters:
        '*
        '*   Assumes:
        '*           n/a
        '*   Revision History:
        '*           Date            Description
        ' v4.01.0000    22/03/2006     Soap Compliance
        '**************************************************************************************

        On Error GoTo IsInitialized_Error

        If Not mbIsInitialized Then

            ' Error handling is switched off first so the not-initialized error goes to the caller
            ' instead of being caught by the handler below and raised a second time.
            On Error GoTo 0
            Call moError.RaiseApplicationErr(CLASS_NAME, "IsInitialized", CError.ErrorCodesEnum.errNotInitialized, "Object Not Initialized")
        End If

        On Error GoTo 0
        Exit Sub

IsInitialized_Error:

        Call moError.RaiseError(Err, CLASS_NAME, "IsInitialized")

    End Sub

    Public Sub Insert()
        '**************************************************************************************
        '*   Sub Routine:
        '*           Insert
        '*
        '*   Actions:
        '*           Save properties for this object
        '*
        '*   Returns:
        '*
        '*   Parameters:
        '*
        '*   Assumes:
        '*           n/a
        '*   Revision History:
        '*           Date							Description
        ' v4.01.0000    22/03/2006     Soap Compliance
        '**************************************************************************************
        Dim vPropertyArray(7) As String

        ' Insert fails with errNotInitialized unless Initialize has been called first.
        On Error GoTo Save_Error

        'check properties have been initialised
        IsInitialized()

        ' The array has upper bound 7 and is filled from index 1, so index 0 stays empty.
        vPropertyArray(1) = CStr(TestID)
        vPropertyArray(2) = CStr(CustomerID)
        vPropertyArray(3) = StartTime
        vPropertyArray(4) = ObjectiveID
        vPropertyArray(5) = CStr(TotalQuestions)
        vPropertyArray(6) = CStr(CorrectQuestions)
        vPropertyArray(7) = CStr(AnsweredQuestions)

        On Error GoTo 0
        Exit Sub

Save_Error:

        Call moError.RaiseError(Err, CLASS_NAME, "Insert")

    End Sub

    Private Sub Class_Initialize_Renamed()
        '**************************************************************************************
        '*   Sub Routine:
        '*           Class_Initialize
        '*
        '*   Actions:
        '*           Creates the error object
        '*
        '*   Returns:
        '*           Nothing
        '*
        '*   Parameters:
        '*
        '*   Revision History:
        '*           Date            Description
        ' v4.01.0000    22/03/2006     Soap Compliance
        '**************************************************************************************

        moError = New CError

    End Sub

    Public Sub New()
        ' The error object must exist before any other member runs, because every error handler
        ' calls moError.
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        '**************************************************************************************
        '*   Sub Routine:
        '*           Class_Terminate
        '*
        '*   Actions:
        '*           Frees any objects that have been created
        '*
        '*   Returns:
        '*           Nothing
        '*
        '*   Parameters:
        '*
        '*   Assumes:
        '*           n/a
        '*   Revision History:
        '*           Date            Description
		'v4.01.0000		22/03/2006     Soap Compliance
        '**************************************************************************************

        If Not IsNothing(moDataAccess) Then

            moDataAccess = Nothing
        End If

        moError = Nothing

    End Sub

    Public Sub ReleaseResources()
        '************************************************************
        '   Sub Routine:
        '           ReleaseResources
        '
        '   Actions:
        '           Closes any open record sets and forces objects to all be released
        '           even if the references are out of scope.
        '
        '   Parameters:
        '           n/a
        '
        '   Returns:
        '           n/a
        '
        '   Assumes:
        '           n/a
        '
        '   Revision History:
        '
        '   v4.01.0000    22/03/2006     Soap Compliance
        '************************************************************

        If IsNothing(moDataAccess) Then

        Else

            ' moDataAccess is the same CFileAccess held by the collection and its other records,
            ' so releasing it here releases it for all of them.
            moDataAccess.ReleaseResources()

        End If

    End Sub
End Class
