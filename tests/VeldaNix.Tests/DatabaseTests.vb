Imports VeldaNix

''' <summary>
''' User profiles and score history through CDbAccess, on a fresh MsLocal.mdb made from the shipped
''' schema, with the connection string the program builds.
''' </summary>
Public Class DatabaseTests

    Private Function NewDatabase() As CDbAccess
        Dim sFolder As String = CopySamples()
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MsLocal.sql"), IO.Path.Combine(sFolder, "MsLocal.sql"))
        Dim oDb As New CDbAccess
        oDb.Initialize("Driver={Microsoft Access Driver (*.mdb)}; PWD=secret; DBQ=" & sFolder & "\MsLocal.mdb")
        Return oDb
    End Function

    <Fact>
    Public Sub KeepsUserProfiles()
        Dim oDb As CDbAccess = NewDatabase()
        oDb.InsertUser(New String() {Nothing, "0", "pat", "Pat", "O'Neil", "Alder | Sons", "Admin", "pat@example.com", "pw"})
        Assert.True(oDb.UserExists("PAT"))
        Dim vUser() As String = Nothing
        oDb.RetrieveUser("Pat", vUser)
        Assert.Equal({"O'Neil", "Alder | Sons", "True", "False"}, {vUser(4), vUser(5), vUser(9), vUser(10)})
        vUser(4) = "Neil"
        oDb.UpdateUser(vUser)
        oDb.RetrieveUser("pat", vUser)
        Assert.Equal("Neil", vUser(4))
    End Sub

    <Fact>
    Public Sub KeepsScoreHistoryWithObjectivesAndLearningPlan()
        Dim oDb As CDbAccess = NewDatabase()
        Dim sStarted As String = CStr(New Date(2026, 3, 4, 9, 5, 6))
        Dim vScore() As String = {Nothing, "3", "Networking Essentials Practice", sStarted, CStr(New Date(2026, 3, 4, 9, 45, 0)), "00:39:54", "Certification", "15", "1", "7", "11", "70", "0", "NE-101"}
        Dim vObjectives(6, 2) As String
        For i As Integer = 1 To 2
            vObjectives(1, i) = "Objective " & i : vObjectives(2, i) = "4" : vObjectives(3, i) = CStr(i - 1)
            vObjectives(4, i) = "0" : vObjectives(5, i) = CStr(3 - i) : vObjectives(6, i) = CStr(i)
        Next
        Dim lID As Integer = oDb.InsertScoreHistory(3, vScore, vObjectives)
        Assert.True(lID > 0)
        Dim vRead() As String = Nothing
        oDb.RetrieveScoreHistory(3, sStarted, vRead)
        Assert.Equal({CStr(lID), "Networking Essentials Practice", sStarted, "NE-101"}, {vRead(0), vRead(2), vRead(3), vRead(13)})
        Dim vReadObjectives(,) As String = Nothing
        oDb.RetrieveScoreHistoryObjs(lID, vReadObjectives)
        Assert.Equal({"Objective 2", "Objective 1"}, {vReadObjectives(1, 1), vReadObjectives(1, 2)})

        Dim vPlan(12, 1) As String
        vPlan(1, 1) = "1" : vPlan(2, 1) = "Network Infrastructure" : vPlan(3, 1) = "9" : vPlan(4, 1) = "1/11" : vPlan(5, 1) = "1" : vPlan(6, 1) = "12"
        vPlan(10, 1) = "Networking Fundamentals Guide" : vPlan(11, 1) = "3,5"
        oDb.InsertLearningPlan(lID, vPlan)
        Dim vReadPlan(,) As String = Nothing
        oDb.RetrieveLearningPlan(lID, vReadPlan)
        Assert.Equal({"1/11", "Networking Fundamentals Guide", "3,5", ""}, {vReadPlan(4, 1), vReadPlan(10, 1), vReadPlan(11, 1), vReadPlan(7, 1)})
    End Sub

End Class
