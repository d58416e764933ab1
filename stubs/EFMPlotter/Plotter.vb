' Stand-in for the separate plotter program that Plot > Activate Plotter starts
' (modMain.RunEFMPlotter runs HEC-EFMPlotter.exe with the plot file as its argument). It opens a
' window titled "<plot name>.plt - HEC-EFM Plotter", the title RunEFMPlotter looks for, and lists
' the records of Arrays\arrays.dss in the plot file's folder, read through the DSS stand-in.
Module Plotter
    Sub Main(ByVal args() As String)
        Dim plotFile As String = If(args.Length > 0, args(0), "")
        Dim arraysDss As String = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(plotFile)), "Arrays", "arrays.dss")
        Dim frm As New Form With {.Text = Path.GetFileNameWithoutExtension(plotFile) & ".plt - HEC-EFM Plotter", .Width = 640, .Height = 480}
        Dim lst As New ListBox With {.Dock = DockStyle.Fill, .HorizontalScrollbar = True, .Font = New Font(FontFamily.GenericMonospace, 9)}
        frm.Controls.Add(lst)
        lst.Items.Add(arraysDss)
        If Not File.Exists(arraysDss) Then
            lst.Items.Add("No such file.")
        Else
            Dim catFile As String = Path.GetTempFileName()
            Using dss As New HecDssFile
                If dss.ZOPEN(arraysDss) <> 0 Then
                    lst.Items.Add("The file cannot be read.")
                Else
                    dss.MakeCat(catFile)
                    ' The catalog has ten header lines, then one line per record.
                    lst.Items.AddRange(File.ReadAllLines(catFile).Skip(10).ToArray())
                    dss.ZCLOSE()
                End If
            End Using
            File.Delete(catFile)
        End If
        Application.Run(frm)
    End Sub
End Module
