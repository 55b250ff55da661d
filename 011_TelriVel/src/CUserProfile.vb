Option Strict Off
Option Explicit On
''' <summary>
''' Holds one user's profile and moves it between the caller and a CDbAccess database object. It
''' also keeps a last-logged-in user name in the per-user settings store through
''' GetSetting/SaveSetting. The constructor creates the CError and CDbAccess helpers, and Initialize
''' must then pass the connection strings to CDbAccess before ProfileExists, RetrieveSettings,
''' SaveSettings or UpdateSettings can reach the database. RetrieveSettings fills the fields from an
''' array whose elements 1 to 8 hold ID, user name, first name, last name, company, job title, email
''' and password. SaveSettings and UpdateSettings send the same layout and then re-read the profile,
''' so the properties match what the database holds.
''' </summary>
Friend Class CUserProfile
	
	'------------------------------------------------------------------------------------------
	' Class:			CUserProfile
	'
	' Description:		Data and methods used to get and save user profile data for a given
	'                    instance of MentorX.
	'
	' Dependencies:		CError
	'
	' Error Codes:		31201-31300
	'
	' Modification history:
	'
	' Date      	    Reason
	' 02/24/02          Added to MentorX project
	'------------------------------------------------------------------------------------------
	
	Private Const CLASS_NAME As String = "CUserProfile"
	
	Private moError As CError
	
	Private moDbAccess As VeldaNix.CDbAccess
	
	Private mlUniqueID As Integer
	
	Private msFirstName As String
	Private msLastName As String
	Private msCompany As String
	Private msJobTitle As String
	Private msEmail As String
	Private msUserName As String
	Private msPassword As String
	Private msLastLoggedInUser As String
	
	Private msConnectStr As String
	Private msAltConnectStr As String
	
	''' <summary>
	''' As the Default property it can be read by indexing the object with a user name, as in
	''' oProfile(sName); each read asks the database again.
	''' </summary>
	Default Public ReadOnly Property ProfileExists(ByVal psUserName As String) As Boolean
		Get
			
			'--------------------------------------------------------------------------------
			' Procedure:		ProfileExists (Get)
			'
			' Description:		Returns True if a profile for the user exists, else False
			'
			' Arguments:		psUserName - the user's name
			'
			' Modification history:
			'
			' Date      	Reason
			' 02/24/02		Created
			'--------------------------------------------------------------------------------
			
			On Error GoTo ErrorHandler
			
			ProfileExists = moDbAccess.UserExists(psUserName)
			
			Exit Property
			
ErrorHandler: 
			' Application errors are re-raised as is; any other error is wrapped with this class
			' and procedure name. Every trapped procedure below closes with the same pattern.
			With moError
				If .IsApplicationError(Err) Then
					.ReRaiseErr(Err)
				Else
					Call .RaiseError(Err, CLASS_NAME, "ProfileExists")
				End If
			End With
			
		End Get
	End Property
	
	Public ReadOnly Property UniqueID() As Integer
		Get
			
			UniqueID = mlUniqueID
			
		End Get
	End Property
	
	Public ReadOnly Property FirstName() As String
		Get
			
			FirstName = msFirstName
			
		End Get
	End Property
	
	Public ReadOnly Property LastName() As String
		Get
			
			LastName = msLastName
			
		End Get
	End Property
	
	Public ReadOnly Property Company() As String
		Get
			
			Company = msCompany
			
		End Get
	End Property
	
	Public ReadOnly Property JobTitle() As String
		Get
			
			JobTitle = msJobTitle
			
		End Get
	End Property
	
	Public ReadOnly Property Email() As String
		Get
			
			Email = msEmail
			
		End Get
	End Property
	
	Public ReadOnly Property UserName() As String
		Get
			
			UserName = msUserName
			
		End Get
	End Property
	
	Public ReadOnly Property Password() As String
		Get
			
			Password = msPassword
			
		End Get
	End Property
	
	Public ReadOnly Property ConnectStr() As String
		Get
			
			ConnectStr = msConnectStr
			
		End Get
	End Property
	
	Public ReadOnly Property AltConnectStr() As String
		Get
			
			AltConnectStr = msAltConnectStr
			
		End Get
	End Property
	
	''' <summary>
	''' Kept under the application title in the per-user settings store, not in the database, so it
	''' works before Initialize and persists between runs. A missing value reads as an empty string.
	''' </summary>
	Public Property LastLoggedInUser() As String
		Get
			
			'--------------------------------------------------------------------------------
			' Procedure:		LastLoggedInUser (Get)
			'
			' Description:
			'
			' Modification history:
			'
			' Date      	Reason
			' 02/24/02		Created
			'--------------------------------------------------------------------------------
			
			On Error GoTo ErrorHandler
			
			LastLoggedInUser = GetSetting(My.Application.Info.Title, "General", "LastLoggedInUser", "")
			
			Exit Property
			
ErrorHandler: 
			With moError
				If .IsApplicationError(Err) Then
					.ReRaiseErr(Err)
				Else
					Call .RaiseError(Err, CLASS_NAME, "LastLoggedInUser")
				End If
			End With
			
		End Get
		Set(ByVal Value As String)
			
			'--------------------------------------------------------------------------------
			' Procedure:		LastLoggedInUser (Let)
			'
			' Description:
			'
			' Arguments:
			'
			' Modification history:
			'
			' Date      	Reason
			' 02/24/02		Created
			'--------------------------------------------------------------------------------
			
			On Error GoTo ErrorHandler
			
			Call SaveSetting(My.Application.Info.Title, "General", "LastLoggedInUser", Value)
			
			Exit Property
			
ErrorHandler: 
			With moError
				If .IsApplicationError(Err) Then
					.ReRaiseErr(Err)
				Else
					Call .RaiseError(Err, CLASS_NAME, "LastLoggedInUser")
				End If
			End With
			
		End Set
	End Property
	
	''' <summary>
	''' Must run before any database call. It has no error handler, so a failure in
	''' CDbAccess.Initialize reaches the caller unwrapped. The alternate string defaults to empty.
	''' </summary>
	Public Sub Initialize(ByRef psDbConnectStr As String, Optional ByRef psDbAltConnectStr As String = "")
		
		'--------------------------------------------------------------------------------
		' Procedure:		Initialize
		'
		' Description:
		'
		' Arguments:
		'
		' Modification history:
		'
		' Date      	Reason
		' 02/24/02		Created
		'--------------------------------------------------------------------------------
		
		msConnectStr = psDbConnectStr
		msAltConnectStr = psDbAltConnectStr
		
		Call moDbAccess.Initialize(msConnectStr, msAltConnectStr)
		
	End Sub
	
	Public Sub RetrieveSettings(ByRef psUserName As String)
		
		'--------------------------------------------------------------------------------
		' Procedure:		RetrieveSettings
		'
		' Description:
		'
		' Arguments:
		'
		' Modification history:
		'
		' Date      	Reason
		' 02/24/02		Created
		'--------------------------------------------------------------------------------
		
		On Error GoTo ErrorHandler
		
		' Starts as Nothing; if RetrieveUser leaves it that way, the method returns early and
		' every field keeps its previous value.
		Dim vData As Object
		vData = Nothing
		
		Call moDbAccess.RetrieveUser(psUserName, vData)
		
		If IsNothing(vData) Then Exit Sub
		
		' Element 0 is not read; this layout must match the one SaveSettings and UpdateSettings
		' build.
		mlUniqueID = vData(1)
		msUserName = vData(2)
		msFirstName = vData(3)
		msLastName = vData(4)
		msCompany = vData(5)
		msJobTitle = vData(6)
		msEmail = vData(7)
		msPassword = vData(8)
		
		Exit Sub
		
ErrorHandler: 
		With moError
			If .IsApplicationError(Err) Then
				.ReRaiseErr(Err)
			Else
				Call .RaiseError(Err, CLASS_NAME, "RetrieveSettings")
			End If
		End With
		
	End Sub
	
	Public Sub SaveSettings(ByRef psFirstName As String, ByRef psLastName As String, ByRef psCompany As String, ByRef psJobTitle As String, ByRef psEmail As String, ByRef psUserName As String, ByRef psPassword As String)
		
		'--------------------------------------------------------------------------------
		' Procedure:		SaveSettings
		'
		' Description:
		'
		' Arguments:
		'
		' Modification history:
		'
		' Date      	Reason
		' 02/24/02		Created
		'--------------------------------------------------------------------------------
		
		On Error GoTo ErrorHandler
		
		Dim vData As Object
		' Nine slots (0 to 8) so the one-based layout used by RetrieveSettings fits, with slot 0
		' unused. Because the array holds strings, the ID of 0 is stored as the text "0".
		vData = New String(8) {}
		vData(1) = 0
		vData(2) = psUserName
		vData(3) = psFirstName
		vData(4) = psLastName
		vData(5) = psCompany
		vData(6) = psJobTitle
		vData(7) = psEmail
		vData(8) = psPassword
		
		Call moDbAccess.InsertUser(vData)
		
		' Re-reading by user name loads the stored ID and fields into this object after the
		' insert.
		Call RetrieveSettings(psUserName)
		
		Exit Sub
		
ErrorHandler: 
		With moError
			If .IsApplicationError(Err) Then
				.ReRaiseErr(Err)
			Else
				Call .RaiseError(Err, CLASS_NAME, "SaveSettings")
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' Relies on mlUniqueID and msUserName from an earlier RetrieveSettings or SaveSettings; the
	''' user name itself cannot be changed here.
	''' </summary>
	Public Sub UpdateSettings(ByRef psFirstName As String, ByRef psLastName As String, ByRef psCompany As String, ByRef psJobTitle As String, ByRef psEmail As String, ByRef psPassword As String)
		
		'--------------------------------------------------------------------------------
		' Procedure:		UpdateSettings
		'
		' Description:		Updates the settings in the db
		'
		' Arguments:
		'
		' Modification history:
		'
		' Date      	Reason
		' 02/24/02		Created
		'--------------------------------------------------------------------------------
		
		On Error GoTo ErrorHandler
		
		Dim vData As Object
		vData = New String(8) {}
		vData(1) = mlUniqueID
		vData(2) = msUserName
		vData(3) = psFirstName
		vData(4) = psLastName
		vData(5) = psCompany
		vData(6) = psJobTitle
		vData(7) = psEmail
		vData(8) = psPassword
		
		Call moDbAccess.UpdateUser(vData)
		
		' Re-reads so the properties show the stored values rather than the arguments just passed.
		Call RetrieveSettings(msUserName)
		
		Exit Sub
		
ErrorHandler: 
		With moError
			If .IsApplicationError(Err) Then
				.ReRaiseErr(Err)
			Else
				Call .RaiseError(Err, CLASS_NAME, "UpdateSettings")
			End If
		End With
		
	End Sub
	
	Private Sub Class_Initialize_Renamed()
		
		'--------------------------------------------------------------------------------
		' Procedure:		Class_Initialize
		'
		' Description:
		'
		' Modification history:
		'
		' Date      	Reason
		' 02/24/02		Created
		'--------------------------------------------------------------------------------
		
		moError = New CError
		' Created here, but not usable for queries until Initialize passes the connection strings.
		moDbAccess = New VeldaNix.CDbAccess
		
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		
		' release memory
		moError = Nothing
		moDbAccess = Nothing
		
	End Sub
	
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
End Class
