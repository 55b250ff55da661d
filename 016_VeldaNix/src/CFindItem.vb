' Holds the settings for one find-and-replace request: the text to find and its replacement, the
' area and field name to search, a position, and the IDs of the item and its parent. Callers set
' these through the read-write properties and read them back later. Construction also creates the
' error helper object.
Option Strict Off
Option Explicit On 
<System.Runtime.InteropServices.ProgId("CFindItem_NET.CFindItem")> Public Class CFindItem
	Private Const CLASS_NAME As String = "CFindItem"

	Private moError As CError
	Private mbInitialized As Boolean
	Private msFindText As String
	Private msReplaceText As String
	Private msFindArea As String
	Private msFindFieldName As String
	''' <summary>
	''' Declared as Short, so the position must stay within -32768 to 32767; with Option Strict Off,
	''' a larger Integer passed to FindPosition is converted on assignment and raises an overflow
	''' error.
	''' </summary>
	Private miFindPosition As Short
	Private msFindItemID As String
	Private msFindItemParentID As String
	Private mbFindItem As Boolean
	
	Public ReadOnly Property FindItem() As Boolean
		Get
			FindItem = mbFindItem
		End Get
	End Property
	Public Property FindText() As String
		Get
			FindText = msFindText
		End Get
		Set(ByVal Value As String)
			msFindText = Value
		End Set
	End Property
	Public Property ReplaceText() As String
		Get
			ReplaceText = msReplaceText
		End Get
		Set(ByVal Value As String)
			msReplaceText = Value
		End Set
	End Property
	Public Property FindArea() As String
		Get
			FindArea = msFindArea
		End Get
		Set(ByVal Value As String)
			msFindArea = Value
		End Set
	End Property
	Public Property FindFieldName() As String
		Get
			FindFieldName = msFindFieldName
		End Get
		Set(ByVal Value As String)
			msFindFieldName = Value
		End Set
	End Property
	Public Property FindPosition() As Short
		Get
			FindPosition = miFindPosition
		End Get
		Set(ByVal Value As Short)
			miFindPosition = Value
		End Set
	End Property
	Public Property FindItemID() As String
		Get
			FindItemID = msFindItemID
		End Get
		Set(ByVal Value As String)
			msFindItemID = Value
		End Set
	End Property
	Public Property FindItemParentID() As String
		Get
			FindItemParentID = msFindItemParentID
		End Get
		Set(ByVal Value As String)
			msFindItemParentID = Value
		End Set
	End Property
	Private Sub Class_Initialize_Renamed()
		' Create new instance of error object.
		moError = New CError
	End Sub
	
	''' <summary>
	''' Calls Class_Initialize_Renamed so that moError exists as soon as the object is constructed.
	''' </summary>
	Public Sub New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		' Destroy instance of error object.
		moError = Nothing
	End Sub
End Class
