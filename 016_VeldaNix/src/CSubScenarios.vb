Imports VB = Microsoft.VisualBasic
''' <summary>
''' Keyed collection of CSubScenario objects for one scenario, keyed by caption. It also tracks the
''' longest caption length and which sub-scenario is selected.
''' </summary>
<System.Runtime.InteropServices.ProgId("CSubScenarios_NET.CSubScenarios")> Public Class CSubScenarios
	Implements System.Collections.IEnumerable
	'--------------------------------------------------------------------------------
	'    Component : CSubScenarios
	'    Project   : VeldaNix
	'
	'    Description:
	'       Contains the members for the CSubScenarios class. This class
	'        is a collection of the subScenarios applicable to a specific
	'       CScenario.
	'--------------------------------------------------------------------------------

	Private Const CLASS_NAME As String = "CSubScenarios"

	'--------------------------------------------------------------------------------
	'   Local variables
	'--------------------------------------------------------------------------------
    Private moError As CError
    Private moDataAccess As CFileAccess

    Private mcolSubScenarios As Collection
    Private mlngLenOfMaxCaption As Integer
	' Property bags for states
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
			Count = mcolSubScenarios.Count
		End Get
	End Property

	' ParentScenario just passes in the scenarioID
	Default Public ReadOnly Property Item(ByVal pvntIndexKey As Object, Optional ByVal blnSetSelected As Boolean = False) As CSubScenario
		Get
			'--------------------------------------------------------------------------------
			'    Proc: Item
			'    Inputs: pvntIndexKey - key or item # of a CSubScenario object
			'    Returns:  CSubScenario
			' Desc: 	Returns the SubScenario at the requested index
			'--------------------------------------------------------------------------------
			On Error GoTo PROC_ERR

			' The key may be a caption or a 1-based position. With blnSetSelected True, every
			' sub-scenario is cleared first and then the requested one is flagged, so exactly one
			' is selected afterwards. Without it the flags are left alone.
			Dim i As Short
			Dim oSubScenario_Temp As CSubScenario

			IsInitialized()
			Item = mcolSubScenarios.Item(pvntIndexKey)

			' Reset Selected flag if necessary
			If blnSetSelected Then
				' The reset walks by position because pvntIndexKey may be either a caption or a
				' position. The requested item is then found again by that same key.
				For i = 1 To mcolSubScenarios.Count
					oSubScenario_Temp = mcolSubScenarios.Item(i)
					oSubScenario_Temp.Selected = False
				Next i
				' This is the same object already returned as Item, so the caller's reference sees
				' Selected as True.
				oSubScenario_Temp = mcolSubScenarios.Item(pvntIndexKey)
				oSubScenario_Temp.Selected = True
				oSubScenario_Temp = Nothing
			End If

PROC_EXIT:
			Exit Property

PROC_ERR:
			moError.RaiseError(Err, CLASS_NAME, "Item")
			Resume PROC_EXIT
		End Get
	End Property
	
	Public ReadOnly Property ItemExists(ByVal psKey As String, Optional ByVal psParent As String = "") As Boolean
		Get
			'--------------------------------------------------------------------------------
			'    Proc: ItemExists
			'    Desc: Determines if the object passed in is currently in our collection
			'    Inputs: psKey - Key of a CSubScenario object
			'    Returns: Boolean
			'--------------------------------------------------------------------------------
			On Error GoTo PROC_ERR

			Dim i As Short
			' The comparison uses Key, which is the caption. The result is False when the caption
			' is absent, or when the error is logged rather than raised.
			ItemExists = False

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
		GetEnumerator = mcolSubScenarios.GetEnumerator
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

        ' The data access object is stored and passed on to each sub-scenario that FillCollection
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
	
    Public Sub Clear()
        '--------------------------------------------------------------------------------
        '    Proc: Clear
        '      Description:  Empties the Collection.
        '    Inputs:
        '    Returns:
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR

        IsInitialized()
        ' Only the collection is replaced. The cached longest caption length is kept until
        ' GetLenOfMaxCaption is called with recalculation.
        mcolSubScenarios = New Collection

PROC_EXIT:
        Exit Sub

PROC_ERR:
        moError.RaiseError(Err, CLASS_NAME, "Clear")
        Resume PROC_EXIT
    End Sub

    ''' <summary>
    ''' Matches on caption and returns the first match, counting from 1. Returns 0 when the caption
    ''' is absent or the collection is empty.
    ''' </summary>
    Public Function GetOrdinalPosition(ByRef psSubScenarioCaption As String) As Short
        '--------------------------------------------------------------------------------
        '    Proc: GetOrdinalPosition
        '      Description:
        '		This function will return the ordinal position of the subscenario within the
        '		collection.
        '    Inputs: psSubScenarioCaption as a string
        '    Returns:
        ' Desc:    If the caption does not exist, then it returns 0.
        '        Otherwise it returns the ordinal position of the subscenario
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR

        Dim i As Short

        For i = 1 To Count
            If Item(i).Caption = psSubScenarioCaption Then
                GetOrdinalPosition = i
                Exit Function
            End If
        Next

PROC_EXIT:
        Exit Function

PROC_ERR:
        moError.RaiseError(Err, CLASS_NAME, "GetOrdinalPosition")
        Resume PROC_EXIT
    End Function
	
    ''' <summary>
    ''' Returns the first sub-scenario flagged as selected. When none is flagged, or the collection
    ''' is empty, the parameter is Nothing and the result False.
    ''' </summary>
    Public Function GetSelected(ByRef poSubScenario As CSubScenario, Optional ByRef psParent As String = "") As Boolean
        '--------------------------------------------------------------------------------
        '    Proc: GetSelected
        '      Description:
        '	Function cycles through the subScenarios looking for the one with the selected
        '    flag.  If found, it returns it in the parameter and returns true.
        '
        '    10/10/98: Removed code to cycle through all subScenarios and set the messages along the
        '	way.  That was to show that we were browsing the data.
        '    Inputs:
        '        None
        '    Returns:
        '	Returns FALSE if there is no SubScenario object selected (ie: no caption);
        '	Otherwise it returns TRUE and populates the parameter with the SubScenario selected.
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR

        Dim iCount As Short

        GetSelected = False
        ' Cleared before the scan so a reference the caller passed in is never taken for a result.
        poSubScenario = Nothing

        For iCount = 1 To mcolSubScenarios.Count
            If Item(iCount).Selected = True Then
                poSubScenario = Item(iCount)
                GetSelected = True
                Exit Function
            End If

        Next iCount


PROC_EXIT:
        Exit Function

PROC_ERR:
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "GetSelected")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "GetSelected", msErrorKey, False, False)
        End If
        Resume PROC_EXIT
    End Function
	
    ''' <summary>
    ''' Reads rows along the second dimension from piStartNdx. Field 1 is the parent scenario
    ''' caption, 2 the caption and 3 the description. Reading stops at the first row whose parent
    ''' caption differs, so each scenario's rows must be contiguous. Example: rows 1 to 3 belong to
    ''' "A" and rows 4 to 5 to "B"; called with "A" and 1, it adds rows 1 to 3 and stops at row 4.
    ''' piStartNdx is not advanced here.
    ''' </summary>
    Friend Function FillCollection(ByRef pvPropertyArray(,) As String, ByRef psScenarioCaption As String, ByRef piStartNdx As Short, Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
        '--------------------------------------------------------------------------------
        '    Proc: FillCollection
        '      Description:
        '		Function cycles through the passed in array, creating the object and
        '		populating it along with adding it to the collection.
        '    Inputs: pvPropertyArray, (an array of data),
        '		psScenarioCaption, the caption of the parent scenario.
        '		piStartNdx, the position to start in the passed in array
        '	This function is being called from Scenarios.Retrieve, therefore the array must be
        '	set to be equal to the ScenarioID and not to the ParentID which is pos 1 in the array.
        '    Returns:
        '        Success or failure
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR
        Dim j As Short
        Dim lngLenOfCaption As Integer
        Dim oSubScenario As CSubScenario
        Dim blnFirstSubScenarioSelected As Boolean

        FillCollection = Cenumerators.ReturnTypeEnum.enuFAILURE
        Call IsInitialized()

		' A Nothing array adds no rows but still marks the collection retrieved and returns
		' success. A start index past the last row does the same.
		If IsNothing(pvPropertyArray) Then
        Else
            ' Only process the rows that match the ScenarioCaption. Ignore those that don't.
            ' The Scenario.Retrieve() method sent those rows with a caption NOT equal to
            ' the scenario caption to this method to indicate that it had completed
            ' processing for this scenario.

            For j = piStartNdx To UBound(pvPropertyArray, 2)
                ' A row of another scenario ends the scan rather than being skipped, so later rows
                ' for this scenario are never read.
                If pvPropertyArray(1, j) = psScenarioCaption Then

                    ' Initialize the object.
                    oSubScenario = New CSubScenario
                    With oSubScenario
                        Call .Initialize(moDataAccess, msErrorKey)

                        ' The first "column" in the array is the key for the collection.
                        ' Hence, it is not part of the properties of the object.
                        ' the remaining columns should map perfectly with the properties
                        ' of the object.

                        ' Populate the object with its properties.
                        .ParentScenarioKey = pvPropertyArray(1, j)
                        .Caption = pvPropertyArray(2, j)
                        ' Read after Caption is set, because the Caption setter is what computes
                        ' the length.
                        lngLenOfCaption = oSubScenario.LenOfCaption
                        ' The running maximum only grows here; lengths from earlier fills are
                        ' kept.
                        If lngLenOfCaption > mlngLenOfMaxCaption Then
                            mlngLenOfMaxCaption = lngLenOfCaption
                        End If
                        .Description = pvPropertyArray(3, j)
                        ' Reset all SubScenarios to non-selected even if there is one from the previous retrieval
                        ' still set to selected.  Only the first one gets selected when filling the collection.
                        If blnFirstSubScenarioSelected Then
                            ' The first row added in this call is selected and every later row is
                            ' cleared. Flags on items added by earlier calls are left as they are.
                            .Selected = False
                        Else
                            .Selected = True
                            blnFirstSubScenarioSelected = True
                        End If


                        ' Now add the SubScenario object to the collection.
                        mcolSubScenarios.Add(oSubScenario, .Key)

                    End With
                    ' A caption already in the collection makes Add raise, ending the fill with
                    ' failure. Rows added before it stay, and the collection is not marked
                    ' retrieved.
                    oSubScenario = Nothing
                Else

                    ' If the MainScenarioID is different from the actual subScenarioID
                    ' coming from the ATNet, then we have already processed all the
                    ' subScenarioIDs for the mainScenario.  We can therefore exit the loop.
                    Exit For
                End If
            Next j
        End If

        ' Flag the collection as retrieved.
        mbRetrieved = True
        FillCollection = Cenumerators.ReturnTypeEnum.enuSUCCESS

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' With a parent of "VB" the error goes back to the caller. Otherwise it is logged and the
        ' function returns failure.
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "FillCollection")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "FillCollection", msErrorKey, True, False)
        End If
        Resume PROC_EXIT
    End Function
	
    Public Function GetLenOfMaxCaption(ByRef pblnForceRecalculation As Boolean, Optional ByRef psParent As String = "") As Integer
        '--------------------------------------------------------------------------------
        '    Proc: GetLenOfMaxCaption
        '      Description: Returns the length of the longest caption in the collection.
        '    Inputs: pblnForceRecalculation, recalculate the length from the collection
        '    Returns: Integer
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR

        Dim lngLenOfCaption As Integer
        Dim i As Short

        GetLenOfMaxCaption = 0
        Call IsInitialized()
        lngLenOfCaption = 0

        ' Without recalculation the cached maximum is returned, which FillCollection only raises
        ' and Clear does not reset. With recalculation it is rebuilt from the current items, and
        ' an empty collection gives 0. Example: captions of length 6 and 11 give 11.
        If pblnForceRecalculation Then
            mlngLenOfMaxCaption = 0
            For i = 1 To mcolSubScenarios.Count
                lngLenOfCaption = Item(i).LenOfCaption
                If lngLenOfCaption > mlngLenOfMaxCaption Then
                    mlngLenOfMaxCaption = lngLenOfCaption
                End If
            Next i
        End If

        GetLenOfMaxCaption = mlngLenOfMaxCaption

PROC_EXIT:
        Exit Function

PROC_ERR:
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "GetLenOfMaxCaption")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "GetLenOfMaxCaption", msErrorKey, False, False)
        End If
        Resume PROC_EXIT
    End Function
	
	Private Sub Class_Initialize_Renamed()
		'--------------------------------------------------------------------------------
		'    Proc: Class_Initialize
		'      Desc: Set our error object and define the collection object
		'--------------------------------------------------------------------------------
        mcolSubScenarios = New Collection
        ' The collection is created at construction, so Count and GetSelected work on the empty
        ' collection before Initialize.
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
        mcolSubScenarios = Nothing
        moDataAccess = Nothing
        moError = Nothing

	End Sub
End Class
