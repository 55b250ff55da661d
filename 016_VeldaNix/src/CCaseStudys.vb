' Keeps a keyed collection of CCaseStudy objects loaded for one test ID through a CFileAccess
' object. Initialize must run first to supply the data access object and error key, because Item,
' Clear, Retrieve and Remove call IsInitialized and fail without it. Retrieve turns each column of
' a two-dimensional field array into a case study and, when its XML text is not blank, fills its
' Scenarios and Exhibits from that XML with one parser shared by the whole collection. Most
' members take psParent: with "VB" the error is raised to the caller, otherwise it is logged under
' the stored error key.
Option Strict Off
Option Explicit On

<System.Runtime.InteropServices.ProgId("CCaseStudys_NET.CCaseStudys")> Public Class CCaseStudys
    Implements System.Collections.IEnumerable
    '--------------------------------------------------------------------------------
    ' Description: Hold old sets of case studies
    '--------------------------------------------------------------------------------
    Private Const CLASS_NAME As String = "CCaseStudys"

    '--------------------------------------------------------------------------------
    '   Private Variables
    '--------------------------------------------------------------------------------
    Private moDataAccess As CFileAccess
    Private moError As CError
    Private mobjXMLParser As CXMLParser
    Private mcolCaseStudys As Collection
    Private mbInitialized As Boolean
    ''' <summary>
    ''' Set only by Retrieve, after every row has been added, and never reset by Clear.
    ''' </summary>
    Private mbRetrieved As Boolean
    Private msErrorKey As String

    '--------------------------------------------------------------------------------
    '   Public Properties
    '--------------------------------------------------------------------------------
    Public ReadOnly Property IsRetrieved() As Boolean
        Get
            IsRetrieved = mbRetrieved
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolCaseStudys.Count
        End Get
    End Property
    ''' <summary>
    ''' pvntIndexKey can be a 1-based position or a case study key; when the lookup fails and
    ''' psParent is not "VB", the error is only logged and the property returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal pvntIndexKey As Object, Optional ByVal psParent As String = "") As CCaseStudy
        Get
            On Error GoTo ErrHandler
            IsInitialized()
            Item = mcolCaseStudys.Item(pvntIndexKey)
            Exit Property
ErrHandler:
            If (psParent = "VB") Then
                moError.RaiseError(Err, CLASS_NAME, "Item")
            Else
                moError.LogErrorMessage(Err, CLASS_NAME, "Item", msErrorKey)
            End If
        End Get
    End Property
    '--------------------------------------------------------------------------------
    '   Public Method
    '--------------------------------------------------------------------------------
    Public ReadOnly Property ItemExists(ByVal psKey As String, Optional ByVal psParent As String = "") As Boolean
        Get
            On Error GoTo ErrHandler

            Dim ix As Short

            Dim loCaseStudy As CCaseStudy

            ' Scans by position and compares each Key, so on an empty collection the loop never
            ' runs and the result is False. Item is called without psParent, so a failure inside
            ' it is logged there rather than raised here.
            For ix = 1 To Count
                loCaseStudy = Item(ix)
                If loCaseStudy.Key = psKey Then
                    ItemExists = True
                    Exit Property
                End If
            Next

            Exit Property
ErrHandler:
            If (psParent = "VB") Then
                moError.RaiseError(Err, CLASS_NAME, "ItemExists")
            Else
                moError.LogErrorMessage(Err, CLASS_NAME, "ItemExists", msErrorKey)
            End If
        End Get
    End Property
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mcolCaseStudys.GetEnumerator
    End Function
    ''' <summary>
    ''' Stores the references as given and sets the flag without checking them, so a Nothing data
    ''' access object only fails later, in Retrieve.
    ''' </summary>
    Public Sub Initialize(ByRef poDataAccess As CFileAccess, ByRef psErrorKey As String, Optional ByRef psParent As String = "")
        On Error GoTo ErrHandler

        moDataAccess = poDataAccess
        msErrorKey = psErrorKey
        mbInitialized = True
        Exit Sub

ErrHandler:
        If (psParent = "VB") Then
            moError.RaiseError(Err, CLASS_NAME, "Initialize")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "Initialize", msErrorKey, True)
        End If
    End Sub
    Private Sub IsInitialized()
        On Error GoTo ErrHandler
        If mbInitialized = False Then
            ' Turning off error trapping first lets RaiseError pass the error to the caller's
            ' handler instead of looping back into this routine's own handler.
            On Error GoTo 0
            Err.Description = "Object not initialized."
            moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        End If
        Exit Sub

ErrHandler:
        moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
    End Sub
    Public Sub Clear(Optional ByRef psParent As String = "")
        On Error GoTo ErrHandler
        IsInitialized()

        ' Replaces the whole collection with a new empty one, so enumerators and positions taken
        ' earlier no longer refer to it.
        mcolCaseStudys = New Collection
        Exit Sub

ErrHandler:
        If (psParent = "VB") Then
            moError.RaiseError(Err, CLASS_NAME, "Clear")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "Clear", msErrorKey)
        End If
    End Sub
    Public Sub Retrieve(ByRef plTestID As Integer, Optional ByRef psParent As String = "")
        Dim loCaseStudy As CCaseStudy
        Dim ix As Short

        On Error GoTo ErrHandler

        Dim lvFields(,) As String

        On Error GoTo ErrHandler
        IsInitialized()

        ' The data access object fills lvFields by reference. Rows 2, 3 and 4 hold the ID,
        ' description and XML, and each column from 1 is one case study: with an upper bound of 3,
        ' columns 1 to 3 give three objects and column 0 is skipped.
        Call moDataAccess.RetrieveCaseStudys(plTestID, lvFields)
        If IsNothing(lvFields) = False Then
            For ix = 1 To UBound(lvFields, 2)
                loCaseStudy = New CCaseStudy
                With loCaseStudy
                    .CaseStudyID = lvFields(2, ix)
                    .Description = lvFields(3, ix)
                    .XMLData = lvFields(4, ix)

                    ' A blank or whitespace-only XML value leaves Scenarios and Exhibits neither
                    ' initialized nor filled.
                    If (Len(Trim(loCaseStudy.XMLData))) > 0 Then
                        .Scenarios.Initialize(moDataAccess, msErrorKey, mobjXMLParser, psParent)
                        .Scenarios.FillCollection(loCaseStudy.XMLData, psParent)

                        .Exhibits.Initialize(moDataAccess, msErrorKey, mobjXMLParser, psParent)
                        .Exhibits.FillCollection(loCaseStudy.XMLData, psParent)
                    End If
                End With
                ' The collection is not cleared first, so calling Retrieve again appends. A
                ' duplicate key makes Add fail and sends control to the handler, keeping the items
                ' added so far while mbRetrieved stays unchanged.
                mcolCaseStudys.Add(loCaseStudy, loCaseStudy.Key)
                'UPGRADE_NOTE: Object loCaseStudy may not be destroyed until it is garbage collected.
                loCaseStudy = Nothing
            Next ix
        End If
        mbRetrieved = True
        Exit Sub

ErrHandler:
        'UPGRADE_NOTE: Object loCaseStudy may not be destroyed until it is garbage collected.
        loCaseStudy = Nothing
        ' Same reporting rule as the other members: raise to the caller for "VB", otherwise log
        ' with the error key.
        If (psParent = "VB") Then
            moError.RaiseError(Err, CLASS_NAME, "Retrieve")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "Retrieve", msErrorKey, True)
        End If
    End Sub
    Public Sub Remove(ByRef pvntIndexKey As Object, Optional ByRef psParent As String = "")
        On Error GoTo ErrHandler
        IsInitialized()

        ' Accepts the same position-or-key argument as Item, and positions of later items shift
        ' down by one.
        mcolCaseStudys.Remove(pvntIndexKey)
        Exit Sub

ErrHandler:
        If (psParent = "VB") Then
            moError.RaiseError(Err, CLASS_NAME, "Remove")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "Remove", msErrorKey)
        End If
    End Sub
    '--------------------------------------------------------------------------------
    '   Events
    '--------------------------------------------------------------------------------
    Private Sub Class_Initialize_Renamed()
        ' Runs from the constructor, so the collection, error object and shared parser exist
        ' before Initialize. This is why Count and GetEnumerator work even on an uninitialized
        ' object.
        mcolCaseStudys = New Collection
        moError = New CError
        mobjXMLParser = New CXMLParser
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        mcolCaseStudys = Nothing
        moDataAccess = Nothing
        moError = Nothing
        mobjXMLParser = Nothing
    End Sub
    ''' <summary>
    ''' Drops the references held by the object when the garbage collector finalizes it.
    ''' </summary>
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
