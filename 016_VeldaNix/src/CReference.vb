' Holds one reference record as a plain property bag: its own fields alongside copies of the
' reference product's name, publisher, description and link fields. Each property only stores or
' returns a private field, with no validation, database access or initialization step. Values are
' whatever the caller last assigned, and Option Strict Off lets implicit narrowing conversions
' compile.
Option Strict Off
Option Explicit On
''' <summary>
''' The ProgId attribute gives COM clients the registered name "CReference_NET.CReference" for
''' creating this class by late binding.
''' </summary>
<System.Runtime.InteropServices.ProgId("CReference_NET.CReference")> Public Class CReference
	
	
	Private Const CLASS_NAME As String = "CReference"
	
	'local instance variables to hold property values
	Private mlReferenceID As Integer
	''' <summary>
	''' Nothing links this ID to msReferenceProduct or the msRefProduct* fields, so setting one does
	''' not refresh the others and keeping them consistent is up to the caller.
	''' </summary>
	Private mlReferenceProductID As Integer
	''' <summary>
	''' Unset string fields stay Nothing, not empty; VB's = operator treats Nothing and "" as equal,
	''' but calling .NET String methods on them throws.
	''' </summary>
	Private msReference As String
	Private msFurtherInfoLink As String
	Private msFurtherInfoDescription As String
	''' <summary>
	''' Page bounds are kept as text, so start-before-end ordering is not enforced and non-numeric
	''' page labels are stored as given.
	''' </summary>
	Private msPageStart As String
	Private msPageEnd As String
	Private msChapter As String
	Private msPublisher As String
	Private msReferenceProduct As String
	Private msPublisherKey As String
	''' <summary>
	''' Any Integer is accepted, and the value stays 0 until it is assigned.
	''' </summary>
	Private mlMediaType As Integer
	Private msRefProductDescription As String
	Private msRefProductFurtherInfoLink As String
	Private msRefProductFurtherInfoDescription As String
	
	
	''' <summary>
	''' The key is rebuilt from ReferenceID on every read: ReferenceID 42 gives "42", and an unset
	''' object gives "0". CReferenceProducts files its items under the same kind of Key, so a key
	''' stored earlier will not follow a later ID change.
	''' </summary>
	Public ReadOnly Property Key() As String
		Get
			
			Key = CStr(mlReferenceID)
			
		End Get
	End Property
	
	Public Property ReferenceID() As Integer
		Get
			
			' *********************************************************************************
			'*  Description:      Gets the internally maintained ID
			' *********************************************************************************
			ReferenceID = mlReferenceID
			
		End Get
		Set(ByVal Value As Integer)
			
			' *********************************************************************************
			'*  Description:      Sets the internally maintained ID
			' *********************************************************************************
			mlReferenceID = Value
			
		End Set
	End Property
	
	
	Public Property ReferenceProductID() As Integer
		Get
			
			' *********************************************************************************
			'*  Description:      Gets the FK reference to ref.ReferenceProduct database table.
			' *********************************************************************************
			ReferenceProductID = mlReferenceProductID
			
		End Get
		Set(ByVal Value As Integer)
			
			' *********************************************************************************
			'*  Description:      Sets the FK reference to ref.ReferenceProduct database table.
			' *********************************************************************************
			mlReferenceProductID = Value
			
		End Set
	End Property
	
	
	Public Property Reference() As String
		Get
			
			' *********************************************************************************
			'*  Description:      Gets the reference for the particular test
			' *********************************************************************************
			Reference = msReference
			
		End Get
		Set(ByVal Value As String)
			
			' *********************************************************************************
			'*  Description:      Sets the reference for the particular test
			' *********************************************************************************
			msReference = Value
		End Set
	End Property
	
	
	Public Property ReferenceProduct() As String
		Get
			
			' *********************************************************************************
			'*  Description:      Gets the Reference Product
			' *********************************************************************************
			ReferenceProduct = msReferenceProduct
			
		End Get
		Set(ByVal Value As String)
			
			' *********************************************************************************
			'*  Description:      Sets the Reference Product
			' *********************************************************************************
			msReferenceProduct = Value
			
		End Set
	End Property
	
	
	Public Property Publisher() As String
		Get
			
			' *********************************************************************************
			'*  Description:      Gets the Product publisher
			' *********************************************************************************
			Publisher = msPublisher
			
		End Get
		Set(ByVal Value As String)
			
			' *********************************************************************************
			'*  Description:      Sets the Product publisher
			' *********************************************************************************
			msPublisher = Value
			
		End Set
	End Property
	
	
	''' <summary>
	''' The link is stored without any format check; FurtherInfoDescription holds its separate
	''' display text.
	''' </summary>
	Public Property FurtherInfoLink() As String
		Get
			
			FurtherInfoLink = msFurtherInfoLink
			
		End Get
		Set(ByVal Value As String)
			
			msFurtherInfoLink = Value
			
		End Set
	End Property
	
	
	Public Property FurtherInfoDescription() As String
		Get
			
			FurtherInfoDescription = msFurtherInfoDescription
			
		End Get
		Set(ByVal Value As String)
			
			msFurtherInfoDescription = Value
			
		End Set
	End Property
	
	
	Public Property PageStart() As String
		Get
			
			PageStart = msPageStart
			
		End Get
		Set(ByVal Value As String)
			
			msPageStart = Value
			
		End Set
	End Property
	
	
	Public Property PageEnd() As String
		Get
			
			PageEnd = msPageEnd
			
		End Get
		Set(ByVal Value As String)
			
			msPageEnd = Value
			
		End Set
	End Property
	
	
	Public Property Chapter() As String
		Get
			
			Chapter = msChapter
			
		End Get
		Set(ByVal Value As String)
			
			msChapter = Value
			
		End Set
	End Property
	
	
	Public Property PublisherKey() As String
		Get
			
			' *********************************************************************************
			'*  Description:      Gets the Publisher Key
			' *********************************************************************************
			PublisherKey = msPublisherKey
			
		End Get
		Set(ByVal Value As String)
			
			' *********************************************************************************
			'*  Description:      Sets the Publisher Key
			' *********************************************************************************
			msPublisherKey = Value
			
		End Set
	End Property
	
	
	''' <summary>
	''' Stored as a bare Integer, so no enumeration limits which values may be set.
	''' </summary>
	Public Property MediaType() As Integer
		Get
			
			' *********************************************************************************
			'*  Description:      Gets the Media Type
			' *********************************************************************************
			MediaType = mlMediaType
			
		End Get
		Set(ByVal Value As Integer)
			
			' *********************************************************************************
			'*  Description:      Sets the Media Type
			' *********************************************************************************
			mlMediaType = Value
			
		End Set
	End Property
	
	
	Public Property RefProductDescription() As String
		Get
			
			' *********************************************************************************
			'*  Description:      Gets the Reference Product Description
			' *********************************************************************************
			RefProductDescription = msRefProductDescription
			
		End Get
		Set(ByVal Value As String)
			
			' *********************************************************************************
			'*  Description:      Sets the Reference Product Description
			' *********************************************************************************
			msRefProductDescription = Value
			
		End Set
	End Property
	
	
	''' <summary>
	''' These RefProduct* fields describe the linked product, while FurtherInfoLink and
	''' FurtherInfoDescription describe this reference itself; each pair is set independently.
	''' </summary>
	Public Property RefProductFurtherInfoLink() As String
		Get
			
			' *********************************************************************************
			'*  Description:      Gets the Reference Product web page address
			' *********************************************************************************
			RefProductFurtherInfoLink = msRefProductFurtherInfoLink
			
		End Get
		Set(ByVal Value As String)
			
			' *********************************************************************************
			'*  Description:      Sets the Reference Product web page address
			' *********************************************************************************
			msRefProductFurtherInfoLink = Value
			
		End Set
	End Property
	
	
	Public Property RefProductFurtherInfoDescription() As String
		Get
			
			' *********************************************************************************
			'*  Description:      Gets the Publisher web page text to describing link
			' *********************************************************************************
			RefProductFurtherInfoDescription = msRefProductFurtherInfoDescription
			
		End Get
		Set(ByVal Value As String)
			
			' *********************************************************************************
			'*  Description:      Sets the Publisher web page text to describing link
			' *********************************************************************************
			msRefProductFurtherInfoDescription = Value
			
		End Set
	End Property
End Class
