' Wraps the Win32 profile (INI) calls around one file path so callers can read and write settings
' and whole sections by name. Initialize stores the path and marks the object ready. The read and
' write methods then pass msFileName straight to kernel32, and most of them call IsInitialized
' first, so using them before Initialize raises errNotInitialized. Each method ends in the same
' handler: when moError(Err) is true the error is passed on with ReRaiseErr, otherwise RaiseError
' tags it with CLASS_NAME and the method name.
Option Strict Off
Option Explicit On
Friend Class CIniFile
	
	'---------------------------------------------------------------
	' Basic Error Handling for the class
	'---------------------------------------------------------------
	Private Const CLASS_NAME As String = "CIniFile" 'used for error handling
	Private moError As CError
	
	'------------------------------------------------------------------
	'  Declarations for Win32 Ini functions
	'------------------------------------------------------------------
	
	Private Declare Function WritePrivateProfileSection Lib "kernel32"   Alias "WritePrivateProfileSectionA"(ByVal lpAppName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
	Private Declare Function WritePrivateProfileString Lib "kernel32"   Alias "WritePrivateProfileStringA"(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
	Private Declare Function GetPrivateProfileSection Lib "kernel32"   Alias "GetPrivateProfileSectionA"(ByVal lpAppName As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
	
	Private msFileName As String
	''' <summary>
	''' Only Initialize sets this flag; the FileName setter changes the path without touching it.
	''' </summary>
	Private mbIsInitialized As Boolean
	
	Public Property FileName() As String
        Get
            FileName = msFileName
        End Get
        Set(ByVal value As String)
            msFileName = value
        End Set
    End Property

    'Inits the Ini

    Public Sub Initialize(ByRef psFileName As String)

        On Error GoTo ErrHandler

        msFileName = psFileName

        mbIsInitialized = True

        Exit Sub


ErrHandler:

        If moError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "Initialize")
        End If

    End Sub
	''' <summary>
	''' Works as a guard that raises through moError instead of returning a Boolean, so callers
	''' simply call it before doing any work.
	''' </summary>
	Public Sub IsInitialized()
		

		On Error GoTo ErrHandler

		If mbIsInitialized = True Then
            'Everythings fine
		Else
			' Turns off the local handler so the application error raised next reaches the caller
			' instead of being caught and wrapped again under ErrHandler.
			On Error GoTo 0
			moError.RaiseApplicationErr(CLASS_NAME, "IsInitialized", CError.ErrorCodesEnum.errNotInitialized, "IniFile class not initialized.")
		End If
		Exit Sub
		
ErrHandler: 
        If moError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        End If

    End Sub
	
	'Returns the string of the section,key if section doesn't exist returns the passed in default value
	
	Public Function ReadINISetting(ByRef psAppName As String, ByRef psKeyName As String, ByRef psDefaultValue As String) As String
		Dim lStrInput As String
		Dim lLngReturnValue As Integer
		
		On Error GoTo ErrHandler
		
		IsInitialized()
		
		' GetPrivateProfileString copies at most this many characters, so longer values come back
		' cut off at the buffer size.
		lStrInput = Space(700)
		
        lLngReturnValue = GetPrivateProfileString(psAppName, psKeyName, psDefaultValue, lStrInput, Len(lStrInput), msFileName)
        ' The API returns the number of characters copied, not counting the terminating null, so
        ' keeping only that many drops the padding spaces. A missing key copies the default
        ' instead and is counted the same way.
        lStrInput = Mid(lStrInput, 1, lLngReturnValue)


        ' Values are stored on one line with [break] marking line breaks; for example, a stored
        ' value of a[break]b comes back as a, CRLF, b.
        ReadINISetting = Replace(lStrInput, "[break]", vbCrLf)


        Exit Function


ErrHandler:

        If moError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "ReadINISetting")
        End If

    End Function
	''' <summary>
	''' There is no As clause, so under Option Strict Off this returns Object.
	''' </summary>
	Public Function ReadINISection(ByRef psAppName As String)
		Dim lLngReturnValue As Integer
		Dim lStrString As New Compatibility.VB6.FixedLengthString(255)
		
		On Error GoTo ErrHandler
		
		' The section comes back as key=value entries, each ended by a null character, inside a
		' 255-character buffer. The count excludes the final null, so Mid keeps the entries and
		' the nulls between them.
		lLngReturnValue = GetPrivateProfileSection(psAppName, lStrString.Value, Len(lStrString.Value), msFileName)
		
        ReadINISection = Mid(lStrString.Value, 1, lLngReturnValue)


        Exit Function


ErrHandler:

        If moError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "ReadINISection")
        End If

    End Function
	
	Public Function WriteINISetting(ByRef psAppName As String, ByRef psKeyName As String, ByRef psValue As String) As String
		
		Dim lLngReturnValue As Integer
		
		On Error GoTo ErrHandler
		
		IsInitialized()
		
        lLngReturnValue = WritePrivateProfileString(psAppName, psKeyName, psValue, msFileName)


        ' The Win32 result is zero on failure and nonzero on success, and it is returned in string
        ' form, so a failed write gives "0".
        WriteINISetting = CStr(lLngReturnValue)

        Exit Function


ErrHandler:

        If moError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "WriteINISetting")
        End If


    End Function
	
	Public Function WriteINISection(ByRef psAppName As String, ByRef psKeyName As String, ByRef psValue As String) As String
		
		Dim lLngReturnValue As Integer
		
		On Error GoTo ErrHandler
		
		IsInitialized()
		
        ' WritePrivateProfileSection replaces every key in the section with the entries in
        ' psValue, which must be null-separated key=value pairs.
        lLngReturnValue = WritePrivateProfileSection(psAppName, psValue, msFileName)

        ' As with WriteINISetting, the string "0" means the write failed.
        WriteINISection = CStr(lLngReturnValue)

        Exit Function


ErrHandler:

        If moError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "WriteINISection")
        End If

    End Function

    Private Sub Class_Initialize_Renamed()
        moError = New CError
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        moError = Nothing
    End Sub
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
