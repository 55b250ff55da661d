' Declares Windows event log, memory and shell API entry points with the event type constants,
' plus Execute, which opens a file or program through the shell. Execute passes the caller's
' window handle and path straight to ShellExecute and uses the application's own folder as the
' working directory.
Option Strict Off
Option Explicit On
Friend Module modEventLogAPI
	
	''' <summary>
	''' Event type values are bit flags passed as wType to ReportEvent.
	''' </summary>
	Public Const EVENTLOG_SUCCESS As Short = &H0s
	Public Const EVENTLOG_ERROR_TYPE As Short = &H1s
	Public Const EVENTLOG_WARNING_TYPE As Short = &H2s
	Public Const EVENTLOG_INFORMATION_TYPE As Short = &H4s
	Public Const EVENTLOG_AUDIT_SUCCESS As Short = &H8s
	Public Const EVENTLOG_AUDIT_FAILURE As Short = &H10s
	Public Const GMEM_ZEROINIT As Short = &H40s
	Public Declare Sub CopyMemory Lib "kernel32"  Alias "RtlMoveMemory"(ByRef hpvDest As Integer, ByRef hpvSource As String, ByVal cbCopy As Integer)
	Public Declare Function GlobalAlloc Lib "kernel32" (ByVal wFlags As Integer, ByVal dwBytes As Integer) As Integer
	Public Declare Function GlobalFree Lib "kernel32" (ByVal hMem As Integer) As Integer
	Public Declare Function GetLastError Lib "kernel32" () As Integer
	Public Declare Function RegisterEventSource Lib "advapi32.dll"  Alias "RegisterEventSourceA"(ByVal lpUNCServerName As String, ByVal lpSourceName As String) As Integer
	Public Declare Function DeregisterEventSource Lib "advapi32.dll" (ByVal hEventLog As Integer) As Integer
	Public Declare Function ReportEvent Lib "advapi32.dll"  Alias "ReportEventA"(ByVal hEventLog As Integer, ByVal wType As Short, ByVal wCategory As Short, ByVal dwEventID As Integer, ByVal lpUserSid As Integer, ByVal wNumStrings As Short, ByVal dwDataSize As Integer, ByRef plpStrings As Integer, ByRef lpRawData As Integer) As Boolean
	
	Public Declare Function ShellExecute Lib "shell32.dll"  Alias "ShellExecuteA"(ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
	
	Public Sub Execute(ByRef plngHWnd As Integer, ByRef psFilePath As String)
		' Any runtime error jumps to ErrProc, which ends the Sub without reporting anything to the
		' caller.
		On Error GoTo ErrProc
		
		Dim strShow As String
		
		Dim lngRes As Integer
		Dim sAppDos As String
		
		' CInt turns this into show command 1, which displays the window normally.
		strShow = "1"
		sAppDos = My.Application.Info.DirectoryPath
		
		' A null operation makes the shell use the file's default verb; a result of 32 or less
		' means failure.
		lngRes = ShellExecute(plngHWnd, vbNullString, psFilePath, vbNullString, sAppDos, CInt(strShow))
		
		Exit Sub
ErrProc: 
		
		
	End Sub
End Module
