' Describes one scenario: its caption, which also serves as its collection key, and a
' CSubScenarios child collection created with it. Initialize must run before use, storing the
' file-access object and error key and setting the ready flag checked by IsInitialized. Errors are
' either rethrown through CError when the caller passes "VB" or logged under the stored error key
' otherwise.
Option Strict Off
Option Explicit On


<System.Runtime.InteropServices.ProgId("CScenario_NET.CScenario")> Public Class CScenario

	Private Const CLASS_NAME As String = "CScenario"

	'Error handling
	Private moError As CError
	Private moDataAccess As CFileAccess
	Private mbInitialized As Boolean
	Private msCaption As String

	Private moSubScenarios As CSubScenarios

	Private msErrorKey As String

	''' <summary>
	''' Returns the caption, so two scenarios with the same caption cannot share one keyed
	''' collection.
	''' </summary>
	Public ReadOnly Property Key() As String
		Get
			Key = msCaption
		End Get
	End Property

	Public Property Caption() As String
		Get
			Caption = msCaption
		End Get
		Set(ByVal Value As String)
			msCaption = Value
		End Set
	End Property

	''' <summary>
	''' Returns the same instance built in the constructor, so callers fill it in place and it is
	''' never Nothing before termination.
	''' </summary>
	Public ReadOnly Property SubScenarios() As CSubScenarios
		'--------------------------------------------------------------------------------
		' Property SubScenarios
		'--------------------------------------------------------------------------------
		Get

			SubScenarios = moSubScenarios

		End Get
	End Property

	''' <summary>
	''' Only stores references and sets the flag; it does not initialize SubScenarios, which callers
	''' must do separately.
	''' </summary>
	Public Sub Initialize(ByRef poDataAccess As CFileAccess, ByRef psErrorKey As String, Optional ByRef psParent As String = "")
		'--------------------------------------------------------------------------------
		' Subroutine Initialize 06/07/99
		'   Passed : Db object
		'            key for any errors that are raised
		'--------------------------------------------------------------------------------

		On Error GoTo ErrorPath

		moDataAccess = poDataAccess
		msErrorKey = psErrorKey
		mbInitialized = True

		Exit Sub

ErrorPath:
		' "VB" means another component of this library is the caller, so the error is passed up
		' instead of only logged.
		If psParent = "VB" Then
			moError.RaiseError(Err, CLASS_NAME, "Initialize")
		Else
			moError.LogErrorMessage(Err, CLASS_NAME, "Initialize", msErrorKey, True, False)
		End If
	End Sub

	Private Sub IsInitialized()

		'--------------------------------------------------------------------------------
		' Subroutine IsInitialized 06/07/99
		'   used to check whether the object is ready to work
		'--------------------------------------------------------------------------------

		On Error GoTo ErrorPath

		If Not mbInitialized Then
			' Turns off the local handler so the raised error reaches the caller instead of
			' looping back into ErrorPath.
			On Error GoTo 0
			Err.Description = "Object not initialized."
			moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
		End If

		Exit Sub

ErrorPath:
		moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
	End Sub


	''' <summary>
	''' Creating the children here means SubScenarios and moError exist even before Initialize is
	''' called.
	''' </summary>
	Private Sub Class_Initialize_Renamed()
		moSubScenarios = New CSubScenarios
		moError = New CError
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()
		moSubScenarios = Nothing
		moError = Nothing
		moDataAccess = Nothing
	End Sub
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
End Class
