<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Every test runs its work on one thread that owns all the forms of the run. That thread starts
''' the way the program does, behind the licence agreement, which it accepts.
''' </summary>
Public Module TestSupport

    Private mQueue As New BlockingCollection(Of Action)
    Private mThread As Thread

    ''' <summary>Runs the work on the forms' thread and waits for it; its exception reaches the test.</summary>
    Public Sub OnUi(ByVal work As Action)
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        SyncLock mQueue
            If mThread Is Nothing Then
                mThread = New Thread(AddressOf Loop_)
                mThread.SetApartmentState(ApartmentState.STA)
                mThread.IsBackground = True
                mThread.Start()
                mQueue.Add(AddressOf AcceptLicence)
            End If
        End SyncLock
        mQueue.Add(Sub()
                       Try
                           work()
                       Catch ex As Exception
                           failure = ex
                       End Try
                       done.Set()
                   End Sub)
        done.Wait()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Sub Loop_()
        For Each work In mQueue.GetConsumingEnumerable()
            work()
        Next
    End Sub

    Private Sub AcceptLicence()
        Dim dlg As New EFMEditor.dlgLicenseAgreement
        Answer(Sub() dlg.cmdAccept.PerformClick())
        dlg.ShowFirstTime()
    End Sub

    ''' <summary>Answers the modal dialog that the next call opens, once the message loop runs.</summary>
    Public Sub Answer(ByVal reply As Action)
        Dim t As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               reply()
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Answers the reorder dialog that the next call opens: the third item goes first.</summary>
    Public Sub AnswerReorderThirdFirst()
        Answer(Sub()
                   With EFMEditor.frmReorder.DefInstance
                       .lstItems.SelectedIndex = 2
                       .cmdUp.PerformClick()
                       .cmdUp.PerformClick()
                       .cmdOK.PerformClick()
                   End With
               End Sub)
    End Sub

    ''' <summary>Answers the message box that the next call opens with the given result.</summary>
    Public Sub AnswerMessageBox(ByVal result As DialogResult)
        Answer(Sub() Application.OpenForms(Application.OpenForms.Count - 1).DialogResult = result)
    End Sub

    ''' <summary>
    ''' Raises a control's event as the user's mouse or keyboard would, through its protected
    ''' method (On..., or ProcessDialogKey with a key).
    ''' </summary>
    Public Sub Raise(ByVal target As Control, ByVal onMethod As String, ByVal e As Object)
        GetType(Control).GetMethod(onMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ''' <summary>Pumps the message loop until the condition holds, for at most the given seconds.</summary>
    Public Function PumpUntil(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 60) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > until Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return True
    End Function

    ''' <summary>Reads the project file and shows it in the main window, as opening it does.</summary>
    Public Sub ShowInMainWindow(ByVal file As String)
        Dim opened As New EFMEngine.ModelData
        opened.ReadFrom(file)
        EFMEditor.frmMain.DefInstance.SetModelData(opened, file)
        EFMEditor.frmMain.DefInstance.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>A new empty folder for one test.</summary>
    Public Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "efmtest-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

End Module
