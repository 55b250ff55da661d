' Holds one exhibit's caption and graphic file name, and returns the caption again as its Key. The
' constructor creates the error helper first. Initialize then stores the shared data-access object
' and the error key and marks the object initialized. The Caption and GraphicFileName properties
' read and write their fields directly, whether or not Initialize has run.
Imports System.Runtime.InteropServices

<ProgId("CExhibit_NET.CExhibit")> Public Class CExhibit

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '   Components
    Private moError As CError
    Private moDataAccess As CFileAccess

    Private mbInitialized As Boolean
    Private Const CLASS_NAME As String = "CExhibit"

    Private msCaption As String
    Private msGraphicFileName As String           'Name of graphic 

    Private msErrorKey As String


    ''' <summary>
    ''' Key has no field of its own, so two exhibits with the same caption report the same key, and
    ''' changing Caption changes Key.
    ''' </summary>
    Public ReadOnly Property Key() As String
        Get
            Key = msCaption

        End Get
    End Property
    Property Caption() As String
        Get
            Caption = msCaption

        End Get
        Set(ByVal Value As String)

            msCaption = Value

        End Set
    End Property
    Property GraphicFileName() As String
        Get
            GraphicFileName = msGraphicFileName
        End Get
        Set(ByVal Value As String)
            msGraphicFileName = Value

        End Set
    End Property
    Function Initialize(ByRef poDataAccess As CFileAccess, ByRef psErrorKey As String, Optional ByRef psParent As String = "") As Cenumerators.ReturnTypeEnum

        On Error GoTo InitializeError
        moDataAccess = poDataAccess
        msErrorKey = psErrorKey
        ' The flag is set only after both references are stored, and the error handler below
        ' clears it again.
        mbInitialized = True

        Initialize = Cenumerators.ReturnTypeEnum.enuSUCCESS
        Exit Function

InitializeError:
        mbInitialized = False
        Call moError.RaiseError(Err(), CLASS_NAME, "Initialize")
        Initialize = Cenumerators.ReturnTypeEnum.enuFAILURE
        Exit Function

    End Function


    Private Sub Class_Initialize_Renamed()

        ' This must run before Initialize can fail, because Initialize's error handler calls
        ' through moError.
        moError = New CError
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        moError = Nothing
        moDataAccess = Nothing
    End Sub

End Class
