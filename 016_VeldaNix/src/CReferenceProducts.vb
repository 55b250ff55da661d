Option Strict Off
Option Explicit On
''' <summary>
''' The reference products of one test, keyed by the text of each ReferenceProductID. Initialize
''' must come first. Retrieve loads rows; Add and Remove change the database and the collection
''' together.
''' </summary>
<System.Runtime.InteropServices.ProgId("CReferenceProducts_NET.CReferenceProducts")> Public Class CReferenceProducts
	Implements System.Collections.IEnumerable
	
	
	Private Const CLASS_NAME As String = "CReferenceProducts"
	
	Private moError As CError
	Private moDataAccess As CFileAccess
	''' <summary>
	''' A Visual Basic Collection: positions start at 1 and keys are text, e.g. "42".
	''' </summary>
	Private mcolReferenceProducts As Collection
	Private mbInitialized As Boolean
	''' <summary>
	''' Set by Retrieve, including when no rows came back. Clear does not reset it.
	''' </summary>
	Private mbRetrieved As Boolean
	
	Public ReadOnly Property Count() As Integer
		Get
			
			' No initialization check. The collection exists from the constructor, so this is 0
			' before any load.
			Count = mcolReferenceProducts.Count
			
		End Get
	End Property
	
	
	''' <summary>
	''' A number is taken as a 1-based position and text as a key. Item(1) is the first entry and
	''' Item("42") is the product with ID 42, but Item(42) is the 42nd entry. An unknown key or
	''' position raises through the handler.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal pvntIndexKey As Object) As CReferenceProduct
		Get
			
			'-Check to see if object properties can be accessed
			On Error GoTo ErrHandler
			
			'-Test for Initialization and Retrieval
			Call IsInitialized()
			
			'-Return property value
			Item = CType(mcolReferenceProducts(pvntIndexKey), CReferenceProduct)
			
			Exit Property
			
ErrHandler: 
			Call moError.RaiseError(Err, CLASS_NAME, "Item")
			
		End Get
	End Property
	
	''' <summary>
	''' Enumerates the collection as it stands, with no initialization or retrieval check.
	''' </summary>
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		
		' *********************************************************************************
		'*  Description:      Enables client iteration of collection
		'*  Parameters:       Input (0)
		'*                    Output (0)
		'*  Raises:           errEnumerationFailure
		'*  Calls:
		'*  Written:          07/03/99
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		GetEnumerator = mcolReferenceProducts.GetEnumerator
		
	End Function
	
	
	
	''' <summary>
	''' Stores the data layer reference for this list and for every product it creates. The argument
	''' is not checked.
	''' </summary>
	Public Function Initialize(ByRef poDataAccess As CFileAccess) As Cenumerators.ReturnTypeEnum
		
		' *********************************************************************************
		'*  Description:      Sets internally maintained properties, so the DB connection can
		'*                    managed with doing so.
		'*  Parameters:       Input (1)
		'*                        -data layer access object
		'*                    Output (1)
		'*                        -return type
		'*  Raises:           errSetPropertyFailure
		'*  Calls:
		'*  Written:          02/19/98
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		On Error GoTo ErrHandler
		
		'-Set our private references to passed objects
		moDataAccess = poDataAccess
		
		'-Inform MuiltiUse client that object has been Initialized
		'-for integrity
		mbInitialized = True
		
		Initialize = Cenumerators.ReturnTypeEnum.enuSUCCESS
		
		
		Exit Function
		
ErrHandler: 
		mbInitialized = False
		Call moError.RaiseError(Err, CLASS_NAME, "Initialize")
		Initialize = Cenumerators.ReturnTypeEnum.enuFAILURE
		
	End Function
	
	
	Private Sub IsInitialized()
		
		' *********************************************************************************
		'*  Description:      Determines if CReferenceProducts object has been Initialized
		'*  Parameters:       Input (0)
		'*                    Output (0)
		'*  Raises:           errObjectNotInitialized
		'*  Calls:
		'*  Written:          07/08/99
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		On Error GoTo ErrHandler
		
		If Not mbInitialized Then
			
			On Error GoTo 0
			Err.Description = "Object not initialized."
			Call moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
		End If
		
		Exit Sub
		
ErrHandler: 
		Call moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
	End Sub
	
	
	''' <summary>
	''' Raises when Retrieve has not run since construction.
	''' </summary>
	Private Sub IsRetrieved()
		
		' *********************************************************************************
		'*  Description:      Determines if CReferenceProducts object has been retrieved
		'*  Parameters:       Input (0)
		'*                    Output (0)
		'*  Raises:           errObjectNotInitialized
		'*  Calls:
		'*  Written:          07/08/99
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		On Error GoTo ErrHandler
		
		If Not mbRetrieved Then
			
			On Error GoTo 0
			Err.Description = "Object not retrieved."
			Call moError.RaiseError(Err, CLASS_NAME, "IsRetrieved")
		End If
		
		Exit Sub
		
ErrHandler: 
		Call moError.RaiseError(Err, CLASS_NAME, "IsRetrieved")
		
	End Sub
	
	
	''' <summary>
	''' Rows are appended to what the collection already holds. Call Clear before reloading, since
	''' an ID already present makes Collection.Add raise on the duplicate key.
	''' </summary>
	Public Function Retrieve(ByRef plTestID As Integer) As Cenumerators.ReturnTypeEnum
		
		' *********************************************************************************
		'*  Description:      Retrieve Reference records
		'*  Parameters:       Input (0)
		'*                    Output (1)
		'*  Raises:           errEnumerationFailure, ....
		'*  Calls:
		'*  Written:          07/03/99
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		
		Dim iCtr As Short
		
		'-Set Failure before dying
		Retrieve = Cenumerators.ReturnTypeEnum.enuFAILURE
		
		'-Verify that clients have access to properties
		On Error GoTo ErrHandler
		
		'-Test for object Initialization
		Call IsInitialized()
		
		' From here on, errors reach the caller unwrapped and mbRetrieved stays unchanged. Entries
		' added before the failing row stay in the collection.
		On Error GoTo 0
		
		' Filled by the data layer with fields in the first dimension (rows 2 to 16, as in
		' CReferenceProduct.Insert) and records in the second, starting at 1. It is left Nothing
		' when there are no records.
		Dim vaReferenceProductList(,) As String
		Call moDataAccess.RetrieveReferenceProducts(plTestID, vaReferenceProductList)
		
		'-If no records, return
		If IsNothing(vaReferenceProductList) Then
			' No records still counts as a successful retrieval.
			GoTo Done
		End If
		
		Dim oCReferenceProduct As CReferenceProduct
		' iCtr is Short, so more than 32767 records overflow. Index 0 of the second dimension is
		' skipped.
		For iCtr = 1 To UBound(vaReferenceProductList, 2)
			
			'-Create a new instance of CReferenceProduct
			oCReferenceProduct = New CReferenceProduct
			
			With oCReferenceProduct
				
				'-Initialize the CReferenceProduct object
				.Initialize(moDataAccess)
				
				'-Set CReferenceProduct properties
				.ReferenceProductID = CInt(vaReferenceProductList(2, iCtr))
				.Publisher = vaReferenceProductList(3, iCtr)
				.ReferenceProduct = vaReferenceProductList(4, iCtr)
				' CInt, CDec and CShort raise on blank text, so ID, Cost, ReferenceType and TestID
				' must arrive filled in. CDec reads the text by the current culture.
				.Cost = CDec(vaReferenceProductList(5, iCtr))
				.FurtherInfoLink = vaReferenceProductList(6, iCtr)
				.FurtherInfoDescription = vaReferenceProductList(7, iCtr)
				.ISBN = vaReferenceProductList(8, iCtr)
				.Abbreviation = vaReferenceProductList(9, iCtr)
				.Description = vaReferenceProductList(10, iCtr)
				.ReferenceType = CShort(vaReferenceProductList(11, iCtr))
				.CopyrightYear = vaReferenceProductList(12, iCtr)
				.GraphicLocation = vaReferenceProductList(13, iCtr)
				' Height and width are the only numeric fields that accept blanks: "" or "  "
				' becomes 0, while "120" becomes 120.
				If Trim(vaReferenceProductList(14, iCtr)) = "" Then
					.GraphicHeight = CShort(0)
				Else
					.GraphicHeight = CShort(vaReferenceProductList(14, iCtr))
				End If
				
				If Trim(vaReferenceProductList(15, iCtr)) = "" Then
					.GraphicWidth = CShort(0)
				Else
					.GraphicWidth = CShort(vaReferenceProductList(15, iCtr))
				End If
				.TestID = CInt(vaReferenceProductList(16, iCtr))
				' Keyed by the ID text, e.g. 42 gives "42", matching CReferenceProduct.Key.
				mcolReferenceProducts.Add(oCReferenceProduct, .Key)
				
			End With 'oCReferenceProduct
			
			' The collection keeps its own reference; this only clears the loop variable.
			oCReferenceProduct = Nothing
		Next 
		
Done: 
		'-Object successfully Initialized
		mbRetrieved = True
		
		'-Return success
		Retrieve = Cenumerators.ReturnTypeEnum.enuSUCCESS
		
		Exit Function
		
ErrHandler: 
		oCReferenceProduct = Nothing
		Call moError.RaiseError(Err, CLASS_NAME, "Retrieve")
		Retrieve = Cenumerators.ReturnTypeEnum.enuFAILURE
	End Function
	
	
	''' <summary>
	''' Linear search by position, so cost grows with Count. Returns "" when no entry has the ID.
	''' The ID is Short, so products above 32767 cannot be asked for.
	''' </summary>
	Public Function GetReferenceProductForID(ByRef piID As Short) As String
		
		' *********************************************************************************
		'*  Description:      Return PK for a given Foreign Key value
		'*  Parameters:       Input (1)
		'*                        -FK value
		'*                    Output (1)
		'*                        -PK value for given FK
		'*  Raises:           errEnumerationFailure, errAccessFailure
		'*  Calls:
		'*  Written:          07/03/99
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		Dim iCtr As Short
		
		On Error GoTo ErrHandler
		
		'Initialize Output
		GetReferenceProductForID = ""
		
		'-Loop through all elements in the collection
		For iCtr = 1 To Count
			
			'-Determine if current iteration object is the one for which we are looking
			If Me.Item(iCtr).ReferenceProductID = piID Then
				
				GetReferenceProductForID = Me.Item(iCtr).ReferenceProduct
				Exit Function
				
			End If
			
		Next 
		
		Exit Function
		
ErrHandler: 
		Call moError.RaiseError(Err, CLASS_NAME, "GetReferenceProductForID")
		
	End Function
	
	
	''' <summary>
	''' Binary text comparison by default, so "ABC" and "abc" differ. The first match wins, and 0
	''' comes back when nothing matches.
	''' </summary>
	Public Function GetIDForReferenceProduct(ByRef psReferenceProduct As String) As Integer
		
		' *********************************************************************************
		'*  Description:      Return FK for a given reference
		'*                    name
		'*  Parameters:       Input (1)
		'*                        -PK value
		'*                    Output (1)
		'*                        -ReferenceProductID for the PK
		'*  Raises:           errEnumerationFailure, errAccessFailure
		'*  Calls:
		'*  Written:          02/19/98
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		On Error GoTo ErrHandler
		
		Dim iCtr As Short
		'-Loop through all elements in the collection
		For iCtr = 1 To Count
			
			'-Determine if current iteration object is the one for which we are looking
			If Item(iCtr).ReferenceProduct = psReferenceProduct Then
				
				GetIDForReferenceProduct = Item(iCtr).ReferenceProductID
				Exit Function
				
			End If
			
		Next 
		
		Exit Function
		
ErrHandler: 
		Call moError.RaiseError(Err, CLASS_NAME, "GetIDForReferenceProduct")
		
	End Function
	
	
	
	''' <summary>
	''' Returns the 1-based position for use with Item, or 0 when absent. The number holds only
	''' until the collection changes.
	''' </summary>
	Public Function GetOrdinalPosition(ByRef plReferenceProductID As Integer) As Short
		
		' *********************************************************************************
		'*  Description:      Return a ReferenceProduct's ordinal position in the collection
		'*  Parameters:       Input (1)
		'*                        -ReferenceProduct's PK value
		'*                    Output (1)
		'*                        -position in the collection
		'*  Raises:           errEnumerationFailure, errAccessFailure
		'*  Calls:
		'*  Written:          02/19/98
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		On Error GoTo ErrHandler
		
		'-Loop through all elements in the collection
		Dim iCtr As Short
		For iCtr = 1 To Count
			
			'-Determine if current iteration object is the one for which we are looking
			If Item(iCtr).ReferenceProductID = plReferenceProductID Then
				
				GetOrdinalPosition = iCtr
				Exit Function
				
			End If
			
		Next 
		
		Exit Function
		
ErrHandler: 
		Call moError.RaiseError(Err, CLASS_NAME, "GetOrdinalPosition")
		
	End Function
	
	
	''' <summary>
	''' Asks the data layer for a key for "ReferenceProducts". The result is narrowed to Short, so
	''' anything above 32767 overflows. Insert does not use it, because the data layer returns its
	''' own ID there.
	''' </summary>
	Public Function GetNextAvailableReferenceProductID() As Short
		
		' *********************************************************************************
		'*  Description:      Determine the next available Key for a given table
		'*  Parameters:       Input (0)
		'*                    Output (1)
		'*                        -next available PK value
		'*  Raises:           errEnumerationFailure, errAccessFailure
		'*  Calls:
		'*  Written:          02/19/98
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		On Error GoTo ErrHandler
		
		Call IsInitialized()
		
		GetNextAvailableReferenceProductID = moDataAccess.GetNextAvailableKey("ReferenceProducts")
		
		
		Exit Function
		
ErrHandler: 
		Call moError.RaiseError(Err, CLASS_NAME, "GetNextAvailableReferenceProductID")
		
	End Function
	
	
	''' <summary>
	''' The database row goes first, so if Delete raises, the entry stays in the collection. A
	''' position or a text key is accepted, as for Item.
	''' </summary>
	Public Sub Remove(ByRef pvntIndexKey As Object)
		
		' *********************************************************************************
		'*  Description:      Delete child objects from the child collection\database
		'*                    Remove current object from collection
		'*  Parameters:       Input (1)
		'*                        -PK value (key value)
		'*                    Output (0)
		'*  Raises:           errEnumerationFailure, errAccessFailure
		'*  Calls:
		'*  Written:          02/19/98
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		On Error GoTo ErrHandler
		
		'-Assure object has been Initialized
		Call IsInitialized()
		
		'-Remove this object and its child collections from the database tables
		Item(pvntIndexKey).Delete()
		
		'-Remove Collection item, but don't release Collection object resources
		mcolReferenceProducts.Remove(pvntIndexKey)
		
		Exit Sub
		
ErrHandler: 
		Call moError.RaiseError(Err, CLASS_NAME, "Remove")
		
	End Sub
	
	
	''' <summary>
	''' Insert must run before the collection add, because the key is the ID that Insert gets back
	''' from the data layer. If Validate or Insert raises, nothing is added and the error reaches
	''' the caller.
	''' </summary>
	Public Function Add(ByRef psPublisher As String, ByRef psReferenceProduct As String, ByRef pcCost As Decimal, ByRef psFurtherInfoLink As String, ByRef psFurtherInfoDescription As String, ByRef psISBN As String, ByRef psAbbreviation As String, ByRef psDescription As String, ByRef piReferenceType As Short, ByRef psCopyrightYear As String, ByRef psGraphicLocation As String, ByRef piGraphicHeight As Short, ByRef piGraphicWidth As Short, ByRef plTestID As Integer) As CReferenceProduct
		
		' *********************************************************************************
		'*  Description:      Instantiate new instance of CReferenceProduct object and add to the collection
		'*  Parameters:
		'*  Raises:           Underlying DB error
		'*                    moError.errKeyViolation
		'*  Calls:
		'*  Written:          02/19/98
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		Dim oCReferenceProduct As New CReferenceProduct
		
		On Error GoTo ErrHandler
		
		Add = Nothing
		
		'-Assure object has been Initialized
		Call IsInitialized()
		
		'-Initialize the CReferenceProduct Object
		With oCReferenceProduct
			
			.Initialize(moDataAccess)
			
			'-Set CReferenceProduct properties
			.Publisher = psPublisher
			.ReferenceProduct = psReferenceProduct
			.Cost = pcCost
			.FurtherInfoLink = psFurtherInfoLink
			.FurtherInfoDescription = psFurtherInfoDescription
			.ISBN = psISBN
			.Abbreviation = psAbbreviation
			.Description = psDescription
			.ReferenceType = piReferenceType
			.CopyrightYear = psCopyrightYear
			.GraphicLocation = psGraphicLocation
			.GraphicHeight = piGraphicHeight
			.GraphicWidth = piGraphicWidth
			.TestID = plTestID
			
			.Insert()
			
			'-Add Collection item
			mcolReferenceProducts.Add(oCReferenceProduct, .Key)
			
		End With 'oCReferenceProduct
		
		Add = oCReferenceProduct
		
		'-Release collection object resources
		oCReferenceProduct = Nothing
		
		Exit Function
		
ErrHandler: 
		oCReferenceProduct = Nothing
		With moError
			If moError.IsApplicationError(Err) Then
				Call .ReRaiseErr(Err)
			Else
				Call .RaiseError(Err, CLASS_NAME, "Add")
			End If
		End With
		
	End Function
	
	
	''' <summary>
	''' True when an entry has the ID. This is a linear search, like the lookups above.
	''' </summary>
	Private Function ReferenceProductIDExists(ByRef plReferenceProductID As Integer) As Boolean
		
		' *********************************************************************************
		'*  Description:      determines if an FK value exists within the collection
		'*  Parameters:       Input (1)
		'*                        -FK value
		'*                    Output (1)
		'*                        -BOOL exists or non
		'*  Raises:           errEnumerationFailure, errAccessFailure
		'*  Calls:
		'*  Written:          02/19/98
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		Dim iCtr As Short
		
		On Error GoTo ErrHandler
		
		'-Initialize function to return failure
		ReferenceProductIDExists = False
		
		'-Loop through all elements in the collection
		For iCtr = 1 To Count
			
			'-Determine if current iteration object is the one for which we are looking
			If Item(iCtr).ReferenceProductID = plReferenceProductID Then
				
				ReferenceProductIDExists = True
				Exit Function
				
			End If
			
		Next 
		
		Exit Function
		
ErrHandler: 
		Call moError.RaiseError(Err, CLASS_NAME, "ReferenceProductIDExists")
		
	End Function
	
	
	''' <summary>
	''' Only the in-memory list is emptied. Database rows stay, and mbRetrieved keeps its value.
	''' Objects that callers already hold stay usable.
	''' </summary>
	Public Sub Clear()
		
		' *********************************************************************************
		'*  Description:      Reinitializes member collection
		'*  Parameters:       Input (0)
		'*                    Output (0)
		'*  Raises:           errEnumerationFailure, errAccessFailure
		'*  Calls:
		'*  Written:          07/08/99
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		On Error GoTo ErrHandler
		
		'-Test for Initialization
		Call IsInitialized()
		
		'-Replace collection with a new, empty one
		mcolReferenceProducts = New Collection
		
		Exit Sub
		
ErrHandler: 
		Call moError.RaiseError(Err, CLASS_NAME, "Clear")
		
	End Sub
	
	
	''' <summary>
	''' The collection is built here, not in Initialize, so Count and enumeration work on a new
	''' object.
	''' </summary>
	Private Sub Class_Initialize_Renamed()
		
		' *********************************************************************************
		'*  Description:      Create an instance of the member collection object
		'*  Parameters:       Input (0)
		'*                    Output (0)
		'*  Raises:           Underlying DB error
		'*                    moError.errKeyViolation
		'*  Calls:
		'*  Written:          02/19/98
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		mcolReferenceProducts = New Collection
		moError = New CError
		
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	''' <summary>
	''' Runs from Finalize at a time the garbage collector chooses.
	''' </summary>
	Private Sub Class_Terminate_Renamed()
		
		' *********************************************************************************
		'*  Description:      Clean up open resources
		'*  Parameters:       Input (0)
		'*                    Output (0)
		'*  Raises:           Underlying DB error
		'*                    moError.errKeyViolation
		'*  Calls:
		'*  Written:          02/19/98
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		
		'-Destroy collection object
		mcolReferenceProducts = Nothing
		moDataAccess = Nothing
		moError = Nothing
	End Sub
	
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
End Class
