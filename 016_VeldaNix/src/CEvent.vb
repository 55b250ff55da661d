Imports System.Runtime.InteropServices

''' <summary>
''' Writes one entry through the Win32 event log API.
''' </summary>
<ProgId("CEvent_NET.CEvent")> Public Class CEvent

    Private Const CLASS_NAME As String = "CEvent"

    'This subrutine will write to the event log based on the parameters
    Sub WriteEvent(ByRef piLogType As Short, ByRef plEventID As Integer, ByRef psApplication As String, ByRef psDescription As String)

        Dim hEventLog As Integer
        Dim hMem As Integer
        Dim wType As Short
        Dim liArrEmpty As Integer
        Dim liReserved As Integer

        ' Validation comes first, so bad input raises vbObjectError + 1 before any memory or event
        ' source handle is taken.
        If Not OkToWrite(piLogType, plEventID, psApplication, psDescription) Then

            Err.Raise(vbObjectError + 1, "Event Log Component", "All properties should have a valid value before writing to the event log")

        End If

        ' Allocate the needed memory
        Dim liLen As Integer

        ' One extra byte allows for the terminating zero, which GMEM_ZEROINIT guarantees. For
        ' example, a description of 3 characters gives 4 bytes.
        liLen = Len(psDescription) + 1
        hMem = GlobalAlloc(modEventLogAPI.GMEM_ZEROINIT, liLen)

        ' Copy the string in the allocated memory
        CopyMemory(hMem, psDescription, liLen)

        '_______________________________________________________________________
        'GET A HANDLE OF THE EVENT LOG -> srcName

        hEventLog = RegisterEventSource(CStr(Nothing), psApplication)

        ' Write the message in the event log
        Dim lbFailed As Boolean
        Dim liLastError As Integer
        lbFailed = (ReportEvent(hEventLog, piLogType, wType, plEventID, liReserved, 1, 0, hMem, liArrEmpty) = 0)
        If lbFailed Then liLastError = GetLastError()

        ' Release the handle
        DeregisterEventSource(hEventLog)

        ' Free the allocated memory
        GlobalFree(hMem)

        If lbFailed Then

            ' The Win32 error code is added to vbObjectError so the raised number falls in the
            ' application range.
            Err.Raise(vbObjectError + liLastError, "Event Log Component", "ReportEvent() failed")

        End If

    End Sub

    ''' <summary>
    ''' Accepts log types 1, 2, 4, 8 and 16 only. The event ID must be positive, and the source and
    ''' description must be non-empty. In VB, Nothing compares equal to "", so Nothing also fails.
    ''' </summary>
    Private Function OkToWrite(ByRef piLogType As Short, ByRef plEventID As Integer, ByRef psApplication As String, ByRef psDescription As String) As Boolean

        If Not (piLogType = 1) And Not (piLogType = 2) And Not (piLogType = 4) And Not (piLogType = 8) And Not (piLogType = 16) Then


            OkToWrite = False

        ElseIf plEventID <= 0 Then

            OkToWrite = False

        ElseIf psApplication = "" Then

            OkToWrite = False

        ElseIf psDescription = "" Then

            OkToWrite = False

        Else

            OkToWrite = True

        End If

    End Function

End Class
