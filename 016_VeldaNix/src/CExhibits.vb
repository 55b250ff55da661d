Option Strict Off
Option Explicit On

<System.Runtime.InteropServices.ProgId("CExhibits_NET.CExhibits")> Public Class CExhibits
	Implements System.Collections.IEnumerable
	'****************************************************************************************
	'   Class:    CExhibits
	'   Processing Procedure:  Files are used in STM-D-3
	'*****************************************************************************************

	'*-- Constants
	'**************************************************************************************************
	'   This Variable Holds the Classes Name for any Errors that are Logged or Raised
	'**************************************************************************************************
	Const CLASS_NAME As String = "CExhibits"

	'*** class variables
	'**************************************************************************************************
	'   Declare Class Variables Here
	'**************************************************************************************************
	Private moDataAccess As CFileAccess
	Private moError As CError
    Private mobjXMLParser As CXMLParser

    'local copy
	Private mcolExhibits As Collection
	Private mbInitialized As Boolean
	Private mbRetrieved As Boolean
	Private msErrorKey As String

    ''' <summary>
    ''' Collection.Item takes either a 1-based numeric index or a string key. When the error is
    ''' logged rather than raised, the property returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal pvntIndexKey As Object, Optional ByVal psParent As String = "") As CExhibit
        Get
            On Error GoTo ErrorHandler

            IsInitialized()

            'was changed so that this will work when you pass in either a numeric value or a value as
            'a key (before it only worked in one way)
            Item = mcolExhibits.Item(pvntIndexKey)

            Exit Property
' With psParent "VB" the error goes back to the caller. Any other value only logs it and lets
' execution continue.
ErrorHandler:
            If psParent = "VB" Then
                moError.RaiseError(Err, CLASS_NAME, "Item")
            Else
                moError.LogErrorMessage(Err, CLASS_NAME, "Item", msErrorKey, False, False)
            End If
        End Get
    End Property

    ''' <summary>
    ''' No initialization check is needed, because the constructor always creates the collection.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolExhibits.Count
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mcolExhibits.GetEnumerator
    End Function

    Public ReadOnly Property ItemExists(ByVal psKey As String, Optional ByVal psParent As String = "") As Boolean
        Get
            On Error GoTo ErrorHandler

            Dim iIndex As Short

            ' Uses numeric indexes, so lookups start at 1. Reaching the end without a match
            ' returns False.
            For iIndex = 1 To Me.Count()
                If Me.Item(iIndex).Key = psKey Then
                    Return True
                End If
            Next

            Exit Property
ErrorHandler:
            If psParent = "VB" Then
                moError.RaiseError(Err, CLASS_NAME, "ItemExists")
            Else
                moError.LogErrorMessage(Err, CLASS_NAME, "ItemExists", msErrorKey, False, False)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Must be called before Item, Clear or FillCollection, or they raise "Object not
    ''' initialized.".
    ''' </summary>
    Friend Sub Initialize(ByRef poDataAccess As CFileAccess, ByRef psErrorKey As String, ByRef poXMLParser As CXMLParser, Optional ByRef psParent As String = "")
        On Error GoTo ErrorHandler
        'sets the data access object, used in each class
        moDataAccess = poDataAccess
        mobjXMLParser = poXMLParser
        ' Passed into every error logged or raised by this class and by each exhibit it creates.
        msErrorKey = psErrorKey
        mbInitialized = True

        Exit Sub

ErrorHandler:
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "Initialize")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "Initialize", msErrorKey, True, False)
        End If
    End Sub

    Private Sub IsInitialized()
        On Error GoTo ErrorHandler

        If mbInitialized = False Then
            ' Clears this sub's handler so the raised error leaves the sub once, instead of being
            ' caught here and raised a second time.
            On Error GoTo 0
            Err.Description = "Object not initialized."

            moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        End If

        Exit Sub

ErrorHandler:
        moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
    End Sub

    Private Sub IsRetrieved()
        On Error GoTo ErrorHandler

        If mbRetrieved = False Then
            On Error GoTo 0

            moError.RaiseError(Err, CLASS_NAME, "IsRetrieved")
        End If

        Exit Sub

ErrorHandler:
        moError.RaiseError(Err, CLASS_NAME, "IsRetrieved")
    End Sub

    Public Sub Clear(Optional ByRef psParent As String = "")
        On Error GoTo ErrorHandler

        IsInitialized()

        ' Replaces the collection with a new empty one rather than removing items one by one.
        mcolExhibits = New Collection

        Exit Sub

ErrorHandler:
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "Clear")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "Clear", msErrorKey, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Callers get enuFAILURE unless parsing and filling both finish. Existing exhibits are not
    ''' cleared first, so a repeated fill adds to them.
    ''' </summary>
    Friend Function FillCollection(ByRef psXMLData As String, Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
        On Error GoTo ErrorHandler

        Dim vPropertyArray(,) As String

        ' Set before any step that can fail, so every error path returns failure.
        FillCollection = Cenumerators.ReturnTypeEnum.enuFAILURE

        IsInitialized()

        mobjXMLParser.ParseXMLCaseStudy(psXMLData, vPropertyArray, Cenumerators.CaseStudyInfoTypeEnum.enuExhibit)
        'get all properties and fill the collection
        'the preferred method
        FillProperties(vPropertyArray)
        ' Set only after every exhibit was added.
        mbRetrieved = True

        FillCollection = Cenumerators.ReturnTypeEnum.enuSUCCESS

        Exit Function

ErrorHandler:
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "FillCollection")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "FillCollection", msErrorKey, True, False)
        End If
    End Function

    Private Sub FillProperties(ByRef pvPropertyArray As String(,))
        On Error GoTo ErrorHandler

        Dim objCol As CExhibit
        Dim oExhibit As CExhibit
        Dim i As Short

        ' A parse that yields no array leaves the collection unchanged.
        If IsNothing(pvPropertyArray) Then Exit Sub

        ' Column 0 is skipped. Row 1 holds the caption and row 2 the graphic file name. The Short
        ' counter limits a fill to 32767 exhibits.
        For i = 1 To CShort(UBound(pvPropertyArray, 2))

            'create a new object in each iteration
            'to prevent pointer duplications
            oExhibit = New CExhibit

            'create a reference to the new object which can be trapped by the collection
            objCol = oExhibit

            With objCol
                Call .Initialize(moDataAccess, msErrorKey, "")
                .Caption = pvPropertyArray(1, i)
                .GraphicFileName = pvPropertyArray(2, i)

                'add the new object to the collection
                'make sure that the .key property is unique
                mcolExhibits.Add(oExhibit, .Key)
            End With

            objCol = Nothing
            oExhibit = Nothing
        Next

        Exit Sub

ErrorHandler:
        oExhibit = Nothing
        moError.RaiseError(Err, CLASS_NAME, "FillProperties")
    End Sub

    Private Sub Class_Initialize_Renamed()
        'Creates the collection when this class is created
        mcolExhibits = New Collection
        'instantiates the new error handler
        moError = New CError
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        'destroys collection when this class is terminated
        mcolExhibits = Nothing

        'destroys classes
        moDataAccess = Nothing
        moError = Nothing
        mobjXMLParser = Nothing
    End Sub
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
