' Turns runtime errors into user messages, log-file entries and re-raised errors, all with one
' message layout. LogErrorMessage, DisplayErrMessage and RaiseError each read the current Err
' state, convert a negative vbObjectError-based number to a small one, and put text from
' LoadString in front. Log output goes through two private writers that append either to a daily
' file or to severe.log in the application directory. A separate cache in mudtError lets a caller
' save an error with CacheErr and later copy it back into an ErrObject with RestoreError;
' ClearErrorStructure empties that cache after an application message.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class CError
    
    Private Const CLASS_NAME As String = "CError"

    Private Structure ErrorStructure
        Dim Number As Integer
        Dim Source As String
        Dim NameOfClass As String
        Dim Description As String
    End Structure

    ''' <summary>
    ''' Each value is vbObjectError (&amp;H80040000) plus an offset from 1000 to 1011, so
    ''' errUnanticipated is vbObjectError + 1000 and errProfileExists is vbObjectError + 1011; the
    ''' formatting methods subtract &amp;H80040000 again to show those offsets.
    ''' </summary>
    Enum ErrorCodesEnum

        errUnanticipated = -2147220504
        errNotInitialized = -2147220503
        errNotRetrieved = -2147220502
        errNoRecordsFound = -2147220501
        errNotAllPropertiesSet = -2147220500
        errNoCenterForm = -2147220499
        errInvalidField = -2147220498
        errNullField = -2147220497
        errAbortSpellCheck = -2147220496
        errDuplicateKey = -2147220495
        errTransactionStarted = -2147220494
        errProfileExists = -2147220493

    End Enum

    ''' <summary>
    ''' Cached error shared by several members: CacheErr writes it, the three read-only properties
    ''' and RestoreError read it, and ClearErrorStructure resets it; it stays empty until CacheErr
    ''' is called.
    ''' </summary>
    Private mudtError As ErrorStructure

    Public ReadOnly Property ErrorSource() As String
        Get

            ErrorSource = mudtError.Source

        End Get
    End Property


    Public ReadOnly Property ErrorNumber() As Integer
        Get

            ErrorNumber = mudtError.Number

        End Get
    End Property


    Public ReadOnly Property ErrorDescription() As String
        Get

            ErrorDescription = mudtError.Description

        End Get
    End Property


    ''' <summary>
    ''' The result depends only on the current global Err.Number: a positive number gives False,
    ''' while zero or a negative, vbObjectError-based number gives True.
    ''' </summary>
    Default Public ReadOnly Property IsApplicationError(ByVal poErr As VB.ErrObject) As Boolean
        Get

            If Err.Number > 0 Then
                IsApplicationError = False
            Else
                IsApplicationError = True
            End If

        End Get
    End Property

    ''' <summary>
    ''' Builds a multi-line report with the key, a fixed error number 1000, class.procedure, and the
    ''' original source, number and description. It appends the report to severe.log when
    ''' pbSevereError is set, or to the daily log otherwise. The Short result is the writer's
    ''' Boolean converted, so -1 means written and 0 means the write failed.
    ''' </summary>
    Public Function LogErrorMessage(ByVal poErr As VB.ErrObject, ByRef psClass As String, ByRef psProcedure As String, ByRef psKey As String, Optional ByRef pbSevereError As Boolean = False) As Short

        Dim ErrorLogInfo As ErrorStructure
        Dim lNumber As Integer
        Dim sOutputMsg As String
        Dim sErrLogMsg As String

        ' Captured first, so the values reported are those present on entry.
        ErrorLogInfo.Source = poErr.Source
        ErrorLogInfo.Number = Err.Number
        ErrorLogInfo.Description = Err.Description

        On Error GoTo ErrorHandler


        ' Positive numbers are shown as they are; a negative one such as errUnanticipated
        ' (-2147220504) minus &H80040000 (-2147221504) gives 1000.
        If (ErrorLogInfo.Number > 0) Then
            lNumber = ErrorLogInfo.Number
        Else
            lNumber = ErrorLogInfo.Number - &H80040000
        End If

        ' LoadString(errUnanticipated) supplies the lead sentence, and psProcedure plus a period
        ' is appended directly to it.
        sOutputMsg = LoadString(ErrorCodesEnum.errUnanticipated) & psProcedure & "." & vbCrLf & vbCrLf & "[" & ErrorLogInfo.Source & "] [" & lNumber & "] " & ErrorLogInfo.Description

        sErrLogMsg = "Error Key: " & psKey & _
                        vbCrLf & "Error Number:" & vbTab & 1000 & _
                        vbCrLf & "Error Source:" & vbTab & psClass & "." & psProcedure & _
                        vbCrLf & "___________________________________________________" & vbCrLf & vbCrLf & _
                        sOutputMsg & vbCrLf & "***************************************************"

        If pbSevereError Then
            LogErrorMessage = WriteToSevereErrorFile(sErrLogMsg, "Severe Error")
        Else
            LogErrorMessage = WriteToErrorFile(sErrLogMsg, "Application Error")
        End If

        ErrorLogInfo.Source = psClass & "." & psProcedure
        ErrorLogInfo.Number = 1000
        ErrorLogInfo.Description = sOutputMsg

        Exit Function

' If building or writing the report fails, a short internal-error note is written to the daily log
' instead and its result is returned.
ErrorHandler:

        LogErrorMessage = WriteToErrorFile("Unexpected error in procedure LogErrorMessage" & vbCrLf & vbCrLf & "[" & _
                                            Err.Source & "][" & _
                                            Err.Number & "] " & _
                                            Err.Description, "Internal Error")

    End Function


    ''' <summary>
    ''' Wraps whatever error is current into errUnanticipated, with class.procedure as the new
    ''' source. The original source, converted number and description are folded into the new
    ''' description, so callers up the stack see a single application error code. Control does not
    ''' return normally from here because Err.Raise throws.
    ''' </summary>
    Public Sub RaiseError(ByVal poErr As VB.ErrObject, ByRef psClass As String, ByRef psProcedure As String)

        Dim lNumber As Integer
        Dim sOutputMsg As String
        Dim ErrorLogInfo As ErrorStructure

        ErrorLogInfo.Source = poErr.Source
        ErrorLogInfo.Number = Err.Number
        ErrorLogInfo.Description = Err.Description


        If (ErrorLogInfo.Number > 0) Then
            lNumber = ErrorLogInfo.Number
        Else
            lNumber = ErrorLogInfo.Number - &H80040000
        End If

        sOutputMsg = "[" & ErrorLogInfo.Source & "] [" & lNumber & "] " & ErrorLogInfo.Description

        VB.Information.Err.Raise(ErrorCodesEnum.errUnanticipated, psClass & "." & psProcedure, LoadString(ErrorCodesEnum.errUnanticipated) & psProcedure & vbCrLf & vbCrLf & sOutputMsg)


    End Sub


    ''' <summary>
    ''' Shows the same report layout as LogErrorMessage, without the key or the lead sentence, in a
    ''' message box titled Application Error. It uses piIcon as the style and returns the button the
    ''' user pressed as a Short.
    ''' </summary>
    Public Function DisplayErrMessage(ByVal poErr As VB.ErrObject, ByRef psClass As String, ByRef psProcedure As String, Optional ByRef piIcon As Short = MsgBoxStyle.Information) As Short

        Dim lNumber As Integer
        Dim sOutputMsg As String
        Dim ErrorLogInfo As ErrorStructure

        ErrorLogInfo.Source = poErr.Source
        ErrorLogInfo.Number = Err.Number
        ErrorLogInfo.Description = Err.Description


        On Error GoTo ErrorHandler


        If (ErrorLogInfo.Number > 0) Then
            lNumber = ErrorLogInfo.Number
        Else
            lNumber = ErrorLogInfo.Number - &H80040000
        End If

        sOutputMsg = psProcedure & "." & vbCrLf & vbCrLf & "[" & ErrorLogInfo.Source & "] [" & lNumber & "] " & ErrorLogInfo.Description

        Dim sErrLogMsg As String
        sErrLogMsg = "Error Number:" & vbTab & 1000 & _
                        vbCrLf & "Error Source:" & vbTab & psClass & "." & psProcedure & _
                        vbCrLf & "___________________________________________________" & vbCrLf & vbCrLf & _
                        sOutputMsg

        DisplayErrMessage = VB.MsgBox(sErrLogMsg, piIcon, "Application Error")


        ErrorLogInfo.Source = psClass & "." & psProcedure
        ErrorLogInfo.Number = 1000
        ErrorLogInfo.Description = sOutputMsg

        Exit Function

' A failure while building or showing the box falls back to a critical-style box that describes
' the internal error.
ErrorHandler:

        DisplayErrMessage = VB.MsgBox("Unexpected error in procedure DisplayErrorMessage" & vbCrLf & vbCrLf & "[" & _
                                        Err.Source & "][" & _
                                        Err.Number & "] " & _
                                        Err.Description, MsgBoxStyle.Critical, "Internal Error")

    End Function

    ''' <summary>
    ''' Shows psErrorString with the button set and icon combined by adding their MsgBoxStyle
    ''' values, for example OKCancel (1) plus Question (32) gives 33, then empties the cached error.
    ''' </summary>
    Public Function DisplayApplicationMessage(ByRef plErrorNumber As Integer, ByRef piIcon As Short, ByRef piButtonType As Short, ByRef psErrorString As String) As Short

        On Error GoTo ErrorHandler

        Dim sError As String
        sError = LoadString(plErrorNumber)

        DisplayApplicationMessage = VB.MsgBox(psErrorString, piButtonType + piIcon, "Application Message")

        ClearErrorStructure()

        Exit Function

' Any failure is rethrown as errUnanticipated through RaiseError, so failure is never reported
' through the return value.
ErrorHandler:

        RaiseError(Err, CLASS_NAME, "DisplayApplicationMessage")

    End Function

    ''' <summary>
    ''' Raises an application error whose source is class.procedure and whose number is the given
    ''' enum value, so callers can catch it by its ErrorCodesEnum value.
    ''' </summary>
    Public Sub RaiseApplicationErr(ByRef psClass As String, ByRef psProcedure As String, ByRef plErrorNumber As ErrorCodesEnum, ByRef psDescription As String)

        Dim ErrorLogInfo As ErrorStructure

        On Error GoTo ErrorHandler

        ErrorLogInfo.Source = psClass & "." & psProcedure
        ErrorLogInfo.Number = plErrorNumber
        ErrorLogInfo.Description = psDescription

        ' Turns off the local handler so the Err.Raise below propagates to the caller instead of
        ' jumping to ErrorHandler and being rewrapped as errUnanticipated.
        On Error GoTo 0

        Err.Raise(ErrorLogInfo.Number, ErrorLogInfo.Source, ErrorLogInfo.Description, Nothing, Nothing)

        Exit Sub

ErrorHandler:

        RaiseError(Err, CLASS_NAME, "RaiseApplicationErr")

    End Sub


    ''' <summary>
    ''' Raises again with the current global Err number and description, but takes the source from
    ''' poErr.
    ''' </summary>
    Public Sub ReRaiseErr(ByRef poErr As VB.ErrObject)

        With poErr

            Err.Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)

        End With

    End Sub

    ''' <summary>
    ''' Maps an error code to user text. errNotRetrieved, errAbortSpellCheck, errDuplicateKey and
    ''' any other unlisted value fall to Case Else and get the unanticipated-error text.
    ''' </summary>
    Public Function LoadString(ByRef plErrorNumber As ErrorCodesEnum) As String

        On Error GoTo ErrorHandler

        LoadString = ""

        Select Case plErrorNumber
            Case ErrorCodesEnum.errUnanticipated
                LoadString = "An unanticipated error has occurred in the application."
            Case ErrorCodesEnum.errNotInitialized
                LoadString = "Object must be initialized before any properties or methods can be accessed."
            Case ErrorCodesEnum.errNoCenterForm
                LoadString = "The form could not be centered correctly."
            Case ErrorCodesEnum.errNoRecordsFound
                LoadString = "No Records found!"
            Case ErrorCodesEnum.errNotAllPropertiesSet
                LoadString = "Not all properties have been set, in order to perform this operation.  Please make sure you set the correct properties before attempting this operation."
            Case ErrorCodesEnum.errNullField
                LoadString = "This field must have value."
            Case ErrorCodesEnum.errInvalidField
                LoadString = "This field's value is invalid."
            Case ErrorCodesEnum.errTransactionStarted
                LoadString = "A Transaction has already been started."
            Case ErrorCodesEnum.errProfileExists
                LoadString = "User Profile already exists."
            Case Else
                LoadString = "An unanticipated error has occurred in the application."
        End Select

        Exit Function

ErrorHandler:

        RaiseError(Err, CLASS_NAME, "LoadString")

    End Function

    Private Sub ClearErrorStructure()

        mudtError.Number = 0
        mudtError.Source = vbNullString
        mudtError.Description = vbNullString

    End Sub


    ''' <summary>
    ''' Stores an error for later use; nothing is raised or logged here, and the values come back
    ''' only through the properties or RestoreError.
    ''' </summary>
    Public Sub CacheErr(ByVal plErrorNumber As Integer, ByVal psErrorSource As String, ByVal psErrorDescription As String)

        mudtError.Number = plErrorNumber
        mudtError.Source = psErrorSource
        mudtError.Description = psErrorDescription

    End Sub


    ''' <summary>
    ''' Copies the values last stored by CacheErr into poErr; after ClearErrorStructure, or before
    ''' any CacheErr, this sets number 0 and empty source and description.
    ''' </summary>
    Public Sub RestoreError(ByRef poErr As VB.ErrObject)

        With poErr
            .Number = ErrorNumber
            .Description = ErrorDescription
            .Source = ErrorSource
        End With

    End Sub

    ''' <summary>
    ''' Debug text goes to the same daily log with the DEBUG type tag, and the write result is
    ''' discarded.
    ''' </summary>
    Public Sub WriteDebug(ByRef psDebug As String)

        WriteToErrorFile(psDebug, "DEBUG")

    End Sub

    ''' <summary>
    ''' Appends a timestamp line and then a type-tab-message line to a log named from today's date
    ''' in mmddyy form in the application directory, so each day gets its own file. OpenMode.Append
    ''' creates the file when it is absent. WriteLine uses Write-style output, so the date and the
    ''' string are written with delimiters and quotes.
    ''' </summary>
    Private Function WriteToErrorFile(ByRef psErrorMsg As String, ByRef psErrorType As String) As Boolean
        Dim FileNumber As Short
        Dim Position As Long
        Dim sErrFileName As String

        On Error GoTo ErrorHandler

        'get the next free file number available
        FileNumber = FreeFile()

        sErrFileName = My.Application.Info.DirectoryPath & "\" & VB6.Format(Now, "mmddyy") & ".log"

        'Open the file.
        FileOpen(FileNumber, sErrFileName, OpenMode.Append)

        'make sure we're at the end of the file
        Position = Seek(FileNumber)

        'write date at the end of the file
        WriteLine(FileNumber, Now)

        'Write the string to the file.
        WriteLine(FileNumber, psErrorType & vbTab & psErrorMsg)

        'close file
        FileClose(FileNumber)

        Return True

' Closes the handle only when FreeFile had already assigned a number, then reports failure as
' False instead of raising.
ErrorHandler:
        If FileNumber <> 0 Then FileClose(FileNumber)
        Return False
    End Function


    ''' <summary>
    ''' Same steps as WriteToErrorFile, but every entry goes to a single severe.log that is never
    ''' split by date.
    ''' </summary>
    Private Function WriteToSevereErrorFile(ByRef psErrorMsg As String, ByRef psErrorType As String) As Boolean
        Dim FileNumber As Short
        Dim Position As Long
        Dim sErrFileName As String

        On Error GoTo ErrorHandler

        'get the next free file number available
        FileNumber = FreeFile()

        sErrFileName = My.Application.Info.DirectoryPath & "\" & "severe.log"

        'Open the file.
        FileOpen(FileNumber, sErrFileName, OpenMode.Append)

        'make sure we're at the end of the file
        Position = Seek(FileNumber)

        'write date at the end of the file
        WriteLine(FileNumber, Now)

        'Write the string to the file.
        WriteLine(FileNumber, psErrorType & vbTab & psErrorMsg)

        'close file
        FileClose(FileNumber)

        Return True

ErrorHandler:
        If FileNumber <> 0 Then FileClose(FileNumber)
        Return False
    End Function

End Class
