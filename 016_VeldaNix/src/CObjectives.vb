Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Collections

''' <summary>
''' Keyed collection of CObjective objects for one test, each loaded with its sub-objectives.
''' Retrieve fills it, FillAllObjectiveIDs lists it in a list box, and ReInitObjectives trims it.
''' </summary>
<System.Runtime.InteropServices.ProgId("CObjectives_NET.CObjectives")> Public Class CObjectives
    Implements System.Collections.IEnumerable
    '**************************************************************************************
    '*   Class:
    '*           CObjectives
    '*
    '*   Methods:
    '*           Initialize
    '*           Retrieve
    '*           Remove
    '*           Clear
    '*           FillAllObjectiveIDs
    '*           ReInitObjectives
    '*           GetEnumerator           - for new style for each
    ' v2.01.0000    29/07/2003     Out Of Box Testing
 '* v4.01.0007        01/12/2006    WI 3041                Added new method to allow the reinitialise from a test object - needed for subobjectives
    ' v4.01.0000    22/03/2006     Soap Compliance
    ' v3.04.0000    21/03/2005     Added support for subobjectives
    '*   Description:
    '*           This object is a collection of Objective objects.
    '*           It is used primarily for Assessments (therefore Test Types
    '*           as well).
    '*
    '*   Amendments:
	' v8.0.0000		10/09/2010 Access 2010 compliance
    '**************************************************************************************

    Private Const CLASS_NAME As String = "CObjectives"

    Private moDataAccess As CFileAccess
    ''' <summary>
    ''' Supplies the delimiter placed between objective text and code in the list box.
    ''' </summary>
    Private moCommon As CCommon
    Private moError As CError

    Private mcolObjectives As Collection
    Private mbInitialized As Boolean
    Private mbRetrieved As Boolean
    Private msErrorKey As String

    ReadOnly Property Count() As Integer
        '**************************************************************************************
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
        '**************************************************************************************

        Get

            Count = mcolObjectives.Count()

        End Get

    End Property

    ''' <summary>
    ''' pvntIndexKey may be a 1-based position or an objective Key.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal pvntIndexKey As Object, Optional ByVal psParent As String = "") As CObjective
        '**************************************************************************************
        '*   Public Property Item
        '*
        '*   Description:
        '*           Retrieve a CObjective object from the collection
        '*
        '*   Parameters:
        '*           Key - Identifies the objective
        '*
        '*   Returns:
        '*           Returns the CObjective object
        '*
        '*   Revision History:
        '*           Date        Description
        '       Date        Description
        '**************************************************************************************

Get

            On Error GoTo Item_Error

            'Check that the object is initialialised
            IsInitialized()

            ' A missing key or an out-of-range position raises here.
            Item = mcolObjectives(pvntIndexKey)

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

    public Function GetEnumerator() As iEnumerator Implements iEnumerable.GetEnumerator
        '**************************************************************************************
        '*   Function:
        '*           GetEnumerator
        '*
        '*   Actions:
        '*           Enumerator Function for the objectives Collection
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


        GetEnumerator = mcolObjectives.GetEnumerator


    End Function
    ''' <summary>
    ''' Must be called before Retrieve, Item, Clear and FillAllObjectiveIDs, each of which checks
    ''' the flag directly or through Item.
    ''' </summary>
    Public Sub Initialize(ByRef poDataAccess As CFileAccess, ByRef psErrorKey As String, Optional ByRef psParent As String = "")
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
        '*           poDataAccess [<I]   - CFileAccess object
        '*
        '*   Assumes:
        '*           n/a
        '*   Revision History:
        '*           Date            Description
        ' v2.01.0000    29/07/2003     Out Of Box Testing
        ' v4.01.0000    22/03/2006     Soap Compliance
        '**************************************************************************************

        On Error GoTo Initialize_Error

        moDataAccess = poDataAccess
        msErrorKey = psErrorKey

        mbInitialized = True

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
        '**************************************************************************************
        '*   Private Sub Routine:
        '*           IsInitialized
        '*
        '*   Description:
        '*           Checks if the classes Initialize method has been called before a Retrieve
        '*
        '*   Parameters:
        '*
        '*   Returns:
        '*
        '*   Revision History:
        '*           Date            Description
        ' v2.01.0000    29/07/2003     Out Of Box Testing
        ' v4.01.0000    22/03/2006     Soap Compliance
        '**************************************************************************************

        On Error GoTo IsInitialized_Error

        If Not mbInitialized Then

            ' Error handling is switched off first so the not-initialized error goes to the caller
            ' instead of this routine's own handler.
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
        '**************************************************************************************
        '*   Private Sub Routine:
        '*           IsRetrieved
        '*
        '*   Description:
        '*           Checks the retrieve state of the object
        '*
        '*   Parameters:
        '*
        '*   Returns:
        '*
        '*   Revision History:
        '*           Date            Description
        ' v2.01.0000    29/07/2003     Out Of Box Testing
        ' v4.01.0000    22/03/2006     Soap Compliance
        '**************************************************************************************

        On Error GoTo IsRetrieved_Error

        If Not mbRetrieved Then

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
        '*           Clears the objectives collection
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

        'Check that the object has been initialised
        IsInitialized()

        'Clear the local collection
        mcolObjectives = New Collection

        On Error GoTo 0
        Exit Sub

Clear_Error:
            'Log the error message and exit sub
            If psParent = "VB" Then
                Call moError.RaiseError(Err, CLASS_NAME, "Clear")
            Else
                Call moError.LogErrorMessage(Err, CLASS_NAME, "Clear", msErrorKey, False, False)
            End If
        End Sub

    ''' <summary>
    ''' Friend, so only code in the same assembly can trim the collection. Keeps the objectives
    ''' whose Key IsInArray finds in pvObjectiveArray and removes every other one.
    ''' </summary>
    Friend Sub ReInitObjectives(ByRef pvObjectiveArray() As String)
        'Removes every objective that is not in the given array

        Dim objective As CObjective
        Dim sObjid As String

        On Error GoTo ReInitObjectives_Error

        For Each objective In mcolObjectives

            sObjid = objective.Key

            If IsInArray(sObjid, pvObjectiveArray) Then
                'found an objective passed into the test object
                'keep this one
            Else
                ' Remove is called without psParent, so a failed removal is logged rather than
                ' raised and the loop carries on.
                Me.Remove(objective.Key)
            End If

        Next

        On Error GoTo 0
        Exit Sub

ReInitObjectives_Error:

        Call moError.RaiseError(Err, CLASS_NAME, "ReinitObjectives")

    End Sub

    ''' <summary>
    ''' Nothing is cleared first, so objectives already in the collection stay and the newly read
    ''' ones are added after them.
    ''' </summary>
    Public Function Retrieve(ByRef plTestID As Integer, Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
        '**************************************************************************************
        '*   Sub Routine:
        '*           Retrieve
        '*
        '*   Actions:
        '*           Retrieve properties for this object
        '*
        '*   Returns:
        '*           Success or failure
        '*
        '*   Parameters:
        '*           plTestID  [<I]   - Test ID
        '*
        '*   Assumes:
        '*           n/a
        '*   Revision History:
        '*           Date            Description
        '*           19/03/00        Created
        ' v2.01.0000    29/07/2003     Out Of Box Testing
        ' v4.01.0000    22/03/2006     Soap Compliance
        '**************************************************************************************

        Dim vPropertyArray(,) As String

        On Error GoTo Retrieve_Error

        ' Failure is the default so that a logged error returns enuFAILURE.
        Retrieve = Cenumerators.ReturnTypeEnum.enuFAILURE

        'Check that the object has been initialised
        IsInitialized()

        ' vPropertyArray is passed in unset for RetrieveObjectives to fill. If it comes back
        ' unset, UBound in FillProperties raises and Retrieve fails.
        moDataAccess.RetrieveObjectives(plTestID, False, vPropertyArray)

        'Fill the properties
        FillProperties(vPropertyArray)

        ' Set only after the fill succeeds, so a failed load leaves IsRetrieved failing.
        mbRetrieved = True

        Retrieve = Cenumerators.ReturnTypeEnum.enuSUCCESS

        On Error GoTo 0
        Exit Function

Retrieve_Error:
            'Log the error message and exit sub
            If psParent = "VB" Then
                Call moError.RaiseError(Err, CLASS_NAME, "Retrieve")
            Else
                Call moError.LogErrorMessage(Err, CLASS_NAME, "Retrieve", msErrorKey, True, False)
            End If
            Exit Function
        End Function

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

        'Remove the object with the specified key from the collection

        mcolObjectives.Remove(pvntIndexKey)

        On Error GoTo 0
        Exit Sub

Remove_Error:
            'Log error and exit sub
            If psParent = "VB" Then
                Call moError.RaiseError(Err, CLASS_NAME, "Remove")
            Else
                Call moError.LogErrorMessage(Err, CLASS_NAME, "Remove", msErrorKey, False, False)
            End If
        End Sub

    ''' <summary>
    ''' The array is indexed (field, record). The first dimension must have upper bound 9, and
    ''' records start at column 1, so column 0 is never read. With any other field count nothing is
    ''' added and no error is raised, so Retrieve still reports success.
    ''' </summary>
    Private Sub FillProperties(ByRef pvPropertyArray(,) As String)
        '**************************************************************************************
        '*   Sub Routine:
        '*           FillProperties
        '*
        '*   Actions:
        '*           Fill the objectives collection
        '*
        '*   Returns:
        '*
        '*   Parameters:
        '*           pvPropertyArray() [<I]   - array of field values from the file
        '*
        '*   Revision History:
        '*           Date            Description
        '*           03/04/00        Created
        ' v2.01.0000    29/07/2003     Out Of Box Testing
        ' v4.01.0000    22/03/2006     Soap Compliance
        '*
        '**************************************************************************************
        'Objectives.objectiveid; OLEDB_PERSIST strAction, objectives.objective,
        'objectives.description , objectives.furtherinfolink,
        'objectives.furtherinfodescription FROM objectives


        Dim lCounter As Short
        Dim oNewObjective As CObjective


        On Error GoTo FillProperties_Error
        'check length of array
        If UBound(pvPropertyArray, 1) = 9 Then

            ' lCounter is Short, so more than 32767 records would overflow.
            For lCounter = 1 To UBound(pvPropertyArray, 2)

                'create a new object
                oNewObjective = New CObjective

                ' The objective and its sub-objectives are given "VB" as parent. In these classes
                ' that value means errors are raised to the caller rather than logged.
                With oNewObjective

                    'initialise the Objective object
                    .Initialize(moDataAccess, msErrorKey, "VB")

                    'fill its properties
                    .ObjectiveID = pvPropertyArray(2, lCounter)
                    ' Fields 2, 4, 7, 8 and 9 are used. Fields 1, 3, 5 and 6 are not read.
                    .Objective = pvPropertyArray(4, lCounter)
                    .Description = pvPropertyArray(7, lCounter)
                    .FurtherInfoLink = pvPropertyArray(8, lCounter)
                    ' ObjectiveID is already set at this point, and the sub-objective retrieval
                    ' below depends on it. Each objective costs one further retrieval for its
                    ' sub-objectives.
                    .FurtherInfoDescription = pvPropertyArray(9, lCounter)

                    'initialise the subobjective object
                    .SubObjectives.Initialize(moDataAccess, msErrorKey, "VB")

                    'retrieve subobjectives for the current objective
                    .SubObjectives.Retrieve(.ObjectiveID)


                    'add the object to the collection
                    mcolObjectives.Add(oNewObjective, .Key)

                End With

                ' Only the local reference is dropped; the collection keeps the objective. If the
                ' Add above raised on a duplicate key, objectives added earlier in this loop stay
                ' in the collection.
                oNewObjective = Nothing

            Next lCounter

        End If

        On Error GoTo 0
        Exit Sub

FillProperties_Error:

            'Ensure the objective object is freed
            oNewObjective = Nothing
            ' Raised rather than logged, so Retrieve decides whether to log or raise.
            Call moError.RaiseError(Err, CLASS_NAME, "FillProperties")


        End Sub

    ''' <summary>
    ''' poListBox is late bound, so any object with Items.Clear and Items.Add works. Anything else
    ''' fails at run time and goes to the handler.
    ''' </summary>
    Public Sub FillAllObjectiveIDs(ByRef poListBox As Object)
        '*******************************************************************************
        '*   Subroutine:
        '*           FillAllObjectiveIDs
        '*
        '*   Description:
        '*           Lists objective codes to a specified listbox
        '*
        '*   Parameters:
        '*           poListBox [I/]     - ListBox Object
        '*
        '*   Returns:
        '*           n/a
        '*
        '*   Revision History:
        '*           Date        Description
        ' v2.01.0000    29/07/2003     Out of Box Testing
        ' v4.01.0000    22/03/2006     Soap Compliance
        '*******************************************************************************

        Dim lCounter As Short

        ' The list is cleared first so that repeated calls do not add duplicates. An empty
        ' collection leaves the list empty.
        On Error GoTo FillAllObjectiveIDs_Error

        'Clear the listbox items collection
        poListBox.Items.Clear()

        For lCounter = 1 To Count

            ' Each entry is the objective text, the delimiter, then the code, as "Fractions" &
            ' delimiter & "A1". Item is called without psParent, so a failed lookup is logged
            ' there, and the Nothing it returns then raises here.
            poListBox.Items.Add(Item(lCounter).Objective & moCommon.ListBoxDelimeter & Item(lCounter).ObjectiveID)

        Next

        On Error GoTo 0
        Exit Sub

FillAllObjectiveIDs_Error:
            Call moError.RaiseError(Err, CLASS_NAME, "FillAllObjectiveIDs")
        End Sub

    Private Sub Class_Initialize_Renamed()
        '**************************************************************************************
        '*   Sub Routine:
        '*           Class_Initialize
        '*
        '*   Actions:
        '*           Creates the collection
        '*           Creates the common object
        '*           Creates the error object
        '*
        '*   Returns:
        '*           Nothing
        '*
        '*   Parameters:
        '*
        '*   Revision History:
        '*           Date            Description
        '*           19/04/00        Created
        ' v2.01.0000    29/07/2003     Out Of Box Testing
        ' v4.01.0000    22/03/2006     Soap Compliance
        '**************************************************************************************

        mcolObjectives = New Collection
        ' CCommon must exist before FillAllObjectiveIDs runs, because that method reads its
        ' delimiter.
        moCommon = New CCommon
        moError = New CError

    End Sub

    Public Sub New()
        ' All three objects are created here, so Count works before Initialize. moError must exist
        ' before any error handler runs.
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
        '*           19/04/00        Tidy up
        ' v2.01.0000    29/07/2003     Out Of Box Testing
        ' v4.01.0000    22/03/2006     Soap Compliance
        '**************************************************************************************

        'Destroy collection
        mcolObjectives = Nothing
        moCommon = Nothing

        If Not moDataAccess Is Nothing Then

            moDataAccess = Nothing

        End If


        moError = Nothing
    End Sub
End Class
