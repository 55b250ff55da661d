' Holds one case study's ID, description and XML text, together with its own CScenarios and
' CExhibits sets. Both sets are created in the constructor and exposed read-only, so callers
' always reach the same instances and cannot replace them.
Option Explicit On

Imports ADODB

<System.Runtime.InteropServices.ProgId("CCaseStudy_NET.CCaseStudy")> _
Public Class CCaseStudy
'************************************************************************************
' CCaseStudy VB Class Module
'************************************************************************************

Private Const CLASS_NAME          As String = "CCaseStudy"

Private moError                 As CError

Private msCaseStudyID           As String
Private msDescription           As String
Private msXMLData               As String
Private moScenarios             As CScenarios
Private moExhibits              As CExhibits
Private msErrorKey              As String

'************************************************************************************
'************************************************************************************
Public ReadOnly Property Key() As String
    Get
        ' Key and CaseStudyID read the same field, so they always agree.
        Key = msCaseStudyID
    End Get
End Property

Public Property CaseStudyID() As String
    Get
        CaseStudyID = msCaseStudyID
    End Get
    Set(ByVal Value As String)
        msCaseStudyID = Value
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
''' The text is stored and returned unchanged; nothing here parses it.
''' </summary>
Public Property XMLData() As String
    Get
        XMLData = msXMLData
    End Get
    Set(ByVal Value As String)
        msXMLData = Value
    End Set
End Property

Public ReadOnly Property Scenarios() As CScenarios
    Get
        Scenarios = moScenarios
    End Get
End Property

Public ReadOnly Property Exhibits() As CExhibits
    Get
        Exhibits = moExhibits
    End Get
End Property

Private Sub Class_Initialize_Renamed()
    moScenarios = New CScenarios
    moExhibits = New CExhibits
    moError = New CError
End Sub

Public Sub New()
    Call Class_Initialize_Renamed()
End Sub

''' <summary>
''' Clearing these references during finalization leaves any Scenarios or Exhibits object a caller
''' still holds untouched.
''' </summary>
Private Sub Class_Terminate_Renamed()
    moScenarios = Nothing
    moExhibits = Nothing
    moError = Nothing
End Sub

Protected Overrides Sub Finalize()
    Call Class_Terminate_Renamed()
    MyBase.Finalize()
End Sub
End Class
