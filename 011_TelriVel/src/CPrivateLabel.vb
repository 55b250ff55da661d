Option Strict Off
Option Explicit On
''' <summary>
''' Loads branding and customization settings from an .ini file through CIniFile and exposes them as
''' read-only properties. A caller constructs the object and then calls Retrieve. Until then every
''' property returns its default of Nothing, an empty string or False. Retrieve reads the logo paths
''' and anchors relative ones to the application directory. It then optionally loads the images
''' through GetPicture and reads the text and debug settings. Last, it hands the same CIniFile to
''' GetCustomizedMenuItems, which builds the menu collection. Unexpected errors go to the CError
''' helper made in the constructor, tagged with this class name and the failing procedure.
''' </summary>
Friend Class CPrivateLabel
	
	'---------------------------------------------------------------------------------------
	' Class:			CPrivateLabel
	'
	' Description:		Retrieves and holds data used in customization of the application.
	'
	' Error Codes:		31101-31200
	'
	' Modification history:
	'
	' Date      	    Reason
	' 02/24/02          Added to MentorX project
	'---------------------------------------------------------------------------------------
	
	Private Const CLASS_NAME As String = "CPrivateLabel"
	
	''' <summary>
	''' Error helper created in the constructor; Retrieve and GetCustomizedMenuItems route every
	''' trapped error through it.
	''' </summary>
	Private moError As CError
	
	''' <summary>
	''' Each logo has two fields. The path field is filled by Retrieve after anchoring to the
	''' application directory. The image field stays Nothing when logos are disabled or the file
	''' cannot be loaded.
	''' </summary>
	Private msLargeLogoFilePath As String
	Private moLargeLogo As System.Drawing.Image
	Private msSmallLogoFilePath As String
	Private moSmallLogo As System.Drawing.Image
	Private msPracticeLogoFilePath As String
	Private moPracticeLogo As System.Drawing.Image
	Private msObjReviewLogoFilePath As String
	Private moObjReviewLogo As System.Drawing.Image
	
	Private msCompanyName As String
	Private msApplicationName As String
	Private msApplicationVersion As String
	Private msApplicationAbout As String
	Private msCopyrightYear As String
	Private msCopyrightAbout As String
	Private msEmailCommentsTo As String
	
	''' <summary>
	''' Keyed by menu caption and replaced by a new Collection on every Retrieve, so a caller
	''' holding the earlier reference keeps the earlier items.
	''' </summary>
	Private mcolCustomizedMenuItems As Collection
	''' <summary>
	''' Never read from the .ini file; Retrieve resets it to False each time.
	''' </summary>
	Private mbMentorUseAllowed As Boolean
	
	''' <summary>
	''' True unless the General/Debug setting is missing, empty or exactly "0".
	''' </summary>
	Private mbInFennovioDebugMode As Boolean
	
	''' <summary>
	''' Fixed values reported by SmallLogoHeight and SmallLogoWidth; they are not taken from the
	''' loaded image.
	''' </summary>
	Private Const SMALL_LOGO_HEIGHT As Short = 690
	Private Const SMALL_LOGO_WIDTH As Short = 2550
	
	Public ReadOnly Property SmallLogoHeight() As Short
		Get
			
			SmallLogoHeight = SMALL_LOGO_HEIGHT
			
		End Get
	End Property
	
	Public ReadOnly Property SmallLogoWidth() As Short
		Get
			
			SmallLogoWidth = SMALL_LOGO_WIDTH
			
		End Get
	End Property
	
	Public ReadOnly Property LargeLogoFilePath() As String
		Get
			
			LargeLogoFilePath = msLargeLogoFilePath
			
		End Get
	End Property
	
	Public ReadOnly Property LargeLogo() As System.Drawing.Image
		Get
			
			LargeLogo = moLargeLogo
			
		End Get
	End Property
	
	Public ReadOnly Property SmallLogoFilePath() As String
		Get
			
			SmallLogoFilePath = msSmallLogoFilePath
			
		End Get
	End Property
	
	Public ReadOnly Property SmallLogo() As System.Drawing.Image
		Get
			
			SmallLogo = moSmallLogo
			
		End Get
	End Property
	
	Public ReadOnly Property PracticeLogoFilePath() As String
		Get
			
			PracticeLogoFilePath = msPracticeLogoFilePath
			
		End Get
	End Property
	
	Public ReadOnly Property PracticeLogo() As System.Drawing.Image
		Get
			
			PracticeLogo = moPracticeLogo
			
		End Get
	End Property
	
	Public ReadOnly Property ObjReviewLogoFilePath() As String
		Get
			
			ObjReviewLogoFilePath = msObjReviewLogoFilePath
			
		End Get
	End Property
	
	Public ReadOnly Property ObjReviewLogo() As System.Drawing.Image
		Get
			
			ObjReviewLogo = moObjReviewLogo
			
		End Get
	End Property
	
	Public ReadOnly Property CompanyName() As String
		Get
			
			CompanyName = msCompanyName
			
		End Get
	End Property
	
	Public ReadOnly Property ApplicationName() As String
		Get
			
			ApplicationName = msApplicationName
			
		End Get
	End Property
	
	Public ReadOnly Property ApplicationVersion() As String
		Get
			
			ApplicationVersion = msApplicationVersion
			
		End Get
	End Property
	
	Public ReadOnly Property ApplicationAbout() As String
		Get
			
			ApplicationAbout = msApplicationAbout
			
		End Get
	End Property
	
	Public ReadOnly Property CopyrightYear() As String
		Get
			
			CopyrightYear = msCopyrightYear
			
		End Get
	End Property
	
	Public ReadOnly Property CopyrightAbout() As String
		Get
			
			CopyrightAbout = msCopyrightAbout
			
		End Get
	End Property
	
	Public ReadOnly Property EmailCommentsTo() As String
		Get
			
			EmailCommentsTo = msEmailCommentsTo
			
		End Get
	End Property
	
	Public ReadOnly Property CustomizedMenuItems() As Collection
		Get
			
			CustomizedMenuItems = mcolCustomizedMenuItems
			
		End Get
	End Property
	
	Public ReadOnly Property MentorUseAllowed() As Boolean
		Get
			
			MentorUseAllowed = mbMentorUseAllowed
			
		End Get
	End Property
	
	Public ReadOnly Property InFennovioDebugMode() As Boolean
		Get
			
			InFennovioDebugMode = mbInFennovioDebugMode
			
		End Get
	End Property
	
	''' <summary>
	''' Reads every setting from the file named by psIniFileName and replaces the stored values.
	''' When pbDisableLogos is True only the image loading is skipped: the paths are still read and
	''' resolved, and images from an earlier call stay in place. Settings absent from the file come
	''' back as empty strings because each read supplies an empty default.
	''' </summary>
	Public Sub Retrieve(ByRef psIniFileName As String, ByRef pbDisableLogos As Boolean)
		
		'-----------------------------------------------------------------------------------
		' Procedure:		Retrieve
		'
		' Description:
		'
		' Arguments:		psIniFileName - file-spec for the Private Label .ini file
		'
		' Modification history:
		'
		' Date      	Reason
		' 02/24/02		Created
		'-----------------------------------------------------------------------------------
		
		On Error GoTo ErrorHandler
		
		Dim sTemp As String
		Dim oIniFile As New CIniFile
		
		' The file must be initialized before any ReadINISetting call; every read below, including
		' those in GetCustomizedMenuItems, shares this instance.
		Call oIniFile.Initialize(psIniFileName)
		
		' get the logo file-spec
		msLargeLogoFilePath = oIniFile.ReadINISetting("General", "LargeLogoFilePath", "")
		msSmallLogoFilePath = oIniFile.ReadINISetting("General", "SmallLogoFilePath", "")
		msPracticeLogoFilePath = oIniFile.ReadINISetting("General", "PracticeLogoFilePath", "")
		msObjReviewLogoFilePath = oIniFile.ReadINISetting("General", "ObjReviewLogoFilePath", "")
		
		' if a logo file-spec is given and it doesn't contain the app's directory,
		'  prepend the file-spec with the app's directory
		If msLargeLogoFilePath <> "" Then
			If InStr(1, msLargeLogoFilePath, My.Application.Info.DirectoryPath) = 0 Then
				If Right(My.Application.Info.DirectoryPath, 1) = "\" Then
					msLargeLogoFilePath = My.Application.Info.DirectoryPath & msLargeLogoFilePath
				Else
					msLargeLogoFilePath = My.Application.Info.DirectoryPath & "\" & msLargeLogoFilePath
				End If
			End If
		End If
		
		If msSmallLogoFilePath <> "" Then
			If InStr(1, msSmallLogoFilePath, My.Application.Info.DirectoryPath) = 0 Then
				If Right(My.Application.Info.DirectoryPath, 1) = "\" Then
					msSmallLogoFilePath = My.Application.Info.DirectoryPath & msSmallLogoFilePath
				Else
					msSmallLogoFilePath = My.Application.Info.DirectoryPath & "\" & msSmallLogoFilePath
				End If
			End If
		End If
		
		If msPracticeLogoFilePath <> "" Then
			If InStr(1, msPracticeLogoFilePath, My.Application.Info.DirectoryPath) = 0 Then
				If Right(My.Application.Info.DirectoryPath, 1) = "\" Then
					msPracticeLogoFilePath = My.Application.Info.DirectoryPath & msPracticeLogoFilePath
				Else
					msPracticeLogoFilePath = My.Application.Info.DirectoryPath & "\" & msPracticeLogoFilePath
				End If
			End If
		End If
		
		If msObjReviewLogoFilePath <> "" Then
			If InStr(1, msObjReviewLogoFilePath, My.Application.Info.DirectoryPath) = 0 Then
				If Right(My.Application.Info.DirectoryPath, 1) = "\" Then
					msObjReviewLogoFilePath = My.Application.Info.DirectoryPath & msObjReviewLogoFilePath
				Else
					msObjReviewLogoFilePath = My.Application.Info.DirectoryPath & "\" & msObjReviewLogoFilePath
				End If
			End If
		End If
		
		' Images are loaded only after all four paths are resolved. An empty or unreadable path
		' yields Nothing rather than an error.
		If Not pbDisableLogos Then
			moLargeLogo = GetPicture(msLargeLogoFilePath)
			moSmallLogo = GetPicture(msSmallLogoFilePath)
			moPracticeLogo = GetPicture(msPracticeLogoFilePath)
			moObjReviewLogo = GetPicture(msObjReviewLogoFilePath)
		End If
		
		msCompanyName = oIniFile.ReadINISetting("General", "CompanyName", "")
		msApplicationName = oIniFile.ReadINISetting("General", "AppName", "")
		msApplicationVersion = oIniFile.ReadINISetting("General", "AppVersion", "")
		msApplicationAbout = oIniFile.ReadINISetting("General", "AppAbout", "")
		msCopyrightYear = oIniFile.ReadINISetting("General", "CopyrightYear", "")
		msCopyrightAbout = oIniFile.ReadINISetting("General", "CopyrightAbout", "")
		
		mbMentorUseAllowed = False
		
		msEmailCommentsTo = oIniFile.ReadINISetting("Test Email Address", "Email", "")
		
		' The default of "0" means a missing key turns debug mode off; any other text, such as "1"
		' or "yes", turns it on.
		sTemp = oIniFile.ReadINISetting("General", "Debug", "0")
		If sTemp = "0" Or sTemp = "" Then
			mbInFennovioDebugMode = False
		Else
			mbInFennovioDebugMode = True
		End If
		
		' Runs last, so a failure while building the menus leaves the logo and text settings
		' already updated.
		Call GetCustomizedMenuItems(oIniFile)
		
		Exit Sub
		
' Errors already classified as application errors are re-raised unchanged; anything else is
' wrapped with this class and procedure name.
ErrorHandler: 
		With moError
			If .IsApplicationError(Err) Then
				.ReRaiseErr(Err)
			Else
				Call .RaiseError(Err, CLASS_NAME, "Retrieve")
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' Returns Nothing instead of raising when the path is empty or the file is missing, unreadable
	''' or not an image, because the handler below is empty and simply ends the function.
	''' </summary>
	Private Function GetPicture(ByRef psFilePath As String) As System.Drawing.Image
		
		'-----------------------------------------------------------------------------------
		' Procedure:		GetPicture
		'
		' Description:		Returns the Image based on the file-spec given
		'
		' Arguments:
		'
		' Modification history:
		'
		' Date      	Reason
		' 02/24/02		Created
		'-----------------------------------------------------------------------------------
		
		On Error GoTo ErrorHandler
		
		GetPicture = Nothing
		' Backslashes become forward slashes before loading; Windows file APIs accept either
		' separator.
		GetPicture = System.Drawing.Image.FromFile(Replace(psFilePath, "\", "/"))
		
		Exit Function
		
ErrorHandler: 
		
	End Function
	
	''' <summary>
	''' Builds the menu collection from the Menus section, whose keys are consecutive numbers
	''' starting at 1. Reading stops at the first number with no value, so a gap ends the list even
	''' if later numbers exist.
	''' </summary>
	Private Sub GetCustomizedMenuItems(ByRef poIniFile As CIniFile)
		Dim sTemp As String
		Dim iCount As Short
		Dim iPos As Short
		Dim oCustomMenuItem As CCustomMenuItem
		
		'-----------------------------------------------------------------------------------
		' Procedure:		GetCustomizedMenuItems
		'
		' Description:		Gets data for any customized menu items listed in the
		'                    Private Label .ini file, then adds them to the collection
		'                    mcolCustomizedMenuItems.
		'
		' Arguments:	poIniFile - instance of CIniFile which is positioned at the
		'                          Private Label file
		'
		' Modification history:
		'
		' Date      	Reason
		' 02/24/02		Created
		'-----------------------------------------------------------------------------------
		
		On Error GoTo ErrorHandler
		
		mcolCustomizedMenuItems = New Collection
		
		iCount = 1
		sTemp = poIniFile.ReadINISetting("Menus", CStr(iCount), "")
		Do While sTemp <> ""
			' Each value has the form Caption|Action|Flag. Example: "Help|help.htm|1" gives
			' caption Help, action help.htm and flag 1. "Help|help.htm" gives an empty flag, and
			' "Help|a|b|c" keeps "b|c" as the flag because only the first two separators are
			' split. A value with no separator is skipped, but counting continues.
			iPos = InStr(1, sTemp, "|")
			If iPos > 0 Then
				oCustomMenuItem = New CCustomMenuItem
				With oCustomMenuItem
					.CustomMenuCaption = Left(sTemp, iPos - 1)
					sTemp = Mid(sTemp, iPos + 1)
					iPos = InStr(1, sTemp, "|")
					If iPos > 0 Then
						.CustomMenuAction = Left(sTemp, iPos - 1)
						.CustomMenuFlag = Mid(sTemp, iPos + 1)
					Else
						' Here iPos is 0, so Mid from position 1 keeps the whole remainder as the
						' action.
						.CustomMenuAction = Mid(sTemp, iPos + 1)
						.CustomMenuFlag = ""
					End If
				End With
				' The caption is the collection key, so two entries with the same caption make Add
				' raise. That error reaches the handler below and leaves the collection partly
				' filled.
				Call mcolCustomizedMenuItems.Add(oCustomMenuItem, oCustomMenuItem.CustomMenuCaption)
				oCustomMenuItem = Nothing
			End If
			iCount = iCount + 1
			sTemp = poIniFile.ReadINISetting("Menus", CStr(iCount), "")
		Loop 
		
		oCustomMenuItem = Nothing
		
		Exit Sub
		
ErrorHandler: 
		With moError
			If .IsApplicationError(Err) Then
				.ReRaiseErr(Err)
			Else
				Call .RaiseError(Err, CLASS_NAME, "GetCustomizedMenuItems")
			End If
		End With
		
	End Sub
	
	Private Sub Class_Initialize_Renamed()
		
		'-----------------------------------------------------------------------------------
		' Procedure:		Class_Initialize
		'
		' Description:
		'
		' Modification history:
		'
		' Date      	Reason
		' 02/24/02		Created
		'-----------------------------------------------------------------------------------
		
		moError = New CError
		
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		
		' release memory
		moError = Nothing
		
	End Sub
	
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
End Class
