''' <summary>
''' Collection of CTestRecord objects for one user, keyed by CStr(TestRecordID). Each public member
''' takes psParent. The value "VB" raises errors to the caller; any other value logs them under the
''' key given to Initialize and returns normally.
''' </summary>
<System.Runtime.InteropServices.ProgId("CTestRecords_NET.CTestRecords")> Public Class CTestRecords
	' ********************************************************************************
	'   Class:			CTestRecords
	'
	'   Description:	Maintains a collection of CTestRecords objects
	'
	'   Modification history:
	'
	'   Date        Reason
	'  03/12/99	   Added FindPreviousTestSessionRecord.  For new session, this
	'   		       function finds the most recent test record.
	'  10/26/99	   Revised and recompiled for COM model
	'  11/01/99	   Revised parameters to ByRef from ByVal
	'  11/09/99	   Revised for Optimal code
	'  01/20/00	   Changed data_access to ata_access. Added CFileAccess.
	'  05/09/00	   Changed "data_access" to "ata_access" for ISO Compliance
	' ********************************************************************************

	Implements System.Collections.IEnumerable

	Const CLASS_NAME As String = "CTestRecords"

	Private moDataAccess As CFileAccess
	Private moError As CError
	Private mcolTestRecords As Collection
	Private mbInitialized As Boolean
	Private mbRetrieved As Boolean
	Private msErrorKey As String

	' END PROPERTY VARIABLES ***************************************


    Public ReadOnly Property IsRetrieved() As Boolean
        Get
            IsRetrieved = mbRetrieved
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            ' Counts only the records loaded by Retrieve, not every record in the file.
            Count = mcolTestRecords.Count()
        End Get
    End Property
    Default Public ReadOnly Property Item(ByVal pvntIndexKey As Object, Optional ByVal psParent As String = "") As CTestRecord
        Get
            On Error GoTo LocalError

            IsInitialized()
            ' A numeric argument is a 1-based position. To look a record up by its ID, pass the ID
            ' as a String, since records are keyed by CStr(TestRecordID). A missing key or an
            ' out-of-range position is an error.
            Item = mcolTestRecords.Item(pvntIndexKey)
            Exit Property

LocalError:
            If psParent = "VB" Then
                moError.RaiseError(Err, CLASS_NAME, "Item")
            Else
                ' On this path the property returns Nothing, so callers must check the result.
                moError.LogErrorMessage(Err, CLASS_NAME, "Item", msErrorKey, False, False)
            End If
        End Get
    End Property
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mcolTestRecords.GetEnumerator()
    End Function
    Public Sub Initialize(ByRef psTestFilePath As String, ByRef psErrorKey As String, Optional ByRef psParent As String = "")
        '
        '   Description:   Initializes the object before its methods can be used.
        '
        '   Parameters:    psTestFilePath - Path of the test record file, without extension
        '                  psErrorKey     - Key used when logging errors
        '
        '
        '    Modification history:
        '
        '    Date      Reason
        ' 01/20/00	   Changed data_access to ata_access. Added CFileAccess.

        On Error GoTo LocalError

        moDataAccess = New CFileAccess
        ' Same file handling as CTestRecord.Initialize: ".tst" is appended, and only a new file
        ' gets its TestRecords section.
        If moDataAccess.FileExists((psTestFilePath & ".tst")) Then
            moDataAccess.Initialize(psTestFilePath & ".tst", Cenumerators.ModesEnum.enuOpen)
        Else
            moDataAccess.Initialize(psTestFilePath & ".tst", Cenumerators.ModesEnum.enuNew)
            moDataAccess.WriteSection("TestRecords")
        End If
        ' Assigned only after the file is opened, so a failure while opening is logged with the
        ' key from any earlier call.
        msErrorKey = psErrorKey

        ' Set IsInitialized to true
        mbInitialized = True
        Exit Sub
LocalError:
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "Initialize")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "Initialize", msErrorKey, True, False)
        End If
    End Sub
    Private Sub IsInitialized()
        '
        '   Description:   Determines if the object's Initialize method has been called and
        '                  was successful.
        '
        '   Parameters:    None.
        '
        ' ************************************************************************************
        On Error GoTo LocalError

        ' check the IsInitialized property
        If Not mbInitialized Then
            On Error GoTo 0
            ' RaiseError is handed Err, so the message is set on it first.
            Err.Description = "Object not initialized."
            moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        End If
        Exit Sub
LocalError:
        moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
    End Sub

    Public Sub Clear(Optional ByRef psParent As String = "")
        '
        '   Description:   Clears the CTestRecords collection
        '
        '   Parameters:    None
        '
        ' ************************************************************************************
        On Error GoTo LocalError
        IsInitialized()

        ' Replaces the collection. IsRetrieved keeps its current value.
        mcolTestRecords = New Collection
        Exit Sub
LocalError:
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "Clear")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "Clear", msErrorKey, False, False)
        End If
    End Sub

    Public Function Retrieve(ByRef plUserID As Integer, Optional ByRef psParent As String = "") As Short
        '
        '   Description:   Retrieves TestRecords from the test record file for a given user.
        '
        '   Parameters:    plUserID - The unique identifier of an individual user.
        '
        ' ********************************************************************************
        On Error GoTo LocalError
        Dim i As Short
        Dim loTestRecord As CTestRecord
        Dim larrRecords(,) As String


        IsInitialized()
        ' Fills larrRecords with every record in the file. When it stays Nothing, no records are
        ' added and the call still counts as retrieved.
        moDataAccess.RetrieveTestRecords(larrRecords)
        If Not IsNothing(larrRecords) Then

            ' Records run along the second dimension starting at 1, so column 0 is not read. Rows
            ' 1 to 21 hold the fields in the order mapped below.
            For i = 1 To UBound(larrRecords, 2)
                ' Row 3 holds the customer ID; records of other users are skipped.
                If larrRecords(3, i) = plUserID Then
                    loTestRecord = New CTestRecord
                    With loTestRecord
                        .TestRecordID = larrRecords(1, i)
                        .TestID = larrRecords(2, i)
                        .CustomerID = larrRecords(3, i)
                        .StartTime = larrRecords(4, i)
                        .EndTime = larrRecords(5, i)
                        ' Empty or missing fields become 0 or False. TestID, StudyMode,
                        ' PurchasedTestID and TestMode have no default, so an empty value there
                        ' fails conversion and ends the loop in the error handler.
                        .Score = IIf(larrRecords(6, i) = Nothing, 0, larrRecords(6, i))
                        .Passed = IIf(larrRecords(7, i) = Nothing, False, larrRecords(7, i))
                        .AllObjectives = IIf(larrRecords(8, i) = Nothing, False, larrRecords(8, i))
                        .Timer_Renamed = IIf(larrRecords(9, i) = Nothing, False, larrRecords(9, i))
                        .AllowChanges = IIf(larrRecords(10, i) = Nothing, False, larrRecords(10, i))
                        .Questions = IIf(larrRecords(11, i) = Nothing, 0, larrRecords(11, i))
                        .StudyMode = larrRecords(12, i)
                        .Unanswered = IIf(larrRecords(13, i) = Nothing, 0, larrRecords(13, i))
                        .Comments = CStr(larrRecords(14, i))
                        .OverallRating = IIf(larrRecords(15, i) = Nothing, 0, larrRecords(15, i))
                        .Contact = IIf(larrRecords(16, i) = Nothing, False, larrRecords(16, i))
                        .Email = CStr(larrRecords(17, i))
                        .HideInList = IIf(larrRecords(18, i) = Nothing, False, larrRecords(18, i))
                        .PurchasedTestID = larrRecords(19, i)
                        .TestMode = larrRecords(20, i)
                        .MissedQuestionIDList = CStr(larrRecords(21, i))
                        ' Adding a TestRecordID already in the collection raises an error, so call
                        ' Clear before retrieving again. Records added before a failure stay in
                        ' the collection, and IsRetrieved is not set.
                        mcolTestRecords.Add(loTestRecord, CStr(.TestRecordID))
                    End With
                    loTestRecord = Nothing
                End If
            Next i
        End If

        loTestRecord = Nothing
        mbRetrieved = True
        Retrieve = Cenumerators.ReturnTypeEnum.enuSUCCESS
        Exit Function
LocalError:
        loTestRecord = Nothing
        Retrieve = Cenumerators.ReturnTypeEnum.enuFAILURE
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "Retrieve")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "Retrieve", msErrorKey, True, False)
        End If



    End Function

    Public Sub Remove(ByRef pvntIndexKey As Object, Optional ByRef psParent As String = "")
        '
        '   Description:   Removes a test record from the collection.
        '
        '   Parameters:    pvntIndexKey, Object
        '
        ' ************************************************************************************
        On Error GoTo LocalError

        IsInitialized()

        mcolTestRecords.Remove(pvntIndexKey)
        Exit Sub
LocalError:
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "Remove")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "Remove", msErrorKey, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Returns the record for plTestID with the latest EndTime among those already loaded by
    ''' Retrieve, or Nothing if none matches. Records with a blank EndTime are unfinished and never
    ''' chosen. On equal end times, the earlier record in the collection wins, because the
    ''' comparison is strict.
    ''' </summary>
    Public Function PreviousSessionTestRecord(ByRef plTestID As Integer, Optional ByRef psParent As String = "") As CTestRecord
        '
        '   Description:   Finds a previous CTestRecord.
        '
        '   Parameters:   plTestID - The TestID.
        '
        '
        '    Modification history:
        '
        '    Date      Reason
        ' 12/1/00	   Added test to see if the endtime is empty.
        ' ************************************************************************************
        On Error GoTo LocalError
        Dim j As Short
        Dim loLastTestRecord As CTestRecord
        Dim loTestRecord As CTestRecord
        Dim ldteFirstTime As Date
        Dim ldteNextTime As Date
        ' Left at the default Date value and used as the "no end time" marker. ldteFirstTime
        ' starts at the same value, so any real end time beats it.
        Dim ldteEmptyTime As Date

        'initial setting
        loLastTestRecord = Nothing
        ' Starts at 1 because Collection positions are 1-based.
        For j = 1 To mcolTestRecords.Count
            loTestRecord = mcolTestRecords.Item(j)
            If plTestID = loTestRecord.TestID Then
                ' A record's end time can be empty
                If Len(Trim(loTestRecord.EndTime)) = 0 Then
                    ldteNextTime = ldteEmptyTime
                Else
                    ' The string is converted using the current culture's date rules. A value that
                    ' cannot be parsed raises an error and ends the search.
                    ldteNextTime = loTestRecord.EndTime
                End If
                If ldteNextTime > ldteFirstTime And ldteNextTime <> ldteEmptyTime Then
                    loLastTestRecord = loTestRecord
                    ldteFirstTime = ldteNextTime
                End If
            End If
        Next j
        loTestRecord = Nothing
        PreviousSessionTestRecord = loLastTestRecord

        Exit Function
LocalError:
        If psParent = "VB" Then
            moError.RaiseError(Err, CLASS_NAME, "PreviousSessionTestRecord")
        Else
            moError.LogErrorMessage(Err, CLASS_NAME, "PreviousSessionTestRecord", msErrorKey, False, False)
        End If
    End Function

    Private Sub Class_Initialize_Renamed()
        '   Raised when an instance of this object is created
        mcolTestRecords = New Collection
        moError = New CError
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        '   Raised when all references to an instance of this class
        '   have been removed

        mcolTestRecords = Nothing
        moDataAccess = Nothing
        moError = Nothing
    End Sub
    Public Sub ReleaseResources()
        If IsNothing(moDataAccess) Then Exit Sub
        moDataAccess.ReleaseResources()
    End Sub
End Class
