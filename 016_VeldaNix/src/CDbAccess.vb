Option Explicit On 

Imports ADODB
''' <summary>
''' Holds one ADODB connection that each data method opens on demand through OpenDBConnection and
''' closes again through CloseDBConnection before it returns, so mbIsConnected is normally False
''' between calls. SQL text is built by string concatenation, with values formatted by SQLPrepVal.
''' Data moves in and out through String arrays whose index 0, or first column 0, is mostly left
''' empty.
''' </summary>
<System.Runtime.InteropServices.ProgId("CDbAccess_NET.CDbAccess")> _
Public Class CDbAccess

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' MEMBER VARIABLES
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' CONSTANTS
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Const CLASS_NAME As String = "CDbAccess"

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' VARIABLES
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    'reference to private ADODB Connection class
    Private moConnection As ADODB.Connection
    'database connect string
    Private msConnectStr As String
    ''' <summary>
    ''' Fallback connect string that OpenDBConnectionUsingAlternate tries only when opening with
    ''' msConnectStr fails; an empty value means there is no fallback.
    ''' </summary>
    Private msAltConnectStr As String
    'flag set to true after connecting to db
    Private mbIsConnected As Boolean 'in the future, may not need this flag
    ''' <summary>
    ''' Error helper created in the constructor; the error handlers pass their errors to it, so it
    ''' must exist before any other member runs.
    ''' </summary>
    Private moError As CError

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' DESCRIPTION:	Verify that the object has been initialized
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Function IsInitialized() As Boolean
        On Error GoTo ErrHandler
        'don't proceed until the object is properly initialized
        If msConnectStr = "" And msAltConnectStr = "" Then
            ' Turning off the local handler first means an error raised from the RaiseError call
            ' leaves this function instead of jumping to ErrHandler and being reported a second
            ' time.
            On Error GoTo 0
            Err.Description = "Object not initialized."
            moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        End If

        IsInitialized = True

        Exit Function

ErrHandler:
        moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
    End Function

    ''' <summary>
    ''' Only stores the connect strings, so a bad string shows up on the first data call rather than
    ''' here. Calling it again replaces both strings, and leaving out the alternate clears any
    ''' earlier one.
    ''' </summary>
    Public Sub Initialize(ByRef psConnectStr As String, Optional ByRef psAltConnectStr As String = "")
        On Error GoTo ErrHandler

        msConnectStr = psConnectStr
        msAltConnectStr = psAltConnectStr

        Exit Sub

ErrHandler:
        ' Application errors are passed to ReRaiseErr as they are; any other error is passed to
        ' RaiseError tagged with this method's name.
        With moError
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "Initialize")
            End If
        End With
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' DESCRIPTION:	open the db connection
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub OpenDBConnection()
        Dim oConnection As New ADODB.Connection

        On Error GoTo ErrHandler

        If Not IsInitialized Then
        End If
        ' The connection is built in a local and copied to moConnection only after Open succeeds,
        ' so a failed Open leaves moConnection as it was.
        oConnection.Open(msConnectStr)

        moConnection = oConnection
        mbIsConnected = True
        oConnection = Nothing

        Exit Sub

ErrHandler:
        oConnection = Nothing
        ' Without an alternate string, the failure is reported as errNoConnectToDB with a fixed
        ' message rather than as the provider's own error.
        If msAltConnectStr = "" Then
            'no alternative connection string has bee specified, return error to caller
            moError.RaiseApplicationErr(CLASS_NAME, "OpenDBConnection", CError.ErrorCodesEnum.errNoConnectToDB, "Could not connect to specified database.")
        Else
            'clear errors and attempt to connect to db using alternate connstring
            Err.Clear()
            ' Before the fallback, Err is cleared so the failed attempt does not linger, and
            ' CloseDBConnection drops any earlier connection before OpenDBConnectionUsingAlternate
            ' assigns a new one.
            mbIsConnected = False
            Call CloseDBConnection()
            Call OpenDBConnectionUsingAlternate()
        End If
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' DESCRIPTION: open db conn using the alternate connstring
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub OpenDBConnectionUsingAlternate()
        Dim oConnection As New ADODB.Connection

        On Error GoTo ErrHandler

        If Not IsInitialized Then
        End If
        oConnection.Open(msAltConnectStr)

        moConnection = oConnection
        mbIsConnected = True

        oConnection = Nothing

        Exit Sub

ErrHandler:
        oConnection = Nothing
        ' Same pattern as OpenDBConnection but with no further fallback: a failure here is
        ' reported as errNoConnectToDB with its own message.
        moError.RaiseApplicationErr(CLASS_NAME, "OpenDBConnectionUsingAlternate", CError.ErrorCodesEnum.errNoConnectToDB, "Could not connect to specified database using alternate method.")
    End Sub

    ''' <summary>
    ''' Works whether or not a connection is open. The flag is cleared first, Close is called only
    ''' on an existing object, and any error from Close is swallowed while the reference is still
    ''' released, so afterwards moConnection is Nothing and mbIsConnected is False.
    ''' </summary>
    Private Sub CloseDBConnection()
        On Error GoTo ErrHandler

        mbIsConnected = False
        If moConnection Is Nothing Then
        Else
            Call moConnection.Close()
        End If
        moConnection = Nothing

        Exit Sub
ErrHandler:
        moConnection = Nothing
    End Sub


    ''' <summary>
    ''' Writes one ScoreHistory row and its objective rows in one transaction and returns the new
    ''' RecordID. pvarrScoreHistoryArray is read only at indexes 2 to 13, because UserID comes from
    ''' plUserID. pvarrScoreHistoryObjArray holds one objective per column 1..n of its second
    ''' dimension, with fields in rows 1 to 6.
    ''' </summary>
    Public Function InsertScoreHistory(ByRef plUserID As Integer, ByRef pvarrScoreHistoryArray() As String, ByRef pvarrScoreHistoryObjArray(,) As String) As Integer
        Dim rs As New ADODB.Recordset
        Dim lScoreHistoryID As Integer
        Dim lRecordsaffected As Integer
        Dim lCtr As Short
        Dim sSQL As String

        On Error GoTo ErrHandler

        ' Every data method ends in CloseDBConnection on success, which sets mbIsConnected to
        ' False, so a new connection is normally opened here on each call.
        If Not mbIsConnected Then Call OpenDBConnection()

        ' The transaction ties the header insert and all objective inserts together, so ErrHandler
        ' can roll them all back when any step fails.
        moConnection.BeginTrans()

        ' Index 2 is TestName, 3 and 4 the start and end dates, 5 and 6 ElapsedTime and TestMode
        ' as text, 7 to 12 numeric fields, and 13 VendorTest as text. Passed at 12 goes through
        ' the number branch, which also accepts True or False. RetrieveScoreHistory returns the
        ' same fields at the same indexes.
        sSQL = "INSERT INTO ScoreHistory ( " & _
               "UserID, " & _
               "TestName, " & _
               "DateStarted, " & _
               "DateEnded, " & _
               "ElapsedTime, " & _
               "TestMode, " & _
               "TotalQuestions, " & _
               "OverallCorrectQues, " & _
               "OverallQuePercentage, " & _
               "PassingMinCorrectQues, " & _
               "PassingPercentage, " & _
               "Passed, " & _
               "VendorTest)" & _
               " VALUES (" & _
               SQLPrepVal(plUserID, Cenumerators.SQLConstantsEnum.sqlNumber) & "," & _
               SQLPrepVal(pvarrScoreHistoryArray(2), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
               SQLPrepVal(pvarrScoreHistoryArray(3), Cenumerators.SQLConstantsEnum.sqlDate) & "," & _
               SQLPrepVal(pvarrScoreHistoryArray(4), Cenumerators.SQLConstantsEnum.sqlDate) & "," & _
               SQLPrepVal(pvarrScoreHistoryArray(5), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
               SQLPrepVal(pvarrScoreHistoryArray(6), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
               SQLPrepVal(pvarrScoreHistoryArray(7), Cenumerators.SQLConstantsEnum.sqlNumber) & "," & _
               SQLPrepVal(pvarrScoreHistoryArray(8), Cenumerators.SQLConstantsEnum.sqlNumber) & "," & _
               SQLPrepVal(pvarrScoreHistoryArray(9), Cenumerators.SQLConstantsEnum.sqlNumber) & "," & _
               SQLPrepVal(pvarrScoreHistoryArray(10), Cenumerators.SQLConstantsEnum.sqlNumber) & "," & _
               SQLPrepVal(pvarrScoreHistoryArray(11), Cenumerators.SQLConstantsEnum.sqlNumber) & "," & _
               SQLPrepVal(pvarrScoreHistoryArray(12), Cenumerators.SQLConstantsEnum.sqlNumber) & "," & _
               SQLPrepVal(pvarrScoreHistoryArray(13), Cenumerators.SQLConstantsEnum.sqlChar) & ")" 'Vendor test

        moConnection.Execute(sSQL, lRecordsaffected)

        ' The new key is read back as the largest RecordID for this user. The query runs on the
        ' same connection inside the open transaction, so it sees the uncommitted insert. It
        ' relies on the user's newest row having the largest RecordID.
        sSQL = "Select Max(RecordID) from ScoreHistory where UserID = " & _
                SQLPrepVal(plUserID, Cenumerators.SQLConstantsEnum.sqlNumber)

        rs.Open(sSQL, moConnection)
        ' If no row comes back, lScoreHistoryID keeps its default of 0, which is then written into
        ' the objective rows and returned.
        If Not rs.EOF Then
            lScoreHistoryID = CInt(rs.Fields(0).Value)
        End If

        ' The loop starts at 1, so column 0 of the objectives array is never read. An array whose
        ' second dimension has upper bound 0 writes no objective rows, and lCtr is a Short, which
        ' bounds the column count at 32767.
        For lCtr = 1 To UBound(pvarrScoreHistoryObjArray, 2)

            sSQL = "INSERT INTO ScoreHistoryObjectives ( " & _
                   "ScoreHistoryID, " & _
                   "ObjectiveName, " & _
                   "CorrectPercentage, " & _
                   "CorrectQues, " & _
                   "TotalQues, " & _
                   "[Position], " & _
                   "ObjectiveID)" & _
                   " VALUES (" & _
                   SQLPrepVal(lScoreHistoryID, Cenumerators.SQLConstantsEnum.sqlNumber) & "," & _
                   SQLPrepVal(pvarrScoreHistoryObjArray(1, lCtr), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
                   SQLPrepVal(pvarrScoreHistoryObjArray(2, lCtr), Cenumerators.SQLConstantsEnum.sqlNumber) & "," & _
                   SQLPrepVal(pvarrScoreHistoryObjArray(3, lCtr), Cenumerators.SQLConstantsEnum.sqlNumber) & "," & _
                   SQLPrepVal(pvarrScoreHistoryObjArray(4, lCtr), Cenumerators.SQLConstantsEnum.sqlNumber) & "," & _
                   SQLPrepVal(pvarrScoreHistoryObjArray(5, lCtr), Cenumerators.SQLConstantsEnum.sqlNumber) & "," & _
                   SQLPrepVal(pvarrScoreHistoryObjArray(6, lCtr), Cenumerators.SQLConstantsEnum.sqlChar) & ")"

            moConnection.Execute(sSQL, lRecordsaffected)
        Next lCtr

        moConnection.CommitTrans()

        InsertScoreHistory = lScoreHistoryID

        rs = Nothing
        Call CloseDBConnection()
        Exit Function

ErrHandler:
        ' The return value is set to 0 before the rollback. This path does not call
        ' CloseDBConnection.
        InsertScoreHistory = 0
        moConnection.RollbackTrans()
        moError.RaiseError(Err, CLASS_NAME, "InsertScoreHistory")
    End Function


    ''' <summary>
    ''' Looks for the ScoreHistory row whose UserID and DateStarted both match exactly. pvDate goes
    ''' through the date branch of SQLPrepVal, so a value that IsDate rejects is compared against
    ''' NULL.
    ''' </summary>
    Public Sub RetrieveScoreHistory(ByRef plUserID As Integer, ByRef pvDate As Object, ByRef pvarrScoreHistoryInfo() As String)
        Dim rs As New ADODB.Recordset
        Dim sSQL As String

        On Error GoTo ErrHandler

        If Not mbIsConnected Then Call OpenDBConnection()

        sSQL = "Select " & _
                    "RecordID, " & _
                    "UserID, " & _
                    "TestName, " & _
                    "DateStarted, " & _
                    " DateEnded, " & _
                    "ElapsedTime, " & _
                    "TestMode, " & _
                    "TotalQuestions, " & _
                    " OverallCorrectQues, " & _
                    "OverallQuePercentage, " & _
                    "PassingMinCorrectQues, " & _
                    " PassingPercentage, " & _
                    "Passed, " & _
                    "VendorTest " & _
                " from ScoreHistory where UserID = " & _
                SQLPrepVal(plUserID, Cenumerators.SQLConstantsEnum.sqlNumber) & _
                " and DateStarted = " & SQLPrepVal(pvDate, Cenumerators.SQLConstantsEnum.sqlDateTime)

        rs.Open(sSQL, moConnection)

        ' When no row matches, the caller's array is returned untouched.
        If Not rs.EOF Then
            'Dimension passed in array and set values
            ReDim pvarrScoreHistoryInfo(13)  'vendor test
            ' Index 0 holds RecordID and index 1 holds UserID; indexes 2 to 13 follow the order of
            ' InsertScoreHistory's input array.
            pvarrScoreHistoryInfo(0) = CStr(rs.Fields("RecordID").Value)
            pvarrScoreHistoryInfo(1) = CStr(rs.Fields("UserID").Value)
            ' Columns read with CStr must not hold a database null, because CStr does not accept
            ' DBNull. Columns joined with & Nothing turn a null into an empty string.
            pvarrScoreHistoryInfo(2) = rs.Fields("TestName").Value & Nothing
            pvarrScoreHistoryInfo(3) = CStr(rs.Fields("DateStarted").Value)
            pvarrScoreHistoryInfo(4) = CStr(rs.Fields("DateEnded").Value)
            pvarrScoreHistoryInfo(5) = rs.Fields("ElapsedTime").Value & Nothing
            pvarrScoreHistoryInfo(6) = rs.Fields("TestMode").Value & Nothing
            pvarrScoreHistoryInfo(7) = CStr(rs.Fields("TotalQuestions").Value)
            pvarrScoreHistoryInfo(8) = CStr(rs.Fields("OverallCorrectQues").Value)
            pvarrScoreHistoryInfo(9) = CStr(rs.Fields("OverallQuePercentage").Value)
            pvarrScoreHistoryInfo(10) = rs.Fields("PassingMinCorrectQues").Value & Nothing
            pvarrScoreHistoryInfo(11) = rs.Fields("PassingPercentage").Value & Nothing
            pvarrScoreHistoryInfo(12) = CStr(rs.Fields("Passed").Value)
            pvarrScoreHistoryInfo(13) = rs.Fields("VendorTest").Value & Nothing
        End If

        rs = Nothing
        Call CloseDBConnection()
        Exit Sub

' Errors that moError.IsApplicationError recognises go back through ReRaiseErr; anything else is
' passed to RaiseError with this class and method name. The cleanup lines after the With block run
' only if those calls return.
ErrHandler:
        With moError
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "RetrieveScoreHistory")
            End If
        End With
        rs = Nothing
        Call CloseDBConnection()
    End Sub


    ''' <summary>
    ''' Returns the objective rows of one score history, sorted by [Position], one row per column
    ''' starting at column 1. Row 0 holds ScoreHistoryID, and rows 1 to 6 match the layout
    ''' InsertScoreHistory reads.
    ''' </summary>
    Public Sub RetrieveScoreHistoryObjs(ByRef plScoreHistoryID As Integer, ByRef pvarrScoreHistoryObjInfo(,) As String)
        Dim rs As New ADODB.Recordset
        Dim sSQL As String
        Dim lCtr As Short

        On Error GoTo ErrHandler

        If Not mbIsConnected Then Call OpenDBConnection()

        sSQL = "Select " & _
                "ScoreHistoryID, " & _
                "ObjectiveName, " & _
                "CorrectPercentage, " & _
                " CorrectQues, " & _
                "TotalQues, " & _
                "[Position], " & _
                "ObjectiveID " & _
                " from ScoreHistoryObjectives where ScoreHistoryID = " & _
                 SQLPrepVal(plScoreHistoryID, Cenumerators.SQLConstantsEnum.sqlNumber) & _
                 " order by [Position] "

        rs.Open(sSQL, moConnection)

        While Not rs.EOF
            lCtr = lCtr + 1
            ' ReDim Preserve can only grow the last dimension, which is why each record is a
            ' column and the field list is the fixed first dimension. The first row uses a plain
            ' ReDim, so any array the caller passed in is replaced rather than extended. Three
            ' rows give bounds (6, 3) with column 0 empty, and no rows leave the caller's array as
            ' it was.
            If lCtr = 1 Then
                ReDim pvarrScoreHistoryObjInfo(6, lCtr)
            Else
                ReDim Preserve pvarrScoreHistoryObjInfo(6, lCtr)
            End If

            pvarrScoreHistoryObjInfo(0, lCtr) = CStr(rs.Fields("ScoreHistoryID").Value)
            pvarrScoreHistoryObjInfo(1, lCtr) = rs.Fields("ObjectiveName").Value & Nothing
            pvarrScoreHistoryObjInfo(2, lCtr) = CStr(rs.Fields("CorrectPercentage").Value)
            pvarrScoreHistoryObjInfo(3, lCtr) = CStr(rs.Fields("CorrectQues").Value)
            pvarrScoreHistoryObjInfo(4, lCtr) = CStr(rs.Fields("TotalQues").Value)
            pvarrScoreHistoryObjInfo(5, lCtr) = CStr(rs.Fields("Position").Value)
            pvarrScoreHistoryObjInfo(6, lCtr) = rs.Fields("ObjectiveID").Value & Nothing

            rs.MoveNext()
        End While

        rs = Nothing
        Call CloseDBConnection()
        Exit Sub

ErrHandler:
        With moError
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "RetrieveScoreHistoryObjs")
            End If
        End With
        rs = Nothing
        Call CloseDBConnection()
    End Sub

    ''' <summary>
    ''' Looks up a user by name without regard to case, since both the column and the argument are
    ''' upper-cased. It fills indexes 1 to 10, leaves index 0 empty and reads only the first
    ''' matching row.
    ''' </summary>
    Public Sub RetrieveUser(ByRef psUsername As String, ByRef pvUserArray() As String)
        Dim rs As New ADODB.Recordset
        Dim sSQL As String

        On Error GoTo ErrHandler

        If Not mbIsConnected Then Call OpenDBConnection()

        sSQL = "Select ID, " & _
                "UserName, " & _
                "FirstName, " & _
                "LastName,  " & _
                "Company, " & _
                "JobTitle, " & _
                "EmailAddress, " & _
                "Password,  " & _
                "Active, " & _
                "IsAdmin  " & _
            "from UserAccts where Ucase(username) = " & SQLPrepVal(UCase(psUsername), Cenumerators.SQLConstantsEnum.sqlChar)


        rs.Open(sSQL, moConnection)

        ' No match leaves pvUserArray untouched, so the caller cannot rely on its contents to
        ' signal a hit.
        If Not rs.EOF Then
            ReDim pvUserArray(10)
            pvUserArray(1) = CStr(rs.Fields("ID").Value)
            pvUserArray(2) = rs.Fields("UserName").Value & Nothing
            pvUserArray(3) = rs.Fields("FirstName").Value & Nothing
            pvUserArray(4) = rs.Fields("LastName").Value & Nothing
            pvUserArray(5) = rs.Fields("Company").Value & Nothing
            pvUserArray(6) = rs.Fields("JobTitle").Value & Nothing
            pvUserArray(7) = rs.Fields("EmailAddress").Value & Nothing
            pvUserArray(8) = rs.Fields("Password").Value & Nothing
            ' Any non-zero Active value reads as True, while IsAdmin is True only when it equals
            ' exactly 1. A stored -1 therefore gives Active True but IsAdmin False.
            If rs.Fields("Active").Value = 0 Then
                pvUserArray(9) = CStr(False)
            Else
                pvUserArray(9) = CStr(True)
            End If

            If rs.Fields("IsAdmin").Value = 1 Then
                pvUserArray(10) = CStr(True)
            Else
                pvUserArray(10) = CStr(False)
            End If

        End If

        rs = Nothing
        Call CloseDBConnection()
        Exit Sub

ErrHandler:
        With moError
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "RetrieveUser")
            End If
        End With
        rs = Nothing
        Call CloseDBConnection()
    End Sub


    ''' <summary>
    ''' Adds a user from indexes 2 to 8 of the layout RetrieveUser fills. ID, Active and index 1 are
    ''' not written, and IsAdmin is always 0, so this method never creates an admin and Active takes
    ''' the table's default.
    ''' </summary>
    Public Sub InsertUser(ByRef pvUserArray() As String)
        Dim lRecordsaffected As Integer
        Dim sSQL As String

        On Error GoTo ErrHandler

        If Not mbIsConnected Then Call OpenDBConnection()

        sSQL = "INSERT INTO UserAccts ( " & _
                "UserName, " & _
                "FirstName, " & _
                "LastName, " & _
                "Company, " & _
                "JobTitle, " & _
                "EmailAddress, " & _
                "Password, " & _
                "IsAdmin)" & _
                " VALUES (" & _
                SQLPrepVal(pvUserArray(2), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
                SQLPrepVal(pvUserArray(3), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
                SQLPrepVal(pvUserArray(4), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
                SQLPrepVal(pvUserArray(5), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
                SQLPrepVal(pvUserArray(6), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
                SQLPrepVal(pvUserArray(7), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
                SQLPrepVal(pvUserArray(8), Cenumerators.SQLConstantsEnum.sqlChar) & ",0)"
        moConnection.Execute(sSQL, lRecordsaffected)

        Call CloseDBConnection()
        Exit Sub

ErrHandler:
        With moError
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "InsertUser")
            End If
        End With
        Call CloseDBConnection()
    End Sub

    ''' <summary>
    ''' Rewrites indexes 3 to 8 for the row whose ID equals index 1 and whose UserName matches index
    ''' 2 case-insensitively; UserName, Active and IsAdmin are left as they are. If no row matches
    ''' both, the statement changes nothing and no error follows.
    ''' </summary>
    Public Sub UpdateUser(ByRef pvUserArray() As String)
        Dim lRecordsaffected As Integer
        Dim sSQL As String

        On Error GoTo ErrHandler

        If Not mbIsConnected Then Call OpenDBConnection()

        sSQL = "Update UserAccts SET " & _
                " FirstName = " & SQLPrepVal(pvUserArray(3), Cenumerators.SQLConstantsEnum.sqlChar) & ", " & _
                "LastName = " & SQLPrepVal(pvUserArray(4), Cenumerators.SQLConstantsEnum.sqlChar) & ", " & _
                "Company = " & SQLPrepVal(pvUserArray(5), Cenumerators.SQLConstantsEnum.sqlChar) & ", " & _
                "JobTitle = " & SQLPrepVal(pvUserArray(6), Cenumerators.SQLConstantsEnum.sqlChar) & ", " & _
                "EmailAddress = " & SQLPrepVal(pvUserArray(7), Cenumerators.SQLConstantsEnum.sqlChar) & ", " & _
                "Password = " & SQLPrepVal(pvUserArray(8), Cenumerators.SQLConstantsEnum.sqlChar) & _
                " where ID = " & SQLPrepVal(pvUserArray(1), Cenumerators.SQLConstantsEnum.sqlNumber) & _
                "   and UCase(UserName) = " & SQLPrepVal(UCase(pvUserArray(2)), Cenumerators.SQLConstantsEnum.sqlChar)
        moConnection.Execute(sSQL, lRecordsaffected)
        Call CloseDBConnection()
        Exit Sub

ErrHandler:
        With moError
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "UpdateUser")
            End If
        End With
        Call CloseDBConnection()
    End Sub

    Public Sub DeleteUser(ByRef plUniqueID As Integer)
        Dim lRecordsaffected As Integer
        Dim sSQL As String

        On Error GoTo ErrHandler

        If Not mbIsConnected Then Call OpenDBConnection()

        ' Deletes by ID alone; rows in the other tables that refer to this user are not touched
        ' here.
        sSQL = "DELETE FROM UserAccts WHERE ID = " & SQLPrepVal(plUniqueID, Cenumerators.SQLConstantsEnum.sqlNumber)

        moConnection.Execute(sSQL, lRecordsaffected)
        Call CloseDBConnection()
        Exit Sub

ErrHandler:
        With moError
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "DeleteUser")
            End If
        End With
        Call CloseDBConnection()
    End Sub

    Public Function UserExists(ByRef psUsername As String) As Boolean
        Dim rs As New ADODB.Recordset
        Dim sSQL As String

        On Error GoTo ErrHandler

        If Not mbIsConnected Then Call OpenDBConnection()

        sSQL = "Select * from UserAccts where Ucase(username) = " & SQLPrepVal(UCase(psUsername), Cenumerators.SQLConstantsEnum.sqlChar)

        rs.Open(sSQL, moConnection)

        ' True when at least one row matches. It uses the same upper-cased comparison as
        ' RetrieveUser, so the two agree on whether a name exists.
        If Not rs.EOF Then UserExists = True Else UserExists = False

        rs = Nothing
        Call CloseDBConnection()
        Exit Function

ErrHandler:
        With moError
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "UserExists")
            End If
        End With
        rs = Nothing
        Call CloseDBConnection()
    End Function


    ''' <summary>
    ''' Writes one LearningPlans row per column 1..n of the array's second dimension, reading field
    ''' rows 1 to 12, with all inserts in one transaction.
    ''' </summary>
    Public Sub InsertLearningPlan(ByRef plScoreHistoryID As Integer, ByRef pvLearningPlanArray(,) As String)
        Dim lRecordsaffected As Integer
        Dim sSQL As String
        Dim lCtr As Short
        Dim rs As New ADODB.Recordset

        On Error GoTo ErrHandler

        If Not mbIsConnected Then Call OpenDBConnection()

        moConnection.BeginTrans()

        For lCtr = 1 To UBound(pvLearningPlanArray, 2)

            ' [Position] is not taken from the array; it is written as the loop counter, unquoted
            ' and outside SQLPrepVal. The plan's order is therefore the column order of the array,
            ' and RetrieveLearningPlan sorts on it to return the rows in that order.
            sSQL = "INSERT INTO LearningPlans ( " & _
                   "ScoreHistoryID, " & _
                   "ObjectiveID, " & _
                   "ObjectiveName, " & _
                   "ScorePercentageCorrectNum, " & _
                   "ScorePercentageCorrectText, " & _
                   "ReferenceProductID, " & _
                   "MediaType, " & _
                   "Reference, " & _
                   "RefProductDescription, " & _
                   "RefProductFurtherInfoLink, " & _
                   "ReferenceProduct, " & _
                   "Chapter, " & _
                   "[Position], " & _
                   "RefProductFurtherInfoDescription)" & _
                   " VALUES (" & _
                   SQLPrepVal(plScoreHistoryID, Cenumerators.SQLConstantsEnum.sqlNumber) & "," & _
                   SQLPrepVal(pvLearningPlanArray(1, lCtr), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
                   SQLPrepVal(pvLearningPlanArray(2, lCtr), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
                   SQLPrepVal(pvLearningPlanArray(3, lCtr), Cenumerators.SQLConstantsEnum.sqlNumber) & "," & _
                   SQLPrepVal(pvLearningPlanArray(4, lCtr), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
                   SQLPrepVal(pvLearningPlanArray(5, lCtr), Cenumerators.SQLConstantsEnum.sqlNumber) & "," & _
                   SQLPrepVal(pvLearningPlanArray(6, lCtr), Cenumerators.SQLConstantsEnum.sqlNumber) & "," & _
                   SQLPrepVal(pvLearningPlanArray(7, lCtr), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
                   SQLPrepVal(pvLearningPlanArray(8, lCtr), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
                   SQLPrepVal(pvLearningPlanArray(9, lCtr), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
                   SQLPrepVal(pvLearningPlanArray(10, lCtr), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
                   SQLPrepVal(pvLearningPlanArray(11, lCtr), Cenumerators.SQLConstantsEnum.sqlChar) & "," & _
                   lCtr & "," & _
                   SQLPrepVal(pvLearningPlanArray(12, lCtr), Cenumerators.SQLConstantsEnum.sqlChar) & ")"
            moConnection.Execute(sSQL, lRecordsaffected)
        Next lCtr

        moConnection.CommitTrans()

        rs = Nothing
        Call CloseDBConnection()
        Exit Sub

ErrHandler:
        ' Rolls back every row inserted so far. Unlike the retrieve methods, this handler neither
        ' closes the connection nor checks IsApplicationError.
        moConnection.RollbackTrans()
        moError.RaiseError(Err, CLASS_NAME, "InsertLearningPlan")
    End Sub

    ''' <summary>
    ''' Rebuilds the array InsertLearningPlan takes: rows 1 to 12 of each column match its input,
    ''' row 0 carries ScoreHistoryID, and Position and RecordID are not placed in the array.
    ''' </summary>
    Public Sub RetrieveLearningPlan(ByRef plScoreHistoryID As Integer, ByRef pvLearningPlanArray(,) As String)
        Dim lCtr As Short
        Dim rs As New ADODB.Recordset
        Dim sSQL As String

        On Error GoTo ErrHandler

        If Not mbIsConnected Then Call OpenDBConnection()

        sSQL = "Select " & _
                "RecordID, " & _
                "ScoreHistoryID, " & _
                "ObjectiveID, " & _
                "ObjectiveName, " & _
                " ScorePercentageCorrectNum, " & _
                "ScorePercentageCorrectText, " & _
                " ReferenceProductID, " & _
                "MediaType, " & _
                "Reference, " & _
                " RefProductDescription, " & _
                "RefProductFurtherInfoLink, " & _
                " ReferenceProduct, " & _
                "Chapter, " & _
                "[Position], " & _
                "RefProductFurtherInfoDescription " & _
                " from LearningPlans " & _
                " where ScoreHistoryID = " & _
                SQLPrepVal(plScoreHistoryID, Cenumerators.SQLConstantsEnum.sqlNumber) & _
                " order by [Position] "

        rs.Open(sSQL, moConnection)

        While Not rs.EOF
            lCtr = lCtr + 1
            ' Grows column by column as in RetrieveScoreHistoryObjs; three plan rows give bounds
            ' (12, 3) with column 0 empty.
            If lCtr = 1 Then
                ReDim pvLearningPlanArray(12, lCtr)
            Else
                ReDim Preserve pvLearningPlanArray(12, lCtr)
            End If

            pvLearningPlanArray(0, lCtr) = CStr(rs.Fields("ScoreHistoryID").Value)
            pvLearningPlanArray(1, lCtr) = CStr(rs.Fields("ObjectiveID").Value)
            pvLearningPlanArray(2, lCtr) = rs.Fields("ObjectiveName").Value & Nothing
            pvLearningPlanArray(3, lCtr) = CStr(rs.Fields("ScorePercentageCorrectNum").Value)
            pvLearningPlanArray(4, lCtr) = rs.Fields("ScorePercentageCorrectText").Value & Nothing
            pvLearningPlanArray(5, lCtr) = CStr(rs.Fields("ReferenceProductID").Value)
            pvLearningPlanArray(6, lCtr) = CStr(rs.Fields("MediaType").Value)
            pvLearningPlanArray(7, lCtr) = rs.Fields("Reference").Value & Nothing
            pvLearningPlanArray(8, lCtr) = rs.Fields("RefProductDescription").Value & Nothing
            pvLearningPlanArray(9, lCtr) = rs.Fields("RefProductFurtherInfoLink").Value & Nothing
            pvLearningPlanArray(10, lCtr) = rs.Fields("ReferenceProduct").Value & Nothing
            pvLearningPlanArray(11, lCtr) = rs.Fields("Chapter").Value & Nothing
            pvLearningPlanArray(12, lCtr) = rs.Fields("RefProductFurtherInfoDescription").Value & Nothing


            rs.MoveNext()
        End While

        rs = Nothing
        Call CloseDBConnection()
        Exit Sub

ErrHandler:
        With moError
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "RetrieveLearningPlan")
            End If
        End With
        rs = Nothing
        Call CloseDBConnection()
    End Sub

    ''' <summary>
    ''' Turns one value into SQL literal text, choosing the form by piColumnType. IIf evaluates both
    ''' of its branches, so Enquote and CStr run even when the value is empty.
    ''' </summary>
    Private Function SQLPrepVal(ByRef pvColumnValue As Object, ByRef piColumnType As Cenumerators.SQLConstantsEnum) As String
        On Error GoTo ErrHandler

        Select Case piColumnType
            Case Cenumerators.SQLConstantsEnum.sqlChar      'Char values must "enquoted" before being inserted in db
                ' An empty string compares equal to Nothing in VB, so both Nothing and empty text
                ' give NULL. Otherwise Enquote quotes the text, so it's becomes 'it''s'.
                SQLPrepVal = CStr(IIf(pvColumnValue = Nothing, "NULL", Enquote(pvColumnValue)))
            Case Cenumerators.SQLConstantsEnum.sqlNumber
                ' A numeric value passes through as text, and anything other than True or False
                ' becomes NULL: "12" stays 12, "True" stays True, and "abc" becomes NULL.
                SQLPrepVal = CStr(IIf(pvColumnValue = Nothing, "NULL", CStr(pvColumnValue)))
                'only numbers and True/False are written into the statement
                If SQLPrepVal <> "NULL" And Not IsNumeric(SQLPrepVal) And UCase(SQLPrepVal) <> "TRUE" And UCase(SQLPrepVal) <> "FALSE" Then SQLPrepVal = "NULL"
            Case Cenumerators.SQLConstantsEnum.sqlDate, Cenumerators.SQLConstantsEnum.sqlDateTime
                ' Dates are wrapped in # signs. The IsDate check looks at the original value, so
                ' text that is not a date becomes NULL rather than a #...# literal.
                SQLPrepVal = CStr(IIf(pvColumnValue = Nothing, "NULL", "#" & CStr(pvColumnValue) & "#"))
                'only valid dates are written into the statement
                If SQLPrepVal <> "NULL" And Not IsDate(pvColumnValue) Then SQLPrepVal = "NULL"
            Case Cenumerators.SQLConstantsEnum.sqlBoolean
                ' Any value that IIf treats as True gives -1; anything else gives 0.
                SQLPrepVal = CStr(IIf(pvColumnValue, "-1", "0"))
            Case Else
                ' Other types pass through CStr with no quoting or checking.
                SQLPrepVal = CStr(pvColumnValue)
        End Select

        Exit Function

ErrHandler:
        With moError
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "SQLPrepVal")
            End If
        End With
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' DESCRIPTION:  Prepare database strings for entry
    '               surrounds the text in single quotes
    '    caution should be exercised when input text contains
    '    a desire single quote used as an apostrophe as in
    '    "Henry's". It is up to the apps to register the
    '     databases involved to determine what the quotation character
    '     should be (if any) and how it should be placed so that the contents of a string will save correctly
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Function Enquote(ByVal pvInputValue As Object) As String
        Dim iPos As Short
        Dim strOutput As String

        On Error GoTo ErrHandler

        strOutput = Nothing

        ' Nothing, DBNull and empty text all become the unquoted word NULL, matching the empty
        ' case in SQLPrepVal.
        If IsDBNull(pvInputValue) Or IsNothing(pvInputValue) Then
            Enquote = "NULL"
            Exit Function
        End If
        If Len(pvInputValue) = 0 Then
            Enquote = "NULL"
            Exit Function
        End If

        ' Each pass copies up to and including the first remaining single quote, adds a second
        ' quote and continues with the rest. For a'b'c this builds a'' and then b'', then appends
        ' c to give a''b''c; pvInputValue is ByVal, so the caller's value is unchanged.
        Do
            iPos = InStr(1, pvInputValue, "'")
            If iPos Then
                strOutput = strOutput & Left(pvInputValue, iPos) & "'"
                pvInputValue = Right(pvInputValue, Len(pvInputValue) - iPos)
            End If
        Loop Until iPos = 0

        strOutput = strOutput & pvInputValue    'copy the rest of the string which just follows
        ' Pipes are handled after the quotes are doubled and before the outer quotes are added,
        ' because ProcessSpecialChars closes and reopens the literal around each pipe.
        Call ProcessSpecialChars(strOutput, "|")

        ' With the pipe handling, x|y ends up as 'x' + Chr(124) + 'y'.
        Enquote = "'" & strOutput & "'"

        Exit Function

ErrHandler:
        With moError
            If .IsApplicationError(Err) Then
                .ReRaiseErr(Err)
            Else
                .RaiseError(Err, CLASS_NAME, "Enquote")
            End If
        End With
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' DESCRIPTION:	Add Chr(124) between the pipe
    ' characters needed to break the string into pieces
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub ProcessSpecialChars(ByRef psInstring As String, ByRef psChar As String)
        Dim iPos As Short
        Dim strOutput As String = Nothing

        On Error GoTo ErrHandler

        ' Only the pipe character is handled. Each | is replaced by text that ends the current
        ' literal, concatenates Chr(124) and opens a new literal. A trailing pipe leaves an empty
        ' piece: x| gives x' + Chr(124) + ', which Enquote closes as 'x' + Chr(124) + ''.
        Select Case psChar
            Case "|"
                Do
                    iPos = InStr(1, psInstring, "|")
                    If iPos Then
                        strOutput = strOutput & Left(psInstring, iPos - 1) & "' + Chr(124) + '"
                        psInstring = Right(psInstring, Len(psInstring) - iPos)
                    End If
                Loop Until iPos = 0
                strOutput &= psInstring
        End Select

        ' For any psChar other than a pipe, strOutput is still Nothing here, so the input string
        ' is replaced by Nothing.
        psInstring = strOutput

        Exit Sub

ErrHandler:
        moError.RaiseError(Err, CLASS_NAME, "ProcessSpecialChars")
    End Sub

    Private Sub Class_Initialize_Renamed()
        ' Creates the error helper that the class's error handlers rely on.
        moError = New CError
    End Sub
    ''' <summary>
    ''' The constructor only prepares moError; connect strings still have to be supplied through
    ''' Initialize.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        ' Closes any open connection before dropping the error helper.
        Call CloseDBConnection()
        moError = Nothing
    End Sub

    ''' <summary>
    ''' Lets a caller close the connection explicitly, for example after InsertScoreHistory or
    ''' InsertLearningPlan fail, since their error handlers do not call CloseDBConnection.
    ''' </summary>
    Public Sub ReleaseResources()
        Call CloseDBConnection()
    End Sub

End Class
