' Gathers the enumerations shared by the other classes, nested in one class so callers name them
' as Cenumerators.ReturnTypeEnum and so on. CExhibit.Initialize returns ReturnTypeEnum.
' CError.WriteToNTEventLog picks an EventLogErrorTypesEnum value and passes it on to
' CEvent.WriteEvent. Every member has an explicit value, so the numbers stay fixed if members are
' reordered. Option Strict On means code in this file cannot convert these values implicitly.
Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

<ProgId("Cenumerators_NET.Cenumerators")> Public Class Cenumerators
#Region "Enumerators"
    '*******************************************************************************************************
    ' Enumerators
    '*******************************************************************************************************

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '   Error Handler enumerations



    Public Enum ReturnTypeEnum
        ''' <summary>
        ''' Success is 0 and failure is 1, so a result of this type is a status code rather than a
        ''' Boolean.
        ''' </summary>
        enuSUCCESS = 0
        enuFAILURE = 1
    End Enum


    Public Enum CaseStudyInfoTypeEnum
        enuScenario = 1
        enuSubScenario = 2
        enuExhibit = 3
    End Enum

    ''' <summary>
    ''' CError passes enuLogError for severe errors and enuLogWarning otherwise. CEvent.OkToWrite
    ''' accepts only 1, 2, 4, 8 and 16, so enuLogSuccess, which is 0, would make WriteEvent raise an
    ''' error.
    ''' </summary>
    Public Enum EventLogErrorTypesEnum
        enuLogSuccess = 0
        enuLogError = 1
        enuLogWarning = 2
        enuLogInformation = 4
    End Enum

    Public Enum AptitudeTestTypeEnum
        enuNumerical = 1
        enuVerbal = 2
        enuSymbolic = 3
        enuVisual = 4
    End Enum

    Public Enum DSNTypeEnum
        enuAccess = 1
        enuSQLServer = 2
        enuFile = 3
    End Enum

    Public Enum DifficultiesEnum
        enuDifficultyLow = 1
        enuDifficultyMedium = 2
        enuDifficultyHigh = 3
    End Enum

    Public Enum ApplicationTypesEnum
        enuLocalWare = 1
        enuAuthorWare = 2
        enuAssesstech = 3
    End Enum

    ''' <summary>
    ''' The values jump from 2 to 11, so code that loops over or indexes by these values must allow
    ''' for the gap.
    ''' </summary>
    Public Enum ReferenceTypeEnum
        enuUnspecified = 0
        enuInternal = 1
        enuExternal = 2
        enuMOC = 11
        enuPress = 12
        enuTechNet = 13
        enuMSDN = 14
        eunPatternsAndPractices = 15
    End Enum

    ''' <summary>
    ''' The values 11 and 12 are not used; the numbering goes from 10 straight to 13.
    ''' </summary>
    Public Enum QuestionTypeEnum
        enuQuesSingle = 1
        enuQuesMultiple = 2
        enuQuesBlank = 3
        enuQuesHotSpot = 4
        enuQuesDropAndConnect = 5
        enuQuesCreateTree = 6
        enuQuesSelectAndPlace = 7
        enuQuesBuildList = 8
        enuQuesReorderList = 9
        enuQuesBuildAndReorder = 10
        enuQuesConsole = 13
        enuQuesCommandLine = 14
        enuQuesMultipleHotspot = 15
        enuQuesHotArea = 16
        enuQuesLiveScreen = 17
    End Enum

    Public Enum SqlValueEnum
        SQL_TRUE = 1
        SQL_FALSE = 0
    End Enum

    Public Enum TestingModeEnum
        tstStudy = 1
        tstCert = 2
        tstCustom = 3
        tstAdaptive = 4
        tstFull = 5
    End Enum

    Public Enum TimerModeEnum
        timrOff = 1
        timrText = 2
        timrGraphics = 3
    End Enum

    Public Enum DisplayAnswerModeEnum
        ansrWhenComplete = 1
        ansrWhenPrompted = 2
        ansrWhenIncorrect = 3
        ansrAll = 4
    End Enum

    ''' <summary>
    ''' The widths rise steadily from enuID at 650 to enu2XtraLarge at 8150, so a larger name always
    ''' means a larger number.
    ''' </summary>
    Public Enum GridWithsEnum
        enuID = 650
        enuTiny = 1100
        enuSmall = 1700
        enuMedium = 3000
        enuLarge = 3500
        enuXtraLarge = 5500
        enu2XtraLarge = 8150
    End Enum

    Public Enum SQLConstantsEnum
        sqlChar = 1
        sqlNumber = 2
        sqlDate = 3
        sqlDateTime = 4
        sqlBoolean = 5
    End Enum

    Public Enum BloomLevelsEnum
        enuKnowledge = 1
        enuComprehension = 2
        enuApplication = 3
        enuAnalysis = 4
        enuSynthesis = 5
        enuEvaluation = 6
    End Enum

    Public Enum ModesEnum
        enuNew = 1
        enuOpen = 2
    End Enum

    Public Enum TestHistoryLevelEnum
        enuNoHistory = 1
        enuTestHistory = 2
        enuObjectiveHistory = 3
        enuQuestionHistory = 4
    End Enum

    Public Enum NavOrderTypeEnum
        enuDefault = 1
        enuObjective = 2
        enuMarked = 3
        enuCustom = 4
    End Enum


#End Region


End Class
