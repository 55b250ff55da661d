Option Strict Off
Option Explicit On

Imports ADODB
''' <summary>
''' One learner session's record. Initialize must succeed before Insert or Update. Update runs only
''' after Insert has been called on the same instance.
''' </summary>
<System.Runtime.InteropServices.ProgId("CTestRecord_NET.CTestRecord")> Public Class CTestRecord
	' ********************************************************************************
	'   Class:			CTestRecord
	'
	'   Description:    This class creates and maintains TestRecords
	'
	'   Modification history:
	'
	'    Date      Reason
	' 03/12/99   Revised GRC which enabled expostfacto tests to be reviewed
	' 10/26/99   Revised and recompiled for COM model.
	' 10/26/99   Added UserID and PurchasedTestID
	' 10/26/99   Modified from a connected to disconnected object model.
	' 11/01/99   Revised properties for better type handling.
	' 11/09/99   Revised for Optimal code
	' 11/16/99   Revised the update method.  When calling the
	'            ApplyTestObjectivesStatus method, we no longer Validate the
	'            TestObjectives.
	' 11/16/99   Added objectives_reviewed as test mode.
	' 01/20/00   Changed data_access to ata_access. Revised to use CFileAccess.
	' 05/09/00   Changed "data_access" to "ata_access" for ISO Compliance

	' ********************************************************************************

	Const CLASS_NAME As String = "CTestRecord"

	' END PROPERTY VARIABLES ***************************************
	Public ReadOnly Property ObjectiveRecords() As CObjectiveRecords
		Get
			ObjectiveRecords = moObjectiveRecords
		End Get
	End Property
    ''' <summary>
    ''' Created in the constructor, so every error handler can raise, even before Initialize is
    ''' called.
    ''' </summary>
    Private moError As CError
	Private moFileAccess As CFileAccess
	Private miDSNType As Cenumerators.DSNTypeEnum
	''' <summary>
	''' At level 1, Update writes nothing.
	''' </summary>
	Private miTestHistoryLevel As Short
	Private mbIsInitialized As Boolean
	Private mbWasInserted As Boolean
	' PROPERTY VARIABLES *******************************************
	Private mlTestRecordID As Integer
	Private mlTestID As Integer
	Private mlCustomerID As Integer
	Private msStartTime As String
	Private msEndTime As String
	Private miScore As Short
	Private mbPassed As Boolean
	Private mbAllObjectives As Boolean
	Private mbTimer As Boolean
	Private mbAllowChanges As Boolean
	Private miQuestions As Short
	Private miStudyMode As Short

	Private miUnanswered As Short
	Private msComments As String
	Private miOverallRating As Short
	Private mbContact As Boolean
	Private msEmail As String
	Private mbHideInList As Boolean
	Private mlPurchasedTestID As Integer
	Private miTestMode As Short
	Private moObjectiveRecords As CObjectiveRecords

	Private msMissedQuestionIDList As String
	Private miMissedQuestionTotal As Short

	Public ReadOnly Property DSNType() As Cenumerators.DSNTypeEnum
		Get
			DSNType = miDSNType
		End Get
	End Property
	Public ReadOnly Property TestHistoryLevel() As Short
		Get
			TestHistoryLevel = miTestHistoryLevel
		End Get
	End Property
	Public Property TestRecordID() As Integer
		Get
			TestRecordID = mlTestRecordID
		End Get
		Set(ByVal Value As Integer)
			mlTestRecordID = Value
		End Set
	End Property
	Public Property TestID() As Integer
		Get
			TestID = mlTestID
		End Get
		Set(ByVal Value As Integer)
			mlTestID = Value
		End Set
	End Property
	Public Property CustomerID() As Integer
		Get
			CustomerID = mlCustomerID
		End Get
		Set(ByVal Value As Integer)
			mlCustomerID = Value
		End Set
	End Property
	Public Property StartTime() As String
		Get
			StartTime = msStartTime
		End Get
		Set(ByVal Value As String)
			msStartTime = Value
		End Set
	End Property
	Public Property EndTime() As String
		Get
			EndTime = msEndTime
		End Get
		Set(ByVal Value As String)
			msEndTime = Value
		End Set
	End Property
	Public Property Score() As Short
		Get
			Score = miScore
		End Get
		Set(ByVal Value As Short)
			miScore = Value
		End Set
	End Property
	Public Property Passed() As Boolean
		Get
			Passed = mbPassed
		End Get
		Set(ByVal Value As Boolean)
			mbPassed = Value
		End Set
	End Property
	Public Property AllObjectives() As Boolean
		Get
			AllObjectives = mbAllObjectives
		End Get
		Set(ByVal Value As Boolean)
			mbAllObjectives = Value
		End Set
	End Property
	Public Property Timer_Renamed() As Boolean
		Get
			Timer_Renamed = mbTimer
		End Get
		Set(ByVal Value As Boolean)
			mbTimer = Value
		End Set
	End Property
	Public Property AllowChanges() As Boolean
		Get
			AllowChanges = mbAllowChanges
		End Get
		Set(ByVal Value As Boolean)
			mbAllowChanges = Value
		End Set
	End Property
	Public Property Questions() As Short
		Get
			Questions = miQuestions
		End Get
		Set(ByVal Value As Short)
			miQuestions = Value
		End Set
	End Property
	Public Property StudyMode() As Short
		Get
			StudyMode = miStudyMode
		End Get
		Set(ByVal Value As Short)
			miStudyMode = Value
		End Set
	End Property
	Public Property Unanswered() As Short
		Get
			Unanswered = miUnanswered
		End Get
		Set(ByVal Value As Short)
			miUnanswered = Value
		End Set
	End Property
	Public Property Comments() As String
		Get
			Comments = msComments
		End Get
		Set(ByVal Value As String)
			msComments = Value
		End Set
	End Property
	Public Property OverallRating() As Short
		Get
			OverallRating = miOverallRating
		End Get
		Set(ByVal Value As Short)
			miOverallRating = Value
		End Set
	End Property
	Public Property Contact() As Boolean
		Get
			Contact = mbContact
		End Get
		Set(ByVal Value As Boolean)
			mbContact = Value
		End Set
	End Property
	Public Property Email() As String
		Get
			Email = msEmail
		End Get
		Set(ByVal Value As String)
			msEmail = Value
		End Set
	End Property
	Public Property HideInList() As Boolean
		Get
			HideInList = mbHideInList
		End Get
		Set(ByVal Value As Boolean)
			mbHideInList = Value
		End Set
	End Property
	Public Property PurchasedTestID() As Integer
		Get
			PurchasedTestID = mlPurchasedTestID
		End Get
		Set(ByVal Value As Integer)
			mlPurchasedTestID = Value
		End Set
	End Property
	Public Property TestMode() As Short
		Get
			TestMode = miTestMode
		End Get
		Set(ByVal Value As Short)
			miTestMode = Value
		End Set
	End Property
	Public Property MissedQuestionIDList() As String
		Get
			MissedQuestionIDList = msMissedQuestionIDList
		End Get
		Set(ByVal Value As String)
			Dim lsQuestions() As String

			msMissedQuestionIDList = Value
			' Split does not return an empty array for a blank value; it returns one empty item.
			' That is why the count below is guarded by the length test.
			lsQuestions = Split(Value, ",")
			If Len(Trim(Value)) > 0 Then
				' Items are counted by commas, so "12,40,7" gives 3 and "12,,7" also gives 3.
				' Empty entries are not dropped.
				miMissedQuestionTotal = (UBound(lsQuestions) - LBound(lsQuestions)) + 1
			Else
				' A blank list, a whitespace-only list or Nothing counts as zero missed questions.
				miMissedQuestionTotal = 0
			End If
		End Set
	End Property
	''' <summary>
	''' Derived only from MissedQuestionIDList and has no setter, so the two always agree.
	''' </summary>
	Public ReadOnly Property MissedQuestionTotal() As Short
		Get
			MissedQuestionTotal = miMissedQuestionTotal
		End Get
	End Property
	' PROPERTY VARIABLES END *******************************************

	Public Sub Initialize(ByRef psConnectString As String, ByRef piDSNType As Cenumerators.DSNTypeEnum, ByRef piTestHistoryLevel As Short)
		' ************************************************************************************
		'   Description:   Initializes the object before its methods can be used.
		'                  Opens or creates the test record file.
		'
		'   Parameters:    psConnectString - Path of the test record file, without extension
		'                  piDSNType       - Numerator representing the following
		'                                    DSN types:
		'                                    enuCertification - maintains all data
		'                                    enuHistory - maintains minimal amount of data
		'                  piTestHistoryLevel - Determines the amount of data to be
		'                                       maintained
		'
		'    Modification history:
		'
		'    Date      Reason
		' 03/12/99    Added file existence check.
		' ************************************************************************************
		On Error GoTo LocalError

		moFileAccess = New CFileAccess
		' The name always gets ".tst" appended. An existing file is opened as is; only a new file
		' gets the TestRecords section written, so the section is not added twice.
		If moFileAccess.FileExists(psConnectString & ".tst") Then
			moFileAccess.Initialize((psConnectString & ".tst"), Cenumerators.ModesEnum.enuOpen)
		Else
			moFileAccess.Initialize((psConnectString & ".tst"), Cenumerators.ModesEnum.enuNew)
			moFileAccess.WriteSection("TestRecords")
			moFileAccess.CloseDBConnection()
		End If
		miDSNType = piDSNType
		miTestHistoryLevel = piTestHistoryLevel

		' Set IsInitialized to true
		mbIsInitialized = True
		' Cleared on every Initialize, so a reinitialized object needs a new Insert before Update
		' is allowed.
		mbWasInserted = False

		Exit Sub
LocalError:
		' Errors, including failure to open or create the file, are raised to the caller with the
		' class and method name.
		moError.RaiseError(Err, CLASS_NAME, "Initialize")
	End Sub

	Private Sub IsInitialized()
		' ************************************************************************************
		'   Description:   Determines if the object's Initialize method has been called and
		'                  was successful.
		'
		'   Parameters:    None.
		' ************************************************************************************
		On Error GoTo LocalError

		' check the IsInitialized property
		If Not mbIsInitialized Then
			' Turns off the local handler so the not-initialized error reaches the caller
			' directly, instead of being caught and raised again by LocalError.
			On Error GoTo 0
			moError.RaiseApplicationErr(CLASS_NAME, "IsInitialized", CError.ErrorCodesEnum.errNotInitialized, _
										"Object Not Initialized")
		End If
		Exit Sub
LocalError:
		moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
	End Sub
	Public Sub Insert()
		' ************************************************************************************
		'   Description:   Inserts a new TestRecord into the test record file.
		'
		'   Parameters:    None.
		' ************************************************************************************
		On Error GoTo LocalError

		IsInitialized()
        ' Fields are positional and slot 0 is left empty. TestRecordID is not sent. End time,
        ' score, pass flag and feedback fields are not written at insert time.
        moFileAccess.InsertTestRecord(New String() {Nothing, CStr(TestID), CStr(CustomerID), StartTime, CStr(Timer_Renamed), CStr(AllowChanges), CStr(Questions), CStr(StudyMode), CStr(PurchasedTestID), CStr(TestMode), MissedQuestionIDList})
        moFileAccess.CloseDBConnection()
		' Set only after the insert call returns without error. Update checks it.
		mbWasInserted = True

		Exit Sub
LocalError:
		moError.RaiseError(Err, CLASS_NAME, "Insert")
	End Sub

	Public Sub Update()
		' ************************************************************************************
		'   Description:   Updates a TestRecord in the test record file.
		'
		'   Parameters:    None.
		'
		'    Modification history:
		'
		'    Date      Reason
		' 11/09/99    Revised for Optimal code
		' ************************************************************************************
		On Error GoTo LocalError

		IsInitialized()
		' Nothing is updated at the minimum history level; otherwise
		'  the record must have been inserted first.
		If TestHistoryLevel = 1 Then Exit Sub

		If Not mbWasInserted Then
			' As in IsInitialized, the error must bypass LocalError and go straight to the caller.
			On Error GoTo 0
			moError.RaiseApplicationErr(CLASS_NAME, "Update", CError.ErrorCodesEnum.errNotAllPropertiesSet, _
										"Attempt to update a TestRecord that has not been inserted.")
		End If
        ' Also positional. Only the results (score, pass flag, unanswered count, missed list) are
        ' sent, together with TestID, CustomerID and StartTime as they stand on this object.
        ' EndTime, comments and rating are not updated.
        moFileAccess.UpdateTestRecord(New String() {Nothing, CStr(Me.Score), CStr(Me.Passed), CStr(Me.Unanswered), CStr(Me.TestID), CStr(Me.CustomerID), Me.StartTime, Me.MissedQuestionIDList})
        moFileAccess.CloseDBConnection()

		Exit Sub
LocalError:
		moError.RaiseError(Err, CLASS_NAME, "Update")
	End Sub


	Private Sub Class_Initialize_Renamed()
		' Created here rather than in Initialize because every handler, including the one in
		' Initialize, uses it.
		moError = New CError
	End Sub
	Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub


	Private Sub Class_Terminate_Renamed()
		' *******************************************************************************
		'   Description:    Class_Terminate event of the CTestRecord class.
		'
		'   Parameters:     None
		' ********************************************************************************
		moError = Nothing
		moFileAccess = Nothing
	End Sub
	Public Sub ReleaseResources()
		' Does nothing when Initialize was never called, since no file object exists yet.
		If IsNothing(moFileAccess) Then Exit Sub
		moFileAccess.ReleaseResources()
	End Sub

End Class
