Option Strict Off
Option Explicit On


''' <summary>
''' Scenarios built from case-study XML through CXMLParser. Initialize must supply the data access,
''' error key and parser before FillCollection is called.
''' </summary>
<System.Runtime.InteropServices.ProgId("CScenarios_NET.CScenarios")> Public Class CScenarios
Implements System.Collections.IEnumerable

	Private Const CLASS_NAME As String = "CScenarios"

	Private moDataAccess As CFileAccess
	Private moError As CError
	Private mobjXMLParser As CXMLParser
	Private mcolScenarios As Collection
	Private mbInitialized As Boolean
	Private mbRetrieved As Boolean
	Private msErrorKey As String

	Public ReadOnly Property Count() As Integer
		'--------------------------------------------------------------------------------
		' Property Count 16/06/99
		' The count should only return the total count of the items in the collection.
		'--------------------------------------------------------------------------------
		Get

			Count = mcolScenarios.Count

		End Get
	End Property

	Default Public ReadOnly Property Item(ByVal pvntIndexKey As Object, Optional ByVal psParent As String = "") As CScenario
		'--------------------------------------------------------------------------------
		' Property Item 07/07/99
		' This is the default in the properties window.  Use as Object.Item(vntKey)
		'   Passed : Key to collection item
		' Returned :
		'   CVarient The variant type
		'--------------------------------------------------------------------------------
		Get
			On Error GoTo ErrorPath
			IsInitialized()

			Item = mcolScenarios.Item(pvntIndexKey)

			Exit Property

ErrorPath:
			If psParent = "VB" Then
				moError.RaiseError(Err, CLASS_NAME, "Item")
			Else
				moError.LogErrorMessage(Err, CLASS_NAME, "Item", msErrorKey, False, False)
			End If
		End Get
	End Property
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		GetEnumerator = mcolScenarios.GetEnumerator
	End Function

	Public Sub Initialize(ByRef poDataAccess As CFileAccess, ByRef psErrorKey As String, ByRef poXMLParser As CXMLParser, Optional ByRef psParent As String = "")
		'--------------------------------------------------------------------------------
		' Subroutine Initialize 06/07/99
		'   Passed : Db object
		'            key for any errors that are raised
		'--------------------------------------------------------------------------------

		On Error GoTo ErrorPath

		moDataAccess = poDataAccess
		mobjXMLParser = poXMLParser
		msErrorKey = psErrorKey
		mbInitialized = True

		Exit Sub

ErrorPath:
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
			On Error GoTo 0
			Err.Description = "Object not initialized."
			moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
		End If

		Exit Sub

ErrorPath:
		moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
	End Sub

	Private Sub IsRetrieved()

		'--------------------------------------------------------------------------------
		' Subroutine IsRetrieved 06/07/99
		'   used to check whether the object is ready to work
		'--------------------------------------------------------------------------------

		On Error GoTo ErrorPath

		If Not mbRetrieved Then
			On Error GoTo 0
			Err.Description = "Object not retrieved."
			moError.RaiseError(Err, CLASS_NAME, "IsRetrieved")
		End If

		Exit Sub

ErrorPath:
		moError.RaiseError(Err, CLASS_NAME, "IsRetrieved")
	End Sub

	Public Sub Remove(ByRef pvntIndexKey As Object, Optional ByRef psParent As String = "")
		'--------------------------------------------------------------------------------
		' Subroutine Remove 06/07/99
		' removes an item from the collection
		'--------------------------------------------------------------------------------

		On Error GoTo ErrorPath

		mcolScenarios.Remove(pvntIndexKey)

		Exit Sub

ErrorPath:
		If psParent = "VB" Then
			moError.RaiseError(Err, CLASS_NAME, "Remove")
		Else
			moError.LogErrorMessage(Err, CLASS_NAME, "Remove", msErrorKey, False, False)
		End If
	End Sub
	Public Sub Clear(Optional ByRef psParent As String = "")
		'--------------------------------------------------------------------------------
		' Subroutine Clear 06/07/99
		' clears the scenario collection
		'--------------------------------------------------------------------------------

		On Error GoTo ErrorPath

		IsInitialized()

		mcolScenarios = New Collection

		Exit Sub

ErrorPath:
		If psParent = "VB" Then
			moError.RaiseError(Err, CLASS_NAME, "Clear")
		Else
			moError.LogErrorMessage(Err, CLASS_NAME, "Clear", msErrorKey, False, False)
		End If
	End Sub
	''' <summary>
	''' Existing scenarios are not cleared, so a second fill adds to them.
	''' </summary>
	Friend Function FillCollection(ByRef psXMLData As String, Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
		'--------------------------------------------------------------------------------
		' Subroutine FillCollection 06/08/99
		' opens the data access and fills in the colLevels
		'   Passed : psXMLData : the Xml structure that defines the case study
		'   Note that this module is dependent on the module cXMLParser which parses
		'   the XMl structure.
		'--------------------------------------------------------------------------------

		Dim pvPropertyArray(,) As String 'This will hold the Attributes array returned from the DAO

		On Error GoTo ErrorPath

		' The result starts as failure, so when an error is logged and the function ends without
		' reaching the success line, it returns enuFAILURE.
		FillCollection = Cenumerators.ReturnTypeEnum.enuFAILURE

		Call IsInitialized()

		With mobjXMLParser
			Call .ParseXMLCaseStudy(psXMLData, pvPropertyArray, Cenumerators.CaseStudyInfoTypeEnum.enuScenario)
		End With

		' FillProperties raises rather than logs, so any failure here lands in this method's
		' handler and mbRetrieved stays False.
		Call FillProperties(pvPropertyArray)

		mbRetrieved = True

		FillCollection = Cenumerators.ReturnTypeEnum.enuSUCCESS

		Exit Function

ErrorPath:
		If psParent = "VB" Then
			moError.RaiseError(Err, CLASS_NAME, "FillCollection")
		Else
			moError.LogErrorMessage(Err, CLASS_NAME, "FillCollection", msErrorKey, True, False)
		End If

	End Function
	Private Sub FillProperties(ByRef pvPropertyArray(,) As String)
		'--------------------------------------------------------------------------------
		' Subroutine FillProperties 06/08/99
		' Fills the object with Public properties
		'--------------------------------------------------------------------------------
		Dim idx As Short
		Dim objScenario As CScenario
		Dim strCaption As String = ""

		On Error GoTo ErrorPath

		'No associated scenarios
		If IsNothing(pvPropertyArray) Then Exit Sub

		' Fill Scenario object
		For idx = 1 To UBound(pvPropertyArray, 2)
			'New scenario when different scenario reached
			If pvPropertyArray(1, idx) <> strCaption Then
				objScenario = New CScenario
				With objScenario
					' "VB" makes child errors raise into this handler instead of being logged
					' separately.
					.Initialize(moDataAccess, msErrorKey, "VB")
					strCaption = pvPropertyArray(1, idx)
					.Caption = strCaption
					'Initialise and fill SubScenarios collection
					With .SubScenarios
						.Initialize(moDataAccess, msErrorKey, "VB")
						' The sub-scenario collection reads its own rows from the same array,
						' given the caption and the starting row.
						.FillCollection(pvPropertyArray, strCaption, idx, "VB")
					End With
					'Add the scenario to the collection
					mcolScenarios.Add(objScenario, .Key)
					objScenario = Nothing
				End With
			End If 'Not in scenario yet
		Next idx

		Exit Sub

ErrorPath:
		objScenario = Nothing
		With moError
			.RaiseError(Err, CLASS_NAME, "FillProperties")
		End With
	End Sub

	Private Sub Class_Initialize_Renamed()
		mcolScenarios = New Collection
		moError = New CError
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()
		mcolScenarios = Nothing
		moDataAccess = Nothing
		moError = Nothing
		mobjXMLParser = Nothing
	End Sub
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
End Class
