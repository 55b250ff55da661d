''' <summary>
''' Holds the identifying data for one question (its question, objective and case study IDs plus a
''' difficulty) and is exposed to COM under the given ProgId. Key simply returns the question ID,
''' and the constructor attaches a fresh CError object to each instance.
''' </summary>
<System.Runtime.InteropServices.ProgId("CQuestionListItem_NET.CQuestionListItem")> _
Public Class CQuestionListItem

    Private Const CLASS_NAME As String = "CQuestionListItem"
      
    ''' <summary>
    ''' Assigned once per instance by the constructor, through Class_Initialize_Renamed.
    ''' </summary>
    Private moError As CError       'An error object

    Private msQuestionID As String
    Private msObjectiveID As String
    ''' <summary>
    ''' Stored as Short, so any value from -32768 to 32767 is accepted unchecked.
    ''' </summary>
    Private miDifficulty As Short
    Private msCaseStudyID As String

    Public ReadOnly Property Key() As String
        Get
            ' Key reads the same field that QuestionID sets, so changing QuestionID also changes
            ' Key; Key has no setter of its own.
            Key = msQuestionID
        End Get
    End Property

    Public Property QuestionID() As String
        Get
            QuestionID = msQuestionID
        End Get
        Set(ByVal sValue As String)
            msQuestionID = sValue
        End Set
    End Property


    Public Property ObjectiveID() As String
        Get
            ObjectiveID = msObjectiveID
        End Get
        Set(ByVal sValue As String)
            msObjectiveID = sValue
        End Set
    End Property


    Public Property Difficulty() As Short
        Get
            Difficulty = miDifficulty
        End Get
        Set(ByVal sValue As Short)
            miDifficulty = sValue
        End Set
    End Property
    

    Public Property CaseStudyID() As String
        Get
            CaseStudyID = msCaseStudyID
        End Get
        Set(ByVal sValue As String)
            msCaseStudyID = sValue
        End Set
    End Property

    '*************************************************
    'CONSTRUCTORS/DESTRUCTOR
    '*************************************************
    Private Sub Class_Initialize_Renamed()

        moError = New CError


    End Sub

    Public Sub New()
        MyBase.New()
        ' Runs after base construction, so moError exists before any caller can use the instance.
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        ' Drops this instance's reference to its error object.
        moError = Nothing

    End Sub
    
End Class
