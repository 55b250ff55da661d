Option Strict Off
Option Explicit On
''' <summary>
''' One reference product row. Initialize must be called with the data layer before Insert or
''' Update, which both check for it. Validate decides which fields may not be empty.
''' </summary>
<System.Runtime.InteropServices.ProgId("CReferenceProduct_NET.CReferenceProduct")> Public Class CReferenceProduct
	
	
	Private Const CLASS_NAME As String = "CReferenceProduct"
	
	'local instance variables to hold property values
	Private moError As CError
	''' <summary>
	''' Set only through Initialize; Insert, Update and Delete all go through it.
	''' </summary>
	Private moDataAccess As CFileAccess
	Private mbInitialized As Boolean
	Private mlReferenceProductID As Integer
	Private msPublisher As String
	Private msReferenceProduct As String
	Private mcCost As Decimal
	Private msFurtherInfoLink As String
	Private msFurtherInfoDescription As String
	Private msISBN As String
	Private msAbbreviation As String
	Private msDescription As String
	''' <summary>
	''' Held as the enum but exposed through ReferenceType as Short. Option Strict Off lets the
	''' value convert implicitly both ways.
	''' </summary>
	Private miReferenceType As Cenumerators.ReferenceTypeEnum
	Private msCopyrightYear As String
	Private msGraphicLocation As String
	''' <summary>
	''' Short limits height and width to -32768 through 32767.
	''' </summary>
	Private miGraphicHeight As Short
	Private miGraphicWidth As Short
	Private mlTestID As Integer
	
	Public ReadOnly Property Key() As String
		Get
			
			' Collection key, e.g. ID 42 gives "42". Before Insert or Retrieve sets the ID, it is
			' "0".
			Key = CStr(mlReferenceProductID)
			
		End Get
	End Property
	
	Public Property ReferenceProductID() As Integer
		Get
			
			ReferenceProductID = mlReferenceProductID
			
		End Get
		Set(ByVal Value As Integer)
			
			mlReferenceProductID = Value
			
		End Set
	End Property
	
	
	Public Property Publisher() As String
		Get
			
			' *********************************************************************************
			'*  Description:      Gets the publisher for the reference
			' *********************************************************************************
			Publisher = msPublisher
			
		End Get
		Set(ByVal Value As String)
			
			' *********************************************************************************
			'*  Description:      Sets the publisher for the reference
			' *********************************************************************************
			msPublisher = Value
			
		End Set
	End Property
	
	
	Public Property ReferenceProduct() As String
		Get
			
			' *********************************************************************************
			'*  Description:      Gets the reference product
			' *********************************************************************************
			ReferenceProduct = msReferenceProduct
			
		End Get
		Set(ByVal Value As String)
			
			' *********************************************************************************
			'*  Description:      Sets the reference product
			' *********************************************************************************
			msReferenceProduct = Value
			
		End Set
	End Property
	
	
	Public Property Cost() As Decimal
		Get
			
			Cost = mcCost
			
		End Get
		Set(ByVal Value As Decimal)
			
			mcCost = Value
			
		End Set
	End Property
	
	
	Public Property FurtherInfoLink() As String
		Get
			
			' *********************************************************************************
			'*  Description:      Gets the publisher web page address
			' *********************************************************************************
			FurtherInfoLink = msFurtherInfoLink
			
		End Get
		Set(ByVal Value As String)
			
			' *********************************************************************************
			'*  Description:      Sets the publisher web page address
			' *********************************************************************************
			msFurtherInfoLink = Value
			
		End Set
	End Property
	
	
	Public Property FurtherInfoDescription() As String
		Get
			
			' *********************************************************************************
			'*  Description:      Gets the publisher web page text to describing link
			' *********************************************************************************
			FurtherInfoDescription = msFurtherInfoDescription
			
		End Get
		Set(ByVal Value As String)
			
			' *********************************************************************************
			'*  Description:      Sets the publisher web page text to describing link
			' *********************************************************************************
			msFurtherInfoDescription = Value
			
		End Set
	End Property
	
	
	Public Property ISBN() As String
		Get
			
			ISBN = msISBN
			
		End Get
		Set(ByVal Value As String)
			
			msISBN = Value
			
		End Set
	End Property
	
	
	Public Property Abbreviation() As String
		Get
			
			Abbreviation = msAbbreviation
			
		End Get
		Set(ByVal Value As String)
			
			msAbbreviation = Value
			
		End Set
	End Property
	
	
	Public Property Description() As String
		Get
			
			Description = msDescription
			
		End Get
		Set(ByVal Value As String)
			
			msDescription = Value
			
		End Set
	End Property
	
	
	Public Property ReferenceType() As Short
		Get
			
			ReferenceType = miReferenceType
			
		End Get
		Set(ByVal Value As Short)
			
			miReferenceType = Value
			
		End Set
	End Property
	
	
	Public Property CopyrightYear() As String
		Get
			
			CopyrightYear = msCopyrightYear
			
		End Get
		Set(ByVal Value As String)
			
			msCopyrightYear = Value
			
		End Set
	End Property
	
	
	Public Property GraphicLocation() As String
		Get
			
			GraphicLocation = msGraphicLocation
			
		End Get
		Set(ByVal Value As String)
			
			msGraphicLocation = Value
			
		End Set
	End Property
	
	
	
	Public Property GraphicWidth() As Short
		Get
			
			GraphicWidth = miGraphicWidth
			
		End Get
		Set(ByVal Value As Short)
			
			miGraphicWidth = Value
			
		End Set
	End Property
	
	
	
	Public Property GraphicHeight() As Short
		Get
			
			GraphicHeight = miGraphicHeight
			
		End Get
		Set(ByVal Value As Short)
			
			miGraphicHeight = Value
			
		End Set
	End Property
	
	
	Public Property TestID() As Integer
		Get
			
			TestID = mlTestID
			
		End Get
		Set(ByVal Value As Integer)
			
			mlTestID = Value
			
		End Set
	End Property
	
	
	''' <summary>
	''' Stores the data layer reference and marks the object usable. The argument is not checked, so
	''' passing Nothing still returns enuSUCCESS.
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
		'*  Description:      Determines if CReferenceProduct object has been Initialized:
		'*  Parameters:       Input (0)
		'*                    Output (0)
		'*  Raises:           errObjectNotInitialized
		'*  Calls:
		'*  Written:          02/19/98
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		On Error GoTo ErrHandler
		
		If Not mbInitialized Then
			
			' With the local handler off, the raise below leaves this routine directly instead of
			' re-entering ErrHandler and being raised a second time.
			On Error GoTo 0
			Err.Description = "Object not initialized."
			Call moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
		End If
		
		Exit Sub
		
ErrHandler: 
		Call moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
	End Sub
	
	
	Public Sub Insert()
		
		' *********************************************************************************
		'*  Description:      Inserts a row with current property values in new database record
		'*  Parameters:       Input (0)
		'*                    Output (0)
		'*  Raises:           Underlying DB error
		'*                    moError.errNullField
		'*  Calls:
		'*  Written:          02/19/98
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		On Error GoTo ErrHandler
		
		' Row numbers follow the layout read in CReferenceProducts.Retrieve: row 2 is the ID and
		' rows 3 to 16 are the fields below. Rows 0 and 1 and column 0 stay empty. Moving a row
		' here means moving it the same way in Retrieve and the data layer.
		Dim sFields(16, 1) As String
		
		IsInitialized()
		
		'-Check for NULL field violations
		Validate()
		
		sFields(3, 1) = Publisher
		sFields(4, 1) = ReferenceProduct
		' Non-text values become text implicitly under Option Strict Off. Cost is formatted by the
		' current culture, so 12.5 may be written as "12,5".
		sFields(5, 1) = Cost
		sFields(6, 1) = FurtherInfoLink
		sFields(7, 1) = FurtherInfoDescription
		sFields(8, 1) = ISBN
		sFields(9, 1) = Abbreviation
		sFields(10, 1) = Description
		sFields(11, 1) = ReferenceType
		sFields(12, 1) = CopyrightYear
		sFields(13, 1) = GraphicLocation
		sFields(14, 1) = GraphicHeight
		sFields(15, 1) = GraphicWidth
		sFields(16, 1) = TestID
		
		' Row 2 stays empty on insert. The data layer returns the new ID, and Key is built from
		' it, so the object must not go into a keyed collection before this line.
		ReferenceProductID = moDataAccess.InsertReferenceProduct(sFields, False)
		
		
		Exit Sub
		
ErrHandler: 
		With moError
			' The error object's default member, given Err, chooses between re-raising Err
			' unchanged and raising it tagged with this class and method.
			If moError.IsApplicationError(Err) Then
				Call .ReRaiseErr(Err)
			Else
				Call .RaiseError(Err, CLASS_NAME, "Insert")
			End If
		End With
		
	End Sub
	
	
	Public Sub Update()
		
		' *********************************************************************************
		'*  Description:      Replaces a current database row with existing property values
		'*  Parameters:       Input (0)
		'*                    Output (0)
		'*  Raises:           Underlying DB error
		'*                    moError.errNullField
		'*  Calls:
		'*  Written:          02/19/98
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		On Error GoTo ErrHandler
		
		Dim sFields(16, 1) As String
		
		IsInitialized()
		
		'-Check for NULL field violations
		Validate()
		
		' Row 2 carries the ID that picks the row to replace. An object never inserted or
		' retrieved sends "0".
		sFields(2, 1) = ReferenceProductID
		sFields(3, 1) = Publisher
		sFields(4, 1) = ReferenceProduct
		sFields(5, 1) = Cost
		sFields(6, 1) = FurtherInfoLink
		sFields(7, 1) = FurtherInfoDescription
		sFields(8, 1) = ISBN
		sFields(9, 1) = Abbreviation
		sFields(10, 1) = Description
		sFields(11, 1) = ReferenceType
		sFields(12, 1) = CopyrightYear
		sFields(13, 1) = GraphicLocation
		sFields(14, 1) = GraphicHeight
		sFields(15, 1) = GraphicWidth
		sFields(16, 1) = TestID
		
		moDataAccess.UpdateReferenceProduct(sFields)
		
		Exit Sub
		
ErrHandler: 
		With moError
			If moError.IsApplicationError(Err) Then
				Call .ReRaiseErr(Err)
			Else
				Call .RaiseError(Err, CLASS_NAME, "Update")
			End If
		End With
		
	End Sub
	
	
	Public Sub Delete()
		
		' *********************************************************************************
		'*  Description:      Delete current record from the database
		'*  Parameters:       Input (0)
		'*                    Output (0)
		'*  Raises:           Underlying DB error
		'*  Calls:
		'*  Written:          02/19/98
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		On Error GoTo ErrHandler
		
		' Only the ID is sent, and fields are not validated before a delete.
		moDataAccess.DeleteReferenceProduct(ReferenceProductID)
		
		Exit Sub
		
ErrHandler: 
		With moError
			If moError.IsApplicationError(Err) Then
				Call .ReRaiseErr(Err)
			Else
				Call .RaiseError(Err, CLASS_NAME, "Delete")
			End If
		End With
		
	End Sub
	
	
	''' <summary>
	''' Required fields are TestID, Publisher, ReferenceProduct, Abbreviation and ReferenceType, and
	''' the first one missing is the one reported. Cost, links, ISBN, description, year and graphic
	''' fields may be empty.
	''' </summary>
	Private Sub Validate()
		
		' *********************************************************************************
		'*  Description:      Checks that the required fields have values
		'*  Parameters:       Input (0)
		'*                    Output (0)
		'*  Raises:           Underlying DB error
		'*                    moError.errNullField
		'*  Calls:
		'*  Written:          02/19/98
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		On Error GoTo ErrHandler
		
		'-Validate NOT NULL fields for Insert/Update
		'-TestID
		If TestID = Nothing Then
			' Comparing with Nothing means 0 for the numbers and Nothing or "" for the strings, so
			' blank text fails while a single space passes. The handler is switched off so the
			' error reaches Insert or Update as raised, not re-wrapped under Validate.
			On Error GoTo 0
			Call moError.RaiseApplicationErr(CLASS_NAME, "Validate", CError.ErrorCodesEnum.errNullField, "TestID must have value.")
		End If
		
		'-Publisher
		If Publisher = Nothing Then
			On Error GoTo 0
			Call moError.RaiseApplicationErr(CLASS_NAME, "Validate", CError.ErrorCodesEnum.errNullField, "Publisher must have value.")
		End If
		
		'-ReferenceProduct
		If ReferenceProduct = Nothing Then
			On Error GoTo 0
			Call moError.RaiseApplicationErr(CLASS_NAME, "Validate", CError.ErrorCodesEnum.errNullField, "ReferenceProduct must have value.")
		End If
		
		'-Abbreviation
		If Abbreviation = Nothing Then
			On Error GoTo 0
			Call moError.RaiseApplicationErr(CLASS_NAME, "Validate", CError.ErrorCodesEnum.errNullField, "Abbreviation must have value.")
		End If
		
		'-ReferenceType
		If ReferenceType = Nothing Then
			On Error GoTo 0
			Call moError.RaiseApplicationErr(CLASS_NAME, "Validate", CError.ErrorCodesEnum.errNullField, "ReferenceType must have value.")
		End If
		
		Exit Sub
		
ErrHandler: 
		Call moError.RaiseError(Err, CLASS_NAME, "Validate")
		
	End Sub
	
	
	''' <summary>
	''' Runs from New, so moError exists before any handler in this class can use it.
	''' </summary>
	Private Sub Class_Initialize_Renamed()
		
		' *********************************************************************************
		'*  Description:      Create an instance of the CError object
		'*  Parameters:       Input (0)
		'*                    Output (0)
		'*  Raises:           Underlying DB error
		'*                    moError.errKeyViolation
		'*  Calls:
		'*  Written:          02/19/98
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		moError = New CError
		
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	
	''' <summary>
	''' Called only from Finalize, which the garbage collector runs at a time of its own choosing.
	''' It only drops references.
	''' </summary>
	Private Sub Class_Terminate_Renamed()
		
		' *********************************************************************************
		'*  Description:      Destroys object references
		'*  Parameters:       Input (0)
		'*                    Output (0)
		'*  Raises:           Underlying DB error
		'*                    moError.errKeyViolation
		'*  Calls:
		'*  Written:          02/19/98
		'*  Modified:
		'*  VSS revision:     $Revision: 3 $
		' *********************************************************************************
		moError = Nothing
		moDataAccess = Nothing
	End Sub
	
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
End Class
