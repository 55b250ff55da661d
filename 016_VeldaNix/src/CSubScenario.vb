' Holds the data for one sub-scenario: its caption, description, selection flag, a cached caption
' length and the key of its parent scenario. CSubScenarios.FillCollection builds each instance in
' a fixed order. It constructs the object, calls Initialize with the shared data-access object and
' error key, then sets the properties from one array row, and finally adds it to its collection
' under Key. Because Key returns the caption, the caption must be set before the object is added.
' The collection reads LenOfCaption to track its longest caption and reads Selected to find the
' current choice.
Imports VB = Microsoft.VisualBasic

<System.Runtime.InteropServices.ProgId("CSubScenario_NET.CSubScenario")> Public Class CSubScenario
	'--------------------------------------------------------------------------------
	'    Component : CSubScenario
	'    Project   : VeldaNix
	'
	'    Description:
	'       Contains the members for the CSubScenario class.
	'--------------------------------------------------------------------------------

    Private Const CLASS_NAME As String = "CSubScenario"

	'--------------------------------------------------------------------------------
	'   Local variables
	'--------------------------------------------------------------------------------
    Private moError As CError
    Private moDataAccess As CFileAccess
    Private mbInitialized As Boolean
    Private msErrorKey As String
	
    Private msCaption As String
    Private msDescription As String
    Private mbSelected As Boolean
    ''' <summary>
    ''' Kept in step by the Caption setter, so reading the length costs nothing. For example, a
    ''' caption of "North" stores 5. CSubScenarios compares this value to keep its longest-caption
    ''' total.
    ''' </summary>
    Private mlngLenOfCaption As Integer
	' Ordinal position does not need to be stored, use the Collection's Index property
	
	' Parent Information
    Private msParentScenarioKey As String
	
	'--------------------------------------------------------------------------------
	'   Properties
	'--------------------------------------------------------------------------------
    Public ReadOnly Property Key() As String
		Get
			' We can key on the scenarioID or Caption.
            Key = msCaption
		End Get
	End Property

    ''' <summary>
    ''' The caption doubles as the collection key. Two sub-scenarios with the same caption in one
    ''' CSubScenarios would make Collection.Add raise on the second one.
    ''' </summary>
    Public Property Caption() As String
        Get
            Caption = msCaption
        End Get
        Set(ByVal Value As String)
            msCaption = Value
            ' Len returns 0 for an unset (Nothing) string, so a sub-scenario with no caption
            ' reports a length of 0.
            mlngLenOfCaption = Len(msCaption)


        End Set
	End Property

	
    Public Property Description() As String
		Get
            Description = msDescription
		End Get
        Set(ByVal Value As String)
            msDescription = Value
		End Set
	End Property

	
    ''' <summary>
    ''' CSubScenarios sets this flag. FillCollection marks only the first row it adds, and Item with
    ''' blnSetSelected clears every flag before marking the requested one. GetSelected returns the
    ''' first item whose flag is true.
    ''' </summary>
    Public Property Selected() As Boolean
        Get
            Selected = mbSelected
        End Get
        Set(ByVal Value As Boolean)
            mbSelected = Value
        End Set
	End Property

	Public ReadOnly Property LenOfCaption() As Integer
		Get
			LenOfCaption = mlngLenOfCaption
		End Get
	End Property
	

	Public Property ParentScenarioKey() As String
		Get
			'--------------------------------------------------------------------------------
			'    Proc: ParentScenarioKey
			'      Desc: The key of the scenario this subScenario belongs to.
			'--------------------------------------------------------------------------------
			ParentScenarioKey = msParentScenarioKey
		End Get
		Set(ByVal Value As String)
			msParentScenarioKey = Value
		End Set
	End Property


	
	'--------------------------------------------------------------------------------
	'               Methods For CSubScenario
	'--------------------------------------------------------------------------------
	' Moved all retrieval code to CSubScenarios
    Public Function Initialize(ByRef poDataAccess As CFileAccess, ByRef psErrorKey As String, Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum
        '--------------------------------------------------------------------------------
        '    Proc: Initialize
        '      Description: Class initialization.
        '    Inputs:
        '        None
        '    Returns:
        '        Success or failure
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR
        ' Only the reference and key are stored; nothing is checked or read here, so this call
        ' cannot fail on bad input.
        moDataAccess = poDataAccess
        msErrorKey = psErrorKey

        mbInitialized = True
        Initialize = Cenumerators.ReturnTypeEnum.enuSUCCESS

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' Clearing the flag on failure makes any later IsInitialized check raise "Object not
        ' initialized."
        mbInitialized = False
        moError.RaiseError(Err, CLASS_NAME, "Initialize")
        Initialize = Cenumerators.ReturnTypeEnum.enuFAILURE
        Resume PROC_EXIT
    End Function


    Private Sub IsInitialized()
        '--------------------------------------------------------------------------------
        '    Proc: IsInitialized
        '      Description: Verifies that the object has been initialized.
        '    Inputs:
        '        None
        '    Returns:
        '        Nothing
        '--------------------------------------------------------------------------------
        On Error GoTo PROC_ERR

        If Not mbInitialized Then
            ' The local handler is switched off first so that the error raised by moError leaves
            ' this sub for the caller. Otherwise it would jump to PROC_ERR and be raised again.
            On Error GoTo 0
            Err.Description = "Object not initialized."
            moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        End If

PROC_EXIT:
        Exit Sub

PROC_ERR:
        moError.RaiseError(Err, CLASS_NAME, "IsInitialized")
        Resume PROC_EXIT
    End Sub

	Private Sub Class_Initialize_Renamed()
		'--------------------------------------------------------------------------------
		'    Proc: Class_Initialize
		'      Desc: Set our error object
		'--------------------------------------------------------------------------------
        moError = New CError

	End Sub
	''' <summary>
	''' The CError object is created here, before Initialize can run. Both Initialize's error path
	''' and IsInitialized call moError, so it must already exist.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	Private Sub Class_Terminate_Renamed()
		'--------------------------------------------------------------------------------
		'    Proc: Class_Terminate
		'      Desc: Release our objects
		'--------------------------------------------------------------------------------
        moError = Nothing
        moDataAccess = Nothing

	End Sub
End Class
