' An outside program's part: it drives the editor's IEFM object as another program would.
' Usage: mono EFMDriver.exe project.efm
Module Program

    ''' <summary>
    ''' Opens the project named on the command line, starts a computation and pumps Windows messages
    ''' until the ComputeComplete handler sets mblnDone, then prints the output file's path under
    ''' WorkingPath. The other two handlers echo status and progress events to the console.
    ''' </summary>
    Private WithEvents mobjEFM As EFMEditorLib.EFM
    Private mblnDone As Boolean

    Sub Main(ByVal args() As String)
        Dim strProject As String = System.IO.Path.GetFullPath(args(0))

        mobjEFM = New EFMEditorLib.EFM
        mobjEFM.openProject(strProject)
        mobjEFM.Compute(True)
        ' The loop ends only once ComputeComplete sets mblnDone; if that event never comes, it
        ' waits forever.
        Do Until mblnDone
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(10)
        Loop
        Console.WriteLine("Output: " & System.IO.Path.Combine(mobjEFM.WorkingPath, "efmoutput.xml"))
    End Sub

    Private Sub mobjEFM_StatusMessage(ByVal Message As String, ByVal Flash As Boolean) Handles mobjEFM.StatusMessage
        Console.WriteLine("Status: " & Message)
    End Sub

    Private Sub mobjEFM_ComputeStatus(ByVal sngVal As Single) Handles mobjEFM.ComputeStatus
        Console.WriteLine("Progress: " & sngVal)
    End Sub

    Private Sub mobjEFM_ComputeComplete() Handles mobjEFM.ComputeComplete
        Console.WriteLine("Compute complete")
        mblnDone = True
    End Sub

End Module
