''' <summary>The calls outside programs make through IEFM (EFMEditorLib.EFM).</summary>
Public Class EFMTests

    <Fact>
    Public Sub EditorOpensOnTheAskedTabAndClosesOnRequest()
        Dim file As String = Path.Combine(NewFolder(), "river.efm")
        Dim efm As New EFMEditorLib.EFM
        efm.createProject(file)
        efm.SaveProject()
        efm.openProject(file)
        Assert.Equal("river", efm.GetProjectName)
        OnUi(Sub()
                 efm.editAlternative()
                 Dim editor As EFMEditor.frmMain = Application.OpenForms.OfType(Of EFMEditor.frmMain).Last()
                 Assert.True(editor.Visible)
                 Assert.Equal(1, editor.SSTab1.SelectedIndex)
                 efm.closeApplication()
                 Assert.True(PumpUntil(Function() editor.IsDisposed, 10))
             End Sub)
    End Sub

End Class
