Imports System.Drawing
Imports TelriVel
Imports VeldaNix

''' <summary>
''' The simulation question types of the sample practice test, answered in the question form through
''' their controls as a user would: the question shows in its control, a right answer scores right,
''' the user sees it again on returning, a changed (wrong) answer scores wrong, and show answer puts
''' the correct answer in the second, locked control.
''' </summary>
Public Class SimTypeTests

    Private Shared ReadOnly Property QuestionForm As frmQuestionRevised
        Get
            Return TelriVel.My.MyProject.Forms.frmQuestionRevised
        End Get
    End Property

    Private Shared Function Children(ByVal poControl As Control) As Collections.Generic.List(Of Control)
        Children = New Collections.Generic.List(Of Control)
        For Each oChild As Control In poControl.Controls
            Children.Add(oChild)
            Children.AddRange(Children(oChild))
        Next
    End Function

    Private Shared Function Find(Of T As Control)(ByVal poControl As Control, ByVal piIndex As Integer) As T
        Return Children(poControl).OfType(Of T)().ElementAt(piIndex)
    End Function

    Private Shared Sub Press(ByVal poControl As Control, ByVal psCaption As String)
        Children(poControl).OfType(Of Button)().First(Function(b) b.Text = psCaption).PerformClick()
    End Sub

    ' Raises a control's own mouse or click handlers, as a click there would.
    Private Shared Sub Raise(ByVal poControl As Control, ByVal psHandler As String, ByVal poArgs As EventArgs)
        poControl.GetType().GetMethod(psHandler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(poControl, New Object() {poArgs})
    End Sub

    Private Shared Sub Click(ByVal poControl As Control, ByVal piX As Integer, ByVal piY As Integer)
        Raise(poControl, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, piX, piY, 0))
    End Sub

    ' Makes the right answer (pbRight) in a fresh control, or turns the right answer shown into a wrong one.
    Private Shared Sub Answer(ByVal piType As Cenumerators.QuestionTypeEnum, ByVal poControl As Control, ByVal pbRight As Boolean)
        Dim oStandIn As Control = poControl.Controls(0)
        Select Case piType
            Case Cenumerators.QuestionTypeEnum.enuQuesBuildList, Cenumerators.QuestionTypeEnum.enuQuesBuildAndReorder
                Dim sItems() As String = If(piType = Cenumerators.QuestionTypeEnum.enuQuesBuildList, If(pbRight, {"Switch", "Bridge"}, {"Router"}), If(pbRight, {"Connect the cable", "Set the IP address", "Test with ping"}, {"Format the disk"}))
                For Each sItem As String In sItems
                    Find(Of ListBox)(oStandIn, 0).SelectedItem = sItem
                    Press(oStandIn, "Add >")
                Next
            Case Cenumerators.QuestionTypeEnum.enuQuesReorderList
                Dim oList As ListBox = Find(Of ListBox)(oStandIn, 1)
                For Each sItem As String In If(pbRight, {"Physical", "Data Link", "Network", "Transport"}, {"Transport"})
                    Do While oList.Items.IndexOf(sItem) > If(pbRight, Array.IndexOf({"Physical", "Data Link", "Network", "Transport"}, sItem), 0)
                        oList.SelectedItem = sItem
                        Press(oStandIn, "Up")
                    Loop
                Next
            Case Cenumerators.QuestionTypeEnum.enuQuesCreateTree
                Dim oTree As TreeView = Find(Of TreeView)(oStandIn, 0)
                If pbRight Then
                    For Each sPair() As String In {({"Router", "Network layer"}), ({"Switch", "Data link layer"})}
                        Find(Of ListBox)(oStandIn, 0).SelectedItem = sPair(0)
                        oTree.SelectedNode = oTree.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = sPair(1))
                        Press(oStandIn, "Add >")
                    Next
                Else
                    oTree.SelectedNode = oTree.Nodes(1).Nodes(0)
                    Press(oStandIn, "< Remove")
                End If
            Case Cenumerators.QuestionTypeEnum.enuQuesDropAndConnect
                Dim oObjects As ListBox = Find(Of ListBox)(oStandIn, 0)
                Dim oArea As Panel = Children(oStandIn).OfType(Of Panel)().Last()
                If pbRight Then
                    For Each sObject As String In {"Client", "Server", "Printer"}
                        oObjects.SelectedItem = sObject
                        Raise(oObjects, "OnDoubleClick", EventArgs.Empty)
                        If sObject = "Server" Then Press(oStandIn, "Connect")
                    Next
                    Find(Of ComboBox)(oStandIn, 0).SelectedItem = "IPP"
                End If
                Click(oArea, 30, 25)
                Click(oArea, If(pbRight, 330, 230), 25)
                Press(oStandIn, If(pbRight, "Connect", "Remove"))
            Case Cenumerators.QuestionTypeEnum.enuQuesSelectAndPlace
                Dim oBoard As PictureBox = Find(Of PictureBox)(oStandIn, 0)
                For Each sImage As String In If(pbRight, {"router.gif", "switch.gif"}, {"switch.gif"})
                    Click(Children(oStandIn).OfType(Of PictureBox)().First(Function(p) CStr(p.Tag) = sImage), 5, 5)
                    Click(oBoard, 50, If(sImage = "router.gif" Or Not pbRight, 40, 100))
                Next
            Case Cenumerators.QuestionTypeEnum.enuQuesConsole
                CType(oStandIn.Controls.Find("chkDhcp", True)(0), CheckBox).Checked = pbRight
                If pbRight Then
                    oStandIn.Controls.Find("txtHost", True)(0).Text = "server1"
                    CType(oStandIn.Controls.Find("cboSpeed", True)(0), ComboBox).SelectedItem = "1 Gbps"
                End If
            Case Cenumerators.QuestionTypeEnum.enuQuesLiveScreen
                CType(oStandIn.Controls.Find(If(pbRight, "optAllow", "optBlock"), True)(0), RadioButton).Checked = True
                If pbRight Then CType(oStandIn.Controls.Find("lstPort", True)(0), ListBox).SelectedItem = "443"
            Case Cenumerators.QuestionTypeEnum.enuQuesHotArea
                Click(Find(Of PictureBox)(oStandIn, 0), If(pbRight, 150, 50), 50)
            Case Cenumerators.QuestionTypeEnum.enuQuesHotSpot
                ' The picture is drawn 6 and 5 pixels in (the form's authoring offsets).
                Click(oStandIn, If(pbRight, 46, 166), 65)
            Case Cenumerators.QuestionTypeEnum.enuQuesMultipleHotspot
                If pbRight Then Click(oStandIn, 36, 35)
                Click(oStandIn, 176, 35)
        End Select
    End Sub

    Private Shared Function Unplaced(ByVal psAnswer As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(psAnswer, " \w+position=""[^""]*""", "")
    End Function

    Private Shared Function Pixel(ByVal poControl As Control, ByVal poPoint As Point) As Color
        Using oPicture As New Bitmap(poControl.Width, poControl.Height)
            poControl.Controls(0).DrawToBitmap(oPicture, New Rectangle(Point.Empty, poControl.Size))
            Return oPicture.GetPixel(poPoint.X, poPoint.Y)
        End Using
    End Function

    ' Leaves the control (its answer is read then) and moves on, as Next does, then scores it.
    Private Shared Function LeaveAndScore(ByVal poQuestion As CQuestion) As Boolean
        QuestionForm.btnNext.Focus()
        Application.DoEvents()
        QuestionForm.ProcessQuestion()
        Assert.True(poQuestion.IsAnswered)
        Return poQuestion.IsCorrect
    End Function

    <Theory>
    <InlineData(Cenumerators.QuestionTypeEnum.enuQuesBuildList, "MsBuildListCtrl")>
    <InlineData(Cenumerators.QuestionTypeEnum.enuQuesReorderList, "MsReOrderListCtrl")>
    <InlineData(Cenumerators.QuestionTypeEnum.enuQuesBuildAndReorder, "MsBuildAndReorderListCtrl")>
    <InlineData(Cenumerators.QuestionTypeEnum.enuQuesCreateTree, "MsCreateATreeCtrl")>
    <InlineData(Cenumerators.QuestionTypeEnum.enuQuesDropAndConnect, "MsDropAndConnectCtrl")>
    <InlineData(Cenumerators.QuestionTypeEnum.enuQuesSelectAndPlace, "MsSelectPlaceCtrl")>
    <InlineData(Cenumerators.QuestionTypeEnum.enuQuesHotArea, "MsHotAreaCtrl")>
    <InlineData(Cenumerators.QuestionTypeEnum.enuQuesConsole, "MsConsoleCtrl")>
    <InlineData(Cenumerators.QuestionTypeEnum.enuQuesLiveScreen, "MsLiveScreenCtrl")>
    <InlineData(Cenumerators.QuestionTypeEnum.enuQuesHotSpot, "LormeBexCtrl")>
    <InlineData(Cenumerators.QuestionTypeEnum.enuQuesMultipleHotspot, "LormeBexCtrl")>
    Public Sub AnswersEachSimulationType(ByVal piType As Cenumerators.QuestionTypeEnum, ByVal psControl As String)
        Ui.Run(Sub()
            TakeTestTests.OpenPractice()
            TelriVel.My.MyProject.Forms.frmMsTestOptionsRevised.btnStudyStartTest.PerformClick()
            Application.DoEvents()
            Dim oQuestion As CQuestion = TakeTestTests.ShowQuestionOfType(piType)
            Dim oUser As Control = QuestionForm.Controls.Find(psControl & "1", True)(0)
            Assert.True(oUser.Visible)

            oUser.Select()
            Answer(piType, oUser, True)
            Dim sGiven As String = CObj(oUser).CompileAnswer()
            Assert.True(LeaveAndScore(oQuestion))

            ' Returning, the user finds the answer given and changes it.
            TakeTestTests.ShowQuestionOfType(piType)
            ' A right answer comes back as the test's own, which places the objects to connect where it says.
            Assert.Equal(Unplaced(sGiven), Unplaced(CObj(oUser).CompileAnswer()))
            oUser.Select()
            Answer(piType, oUser, False)
            Assert.False(LeaveAndScore(oQuestion))

            QuestionForm.Display(True, True, "", False, False)
            Dim oCorrect As Control = QuestionForm.Controls.Find(psControl & "2", True)(0)
            Assert.True(oCorrect.Visible)
            Assert.False(CObj(oCorrect).EnabledState)
            If psControl = "LormeBexCtrl" Then
                ' The correct area is drawn where the user's copy shows only the picture.
                Dim oPoint As Point = If(piType = Cenumerators.QuestionTypeEnum.enuQuesHotSpot, New Point(46, 65), New Point(176, 35))
                Assert.NotEqual(Pixel(oUser, oPoint), Pixel(oCorrect, oPoint))
            Else
                ' The locked copy holds the correct answer: scored, it is right.
                goTest.ProcessLocalEngineQuestion(False, oQuestion.QuestionID, False, {"", CObj(oCorrect).CompileAnswer()}, "")
                Assert.True(oQuestion.IsCorrect)
            End If
           End Sub)
    End Sub
End Class
