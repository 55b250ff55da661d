Imports VB = Microsoft.VisualBasic

''' <summary>
''' Keyed collection of CSubObjective objects for one objective, each keyed by its SubObjectiveID.
''' It is filled only by Retrieve and stays empty until then.
''' </summary>
<System.Runtime.InteropServices.ProgId("CSubObjectives_NET.CSubObjectives")> Public Class CSubObjectives
	Implements System.Collections.IEnumerable
	'--------------------------------------------------------------------------------
	'    Component : CSubObjectives
	'    Project   : VeldaNix
	'
	'    Description:
	'       Contains the members for the CSubObjectives class.
	'        This class is a collection of the subobjectives (numbers) applicable
	'       to a specific CObjective.
	'--------------------------------------------------------------------------------

    Private Const CLASS_NAME As String = "CSubObjectives"


	'--------------------------------------------------------------------------------
	'   Local variables
	'--------------------------------------------------------------------------------
    Private moError As CError
    Private moDataAccess As CFileAccess
    Private mcolSubObjectives As Collection

    Private mbInitialized As Boolean
    Private mbRetrieved As Boolean
    Private msErrorKey As String


	'--------------------------------------------------------------------------------
	'   Properties
	'--------------------------------------------------------------------------------
	Public ReadOnly Property Count() As Integer
		Get
			'--------------------------------------------------------------------------------
			'    Proc: Count
			'      Desc:This property returns the count of objects in the collection.
			'--------------------------------------------------------------------------------
			Count = mcolSubObjectives.Count
		End Get
	End Property

    ''' <summary>
    ''' This accepts either a 1-based position or a SubObjectiveID key, as the underlying Collection
    ''' does. An unknown key or an out-of-range position raises, and the error is raised again
    ''' through moError.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal pvntIndexKey As Object) As CSubObjective
        Get
            '--------------------------------------------------------------------------------
            '    Proc: Item
            '    Inputs: pvntIndexKey - key or item # of a CSubObjective object
            '    Returns:  CSubObjective
            '--------------------------------------------------------------------------------
            On Error GoTo PROC_ERR

            IsInitialized()
            Item = mcolSubObjectives.Item(pvntIndexKey)

PROC_EXIT:
            Exit Property

PROC_ERR:
            moError.RaiseError(Err, CLASS_NAME, "Item")
            Resume PROC_EXIT
        End Get
    End Property

    ''' <summary>
    ''' A linear scan compares each item's Key, so it costs one Item call per element. It returns
    ''' False when the key is absent, and also when an error is logged instead of raised.
    ''' </summary>
    Public ReadOnly Property ItemExists(ByVal psKey As String, Optional ByVal psParent As String = "") As Boolean
        Get
            '--------------------------------------------------------------------------------
            '    Proc: ItemExists
            '    Desc: Determines if the object passed in is currently in our collection
            '    Inputs: psKey - Key of a CSubObjective object
            '    Returns: Boolean
            '--------------------------------------------------------------------------------
            On Error GoTo PROC_ERR

            Dim i As Short

            ' cycle through our collection, comparing the passed in arg with our keys
            For i = 1 To Count
                If Item(i).Key = psKey Then
                    ItemExists = True
                    Exit Property
                End If
            Next i

PROC_EXIT:
            Exit Property

PROC_ERR:
            If psParent = "VB" Then
                moError.RaiseError(Err, CLASS_NAME, "ItemExists")
            Else
                moError.LogErrorMessage(Err, CLASS_NAME, "ItemExists", msErrorKey, False, False)
            End If
            Resume PROC_EXIT
        End Get
    End Property


	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		' Enumerates the CSubObjective objects in the order they were added.
		GetEnumerator = mcolSubObjectives.GetEnumerator
	End Function

    Public Function Initialize(ByRef poDataAccess As CFileAccess, ByRef psErrorKey As String, Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
        '--------------------------------------------------------------------------------
        '    Proc: Initialize
        '      Description: Class initialization.
        '    Inputs:
        '        None
        '    Returns:
        '        Success or failure
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR

        ' The data access object is stored here and handed on to every sub-objective that Retrieve
        ' creates.
        moDataAccess = poDataAccess
        msErrorKey = psErrorKey
        mbInitialized = True
        Initialize = Cenumerators.ReturnTypeEnum.enuSUCCESS

PROC_EXIT:
        Exit Function

PROC_ERR:
        mbInitialized = False
        moError.RaiseError(Err, CLASS_NAME, "Initialize")
        Initialize = Cenumerators.ReturnTypeEnum.enuFAILURE
        Resume PROC_EXIT
    End Function

	
    Private Sub IsInitialized()
        '--------------------------------------------------------------------------------
        '    Proc: IsInitialized
        '      Description: Verifies that the object has been initialized.
        '    Inputs:
        '        None
        '    Returns:
        '        Nothing
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR

        If Not mbInitialized Then
            On Error GoTo 0
            Err.Description = "Object not initialized."
            moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        End If

PROC_EXIT:
        Exit Sub

PROC_ERR:
        moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        Resume PROC_EXIT
    End Sub
	
    Private Sub IsRetrieved()
        '--------------------------------------------------------------------------------
        '    Proc: IsRetrieved
        '      Description: Verifies that the object has been retrieved.
        '    Inputs:
        '        None
        '    Returns:
        '        Nothing
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR

        If Not mbRetrieved Then
            On Error GoTo 0
            Err.Description = "Object not retrieved."
            moError.RaiseError(Err, CLASS_NAME, "IsRetrieved")
        End If

PROC_EXIT:
        Exit Sub

PROC_ERR:
        moError.RaiseError(Err, CLASS_NAME, "IsRetrieved")
        Resume PROC_EXIT
    End Sub
	
    ''' <summary>
    ''' The collection is replaced with a new empty one instead of having items removed one at a
    ''' time. The previous sub-objectives are simply released.
    ''' </summary>
    Public Sub Clear()
        '--------------------------------------------------------------------------------
        '    Proc: Clear
        '      Description:  Empties the Collection.
        '    Inputs:
        '    Returns:
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR

        IsInitialized()
        mcolSubObjectives = New Collection

PROC_EXIT:
        Exit Sub

PROC_ERR:
        moError.RaiseError(Err, CLASS_NAME, "Clear")
        Resume PROC_EXIT
    End Sub

    ''' <summary>
    ''' Returns the first match, counting from 1. Returns 0 when no sub-objective has that ID,
    ''' including when the collection is empty.
    ''' </summary>
    Public Function GetOrdinalPosition(ByRef psSubObjectiveID As String) As Short
        '--------------------------------------------------------------------------------
        '    Proc: GetOrdinalPosition
        '      Description:
        '		This function will return the ordinal position of the subObjective
        '		within the collection.
        '    Inputs: psSubObjectiveID as a string
        '    Returns:
        '        0 if the subObjective is not found, otherwise its ordinal position
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR

        Dim iCount As Short

        For iCount = 1 To Count
            If Item(iCount).SubObjectiveID = psSubObjectiveID Then
                GetOrdinalPosition = iCount
                Exit Function
            End If
        Next

PROC_EXIT:
        Exit Function

PROC_ERR:
        moError.RaiseError(Err, CLASS_NAME, "GetOrdinalPosition")
        Resume PROC_EXIT
    End Function

    Private Function SubObjectiveIDExists(ByRef psSubObjectiveID As String) As Boolean
        '--------------------------------------------------------------------------------
        '    Proc: SubObjectiveIDExists
        '      Description: Indicates whether a SubObjectiveID is already in the collection
        '    Inputs:
        '        psSubObjectiveID as a string
        '    Returns:
        '        Boolean
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR

        Dim i As Short

        SubObjectiveIDExists = False
        For i = 1 To Count
            If Item(i).SubObjectiveID = psSubObjectiveID Then
                SubObjectiveIDExists = True
                Exit Function
            End If
        Next

PROC_EXIT:
        Exit Function

PROC_ERR:
        moError.RaiseError(Err, CLASS_NAME, "SubObjectiveIDExists")
        Resume PROC_EXIT
    End Function
	
    ''' <summary>
    ''' Rows are appended to whatever the collection already holds. An ID already present makes
    ''' Collection.Add raise, which ends the load with failure and keeps the rows added before it.
    ''' Clear is needed before loading again.
    ''' </summary>
    Public Function Retrieve(ByRef psObjectiveID As String) As Cenumerators.ReturnTypeEnum
        '--------------------------------------------------------------------------------
        '    Proc: Retrieve
        '      Description:
        '		Function first calls the DataAccess object to retrieve the array
        '		of information, then creates each subObjective and adds it to the collection.
        '    Inputs: psObjectiveID as a string
        '    Returns: Success or failure
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR

        Dim i As Short
        Dim oSubObjective As CSubObjective
        Dim psSubObjectives(,) As String

        IsInitialized()
        Retrieve = Cenumerators.ReturnTypeEnum.enuFAILURE
        ' psSubObjectives stays Nothing unless this call fills it. The check below then treats it
        ' as no rows and still returns success.
        moDataAccess.RetrieveSubObjectives(psObjectiveID, psSubObjectives)

        ' If the array size is not zero, then we got some rows back and based on the
        ' condition clause, at least one question matched the condition.  Iterate the array
        ' and get the data.
		If IsNothing(psSubObjectives) Then

        Else
            ' Rows run along the second dimension starting at 1. Fields 2 to 4 of the first
            ' dimension hold the ID, text and objective ID. Example: an array dimensioned (4, 3)
            ' yields three sub-objectives; index 0 of either dimension and field 1 are never read.
            For i = 1 To UBound(psSubObjectives, 2)
                ' Create and initialize the object.
                oSubObjective = New CSubObjective
                With oSubObjective
                    Call .Initialize(moDataAccess, msErrorKey)

                    .SubObjectiveID = psSubObjectives(2, i)
                    .SubObjective = psSubObjectives(3, i)
                    .ObjectiveID = psSubObjectives(4, i)

                    ' Now add the SubOBjective object to the collection.
                    mcolSubObjectives.Add(oSubObjective, .Key)

                End With

                oSubObjective = Nothing

            Next i
        End If

        oSubObjective = Nothing

        Retrieve = Cenumerators.ReturnTypeEnum.enuSUCCESS

PROC_EXIT:
        Exit Function

PROC_ERR:
        oSubObjective = Nothing
        Retrieve = Cenumerators.ReturnTypeEnum.enuFAILURE
        ' Retrieve has no parent argument, so its errors are always raised, never just logged.
        moError.RaiseError(Err, CLASS_NAME, "Retrieve")
        Resume PROC_EXIT
    End Function
	
	Private Sub Class_Initialize_Renamed()
		'--------------------------------------------------------------------------------
		'    Proc: Class_Initialize
		'      Desc: Set our error object and define the collection object
		'--------------------------------------------------------------------------------
        mcolSubObjectives = New Collection
        ' The collection exists from construction, so Count works even before Initialize.
        moError = New CError

	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	Private Sub Class_Terminate_Renamed()
		'--------------------------------------------------------------------------------
		'    Proc: Class_Terminate
		'      Desc: Release our objects
		'--------------------------------------------------------------------------------
        mcolSubObjectives = Nothing
        moDataAccess = Nothing
        moError = Nothing

	End Sub
End Class
