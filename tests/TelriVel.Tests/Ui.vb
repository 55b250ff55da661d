Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's forms live on one thread, as in the program (My.Forms keeps its default instances
''' per thread): each test runs its steps there through Ui.Run.
''' </summary>
Friend Module Ui
    Private ReadOnly moReady As New ManualResetEvent(False)
    Private moInvoker As Control

    Private Sub MessageLoop()
        moInvoker = New Control()
        moInvoker.CreateControl()
        moReady.Set()
        Application.Run()
    End Sub

    Friend Sub Run(ByVal poSteps As Action)
        If moInvoker Is Nothing Then
            Dim oThread As New Thread(AddressOf MessageLoop) With {.IsBackground = True}
            oThread.SetApartmentState(ApartmentState.STA)
            oThread.Start()
            moReady.WaitOne()
            ' The loop ends, and its forms go, before the runner unloads the tests: a thread aborted
            ' while it painted hung the unload now and then.
            AddHandler AppDomain.CurrentDomain.DomainUnload, Sub()
                                                                 moInvoker.BeginInvoke(New MethodInvoker(AddressOf Application.ExitThread))
                                                                 oThread.Join(5000)
                                                             End Sub
        End If
        Dim oError As Exception = Nothing
        moInvoker.Invoke(Sub()
                             Try
                                 poSteps()
                             Catch ex As Exception
                                 oError = ex
                             End Try
                         End Sub)
        If oError IsNot Nothing Then Throw New Exception(oError.Message, oError)
    End Sub

    Friend ReadOnly Property Forms As TelriVel.My.MyProject.MyForms
        Get
            Return TelriVel.My.MyProject.Forms
        End Get
    End Property

    ' Runs pAction on the next form of type T once the program shows it (its dialogs are modal).
    Friend Sub WhenShown(Of T As Form)(ByVal pAction As Action(Of T))
        Dim oTimer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    Dim oForm As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                    If oForm Is Nothing Then Exit Sub
                                    oTimer.Dispose()
                                    Try
                                        pAction(oForm)
                                    Catch ex As Exception
                                        ' The test fails on what follows rather than wait on the dialog.
                                        oForm.Close()
                                    End Try
                                End Sub
        oTimer.Start()
    End Sub

    Private mbStarted As Boolean

    ' The program's start, on a new database and no test records (.tst) the first time; with the
    ' main window up, back to a fresh test launcher as the program goes back to it.
    Friend Sub StartProgram()
        If Not mbStarted Then
            IO.File.Delete(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MsLocal.mdb"))
            For Each sRecords As String In IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Tests"), "*.tst")
                IO.File.Delete(sRecords)
            Next
            mbStarted = True
        End If
        If TelriVel.My.MyProject.Forms.frmMain.Visible Then
            TelriVel.My.MyProject.Forms.frmMain.RemoveExistingTest("frmMain")
            TelriVel.My.MyProject.Forms.frmMsOpenRevised.Display()
        Else
            TelriVel.My.MyProject.Forms.frmMain.Show()
        End If
        Application.DoEvents()
    End Sub
End Module
