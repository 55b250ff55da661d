Imports System.Runtime.InteropServices

<ProgId("CMsRecommendations_NET.CMsRecommendations")> _
Public Class CMsRecommendations
    Implements IEnumerable
    '**********************************************************************************
    'Class Name:            CMsRecommendations
    '
    'Method List:           Add
    '                           ItemExists
    '                           Retrieve
    '                           Clear
    '                           Remove
    '                           GetEnumerator
    '                           IsInitialized
    '                           Find
    '                           GetOrdinalPosition
    '
    'Properties List:       Count
    '                           Item
    '                           IsRetrieved
    '
    'Description:           Contains the collection of MsRecommendation and all
    '                       the methods, properties and events used to manage this
    '                       collection of objects.
    '**********************************************************************************

    Private Const CLASS_NAME As String = "CMsRecommendations"
    '**********************************************************************************
    ' Private member variables
    '**********************************************************************************
    Private moCommon As CCommon
    Private moError As CError
    Private moDataAccess As CFileAccess
    Private mcolRecommendations As Collection
    Private mbInitialized As Boolean
    Private mbIsRetrieved As Boolean

#Region "Properties"
    Public ReadOnly Property Count() As Integer
        Get
            'Returns the # of items in the collection
            Count = mcolRecommendations.Count
        End Get
    End Property

    ''' <summary>
    ''' pvntIndexKey may be a 1-based position or a Key string, since Collection.Item accepts
    ''' either.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal pvntIndexKey As Object) As CMsRecommendation
        Get
            On Error GoTo ErrHandler

            IsInitialized()

            'Pass in the index of the object you want returned
            Item = mcolRecommendations.Item(pvntIndexKey)

            Exit Property

ErrHandler:
            moError.RaiseError(Err, CLASS_NAME, "Item")
            Exit Property
        End Get
    End Property

    ''' <summary>
    ''' Enumerates the underlying collection directly, with no initialization check.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mcolRecommendations.GetEnumerator
    End Function


    Public ReadOnly Property IsRetrieved() As Boolean
        Get
            IsRetrieved = mbIsRetrieved
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Must run before Item, Add, Remove, Clear, ItemExists, Retrieve and
    ''' GetSpecificRecommendation, which all check the flag. Find and GetOrdinalPosition check it
    ''' through Item. The data access object is kept and handed to every item this collection
    ''' creates.
    ''' </summary>
    Public Function Initialize(ByRef poDataAccess As CFileAccess) As Cenumerators.ReturnTypeEnum
        '**********************************************************************************
        'Description:       Performs any class initialization
        'Parameters:
        'Returns:           Error Code
        'Created:            -
        'Revisions:
        '                   - 01 - 25/10/99 - added error reporting
        '**********************************************************************************

        'Initialize the classes local variables
        On Error GoTo ErrHandler

        'Store the data access object
        moDataAccess = poDataAccess

        'Indicate that the object has been initialized
        mbInitialized = True
        Initialize = Cenumerators.ReturnTypeEnum.enuSUCCESS

        Exit Function

ErrHandler:
        mbInitialized = False
        moError.RaiseError(Err, CLASS_NAME, "Initialize")
        Initialize = Cenumerators.ReturnTypeEnum.enuFAILURE
    End Function

    Private Sub IsInitialized()
        '**********************************************************************************
        'Description:       Checks if the object has been initialized
        'Parameters:
        'Returns:
        'Created:            -
        'Revisions:
        '   01/10/2002 - Changed from a function to a sub as we never check the return
        '                       value, instead we raise an error
        '**********************************************************************************
        On Error GoTo ErrHandler

        If Not mbInitialized Then
            ' The handler is switched off so the raised error goes to the caller instead of back
            ' into ErrHandler.
            On Error GoTo 0
            Err.Description = "Object not initialized."
            moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        End If

        Exit Sub

ErrHandler:
        moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        Exit Sub

    End Sub

    Public Sub Clear()
        '**********************************************************************************
        'Description:       Empty the collection
        'Parameters:
        'Returns:
        'Created:            -
        'Revisions:
        '**********************************************************************************

        'Clear the collection
        On Error GoTo ErrHandler

        IsInitialized()
        ' This leaves the collection empty and clears the retrieved flag, so Retrieve loads again.
        mcolRecommendations = New Collection
        mbIsRetrieved = False

        Exit Sub

ErrHandler:
        moError.RaiseError(Err, CLASS_NAME, "Clear")
        Exit Sub

    End Sub

    Public Function Add(ByRef plTestID As Integer, ByRef psObjectiveID As String, ByRef plResellerID As Integer, ByRef plBottomRange As Integer, ByRef plTopRange As Integer, ByRef psRecommendation As String, ByRef psFurtherInfoLink As String, ByRef psFurtherInfoDescription As String, ByRef psImageLink As String) As CMsRecommendation
        '**********************************************************************************
        'Description:       Add a new item to the collection
        'Parameters:        Init parameters for Recommendation which need to be added to
        '                       the collection
        'Returns:           The added item
        'Created:           - 04 - Login Error event has been handled.
        'Revisions:
        '               20/03/2003 - Complete rewrite after changing
        '                       VALIDATE function
        '**********************************************************************************

        Dim lpMsRecommendation As New CMsRecommendation

        On Error GoTo ErrHandler
        ' Set first so that any path through ErrHandler returns Nothing.
        Add = Nothing

        IsInitialized()
        ' Validate runs before Insert, so a rejected range leaves both the data store and the
        ' collection unchanged.
        Validate(psObjectiveID, plBottomRange, plTopRange)

        'Add a new object to the collection
        With lpMsRecommendation
            .Initialize(moDataAccess)
            .TestID = plTestID
            .ObjectiveID = psObjectiveID
            .ResellerID = plResellerID
            .BottomRange = plBottomRange
            .TopRange = plTopRange
            .Recommendation = psRecommendation
            .FurtherInfoLink = psFurtherInfoLink
            .FurtherInfoDescription = psFurtherInfoDescription
            .ImageLink = psImageLink
            'Add item to the collection
            .Insert()
            ' The item is keyed by .Key, which is read after Insert. Adding a Key already present
            ' makes Collection.Add raise.
            mcolRecommendations.Add(lpMsRecommendation, .Key)
        End With

        Add = lpMsRecommendation

        lpMsRecommendation = Nothing

        Exit Function

ErrHandler:
        lpMsRecommendation = Nothing

        With moError
            ' Errors flagged as passthrough are re-raised as they are, so the caller keeps the
            ' original number and message. All other errors are wrapped with this class and method
            ' name.
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "Add")
            End If
        End With

        Exit Function

    End Function

    Public Function ItemExists(ByRef psKey As String, Optional ByRef pbRaiseErrors As Boolean = False) As Boolean
        '**********************************************************************************
        'Description:       Check if the object by the id exist
        'Parameters:        pbRaiseErrors - if true raise error if item doesn't exist
        'Returns:           Error Code
        'Created:           - 04
        'Revisions:
        '   07/10/2002 - Complete rewrite.  Check moved to this function from Item function
        '                       & Remove function.
        '                   Rather than try to retrieve our object we now check if it exists
        '                       using the keys function from our vb collection class.
        '**********************************************************************************
        Dim lpMsRecommendation As CMsRecommendation

        On Error GoTo ErrHandler

        IsInitialized()

        ItemExists = False

        'if the collection doesn't exist then the object wont
        If mcolRecommendations Is Nothing Then Exit Function

        ' A missing key makes Collection.Item raise error 5, which the handler turns into False.
        ' The object found here is not used.
        lpMsRecommendation = mcolRecommendations.Item(psKey)

        'if we reach this point, the object must exist
        ItemExists = True

        lpMsRecommendation = Nothing

        Exit Function

ErrHandler:
        With moError
            Select Case Err.Number
                'Catch the error if the passed value is an object reference
                Case 0, 5 'Invalid procedure call or argument
                    ' A missing key always yields False without raising, whatever pbRaiseErrors
                    ' is. The flag only decides whether other errors are raised or logged, and
                    ' those also return False.
                    ItemExists = False
                Case Else
                    lpMsRecommendation = Nothing
                    If pbRaiseErrors Then
                        moError.RaiseError(Err, CLASS_NAME, "ItemExists")
                    Else
                        moError.LogErrorMessage(Err, CLASS_NAME, "ItemExists", psKey, False, False)
                    End If
            End Select
        End With

        Exit Function

    End Function

    Public Function Retrieve(ByRef plTestID As Integer, Optional ByRef plResellerID As Integer = 0) As Cenumerators.ReturnTypeEnum
        '**********************************************************************************
        'Description:       Collect all rows from the database and create objects from the
        '                       data.
        'Parameters:
        'Returns:           Error Code
        'Created:            -
        'Revisions:
        '**********************************************************************************
        Dim lasRecommendations(,) As String

        On Error GoTo ErrHandler

        Dim liCount As Short
        Dim loRecommendation As New CMsRecommendation

        IsInitialized()

        ' Once a load has finished, later calls return at once without reloading, even when they
        ' pass another plTestID or plResellerID.
        If mbIsRetrieved Then
            Exit Function
        End If

        Retrieve = Cenumerators.ReturnTypeEnum.enuFAILURE

        'Get all rows.
        moDataAccess.RetrieveRecommendations(plTestID, lasRecommendations, plResellerID)

        ' Rows come back as a 2-D array in which the first index picks the field and the second
        ' the row. Rows start at 1 and only fields 2 to 10 are read. liCount is Short, so more
        ' than 32767 rows overflows.
        If IsNothing(lasRecommendations) Then
            'No rows to add.
        Else
            'Create object and assign properties
            For liCount = 1 To UBound(lasRecommendations, 2)
                loRecommendation = New CMsRecommendation
                With loRecommendation
                    .Initialize(moDataAccess)
                    .TestID = lasRecommendations(2, liCount)
                    .ObjectiveID = lasRecommendations(3, liCount)
                    .ResellerID = lasRecommendations(4, liCount)
                    .BottomRange = lasRecommendations(5, liCount)
                    .TopRange = lasRecommendations(6, liCount)
                    .Recommendation = lasRecommendations(7, liCount)
                    .FurtherInfoLink = lasRecommendations(8, liCount)
                    .FurtherInfoDescription = lasRecommendations(9, liCount)
                    .ImageLink = lasRecommendations(10, liCount)
                    'Add item to the collection
                    mcolRecommendations.Add(loRecommendation, .Key)
                End With
                loRecommendation = Nothing
            Next
        End If

        mbIsRetrieved = True
        ' Groups the loaded items by ObjectiveID so that items of one objective sit together in
        ' enumeration order.
        Sort("ObjectiveID")

        'Return success
        loRecommendation = Nothing

        Retrieve = Cenumerators.ReturnTypeEnum.enuSUCCESS

        Exit Function

ErrHandler:
        loRecommendation = Nothing
        Retrieve = Cenumerators.ReturnTypeEnum.enuFAILURE
        moError.RaiseError(Err, CLASS_NAME, "Retrieve")
        Exit Function
    End Function

    ''' <summary>
    ''' Each field is searched on its own and only the first hit per field is reported, so one item
    ''' can yield up to three CFindItem entries. ImageLink is not searched. An empty psText makes
    ''' InStr return 1, so every non-empty field matches at position 1. pcolFoundItems must already
    ''' exist.
    ''' </summary>
    Public Sub Find(ByRef psText As String, ByRef pcolFoundItems As Collection)
        '**********************************************************************************
        'Description: This method will look through all the recommendations for objects
        '             and search for any occurences of the psText Parameter.
        '               Find does not look for psText within Global variables...
        'Parameters: psText - The string you wish to search for
        '            pcolFoundItems - The collection you wish the results to be added to
        'Created: 1/9/00
        'Updated: 16/06/00 - Changed psString to psDiagText
        '         6/6/02 - According to Insert, an Objective now has three new
        '                         properties - FurtherInfoLink, FurtherInfoDescription
        '                         and ImageLink.
        '         20/01/2003 - FaultID N8256 - Raise error on find function rather than
        '                           just logging the error
        '**********************************************************************************
        Dim liCount As Short
        ' Short, so a hit beyond position 32767 overflows.
        Dim liPosition As Short
        Dim loFindItem As CFindItem
        Dim loRecommendation As CMsRecommendation

        On Error GoTo ErrHandler

        For liCount = 1 To Me.Count
            loRecommendation = Me.Item(liCount)

            'Look through the recommendation text.
            liPosition = InStr(1, loRecommendation.Recommendation, psText)
            If liPosition > 0 Then
                loFindItem = New CFindItem
                loFindItem.FindArea = "Recommendations"
                loFindItem.FindItemID = loRecommendation.Key
                loFindItem.FindFieldName = "Recommendation"
                loFindItem.FindPosition = liPosition
                pcolFoundItems.Add(loFindItem)
                loFindItem = Nothing
            End If

            'Look through the further info link.
            liPosition = InStr(1, loRecommendation.FurtherInfoLink, psText)
            If liPosition > 0 Then
                loFindItem = New CFindItem
                loFindItem.FindArea = "Recommendations"
                loFindItem.FindItemID = loRecommendation.Key
                loFindItem.FindFieldName = "FurtherInfoLink"
                loFindItem.FindPosition = liPosition
                pcolFoundItems.Add(loFindItem)
                loFindItem = Nothing
            End If

            'Look through the further info description.
            liPosition = InStr(1, loRecommendation.FurtherInfoDescription, psText)
            If liPosition > 0 Then
                loFindItem = New CFindItem
                loFindItem.FindArea = "Recommendations"
                loFindItem.FindItemID = loRecommendation.Key
                loFindItem.FindFieldName = "FurtherInfoDescription"
                loFindItem.FindPosition = liPosition
                pcolFoundItems.Add(loFindItem)
                loFindItem = Nothing
            End If

            loRecommendation = Nothing
        Next liCount

        Exit Sub

ErrHandler:
        moError.RaiseError(Err, CLASS_NAME, "Find")
        Exit Sub

    End Sub

    Public Function GetOrdinalPosition(ByRef psRecommendationKey As String) As Short
        '**********************************************************************************
        'Description: GetOrdinalPosition will return the number of the position of the
        '             recommendation within the collection identified by psRecommendationKey.
        'Parameters: - 01 - psRecommendationKey - The key to the recommendation you are looking for.
        'Created:    - 04 - Login Error event has been handled.
        'Updated:
        '   07/08/00 - Added OnError GoTo ErrHandler
        '**********************************************************************************
        On Error GoTo ErrHandler

        Dim liCount As Short
        For liCount = 1 To Count
            If Item(liCount).Key = psRecommendationKey Then
                GetOrdinalPosition = liCount
                Exit Function
            End If
        Next liCount
        ' Reached only when no key matched, so the result keeps its default of 0. Positions found
        ' are 1-based.
        Exit Function

ErrHandler:
        moError.RaiseError(Err, CLASS_NAME, "GetOrdinalPosition")
        Exit Function

    End Function

    Public Sub Remove(ByRef pvntIndexKey As Object)
        '**********************************************************************************
        'Description:       Remove the selected item from the collection
        'Parameters:        pvntIndexKey
        'Returns:
        'Created:            -
        'Revisions:
        '   07/10/2002 - Changed item exists check to is initialized check
        '**********************************************************************************

        'Remove Objective from the collection
        On Error GoTo ErrHandler

        IsInitialized()
        ' The item is deleted from the data store first, so if Delete raises, the collection keeps
        ' it. The Item lookup raises on an unknown key before anything is deleted.
        Item(pvntIndexKey).Delete()
        mcolRecommendations.Remove(pvntIndexKey)

        Exit Sub

ErrHandler:
        moError.RaiseError(Err, CLASS_NAME, "Remove")
        Exit Sub

    End Sub

    ''' <summary>
    ''' The collection is rebuilt rather than sorted in place. The distinct values of the field are
    ''' gathered and sorted, then for each value every item is scanned and the matching ones are
    ''' appended. Items with the same value keep their current relative order. The cost grows as
    ''' distinct values times items, so 5 objectives over 200 items means 1000 comparisons.
    ''' psSortField must be "ObjectiveID", "Top Range" or "Bottom Range", exactly as written.
    ''' </summary>
    Public Sub Sort(ByRef psSortField As String)
        '**********************************************************************************
        'Description: Sorts the recommendations by the given field
        'Parameters: psSortField - The Field you wish to sort by
        'Created: 4/9/00
        'Revisions:  0 - 24/10/00 - Added unique lockout support
        '            1 - 20/04/2000 - Error handler added to all functions
        '**********************************************************************************
        Dim liCount As Short
        Dim lcolNewCollection As Collection
        Dim lnTempLongValue As Integer
        Dim lnObjectiveKey As String
        ' The array starts with one empty slot. The first distinct value goes into index 0, and
        ' ReDim Preserve grows the array by one for each later value.
        Dim lvaFoundKeys(0) As String
        Dim lnFoundItemsArrayPos As Short
        Dim loMsAnswer As CMsRecommendation

        On Error GoTo ErrHandler

        'Create the collections and spreading variable.
        lcolNewCollection = New Collection
        lnFoundItemsArrayPos = 0
        lnObjectiveKey = ""
        lnTempLongValue = 0

        'Go through one to the other rather than sort by definition.
        For liCount = 1 To Count

            'Get answer key according to using field.
            Select Case psSortField
                Case Is = "ObjectiveID"
                    lnObjectiveKey = Me.Item(liCount).ObjectiveID
                Case Is = "Top Range"
                    lnTempLongValue = Me.Item(liCount).TopRange
                Case Is = "Bottom Range"
                    lnTempLongValue = Me.Item(liCount).BottomRange
            End Select

            If psSortField = "ObjectiveID" Then
                'Add the key to the array if it doesn't already exist.
                If Not moCommon.IsInArray(lnObjectiveKey, lvaFoundKeys) Then
                    ReDim Preserve lvaFoundKeys(lnFoundItemsArrayPos)
                    lvaFoundKeys(lnFoundItemsArrayPos) = lnObjectiveKey
                    lnFoundItemsArrayPos = lnFoundItemsArrayPos + 1
                End If
            ElseIf psSortField = "Top Range" Or psSortField = "Bottom Range" Then
                'Add the key to the array if it doesn't already exist.
                If Not moCommon.IsInArray(CStr(lnTempLongValue), lvaFoundKeys) Then
                    ReDim Preserve lvaFoundKeys(lnFoundItemsArrayPos)
                    lvaFoundKeys(lnFoundItemsArrayPos) = lnTempLongValue
                    lnFoundItemsArrayPos = lnFoundItemsArrayPos + 1
                End If
            End If
        Next liCount

        'Sort the Array
        If psSortField = "ObjectiveID" Then
            moCommon.SortArray(lvaFoundKeys, False)
        ElseIf psSortField = "Top Range" Or psSortField = "Bottom Range" Then
            moCommon.SortArray(lvaFoundKeys, True)
        End If

        'Add the items in order to the new collection.
        For liCount = 0 To UBound(lvaFoundKeys)

            'Go through each item in the collection
            For Each loMsAnswer In mcolRecommendations

                'Determine sort method.
                Select Case psSortField
                    Case Is = "ObjectiveID"
                        lnObjectiveKey = loMsAnswer.ObjectiveID
                    Case Is = "Top Range"
                        lnTempLongValue = loMsAnswer.TopRange
                    Case Is = "Bottom Range"
                        lnTempLongValue = loMsAnswer.BottomRange
                End Select

                'Get answer key according to using field.
                If psSortField = "ObjectiveID" Then
                    'Add the item to the new collection if it matches the key.
                    If lnObjectiveKey = lvaFoundKeys(liCount) Then
                        ' Each item matches exactly one distinct value, so it is added once and
                        ' its Key never repeats in the new collection.
                        lcolNewCollection.Add(loMsAnswer, loMsAnswer.Key)
                    End If
                ElseIf psSortField = "Top Range" Or psSortField = "Bottom Range" Then
                    'Add the item to the new collection if it matches the key.
                    If lnTempLongValue = lvaFoundKeys(liCount) Then
                        lcolNewCollection.Add(loMsAnswer, loMsAnswer.Key)
                    End If
                End If
            Next
        Next liCount

        'Rewrite the existing collection.
        mcolRecommendations = Nothing
        ' The old collection is replaced only after the new one is complete, so an error above
        ' leaves the original order in place.
        mcolRecommendations = lcolNewCollection

        Exit Sub

ErrHandler:
        moError.RaiseError(Err, CLASS_NAME, "Sort")
        Exit Sub

    End Sub

    Private Sub Validate(ByRef psObjectiveID As String, ByRef plBottomRange As Integer, ByRef plTopRange As Integer)
        '**********************************************************************************
        'Description: This function serves two purposes.
        '             1. Checks for a unique id
        '             2. Checks for overlapping ranges
        'Parameters: psObjectiveID - The unique identifier of an objective
        '            plBottomRange - The bottom of the range of scores that the objective
        '                            spans
        '            plTopRange - The top of the range of scores that the objective
        '                            spans
        'Created:    - 03 30/03/2000 - Changed tests for overlapping/overshooting
        '            - 04 - Login Error event has been handled.
        'Revisions:
        '            - 05 - 19/03/2003 - Overlapping validation was not
        '                       working correctly
        '**********************************************************************************

        On Error GoTo ErrHandler

        Dim loMsRecommendation As CMsRecommendation
        Dim lsMessage As String

        ' An existing range blocks the new one unless the new range lies wholly below it or wholly
        ' above it, and equal bounds count as a clash. With an existing range of 10 to 20, the
        ' ranges 0 to 9 and 21 to 30 pass, while 5 to 10 and 20 to 25 are rejected. Only
        ' ObjectiveID is compared here, so ranges under another TestID or ResellerID for the same
        ' objective still block each other.
        For Each loMsRecommendation In mcolRecommendations
            With loMsRecommendation
                If .ObjectiveID = psObjectiveID Then
                    'Check whether we're going over anywhere.
                    If plBottomRange < .BottomRange And plTopRange < .BottomRange Then
                        'Allow it to be added.
                    ElseIf plBottomRange > .TopRange And plTopRange > .TopRange Then
                        'Allow it to be added.
                    Else
                        'The range of values you requested cannot be added because they would
                        'conflict with an existing recommendation which has a range from X to Y.
                        On Error GoTo 0
                        ' The handler was switched off just above so that this application error
                        ' reaches the caller as raised, instead of being wrapped again by
                        ' ErrHandler.
                        lsMessage = "The range of values you requested cannot be added " & vbNewLine & " because they would conflict with an existing " & vbNewLine & " recommendation which has a range from " & .BottomRange & " to " & .TopRange & "."
                        moError.RaiseApplicationErr(CLASS_NAME, "Validate", CError.ErrorCodesEnum.errInvalidField, lsMessage)
                    End If
                End If
            End With
        Next

        Exit Sub

ErrHandler:
        moError.RaiseError(Err, CLASS_NAME, "Validate")
        Exit Sub

    End Sub

    Public Function GetSpecificRecommendation(ByRef plTestID As Integer, ByRef psObjectiveID As String, ByRef plResellerID As Integer, ByRef plScore As Short) As CMsRecommendation
        '**********************************************************************************
        'Description: This function will return a specific recommendation based on the score
        'Parameters: plTestID - The TestID of the Aptitude Test
        '            psObjectiveID - The unique identifier of an objective
        '            plResellerID - The ResellerID of the recommendation
        '            plScore - The score from which you wish to find your specific recommendation
        'Created:    - 19/01/2000
        'Revisions:  - 01 - 07/08/00 - Added OnError GoTo ErrHandler
        '            - 02 - 11/10/2002 - Added initialization check
        '**********************************************************************************

        'Raise an error if we are not initialised.
        On Error GoTo ErrHandler

        IsInitialized()

        'Get each recommendation in the collection and check whether the score parameter
        'falls between the top range and bottom range.
        Dim loRecommendation As CMsRecommendation = Nothing
        Dim loMsRecommendation As CMsRecommendation
        For Each loMsRecommendation In mcolRecommendations
            With loMsRecommendation
                ' Both bounds are inclusive and the first match in collection order wins.
                ' ObjectiveID is compared ignoring case. With ranges of 0 to 49 and 50 to 100, a
                ' score of 50 picks the second.
                If .TestID = plTestID _
                    AndAlso .ResellerID = plResellerID _
                    AndAlso UCase(.ObjectiveID) = UCase(psObjectiveID) _
                    AndAlso (plScore >= .BottomRange And plScore <= .TopRange) Then
                    loRecommendation = loMsRecommendation
                    'exit the foreach loop.
                    Exit For
                End If
            End With
        Next

        ' Returns Nothing when no recommendation covers the score. The Return also keeps control
        ' from falling into ErrHandler.
        Return loRecommendation

ErrHandler:
        loRecommendation = Nothing
        moError.RaiseError(Err, CLASS_NAME, "GetSpecificRecommendation")
        Exit Function

    End Function

    Private Sub Class_Initialize_Renamed()
        ' Starts with an empty collection, so Count is 0 and Validate has nothing to compare
        ' before Retrieve.
        mcolRecommendations = New Collection
        moCommon = New CCommon
        moError = New CError

    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        mcolRecommendations = Nothing
        moCommon = Nothing
        moDataAccess = Nothing
        moError = Nothing

    End Sub
End Class
