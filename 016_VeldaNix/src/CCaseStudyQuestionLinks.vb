' Loads, for one test, a Collection of strings from CFileAccess, keyed by one row of the returned
' array and holding the value from another row. Initialize must be called before Item or Retrieve,
' both of which check the initialized flag and raise otherwise. Retrieve reports its outcome
' through ReturnTypeEnum. Item looks a link up by key or by 1-based position.
Option Explicit On

Imports ADODB

<System.Runtime.InteropServices.ProgId("CCaseStudyQuestionLinks_NET.CCaseStudyQuestionLinks")> _
Public Class CCaseStudyQuestionLinks
Implements System.Collections.IEnumerable
'************************************************************************************
' CCaseStudyQuestionLinks VB Class Module
'************************************************************************************

Private Const CLASS_NAME    As String = "CCaseStudyQuestionLinks"

Private moDataAccess        As CFileAccess
Private moError             As CError

Private mcolCaseStudyQuestionLink As Collection
Private mbInitialized       As Boolean
Private msErrorKey          As String

'************************************************************************************
'************************************************************************************
Public ReadOnly Property Count() As Integer
    Get
        Count = mcolCaseStudyQuestionLink.Count
    End Get
End Property
Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
    GetEnumerator = mcolCaseStudyQuestionLink.GetEnumerator
End Function
''' <summary>
''' A missing key or out-of-range position does not raise here. On Error Resume Next skips the
''' failed lookup and the property returns Nothing. Only the initialization check can reach the
''' trap.
''' </summary>
Public ReadOnly Property Item(ByVal pvntIndexKey As Object) As String
    Get
        On Error GoTo ErrorTrap

        Call IsInitialized()

        On Error Resume Next
        Item = CType(mcolCaseStudyQuestionLink.Item(pvntIndexKey), String)
        On Error GoTo 0
        Exit Property

ErrorTrap:
        moError.RaiseError(Err, CLASS_NAME, "Item")
    End Get
End Property

Public Function Initialize(ByRef poDataAccess As CFileAccess, _
                           ByRef psErrorKey As String, _
                           Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
    On Error GoTo ErrorTrap

    moDataAccess = poDataAccess
    msErrorKey = psErrorKey

    mbInitialized = True

    Exit Function

ErrorTrap:
    If psParent = "VB" Then
        moError.RaiseError(Err, CLASS_NAME, "Initialize")
    Else
        moError.LogErrorMessage(Err, CLASS_NAME, "Initialize", msErrorKey, True, False)
    End If
End Function
Private Sub IsInitialized()
    On Error GoTo ErrorTrap

    If Not mbInitialized Then
        ' The trap is switched off first, so the raise below is not caught by this routine's own
        ' handler.
        On Error GoTo 0
        Err.Description = "Object not initialized."
        Call moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
    End If

    Exit Sub

ErrorTrap:
    moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
End Sub

''' <summary>
''' The result starts as enuFAILURE, so a logged error leaves the caller with failure. Success is
''' set only after every column has been added.
''' </summary>
Friend Function Retrieve(ByRef plTestID As Integer, _
                         Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
Dim laasCaseStudyQuestionLinks(,) As String
Dim liIndex As Short

On Error GoTo ErrorTrap

    Retrieve = Cenumerators.ReturnTypeEnum.enuFAILURE

    Call IsInitialized()

    Call moDataAccess.RetrieveCaseStudyQuestionLink(plTestID, laasCaseStudyQuestionLinks)

    ' An array left unfilled by the data access adds nothing and still counts as success.
    If IsNothing(laasCaseStudyQuestionLinks) Then
    Else
        For liIndex = 1 To CShort(UBound(laasCaseStudyQuestionLinks, 2))
            ' Row 3 is stored under the key in row 2, starting from column 1. A key that is
            ' already present makes Add fail, and the result stays enuFAILURE.
            mcolCaseStudyQuestionLink.Add(laasCaseStudyQuestionLinks(3, liIndex), laasCaseStudyQuestionLinks(2, liIndex))
        Next
    End If

   Retrieve = Cenumerators.ReturnTypeEnum.enuSUCCESS
Exit Function

ErrorTrap:
    If psParent = "VB" Then
        moError.RaiseError(Err, CLASS_NAME, "Retrieve")
    Else
        moError.LogErrorMessage(Err, CLASS_NAME, "Retrieve", msErrorKey, True, False)
    End If
End Function
Private Sub Class_Initialize_Renamed()
    moError = New CError
    ' Created at construction, so Count and GetEnumerator work before Initialize.
    mcolCaseStudyQuestionLink = New Collection
End Sub

Public Sub New()
    Call Class_Initialize_Renamed()
End Sub

Private Sub Class_Terminate_Renamed()
    moError = Nothing
    moDataAccess = Nothing
    mcolCaseStudyQuestionLink = Nothing
End Sub

Protected Overrides Sub Finalize()
    Call Class_Terminate_Renamed()
    MyBase.Finalize()
End Sub

End Class
