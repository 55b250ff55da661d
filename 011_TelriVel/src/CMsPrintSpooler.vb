' Provides the public, COM-visible entry point for printing a test. Initialize builds a
' CMsTestPrintCollector from the test object, test type, app path and optional student name, score
' and learning-plan data. ShowPrintUI then hands that collector to frmPrintTestOptions.Display
' along with the chosen print flags. Initialize must succeed first, because ShowPrintUI checks
' mbInitialized through IsInitialized and raises through moError otherwise.
Option Strict Off
Option Explicit On
''' <summary>
''' The ProgId registers this class with COM clients under this name.
''' </summary>
<System.Runtime.InteropServices.ProgId("CMsPrintSpooler_NET.CMsPrintSpooler")> _
Public Class CMsPrintSpooler
	'---------------------------------------------------------------
	' Basic Error Hanlding components throughout the class
	'---------------------------------------------------------------
	Private Const CLASS_NAME As String = "CMsPrintSpooler"
	'---------------------------------------------------------------
	' Form level variables
    '---------------------------------------------------------------
    Private mbInitialized As Boolean
    Private moError As CError
    Private moTestPrintCollector As CMsTestPrintCollector
	
	Public Sub Initialize(ByVal poTest As Object, ByVal piTestType As Short, ByVal psAppPath As String, Optional ByRef psStudentFirstName As String = "", Optional ByRef psStudentLastName As String = "", Optional ByRef pvarrScoreInfo As Object = Nothing, Optional ByRef pvarrScoreObjectives As Object = Nothing, Optional ByRef pvarrLearningPlan As Object = Nothing)
        On Error GoTo ErrHandler

        ' Each call creates a new collector that replaces any earlier one, so calling Initialize
        ' again starts from fresh data.
        moTestPrintCollector = New CMsTestPrintCollector()
        With moTestPrintCollector
            .Initialize(poTest, piTestType, psAppPath, psStudentFirstName, psStudentLastName, pvarrScoreInfo, pvarrScoreObjectives, pvarrLearningPlan)
        End With

		mbInitialized = True
		Exit Sub

ErrHandler: 
		' A failed setup leaves the object flagged as not ready, so a later ShowPrintUI raises
		' instead of using a half-built collector.
		mbInitialized = False
        If moError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "Initialize")
        End If
	End Sub
	
	Public Sub ShowPrintUI(Optional ByRef pbPrintCurrent As Boolean = False, Optional ByRef pbTestHistoryRequest As Boolean = False, Optional ByRef pbHistoricalPrintScoreRequest As Boolean = False, Optional ByRef pbHistoricalPrintLearningPlan As Boolean = False)
		'------------------------------------------------------------------
		' Run the form that covers all the dialog and print optionsn
		'------------------------------------------------------------------
		On Error GoTo ErrHandler
        Call IsInitialized()
        ' The flags pass through unchanged, and the form's Display decides what each one selects.
        With frmPrintTestOptions

            Call .Display(moTestPrintCollector, pbPrintCurrent, pbTestHistoryRequest, pbHistoricalPrintScoreRequest, pbHistoricalPrintLearningPlan)
        End With
        Exit Sub

ErrHandler: 
        If moError(Err) Then
            moError.ReRaiseErr(Err)
        Else
            moError.RaiseError(Err, CLASS_NAME, "ShowPrintUI")
        End If
	End Sub
	
	Private Sub IsInitialized()
		'------------------------------------------------------------------
		' Check the current object to make sure it is initialized.
        '------------------------------------------------------------------
        On Error GoTo ErrHandler
        If mbInitialized = True Then
            'Everythings fine
        Else
            ' The local handler is switched off and the description set so that RaiseError reports
            ' this message to the caller rather than jumping into ErrHandler.
            On Error GoTo 0
            Err.Description = "Object not initialized."
            moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        End If
        Exit Sub
ErrHandler: 
        moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
    End Sub
    Private Sub Class_Initialize_Renamed()
        moError = New CError
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        moError = Nothing
        ' Releasing the collector here drops the data gathered by Initialize along with this
        ' object.
        moTestPrintCollector = Nothing
    End Sub
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
