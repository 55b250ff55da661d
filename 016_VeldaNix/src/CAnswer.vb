' Holds one answer of a question (its ID, text, score value and selected flag) and decides whether
' a response lies inside the answer's hotspot region. IsInAnswerCoordinates reads the stored
' Answer text in one of two ways. For single-hotspot questions it parses the text directly as a
' pair of corner points. For multi-hotspot questions it passes the text through CXMLParser and
' compares each response point with the rectangles it gets back. Errors go to the CError instance
' created in the constructor.
Option Explicit On

Imports ADODB

<System.Runtime.InteropServices.ProgId("CAnswer_NET.CAnswer")> _
Public Class CAnswer
'************************************************************************************
' CAnswer VB Class Module
'************************************************************************************

Private Const CLASS_NAME        As String = "CAnswer"

Private moError                 As CError

''' <summary>
''' Key also returns this field, so Key and AnswerID always agree.
''' </summary>
Private msAnswerID              As String
Private msAnswer                As String
Private miScoreValue            As Short
Private mbAnswerSelected        As Boolean

Public ReadOnly Property Key() As String
    Get
        Key = msAnswerID
    End Get
End Property

Public Property Answer() As String
    Get
        Answer = msAnswer
    End Get
    Set(ByVal Value As String)
        msAnswer = Value
    End Set
End Property

Public Property AnswerSelected() As Boolean
    Get
        AnswerSelected = mbAnswerSelected
    End Get
    Set(ByVal Value As Boolean)
        mbAnswerSelected = Value
    End Set
End Property

Public Property ScoreValue() As Short
    Get
        ScoreValue = miScoreValue
    End Get
    Set(ByVal Value As Short)
        miScoreValue = Value
    End Set
End Property

Public Property AnswerID() As String
    Get
        AnswerID = msAnswerID
    End Get
    Set(ByVal Value As String)
        msAnswerID = Value
    End Set
End Property

''' <summary>
''' Returns True only when psAnswerToTest falls inside this answer's region; any other question type
''' returns False. Bounds are inclusive on both edges.
''' </summary>
Friend Function IsInAnswerCoordinates(ByRef psAnswerToTest As String, ByRef piQuestionType As Cenumerators.QuestionTypeEnum) As Boolean
Dim liPosX1 As Short
Dim liPosY1 As Short
Dim liPosX2 As Short
Dim liPosY2 As Short
Dim liPosX As Short
Dim liPosY As Short
Dim liPosComma As Short
Dim liPosSeparator As Short
Dim liIndex As Short
Dim llIPointer As Short
Dim loParser As New CXMLParser
Dim lacoHotspots As New Collection
Dim lasHotspotsNumeric() As String
Dim lasHotspots() As String
Dim lbInAnswer As Boolean
Dim lsAnswerTmp As String

On Error GoTo ErrorTrap
    lbInAnswer = False

    Select Case piQuestionType
        Case Cenumerators.QuestionTypeEnum.enuQuesHotSpot
            ' For a single hotspot, Answer is read as "X1,Y1xX2,Y2", where the x may be either
            ' case. For example, "10,20x110,220" gives a comma at 3, X1 10, an x at 6, Y1 20, the
            ' next comma at 10, X2 110 and Y2 220.
            liPosComma = CShort(InStr(1, Answer, ","))
            liPosX1 = CShort(Left(Answer, liPosComma - 1))
            liPosSeparator = CShort(InStr(liPosComma, Answer, "x", vbTextCompare))
            liPosY1 = CShort(Mid(Answer, (liPosComma + 1), (liPosSeparator - (liPosComma + 1))))
            liPosComma = CShort(InStr(liPosSeparator, Answer, ","))
            liPosX2 = CShort(Mid(Answer, (liPosSeparator + 1), (liPosComma - (liPosSeparator + 1))))
            liPosY2 = CShort(Mid(Answer, (liPosComma + 1)))

            ' The response is "XxY", and without an x the result stays False. "50x100" gives X 50
            ' and Y 100, which lies inside the example box. Text that is not numeric, or that is
            ' beyond the Short range, fails in CShort and goes to the trap.
            liPosComma = CShort(InStr(1, psAnswerToTest, "x", vbTextCompare))
            If liPosComma > 0 Then
                liPosX = CShort(Mid(psAnswerToTest, 1, liPosComma - 1))
                liPosY = CShort(Mid(psAnswerToTest, liPosComma + 1))
                If ((liPosX >= liPosX1) And _
                    (liPosX <= liPosX2)) AndAlso _
                   ((liPosY >= liPosY1) And _
                    (liPosY <= liPosY2)) Then
                   lbInAnswer = True
                End If
            End If

        Case Cenumerators.QuestionTypeEnum.enuQuesMultipleHotspot
            ' The parsed answer is split on "|^" into one string per hotspot, each holding four
            ' comma-separated numbers. The last two numbers are added to the first two to get the
            ' far corner. Entries are queued in a 1-based Collection so that matched ones can be
            ' removed.
            lsAnswerTmp = loParser.ParseXMLMultiHotspotAnswer(Answer)
            lasHotspotsNumeric = Split(lsAnswerTmp, "|^")

            For llIPointer = 0 To (UBound(lasHotspotsNumeric))
                lacoHotspots.Add((lasHotspotsNumeric(llIPointer)))
            Next
            Erase lasHotspotsNumeric

            lasHotspots = Split(psAnswerToTest, "|^")

            ' The number of response points must equal the number of hotspots; otherwise the
            ' result stays False.
            If lacoHotspots.Count = (UBound(lasHotspots) + 1) Then

                For llIPointer = 0 To (UBound(lasHotspots))
                    liPosComma = CShort(InStr(1, (lasHotspots(llIPointer)), "x", vbTextCompare))

                    ' A point without an x ends the scan, and its hotspot stays queued, so the
                    ' result is False.
                    If liPosComma = 0 Then
                        Exit For
                    End If
                    liPosX = CShort(Mid((lasHotspots(llIPointer)), 1, liPosComma - 1))
                    liPosY = CShort(Mid((lasHotspots(llIPointer)), liPosComma + 1))

                    ' Each point consumes the first remaining hotspot that contains it, so one
                    ' hotspot cannot satisfy two points. For example, hotspots "10,10,20,20" and
                    ' "50,50,10,10" with response "15x15|^55x55" remove both and return True. The
                    ' response "15x15|^16x16" leaves the second hotspot queued and returns False.
                    For liIndex = 1 To CShort(lacoHotspots.Count)
                        lasHotspotsNumeric = Split((CStr(lacoHotspots.Item(liIndex))), ",")
                        liPosX1 = CShort(lasHotspotsNumeric(0))
                        liPosY1 = CShort(lasHotspotsNumeric(1))
                        liPosX2 = CShort(CShort(lasHotspotsNumeric(0)) + CShort(lasHotspotsNumeric(2)))
                        liPosY2 = CShort(CShort(lasHotspotsNumeric(1)) + CShort(lasHotspotsNumeric(3)))

                        If ((liPosX >= liPosX1) And _
                            (liPosX <= liPosX2)) AndAlso _
                           ((liPosY >= liPosY1) And _
                            (liPosY <= liPosY2)) Then

                           lacoHotspots.Remove(CInt(liIndex))
                           Exit For
                        End If
                        Erase lasHotspotsNumeric
                    Next
                Next
                If lacoHotspots.Count = 0 Then
                    lbInAnswer = True
                End If
            End If
    End Select

    loParser = Nothing
    IsInAnswerCoordinates = lbInAnswer

    Exit Function

ErrorTrap:
    ' If RaiseError hands control back, the function returns whatever lbInAnswer held when the
    ' failure happened.
    moError.RaiseError(Err, CLASS_NAME, "IsInAnswerCoordinates")
    IsInAnswerCoordinates = lbInAnswer
End Function

Private Sub Class_Initialize_Renamed()
    moError = New CError
End Sub

''' <summary>
''' The CError instance is created here, before any method can reach its error trap.
''' </summary>
Public Sub New()
    Call Class_Initialize_Renamed()
End Sub

Private Sub Class_Terminate_Renamed()
    moError = Nothing
End Sub

Protected Overrides Sub Finalize()
    Call Class_Terminate_Renamed()
    MyBase.Finalize()
End Sub

End Class
