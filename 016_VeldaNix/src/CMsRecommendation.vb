Option Strict Off
Option Explicit On 
<System.Runtime.InteropServices.ProgId("CMsRecommendation_NET.CMsRecommendation")> Public Class CMsRecommendation

	Private Const CLASS_NAME As String = "CMsRecommendation"
	Private moError As CError
	Private moDataAccess As CFileAccess
	Private mbInitialized As Boolean
	
	'Primary Key
	Private mlTestID As Integer
	Private msObjectiveID As String
	Private mlResellerID As Integer
	Private mlBottomRange As Integer
	Private mlTopRange As Integer
	
	' Attributes
	Private msRecommendation As String
	Private msFurtherInfoLink As String
	Private msFurtherInfoDescription As String
	Private msImageLink As String
	
	' Used for collection key
	Public ReadOnly Property Key() As String
		Get
			On Error GoTo Get_Error
			' Joins all five key parts with hyphens. For example, TestID 12, ObjectiveID "A1",
			' ResellerID 3 and range 1 to 50 give "12-A1-3-1-50". Changing any of these properties
			' changes the key.
			Key = mlTestID & "-" & msObjectiveID & "-" & mlResellerID & "-" & mlBottomRange & "-" & mlTopRange
			Exit Property
			
Get_Error: 
			moError.RaiseError(Err, CLASS_NAME, "Key")
		End Get
	End Property
	Public Property TestID() As Integer
		Get
			TestID = mlTestID
		End Get
		Set(ByVal Value As Integer)
			mlTestID = Value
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
	Public Property ResellerID() As Integer
		Get
			ResellerID = mlResellerID
		End Get
		Set(ByVal Value As Integer)
			mlResellerID = Value
		End Set
	End Property
	Public Property BottomRange() As Integer
		Get
			BottomRange = mlBottomRange
		End Get
		Set(ByVal Value As Integer)
			mlBottomRange = Value
		End Set
	End Property
	Public Property TopRange() As Integer
		Get
			TopRange = mlTopRange
		End Get
		Set(ByVal Value As Integer)
			mlTopRange = Value
		End Set
	End Property
	Public Property Recommendation() As String
		Get
			Recommendation = msRecommendation
		End Get
		Set(ByVal Value As String)
			msRecommendation = Value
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
	Public Property FurtherInfoDescription() As String
		Get
			FurtherInfoDescription = msFurtherInfoDescription
		End Get
		Set(ByVal Value As String)
			msFurtherInfoDescription = Value
		End Set
	End Property
	Public Property ImageLink() As String
		Get
			ImageLink = msImageLink
		End Get
		Set(ByVal Value As String)
			msImageLink = Value
		End Set
	End Property
	''' <summary>
	''' Must be called before Insert, Update or Delete, because it stores the data access object
	''' they use.
	''' </summary>
	Public Function Initialize(ByRef poDataAccess As CFileAccess) As Cenumerators.ReturnTypeEnum
		On Error GoTo Initialize_Error
		' Set reference to data access object passed from
		' NAV file. Raise any errors back to NAV file too.
		
		moDataAccess = poDataAccess
		
		' Set initialization flag to True indicating that method has been
		' successfully invoked.
		mbInitialized = True
		
		' Function returns constant value indicating method was successful.
		Initialize = Cenumerators.ReturnTypeEnum.enuSUCCESS
		Exit Function
		
Initialize_Error: 
		' Set initialization flag to False since method did not successfully
		' complete.  Raise error back to NAV file.
		mbInitialized = False
		moError.RaiseError(Err, CLASS_NAME, "Initialize")
		
		' Function returns constant value indicating method failed.
		Initialize = Cenumerators.ReturnTypeEnum.enuFAILURE
	End Function
	
	Private Sub IsInitialized()
		On Error GoTo IsInit_Err
		' Make sure object has been initialized before method
		' called.
		If Not (mbInitialized) Then
			' Set error description for error to be returned to NAV file.
			On Error GoTo 0
			Err.Description = "Object not initialized."
			
			moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
		End If
		Exit Sub
		
IsInit_Err: 
		moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
	End Sub
	
	''' <summary>
	''' Friend, so only code in this assembly can insert, while Update and Delete are public.
	''' </summary>
	Friend Sub Insert()
		On Error GoTo Insert_Error
		' Indexes run 0 to 10 and 0 to 1, but only rows 2 to 10 of column 1 are filled. Numbers
		' are stored in their string form. Insert and Update fill the same rows, so keep them in
		' step.
		Dim vData(10, 1) As String
		
		' Make sure class has been initialized
		' befor method invoked.
		Call IsInitialized()
		' Runs after IsInitialized, so an uninitialized object fails before its values are
		' checked.
		Call Validate()
		
		vData(2, 1) = mlTestID
		vData(3, 1) = msObjectiveID
		vData(4, 1) = mlResellerID
		vData(5, 1) = mlBottomRange
		vData(6, 1) = mlTopRange
		vData(7, 1) = msRecommendation
		vData(8, 1) = msFurtherInfoLink
		vData(9, 1) = msFurtherInfoDescription
		vData(10, 1) = msImageLink
		
		moDataAccess.InsertRecommendation(vData, False)
		Exit Sub
		
Insert_Error: 
		' Application errors such as validation failures pass through as they are. Other errors
		' are wrapped with the class and method name.
		If moError.IsApplicationError(Err) Then
			moError.ReRaiseErr(Err)
		Else
			moError.RaiseError(Err, CLASS_NAME, "Insert")
		End If
	End Sub
	
	Public Sub Update()
		On Error GoTo Update_Error
		Dim vData(10, 1) As String
		
		' Make sure class has been initialized
		' before method invoked.
		Call IsInitialized()
		Call Validate()
		
		vData(2, 1) = mlTestID
		vData(3, 1) = msObjectiveID
		vData(4, 1) = mlResellerID
		vData(5, 1) = mlBottomRange
		vData(6, 1) = mlTopRange
		vData(7, 1) = msRecommendation
		vData(8, 1) = msFurtherInfoLink
		vData(9, 1) = msFurtherInfoDescription
		vData(10, 1) = msImageLink
		
		moDataAccess.UpdateRecommendation(vData)
		Exit Sub
		
Update_Error: 
		If moError.IsApplicationError(Err) Then
			moError.ReRaiseErr(Err)
		Else
			moError.RaiseError(Err, CLASS_NAME, "Update")
		End If
	End Sub
	
	Public Sub Delete()
		On Error GoTo Delete_Error
		' Make sure class has been initialized before method invoked.
		Call IsInitialized()
		
		' No Validate call here, so the delete uses whatever key values are set, zeros included.
		' Arguments go in the order TestID, ResellerID, ObjectiveID, which differs from the Key
		' order.
		moDataAccess.DeleteRecommendation(mlTestID, mlResellerID, msObjectiveID, mlBottomRange, mlTopRange)
		Exit Sub
		
Delete_Error: 
		If moError.IsApplicationError(Err) Then
			moError.ReRaiseErr(Err)
		Else
			moError.RaiseError(Err, CLASS_NAME, "Delete")
		End If
	End Sub
	
	Private Sub Validate()
		On Error GoTo Validate_Err
		' Make sure required fields have values before
		' trying to insert.
		If mlTestID = 0 Then
			' Error handling is switched off before each raise. The application error then reaches
			' the caller unchanged instead of being caught by Validate_Err and rewrapped.
			On Error GoTo 0
			' Set error description for error to be returned to NAV file.
			moError.RaiseApplicationErr(CLASS_NAME, "Validate", CError.ErrorCodesEnum.errNullField, "TestID must have value.")
		End If
		
		' An empty string also equals vbNullString in this comparison, so "" fails too.
		If msObjectiveID = vbNullString Then
			On Error GoTo 0
			moError.RaiseApplicationErr(CLASS_NAME, "Validate", CError.ErrorCodesEnum.errNullField, "Objective ID must have value.")
		End If
		
		If Recommendation = vbNullString Then
			On Error GoTo 0
			moError.RaiseApplicationErr(CLASS_NAME, "Validate", CError.ErrorCodesEnum.errNullField, "Recommendation must have value.")
		End If
		
		' Zero counts as missing, so 0 is never a valid bound, while negative bounds pass.
		If mlBottomRange = 0 Then
			On Error GoTo 0
			moError.RaiseApplicationErr(CLASS_NAME, "Validate", CError.ErrorCodesEnum.errNullField, "Bottom Range must have value.")
		End If
		
		If mlTopRange = 0 Then
			On Error GoTo 0
			moError.RaiseApplicationErr(CLASS_NAME, "Validate", CError.ErrorCodesEnum.errNullField, "Top Range must have value.")
		End If
		
		' Equal bounds pass, so a range of 5 to 5 is accepted.
		If mlBottomRange > mlTopRange Then
			On Error GoTo 0
			moError.RaiseApplicationErr(CLASS_NAME, "Validate", CError.ErrorCodesEnum.errInvalidField, "Bottom Range must be less than Top Range.")
		End If
		
		Exit Sub
		
Validate_Err: 
		moError.RaiseError(Err, CLASS_NAME, "Validate")
	End Sub
	
	Private Sub Class_Initialize_Renamed()
		' Create new instance of error object.
		moError = New CError
	End Sub
	
	Public Sub New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		' Destroy instance of error object.
		moError = Nothing
		' Destroy instance of data access object.
		moDataAccess = Nothing
	End Sub
	
End Class
