Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Keyed collection of CObjectiveRecord objects, each stored under its Key. Initialize must be
''' called before Item, ItemExists, Add, Remove or Clear.
''' </summary>
<System.Runtime.InteropServices.ProgId("CObjectiveRecords_NET.CObjectiveRecords")> Public Class CObjectiveRecords
    Implements System.Collections.IEnumerable
    '*******************************************************************************
    '*   Object:
    '*           CObjectiveRecords
    '*
    '*   Methods:
    '*           Add
    '*           Initialize
    '*           Retrieve
    '*           Remove
    '*           Clear
    '*
    '*   Properties:
    '*           Item
    '*           Count
    '*           ItemExists
    '*
    '*   Description:
    '*           This is a collection of CObjectiveRecord objects.
    '*
    '*   Amendments:
    ' v2.01.0000    29/07/2003     Out Of Box Testing
    ' v4.01.0000    22/03/2006     Soap Compliance
	' v8.0.0000		10/09/2010 Access 2010 compliance
    '*******************************************************************************

    Private Const CLASS_NAME As String = "CObjectiveRecords"

    Private moFileAccess As CFileAccess
    Private moError As CError


    ''' <summary>
    ''' Records can be reached by 1-based position or by Key.
    ''' </summary>
    Private mcolObjectiveRecords As Collection
    Private mbInitialized As Boolean
    Private mbRetrieved As Boolean
    ''' <summary>
    ''' Passed to LogErrorMessage by every handler that logs instead of raising.
    ''' </summary>
    Private msErrorKey As String

    ReadOnly Property Count() As Integer
        '*******************************************************************************
        '*   Read Only Property Count
        '*
        '*   Description:
        '*           Returns the number of objects in the collection
        '*
        '*   Parameters:
        '*
        '*   Returns:
        '*           Count
        '*
        '*   Revision History:
        '       Date        Description
        '*******************************************************************************

        Get

            Count = mcolObjectiveRecords.Count()

        End Get

    End Property

    ''' <summary>
    ''' pvntIndexKey may be a 1-based position or a record Key.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal pvntIndexKey As Object, Optional ByVal psParent As String = "") As CObjectiveRecord
        '*******************************************************************************
        '*   Public Property Item
        '*
        '*   Description:
        '*           Retrieve an object from the collection
        '*
        '*   Parameters:
        '*           Key - Identifies the objective record
        '*
        '*   Returns:
        '*           Returns the object
        '*
        '*   Revision History:
        '*           Date        Description
        '*******************************************************************************

        Get

            On Error GoTo Item_Error

            'Check that the object is initialialised
            IsInitialized()

            ' A missing key or an out-of-range position raises here.
            Item = mcolObjectiveRecords(pvntIndexKey)

            On Error GoTo 0
            Exit Property

Item_Error:
            'Log the error message and exit sub
            If psParent = "VB" Then
                Call moError.RaiseError(Err, CLASS_NAME, "Item")
            Else
                Call moError.LogErrorMessage(Err, CLASS_NAME, "Item", msErrorKey, False, False)
            End If
            Exit Property

        End Get

    End Property

    Public ReadOnly Property ItemExists(ByVal psKey As String, Optional ByVal psParent As String = "") As Boolean
        '*******************************************************************************
        '*   Public Property ItemExists
        '*
        '*   Description:
        '*           Checks whether an object with the given key is in the collection
        '*
        '*   Parameters:
        '*           Key - Identifies the objective searched for
        '*
        '*   Returns:
        '*           Returns the ItemExists property
        '*   Revision History:
        '*           Date        Description
        '*           05/04/00    Tidy-up
        '*******************************************************************************
        Get
            Dim lCounter As Short         'Loop counter

            On Error GoTo ItemExists_Error

            ' Linear scan by position, one Item call per record. lCounter is Short, so more than
            ' 32767 records would overflow.
            For lCounter = 1 To Count

                ' Item is called without psParent, so an error inside it is logged there rather
                ' than raised here.
                If Item(lCounter).Key = psKey Then

                    ' ItemExists stays False when no record matches, including when the collection
                    ' is empty.
                    ItemExists = True

                    Exit Property
                End If


            Next lCounter


            On Error GoTo 0
            Exit Property

ItemExists_Error:
            'Log the error message and exit sub
            If psParent = "VB" Then
                Call moError.RaiseError(Err, CLASS_NAME, "ItemExists")
            Else
                Call moError.LogErrorMessage(Err, CLASS_NAME, "ItemExists", msErrorKey, False, False)
            End If
            Exit Property

        End Get
    End Property

    ''' <summary>
    ''' For Each yields the records in the order they were added.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        '**************************************************************************************
        '*   Function:
        '*           GetEnumerator
        '*
        '*   Actions:
        '*           Enumerator Function for the objective records Collection
        '*
        '*   Returns:
        '*           The collection enumerator
        '*
        '*   Parameters:
        '*
        '*   Revision History:
        '*           Date            Description
        ' v2.01.0000    29/07/2003     Out Of Box Testing
        ' v4.01.0000    22/03/2006     Soap Compliance
        '**************************************************************************************

        GetEnumerator = mcolObjectiveRecords.GetEnumerator

    End Function

    Public Sub Initialize(ByRef poFileAccess As CFileAccess, ByRef psErrorKey As String, Optional ByRef psParent As String = "")
        '**************************************************************************************
        '*   Sub Routine:
        '*           Initialize
        '*
        '*   Actions:
        '*           Fill properties for this object
        '*
        '*   Returns:
        '*           Nothing
        '*
        '*   Parameters:
        '*           poFileAccess [<I]   - CFileAccess object
        '*
        '*   Assumes:
        '*           n/a
        '*   Revision History:
        '*           Date            Description
        ' v2.01.0000    29/07/2003     Out Of Box Testing
        ' v4.01.0000    22/03/2006     Soap Compliance
        '**************************************************************************************

        On Error GoTo Initialize_Error

        ' The same CFileAccess is passed on to every record that Add creates.
        moFileAccess = poFileAccess
        mbInitialized = True
        msErrorKey = psErrorKey

        On Error GoTo 0
        Exit Sub

Initialize_Error:

            'Log the error message and exit sub
            If psParent = "VB" Then
                Call moError.RaiseError(Err, CLASS_NAME, "Initialize")
            Else
                Call moError.LogErrorMessage(Err, CLASS_NAME, "Initialize", msErrorKey, True, False)
            End If
            End Sub

    Private Sub IsInitialized()
        '***********************************************************************************
        '* Procedure:IsInitialized
        '*
        '* Description: Checks the Initialize state of the object
        '*
        '* Modification history:
        '*
        '* Date      By      Reason
        ' v4.01.0000    22/03/2006     Soap Compliance
        '***********************************************************************************

        On Error GoTo IsInitialized_Error

        If Not mbInitialized Then

            ' Error handling is switched off first so the raise reaches the caller instead of this
            ' routine's own handler.
            On Error GoTo 0
            Err.Description = "Object not initialized."

            'Do not log at this level
            Call moError.RaiseError(Err, CLASS_NAME, "IsInitialized")

        End If

        On Error GoTo 0

        Exit Sub

IsInitialized_Error:
        Call moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
    End Sub

    Private Sub IsRetrieved()
        '***********************************************************************************
        '* Procedure:IsRetrieved
        '*
        '* Description: Checks the retrieve state of the object
        '*
        '* Modification history:
        '*
        '* Date      By      Reason
        ' v4.01.0000    22/03/2006     Soap Compliance
        '***********************************************************************************

        On Error GoTo IsRetrieved_Error

        If Not mbRetrieved Then

            ' Switched off for the same reason as in IsInitialized, so the error reaches the
            ' caller.
            On Error GoTo 0
            Err.Description = "Object not retrieved."

            'Do not log at this level
            Call moError.RaiseError(Err, CLASS_NAME, "IsRetrieved")

        End If

        On Error GoTo 0

        Exit Sub

IsRetrieved_Error:

        Call moError.RaiseError(Err, CLASS_NAME, "IsRetrieved")

    End Sub

    Public Sub Clear(Optional ByRef psParent As String = "")
        '**************************************************************************************
        '*   Sub Routine:
        '*           Clear
        '*
        '*   Actions:
        '*           Clears the objective records collection
        '*
        '*   Parameters:
        '*
        '*   Assumes:
        '*           n/a
        '*   Revision History:
        '*           Date            Description
        ' v2.01.0000    29/07/2003     Out Of Box Testing
        ' v4.01.0000    22/03/2006     Soap Compliance
        '**************************************************************************************

        On Error GoTo Clear_Error

        'Check that the classes initialialised
        IsInitialized()

        'Clear the local collection
        mcolObjectiveRecords = New Collection

        On Error GoTo 0
        Exit Sub

Clear_Error:

        'Log the error message and exit sub
        Call moError.RaiseError(Err, CLASS_NAME, "Clear")

    End Sub

    Public Function Add(ByRef plTestID As Integer, ByRef plCustomerID As Integer, ByRef psStartTime As String, ByRef psObjectiveID As String, ByRef piTotalQuestions As Short, ByRef piCorrectQuestions As Short, ByRef piNumberAnswered As Short, Optional ByRef psParent As String = "") As CObjectiveRecord
        '**************************************************************************************
        '*   Function:
        '*           Add
        '*
        '*   Actions:
        '*           Adds a new CObjectiveRecord object to the collection
        '*           Adds the new collection object to the objective record collection
        '*
        '*   Parameters:
        '*           Object parameters - refer to the CObjectiveRecord object class
        '*
        '*   Returns:
        '*           The new CObjectiveRecord object (Add)
        '*
        '*   Assumes:
        '*
        '*   Revision History:
        '*           Date            Description
        ' v2.01.0000    29/07/2003     Out of Box Testing
        ' v4.01.0000    22/03/2006     Soap Compliance
        '**************************************************************************************

        Dim oNewResult As New CObjectiveRecord          'New result object


        On Error GoTo Add_Error


        ' Add starts as Nothing so that a logged failure returns Nothing to the caller.
        Add = Nothing

        'Check that the object has been initialised
        IsInitialized()

        With oNewResult

            ' The record must be initialized before Insert, which raises errNotInitialized
            ' otherwise.
            .Initialize(moFileAccess)

            .TestID = plTestID
            .CustomerID = plCustomerID
            .StartTime = psStartTime
            .ObjectiveID = psObjectiveID
            .TotalQuestions = piTotalQuestions
            .CorrectQuestions = piCorrectQuestions
            .AnsweredQuestions = piNumberAnswered
            ' Insert runs before the record is added, so a record whose Insert fails never enters
            ' the collection. Key is read only after all four key fields are set. A key already
            ' present makes Collection.Add raise, so no duplicate is stored and the handler runs.
            .Insert()


            'Add the new object to relevant collections
            mcolObjectiveRecords.Add(oNewResult, .Key)

        End With


        Add = oNewResult
        ' This drops only the local reference. The collection and the caller still hold the
        ' record.
        oNewResult = Nothing

        On Error GoTo 0
        Exit Function

Add_Error:

            'Log the error message and exit
            If psParent = "VB" Then
                ' With "VB" the error is raised. Otherwise it is logged and Add returns Nothing.
                Call moError.RaiseError(Err, CLASS_NAME, "Add")
            Else
                Call moError.LogErrorMessage(Err, CLASS_NAME, "Add", msErrorKey, True, False)
            End If

        End Function

    Public Sub Retrieve(ByRef psObjectiveID As String, Optional ByRef psParent As String = "")

        Dim oResult As CAnswer

        On Error GoTo Retrieve_Error

        On Error GoTo Retrieve_Error

        ' Sets the flag that IsRetrieved checks.
        mbRetrieved = True

        On Error GoTo 0
        Exit Sub

Retrieve_Error:
        'Log the error message and exit sub
        oResult = Nothing
        If psParent = "VB" Then
            Call moError.RaiseError(Err, CLASS_NAME, "Retrieve")
        Else
            Call moError.LogErrorMessage(Err, CLASS_NAME, "Retrieve", msErrorKey, True, False)
        End If
    End Sub


    ''' <summary>
    ''' pvntIndexKey may be a 1-based position or a Key. Removing a record moves every later record
    ''' down one position. A missing key raises and goes to the handler.
    ''' </summary>
    Public Sub Remove(ByRef pvntIndexKey As Object, Optional ByRef psParent As String = "")
        '*******************************************************************************
        '*   Subroutine:
        '*           Remove
        '*
        '*   Description:
        '*           Removes an object from a collection
        '*
        '*   Parameters:
        '*           key [I>]    Key of the object to be removed
        '*
        '*   Returns:
        '*           n/a
        '*
        '*   Revision History:
        '*           Date        Description
        '*           29/07/2003  Out of Box Testing
        '       Date        Description
        '*******************************************************************************

        On Error GoTo Remove_Error

        'Check the classes initialisation state
        IsInitialized

        'Remove the object with the specified key from the collection
        mcolObjectiveRecords.Remove(pvntIndexKey)

        On Error GoTo 0
        Exit Sub

Remove_Error:
        'Log the error message and exit sub
        If psParent = "VB" Then
            Call moError.RaiseError(Err, CLASS_NAME, "Remove")
        Else
            Call moError.LogErrorMessage(Err, CLASS_NAME, "Remove", msErrorKey, False, False)
        End If

    End Sub
    Private Sub Class_Initialize_Renamed()
        '**************************************************************************************
        '*   Sub Routine:
        '*           Class_Initialize
        '*
        '*   Actions:
        '*           Creates the collection and the error object
        '*
        '*   Parameters:
        '*
        '*   Revision History:
        '*           Date            Description
        ' v2.01.0000    29/07/2003     Out of Box Testing
        ' v4.01.0000    22/03/2006     Soap Compliance
        '*   19/04/00    Created
        '**************************************************************************************

        'Create collection and error object
        mcolObjectiveRecords = New Collection
        moError = New CError

    End Sub

    Public Sub New()
        ' The collection and error object are created here, so Count works before Initialize.
        ' Every other public member checks initialization first.
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        '**************************************************************************************
        '*   Sub Routine:
        '*           Class_Terminate
        '*
        '*   Actions:
        '*           Release any objects that have been created
        '*
        '*   Returns:
        '*           Nothing
        '*
        '*   Parameters:
        '*
        '*   Assumes:
        '*           n/a
        '*   Revision History:
        '*           Date            Description
        ' v2.01.0000    29/07/2003     Out of Box Testing
        ' v4.01.0000    22/03/2006     Soap Compliance
        '**************************************************************************************

        'Destroy collection
        mcolObjectiveRecords = Nothing

        If Not moFileAccess Is Nothing Then

            moFileAccess = Nothing

        End If

        moError = Nothing

    End Sub

End Class
