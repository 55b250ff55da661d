Option Strict Off
Option Explicit On

''' <summary>
''' Keyed collection of CReference objects filled from the data store by Retrieve. Initialize must
''' be called first, since Item, Clear, Remove, Retrieve and ReturnFullReferencesArray all check it.
''' </summary>
<System.Runtime.InteropServices.ProgId("CReferences_NET.CReferences")> Public Class CReferences
Implements System.Collections.IEnumerable

		'--------------------------------------------------------------------------------
		' VB Class Module : cReferences.cls
		' CReferences Collection Class
		' Class to return CReference objects
		' Date - April 2000
		'--------------------------------------------------------------------------------

		'Declare variables
		Private Const CLASS_NAME As String = "CReferences"

		Private moDataAccess As CFileAccess
		Private moError As CError
		Private mcolReferences As Collection
		Private mbInitialized As Boolean
		Private mbRetrieved As Boolean
		Private msErrorKey As String

	''' <summary>
	''' Takes a 1-based position or a key. With psParent "VB" a failed lookup is raised to the
	''' caller. Otherwise it is logged and Nothing is returned.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal pvntIndexKey As Object, Optional ByVal psParent As String = "") As CReference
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

			Item = mcolReferences.Item(pvntIndexKey)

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
		GetEnumerator = mcolReferences.GetEnumerator
	End Function



	Public ReadOnly Property Count() As Integer
		'--------------------------------------------------------------------------------
		' Property Count 16/06/99
		' The count should only return the total count of the items in the collection.
		'--------------------------------------------------------------------------------
		Get

			Count = mcolReferences.Count

		End Get
	End Property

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
			' The handler is switched off first so the raised error goes straight to the caller
			' instead of being caught and raised a second time by ErrorPath below.
			On Error GoTo 0
			Err.Description = "Object not initialized."
			moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
		End If

		Exit Sub

ErrorPath:
		moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
	End Sub

	Public Sub Clear(Optional ByRef psParent As String = "")
		'--------------------------------------------------------------------------------
		' Subroutine Clear 06/07/99
		' clears the references collection
		'--------------------------------------------------------------------------------

		On Error GoTo ErrorPath

		IsInitialized()

		mcolReferences = New Collection

		Exit Sub

ErrorPath:
		If psParent = "VB" Then
			moError.RaiseError(Err, CLASS_NAME, "Clear")
		Else
			moError.LogErrorMessage(Err, CLASS_NAME, "Clear", msErrorKey, False, False)
		End If
	End Sub

	Public Sub Remove(ByRef pvntIndexKey As Object, Optional ByRef psParent As String = "")
		'--------------------------------------------------------------------------------
		' Subroutine Remove 06/07/99
		' removes a reference from the collection
		'--------------------------------------------------------------------------------

		On Error GoTo ErrorPath

		IsInitialized()

		mcolReferences.Remove(pvntIndexKey)

		Exit Sub

ErrorPath:
		If psParent = "VB" Then
			moError.RaiseError(Err, CLASS_NAME, "Remove")
		Else
			moError.LogErrorMessage(Err, CLASS_NAME, "Remove", msErrorKey, False, False)
		End If
	End Sub

    Public Sub Retrieve(ByRef psID As String, ByRef psType As String, Optional ByRef psPublisherKeyWhere As String = "", Optional ByRef psParent As String = "")
		'--------------------------------------------------------------------------------
		' Subroutine Retrieve 06/08/99
		' opens the data access
		'   Passed : Case Study ID of the Level 2 to which the References belong
		'            Type of Case Study (csXX)
		'--------------------------------------------------------------------------------

		Dim objReference As CReference
		Dim strReferences(,) As String
		Dim idx1 As Short

		On Error GoTo ErrorPath

		IsInitialized()

        ' strReferences is filled ByRef as (column, row). Rows are read from 1, so row 0 is never
        ' used.
        moDataAccess.RetrieveReferences(psID, psType, strReferences, psPublisherKeyWhere)

		' Fill the collection
		For idx1 = 1 To UBound(strReferences, 2)
			objReference = New CReference

			With objReference

                ' Columns 1 and 10 of the store array are not read.
                .ReferenceID = strReferences(2, idx1)
                .ReferenceProductID = strReferences(3, idx1)
                .Reference = strReferences(4, idx1)
                .FurtherInfoLink = strReferences(5, idx1)
                .FurtherInfoDescription = strReferences(6, idx1)
                .PageStart = strReferences(7, idx1)
                .PageEnd = strReferences(8, idx1)
                .Chapter = strReferences(9, idx1)
                .ReferenceProduct = strReferences(11, idx1)
                .Publisher = strReferences(12, idx1)
                .PublisherKey = strReferences(13, idx1)
                .MediaType = strReferences(14, idx1)
                .RefProductDescription = strReferences(15, idx1)
                .RefProductFurtherInfoLink = strReferences(16, idx1)
                .RefProductFurtherInfoDescription = strReferences(17, idx1)

                ' Items are keyed by CReference.Key. A duplicate key raises, which leaves the
                ' earlier rows of this call in the collection and mbRetrieved unchanged.
                mcolReferences.Add(objReference, .Key)

			End With

			objReference = Nothing

		Next

		mbRetrieved = True

		Exit Sub

ErrorPath:
		objReference = Nothing
		If psParent = "VB" Then
			moError.RaiseError(Err, CLASS_NAME, "Retrieve")
		Else
			moError.LogErrorMessage(Err, CLASS_NAME, "Retrieve", msErrorKey, True, False)
		End If
	End Sub

    Public Function ReturnFullReferencesArray(Optional ByRef psParent As String = "") As String(,)
		'--------------------------------------------------------------------------------
		' Subroutine ReturnFullReferencesArray 06/09/2000
		' Returns an array of the full References data for the collection
		'--------------------------------------------------------------------------------

		Dim pvPropertyArray(,) As String
		Dim idx1 As Short
		Dim objReference As CReference

		On Error GoTo ErrorPath

		Call IsInitialized()

		If Me.Count > 0 Then

			' Rows 0 to 10 by columns 0 to Count. Column 0 holds only the count, in (0,0), and row
			' 0 of each reference column stays empty. For example, 3 references give an 11 by 4
			' array with (0,0) = "3".
			ReDim pvPropertyArray(10, Me.Count) 'Increment the size of the array by 1 as 0 element used for number of References

			'Add the number of references to the first element of the array
			pvPropertyArray(0, 0) = Me.Count

			For idx1 = 1 To Me.Count

				'delimit in order of column
				objReference = Me.Item(idx1)

				With objReference
					' Output rows do not match the Retrieve input columns. ReferenceID moves from
					' 2 to 1, ReferenceProduct from 11 to 9 and Publisher from 12 to 10, and the
					' fields after Publisher are left out.
					pvPropertyArray(1, idx1) = .ReferenceID
					pvPropertyArray(2, idx1) = .ReferenceProductID
					pvPropertyArray(3, idx1) = .Reference
					pvPropertyArray(4, idx1) = .FurtherInfoLink
					pvPropertyArray(5, idx1) = .FurtherInfoDescription
					pvPropertyArray(6, idx1) = .PageStart
					pvPropertyArray(7, idx1) = .PageEnd
					pvPropertyArray(8, idx1) = .Chapter
					pvPropertyArray(9, idx1) = .ReferenceProduct
					pvPropertyArray(10, idx1) = .Publisher
				End With

				objReference = Nothing
			Next idx1

			ReturnFullReferencesArray = pvPropertyArray

		Else
			' An empty collection returns Nothing rather than an empty array, so callers must test
			' for Nothing.
			ReturnFullReferencesArray = Nothing
		End If

		Exit Function

ErrorPath:
		If psParent = "VB" Then
			Call moError.RaiseError(Err, CLASS_NAME, "ReturnFullReferencesArray")
		Else
			Call moError.LogErrorMessage(Err, CLASS_NAME, "ReturnFullReferencesArray", msErrorKey, False, False)
		End If
	End Function

	Private Sub Class_Initialize_Renamed()
		' The collection and error object exist from construction, so Count works before
		' Initialize.
		mcolReferences = New Collection
		moError = New CError
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()
		mcolReferences = Nothing
		moDataAccess = Nothing
		moError = Nothing
	End Sub
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub


End Class
