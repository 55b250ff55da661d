' Holds the single string that CSStack uses both as an item's content and as its Collection key.
Option Strict Off
Option Explicit On


<System.Runtime.InteropServices.ProgId("CSStackItem_NET.CSStackItem")> Public Class CSStackItem

	Private Const CLASS_NAME As String = "CSStackItem"

	' Item details here
	Private msDataValue As String

	Public Property DataValue() As String
		Get
			DataValue = msDataValue
		End Get
		Set(ByVal Value As String)
			msDataValue = Value
		End Set
	End Property

End Class
