' Keeps an ordered, duplicate-free list of CSStackItem objects held in a VB Collection keyed by
' each item's DataValue. PushStackItem appends to the end and PopStackItem takes from the front,
' so items come back oldest first: pushing "A", "B", "A" stores A, B, and pops return A, then B.
' The key lookup in ItemAlreadyOnStack is what rejects a repeat value.
Option Strict Off
Option Explicit On


<System.Runtime.InteropServices.ProgId("CSStack_NET.CSStack")> Public Class CSStack

	Private mcolStackItems As Collection
	Private mlngItemCount As Integer


	Public ReadOnly Property ItemCount() As Integer
		Get
			' Reports 0 rather than failing after Class_Terminate_Renamed has released the
			' collection.
			If mcolStackItems Is Nothing Then
				ItemCount = 0
			Else
				ItemCount = mcolStackItems.Count
			End If
		End Get
	End Property

	Public ReadOnly Property RawStackItemData() As String
		Get

			Dim idx As Integer
			Dim objStackItem As CSStackItem
			Dim sAllItems As String

			sAllItems = ""

			' Joins values in stored order with single spaces, with no leading space, so "A" and
			' "B" give "A B".
			For idx = 1 To mcolStackItems.Count
				objStackItem = CType(mcolStackItems.Item(idx), CSStackItem)
				With objStackItem
					If idx = 1 Then
						sAllItems = .DataValue
					Else
						sAllItems = sAllItems & " " & .DataValue
					End If
				End With
			Next
			Return sAllItems
		End Get
	End Property

	Public Function PopStackItem() As CSStackItem
		Dim objItem As CSStackItem

		If mcolStackItems Is Nothing Then
			PopStackItem = Nothing
		ElseIf mcolStackItems.Count = 0 Then
			PopStackItem = Nothing
		Else
			' Index 1 is the earliest surviving push, because pushes are added after the last
			' position.
			objItem = mcolStackItems.Item(1)
			mcolStackItems.Remove(1)
			PopStackItem = objItem
		End If

	End Function

    Public Sub PushStackItem(ByRef objNewStackItem As CSStackItem)

        ' A Nothing item is ignored, and the empty case adds without a lookup since no duplicate
        ' can exist.
        If objNewStackItem Is Nothing Then
            'Do Nothing
        ElseIf mcolStackItems.Count = 0 Then
            'Add a new item if the stack is empty
            mcolStackItems.Add(objNewStackItem, objNewStackItem.DataValue)
        Else
            'Add item ONLY if it is not already on the stack
            If (Not ItemAlreadyOnStack(objNewStackItem.DataValue)) Then
                ' Placing the item after index Count appends it at the tail; the DataValue key
                ' would also make the Collection refuse a repeat.
                mcolStackItems.Add(objNewStackItem, objNewStackItem.DataValue, , mcolStackItems.Count)
            End If
        End If

    End Sub

    Private Function ItemAlreadyOnStack(ByRef strSearchItem As String) As Boolean

        Dim objItem As CSStackItem
        On Error GoTo ErrorPath

        ItemAlreadyOnStack = False

        If mcolStackItems Is Nothing Then Exit Function

        ' Looking up a missing key raises an error, which ErrorPath turns into False.
        objItem = mcolStackItems.Item(strSearchItem)

        ItemAlreadyOnStack = True

        Exit Function

ErrorPath:
        ItemAlreadyOnStack = False

    End Function

	Private Sub Class_Initialize_Renamed()

		mcolStackItems = New Collection

	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()

		mcolStackItems = Nothing

	End Sub
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub

End Class
