' Holds one custom menu entry as three strings (a caption, an action and a flag), exposed as
' read/write properties with no checks or defaults. A CError is created in the constructor and
' released on finalization, though none of the properties route errors through it.
Option Strict Off
Option Explicit On
Friend Class CCustomMenuItem
	
	'---------------------------------------------------------------
	' Basic Error Handling for the class
	'---------------------------------------------------------------
	Private Const CLASS_NAME As String = "CCustomMenuItem" 'used for error handling
	Private moError As CError
	
	''' <summary>
	''' These three fields stay Nothing until set, and each property hands its value through
	''' unchanged.
	''' </summary>
	Private msCustomMenuCaption As String
	Private msCustomMenuAction As String
	Private msCustomMenuFlag As String
	
	Public Property CustomMenuCaption() As String
        Get
            CustomMenuCaption = msCustomMenuCaption
        End Get
        Set(ByVal value As String)
            msCustomMenuCaption = value
        End Set
    End Property

    Public Property CustomMenuAction() As String
        Get
            CustomMenuAction = msCustomMenuAction
        End Get
        Set(ByVal value As String)
            msCustomMenuAction = value
        End Set
    End Property

    Public Property CustomMenuFlag() As String
        Get
            CustomMenuFlag = msCustomMenuFlag
        End Get
        Set(ByVal value As String)
            msCustomMenuFlag = value
        End Set
    End Property

    Private Sub Class_Initialize_Renamed()
        moError = New CError
    End Sub
    ''' <summary>
    ''' The constructor calls Class_Initialize_Renamed so that moError exists before any other
    ''' member runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        moError = Nothing
    End Sub
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
