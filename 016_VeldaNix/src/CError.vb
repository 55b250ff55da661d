Imports System.Runtime.InteropServices
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' Builds readable error text, shows it in a message box, raises it to callers or logs it to a file
''' or the event log. It also caches one error for CacheErr and RestoreError.
''' </summary>
<ProgId("CError_NET.CError")> Public Class CError

    Private Const CLASS_NAME As String = "CError"

    Public Enum ErrorCodesEnum
        ''' <summary>
        ''' Every code is vbObjectError plus an offset. vbObjectError is negative, so these numbers
        ''' are negative. The "Number &lt; 0" checks depend on that to recognise application errors.
        ''' </summary>
        errUnanticipated = vbObjectError + 1000
        errNotInitialized = vbObjectError + 1001
        errNotRetrieved = vbObjectError + 1002
        errNoRecordsFound = vbObjectError + 1003
        errNotAllPropertiesSet = vbObjectError + 1004
        errNoCenterForm = vbObjectError + 1005
        errInvalidField = vbObjectError + 1006
        errNullField = vbObjectError + 1007
        errAbortSpellCheck = vbObjectError + 1008
        errDuplicateKey = vbObjectError + 1009
        errTransactionStarted = vbObjectError + 1010
        errInvalidIgnitionKey = vbObjectError + 1011
        errNoConnectToDB = vbObjectError + 1012
        errInvalidDBVersion = vbObjectError + 1013
        errInvalidRestoreKey = vbObjectError + 1014
    End Enum

    'Save the structure of the last error that occured.


    Private Structure ErrorStructure
        Dim Number As Integer
        Dim Source As String
        Dim Class_Renamed As String
        Dim Description As String
    End Structure
    ''' <summary>
    ''' Only CacheErr and ClearErrorStructure write this field. The other methods work on a local
    ''' copy, so the Error* properties return only what was cached.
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
    ''' This reads the current Err.Number. Any negative number counts as an application error, which
    ''' covers every code built on vbObjectError.
    ''' </summary>
    Public ReadOnly Property IsApplicationError(ByVal poErr As ErrObject) As Boolean
        Get
            If Err.Number < 0 Then
                IsApplicationError = True
            Else
                IsApplicationError = False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Writes to the event log when pbLogToNTEventLog is True and to the error file otherwise. The
    ''' writer's result is returned as a Short.
    ''' </summary>
    Public Function LogErrorMessage(ByVal poErr As ErrObject, ByRef psClass As String, ByRef psProcedure As String, ByRef psKey As String, Optional ByRef pbSevereError As Boolean = False, Optional ByRef pbLogToNTEventLog As Boolean = False) As Short
        ' *   This will log error messages to the NT event log if available or
        ' *   to an error file.
        ' *   Error messages should be fairly specific and contain key data

        ' *   items that would allow an AtlasTest development programmer

        ' *   find the cause of the error if possible

        Dim liError As Integer
        Dim liErrNumOnly As Integer
        Dim lsErrMessage As String
        Dim pudtError As ErrorStructure
        Dim lsEventLogMessage As String

        ' *   Assign values passed by caller to local variables 
        ' *   so they can be manipulated if necessary

        ' *   Resume local error handling

        pudtError.Source = poErr.Source
        ' Err is copied before the On Error statement because that statement clears Err.
        pudtError.Number = Err.Number
        pudtError.Description = Err.Description
        On Error GoTo LogErrorMessageError

        ' *   Strip off the CVB & the class name we always add to our custom errors, 
        ' *   if present, so we can easily read the error number

        If pudtError.Number < 0 Then 'Then it is one we raised

            ' Strips the offset so the readable code remains. For example, errDuplicateKey
            ' (vbObjectError + 1009) gives 1009.
            liError = pudtError.Number - vbObjectError

        Else 'it is one raised by VB or by another object

            liError = pudtError.Number

        End If

        ' *   Translate the error number to a readable message
        ' *   Load the error message to the log buffer
        lsErrMessage = LoadString(ErrorCodesEnum.errUnanticipated) & psProcedure & "." & vbCrLf & vbCrLf & "[" & pudtError.Source & "] [" & CStr(liError) & "] " & pudtError.Description

        ' The header always shows the number 1000. The stripped error number appears only in the
        ' detail line.
        lsEventLogMessage = "Error Key: " & psKey & vbCrLf & "Error Number:" & vbTab & CStr(1000) & vbCrLf & 
            "Error Source:" & vbTab & psClass & "." & psProcedure & vbCrLf & 
            "----------------Error Detail-----------------------" & vbCrLf & vbCrLf & lsErrMessage & vbCrLf & 
            "___________________________________________________" & vbCrLf & vbCrLf & vbCrLf

        ' * Log the error message 
        If pbLogToNTEventLog Then
            ' WriteToNTEventLog returns 0 when it completes and raises when it fails.
            LogErrorMessage = CShort(WriteToNTEventLog(lsEventLogMessage, liError, pbSevereError))
        Else
            ' CShort of a Boolean gives -1 for True and 0 for False, so a successful file write
            ' returns -1.
            LogErrorMessage = CShort(WriteToErrorFile(lsEventLogMessage, pbSevereError))
        End If

        pudtError.Source = psClass & "." & psProcedure
        pudtError.Number = 1000
        pudtError.Description = lsErrMessage

        Exit Function

' Any failure above lands here, including a raise from WriteToNTEventLog. The report then goes to
' the error file instead of the event log.
LogErrorMessageError:
        LogErrorMessage = CShort(WriteToErrorFile("Unexpected error in procedure LogErrorMessage" & vbCrLf & vbCrLf & "[" & Err.Source & "][" & CStr(Err.Number) & "] " & Err.Description, pbSevereError))

    End Function
    ''' <summary>
    ''' Wraps the current error in errUnanticipated, with "Class.Procedure" as the source. The
    ''' original source, stripped number and description go into the text. This method always ends
    ''' by raising.
    ''' </summary>
    Sub RaiseError(ByVal poErr As ErrObject, ByRef psClass As String, ByRef psProcedure As String)

        Dim liErrNum As Integer
        Dim lsMsg As String
        Dim pudtError As ErrorStructure
        ' * Raise an application error

        pudtError.Source = poErr.Source
        pudtError.Number = Err.Number
        pudtError.Description = Err.Description
        If pudtError.Number < 0 Then 'then it's one of ours 
            liErrNum = pudtError.Number - vbObjectError
        Else 'it is one raised by VB or by another object 
            liErrNum = pudtError.Number
        End If
        ' The Err.Raise below sends the wrapped error on to whoever called the caller.
        lsMsg = "[" & pudtError.Source & "] [" & CStr(liErrNum) & "] " & pudtError.Description
        ' *   Raise an error back to the client 

        Err.Raise(ErrorCodesEnum.errUnanticipated, psClass & "." & psProcedure, LoadString(ErrorCodesEnum.errUnanticipated) & psProcedure & vbCrLf & vbCrLf & lsMsg)
    End Sub

    ''' <summary>
    ''' Shows the error in a message box using piIcon (vbInformation by default). Returns the button
    ''' the user pressed.
    ''' </summary>
    Function DisplayErrMessage(ByVal poErr As ErrObject, ByRef psClass As String, ByRef psProcedure As String, Optional ByRef piIcon As Short = vbInformation) As Short
        ' *   This is used to Display an error message to the user

        ' *   the particular programming error

        Dim liError As Integer
        Dim liErrNumOnly As Integer
        Dim lsErrMessage, lsMessage As String
        Dim pudtError As ErrorStructure
        Dim piResult As Short
        Dim liResultIndex As Short

        ' *   Resume local error handling
        pudtError.Source = poErr.Source
        pudtError.Number = Err.Number
        pudtError.Description = Err.Description
        On Error GoTo DisplayErrMessageError

        ' *   Strip off the CVB & the class name we always add to our custom errors, 
        ' *   if present, so we can easily read the error number

        If pudtError.Number < 0 Then 'Then it is one we raised

            liError = pudtError.Number - vbObjectError

        Else 'it is one raised by VB or by another object

            liError = pudtError.Number

        End If

        ' *   Translate the error number to a readable message

        lsErrMessage = psProcedure & "." & vbCrLf & vbCrLf & "[" & pudtError.Source & "] [" & CStr(liError) & "] " & pudtError.Description

        ' *   Stick class and method name at beginning of message


        lsMessage = "Error Number:" & vbTab & CStr(1000) & vbCrLf & "Error Source:" & vbTab & psClass & "." & psProcedure & vbCrLf & 
            "___________________________________________________" & vbCrLf & vbCrLf & lsErrMessage
        piResult = CShort(MsgBox(lsMessage, piIcon, "Application Error"))

        pudtError.Source = psClass & "." & psProcedure
        pudtError.Number = 1000
        pudtError.Description = lsErrMessage

        DisplayErrMessage = piResult
        Exit Function

' If building or showing the message fails, a critical OK-only box reports that failure instead.
DisplayErrMessageError:
        DisplayErrMessage = CShort(MsgBox("Unexpected error in procedure DisplayErrorMessage" & vbCrLf & vbCrLf & "[" & Err.Source & "][" & CStr(Err.Number) & "] " & Err.Description, vbCritical + vbOKOnly, "Internal Error"))

    End Function

    ''' <summary>
    ''' The button type and icon are added into one MsgBox style. For example, vbOKCancel (1) plus
    ''' vbExclamation (48) gives 49.
    ''' </summary>
    Public Function DisplayApplicationMessage(ByRef plErrorNumber As Integer, ByRef piIcon As Short, ByRef piButtonType As Short, ByRef psErrorString As String) As Short
        ' *   Display the user provided error string
        ' *   in the title of the application


        Dim lsClassName As String
        Dim lsErr As String
        On Error GoTo DisplayApplicationMessageError
        lsErr = LoadString(plErrorNumber)
        DisplayApplicationMessage = CShort(MsgBox(psErrorString, CInt(piButtonType + piIcon), "Application Message"))

        ' The cached error is reset after display, so a later RestoreError sets number 0.
        ClearErrorStructure()
        Exit Function

DisplayApplicationMessageError:
        RaiseError(Err, CLASS_NAME, "DisplayApplicationMessage")

    End Function
    ''' <summary>
    ''' Raises plErrorNumber unchanged, with "Class.Procedure" as the source.
    ''' </summary>
    Sub RaiseApplicationErr(ByRef psClass As String, ByRef psProcedure As String, ByRef plErrorNumber As ErrorCodesEnum, ByRef psDescription As String)

        Dim pudtError As ErrorStructure

        On Error GoTo RaiseApplicationErrError


        pudtError.Source = psClass & "." & psProcedure
        pudtError.Number = plErrorNumber
        pudtError.Description = psDescription

        ' The local handler is switched off so the raise reaches the caller as is, and is not
        ' wrapped into errUnanticipated by RaiseError.
        On Error GoTo 0
        Err.Raise(plErrorNumber, pudtError.Source, pudtError.Description)
        Exit Sub

RaiseApplicationErrError:
        RaiseError(Err, CLASS_NAME, "RaiseApplicationErr")

    End Sub

    ''' <summary>
    ''' Raises again with the number and description from the current Err and the source from poErr.
    ''' </summary>
    Sub ReRaiseErr(ByRef poErr As ErrObject)

        With poErr
            Err.Raise(Err.Number, .Source, Err.Description)
        End With
    End Sub

    ''' <summary>
    ''' Returns fixed text for a code. Codes with no Case, such as errDuplicateKey or
    ''' errNotRetrieved, get the unanticipated text, so the result is never empty.
    ''' </summary>
    Function LoadString(ByRef plErrorNumber As ErrorCodesEnum) As String
        ' *   passed by the object that called this method


        Dim lsMsg As String
        On Error GoTo LoadStringError

        lsMsg = ""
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


                LoadString = "Not all properties have been set, in order to perform this "

                LoadString = LoadString & "operation.  Please make sure you set the correct "

                LoadString = LoadString & "properties before attempting this operation."


            Case ErrorCodesEnum.errNullField
                LoadString = "This field must have value."


            Case ErrorCodesEnum.errInvalidField
                LoadString = "This field's value is invalid."



            Case ErrorCodesEnum.errTransactionStarted
                LoadString = "A Transaction has already been started."


            Case ErrorCodesEnum.errNoConnectToDB
                LoadString = "Could not connect to specified database."


            Case ErrorCodesEnum.errInvalidDBVersion
                LoadString = "This Database version is out of date." & vbNewLine & "Please use the migration tool [modmigrate.exe] to convert this database."

            Case Else
                ' *   This items needs to be added to the switch

                LoadString = "An unanticipated error has occurred in the application."

        End Select
        Exit Function

LoadStringError:
        RaiseError(Err, CLASS_NAME, "LoadString")

    End Function

    Private Sub ClearErrorStructure()

        mudtError.Number = 0
        mudtError.Source = Nothing
        mudtError.Description = Nothing

    End Sub
    ''' <summary>
    ''' Use with RestoreError to keep an error across cleanup code that might reset Err.
    ''' </summary>
    Sub CacheErr(ByVal plErrorNumber As Integer, ByVal psErrorSource As String, ByVal psErrorDescription As String)

        mudtError.Number = plErrorNumber
        mudtError.Source = psErrorSource
        mudtError.Description = psErrorDescription
    End Sub

    ''' <summary>
    ''' Copies the cached error into poErr without raising it. A cleared cache gives number 0.
    ''' </summary>
    Sub RestoreError(ByRef poErr As ErrObject)

        With poErr
            .Number = ErrorNumber
            .Description = ErrorDescription
            .Source = ErrorSource
        End With

    End Sub

    Sub WriteDebug(ByRef psDebug As String)

        WriteToErrorFile(psDebug, False)

    End Sub

    ''' <summary>
    ''' Appends to severe.log when pbSevere is True. Otherwise it appends to a daily file named with
    ''' six digits from the "mmddyy" format. Both files are in the application directory, and Append
    ''' creates a file that is missing. Any failure returns False and does not raise.
    ''' </summary>
    Private Function WriteToErrorFile(ByRef psErrorMsg As String, ByRef pbSevere As Boolean) As Boolean
        ' *   append to an existing file if it is there

        ' *   if the app has not been finished.


        Dim liFile As Short
        Dim liPos As Long
        Dim lsTitle As String
        Dim lsFileName As String

        ' *
        ' *   Be sure the application.path is correct if calling an out of proc COM object
        ' *   since the application.path may be the directory of the app making the call
        ' *

        On Error GoTo WriteToErrorFileError

        liFile = CShort(FreeFile())
        If pbSevere Then
            lsFileName = My.Application.Info.DirectoryPath + "\" & "severe.log"
            lsTitle = "Severe Error"
        Else
            lsFileName = My.Application.Info.DirectoryPath + "\" & VB6.Format(Now, "mmddyy") & ".log"
            lsTitle = "Application Error"
        End If

        FileOpen(liFile, lsFileName, OpenMode.Append)
        liPos = Seek(liFile)
        ' WriteLine uses the VB data file format, so the date and the message text are written in
        ' delimiters rather than as plain text.
        WriteLine(liFile, Now)
        WriteLine(liFile, lsTitle & vbTab & psErrorMsg)
        FileClose(liFile)
        WriteToErrorFile = True
        Exit Function

WriteToErrorFileError:
        If liFile <> 0 Then FileClose(liFile)
        WriteToErrorFile = False

    End Function

    ''' <summary>
    ''' Uses the application title as the event source and the stripped number as the event ID. A
    ''' failure is raised with the log message as its description, which lets LogErrorMessage fall
    ''' back to the error file.
    ''' </summary>
    Function WriteToNTEventLog(ByRef psErrorMessage As String, ByRef plErrorNumber As Integer, ByRef pbSevereError As Boolean) As Short

        Dim liLogType As Short
        Dim loEvent As CEvent

        On Error GoTo WriteToNTEventLogError

        loEvent = New CEvent
        If pbSevereError Then
            liLogType = Cenumerators.EventLogErrorTypesEnum.enuLogError
        Else
            liLogType = Cenumerators.EventLogErrorTypesEnum.enuLogWarning
        End If
        loEvent.WriteEvent(liLogType, plErrorNumber, My.Application.Info.Title, psErrorMessage)
        loEvent = Nothing
        Exit Function

WriteToNTEventLogError:
        loEvent = Nothing
        Err.Raise(Err.Number, "WriteToNTEventLog", psErrorMessage)

    End Function

End Class
