Option Explicit On
''' <summary>
''' Holds one objective's answer counts and accumulated points. CAdaptiveTest keys it by
''' ObjectiveID.
''' </summary>
<System.Runtime.InteropServices.ProgId("CAdaptiveObjective_NET.CAdaptiveObjective")> Public Class CAdaptiveObjective
    '------------------------------------------------------------------------------------------------------------------
    ' Class Name:           CAdaptiveObjective.cls
    ' Description:          Individual Adaptive Objective containing stats on the number of questions answers, score etc,.
    ' Created:              7/5/2000

    '------------------------------------------------------------------------------------------------------------------
    '------------------------------------------------------------------------------------------------------------------
    ' VBMS Header Information - (Used by VBMS Configuration Management System)
    ' VBMS Libary Revision:             1.64
    ' La.st VBMS Check-in Date:           8/11/2000 12:07:04 PM
    ' File Revision:                    1.32
    '------------------------------------------------------------------------------------------------------------------

    Private Const CLASS_NAME = "CAdaptiveObjective"
    ' Standard Base Class Property Variables
    Private moError As CError


    Private msObjectiveID As String
    Private msingCorrectScore As Single
    Private msingIncorrectScore As Single
    Private miNumberAnswered As Short 'local copy
    Private miNumberCorrect As Short
    Private miNumberIncorrect As Short

    ''' <summary>
    ''' This is the collection key. Changing ObjectiveID after the object is added leaves the stored
    ''' key unchanged.
    ''' </summary>
    Public ReadOnly Property Key() As String
        Get
            ' Common Base Class Property Variables
            ' return the collection index for this object
            Key = msObjectiveID

        End Get
    End Property
    Public Property ObjectiveID() As String
        Get
            ' Common Base Class Property Variables
            ' Mandatory Object Identification Properties
            ObjectiveID = msObjectiveID

        End Get
        Set(ByVal Value As String)
            ' Common Base Class Property Variables
            ' Mandatory Object Identification Properties
            ' the Let procedure allows you to change the object
            ' this is for cases when you want a new instance pointed to another place in the table
            ' otherwise, you will use this to set the OBJECT path to the table
            msObjectiveID = Value

        End Set
    End Property
    Public Property CorrectScore() As Single
        Get
            ' Standard property procedures, property variables found within class module GlobalDefs.cls
            CorrectScore = msingCorrectScore

        End Get
        Set(ByVal Value As Single)
            ' Standard property procedures, property variables found within class module GlobalDefs.cls
            msingCorrectScore = Value

        End Set

    End Property


    Public Property InCorrectScore() As Single
        Get
            ' Standard property procedures, property variables found within class module GlobalDefs.cls
            InCorrectScore = msingIncorrectScore

        End Get
        Set(ByVal Value As Single)
            ' Standard property procedures, property variables found within class module GlobalDefs.cls
            msingIncorrectScore = Value

        End Set

    End Property


    ''' <summary>
    ''' Average points per answered question. For example, a right hard answer (100) and a wrong
    ''' easy answer (10) give 110 / 2 = 55.
    ''' </summary>
    Public ReadOnly Property TotalScore() As Single
        Get
            ' TotalScoreErr:
            On Error GoTo TotalScoreErr

            ' Before any answer this returns 0, which avoids dividing by zero.
            If Me.NumberAnswered = 0 Then
                TotalScore = 0
                Exit Property
            End If

            TotalScore = (Me.InCorrectScore + Me.CorrectScore) / Me.NumberAnswered
            Exit Property
TotalScoreErr:
            Call moError.RaiseError(Err, CLASS_NAME, "TotalScore")
        End Get
    End Property


    ''' <summary>
    ''' Derived from the two counters, so it never drifts from NumberCorrect + NumberInCorrect.
    ''' </summary>
    Public ReadOnly Property NumberAnswered() As Short
        Get
            NumberAnswered = CShort(miNumberCorrect + miNumberIncorrect)

        End Get
    End Property


    Public Property NumberCorrect() As Short
        Get
            NumberCorrect = miNumberCorrect

        End Get
        Set(ByVal Value As Short)

            ' Callers maintain this count. The object applies no upper limit or check.
            miNumberCorrect = Value

        End Set
    End Property


    Public Property NumberInCorrect() As Short
        Get
            NumberInCorrect = miNumberIncorrect

        End Get
        Set(ByVal Value As Short)

            miNumberIncorrect = Value

        End Set
    End Property

End Class
