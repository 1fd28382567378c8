Public Class MainWindowTests

    <Fact>
    Public Sub J1_StartShowsTheMainWindowInTheOsLanguage()
        Dim form As FormView = OpenMainForm()
        Assert.Equal("Art1235", form.Text)
        Assert.Equal("iKall", form.cbModules.Text)
        Assert.True(form.RBCarta6Pulsanti.Checked)
        Assert.Equal("Language", form.MenuItemLang.Text)
        Assert.Equal("Open a file of panels or a contact list", form.ToolTip.GetToolTip(form.btnOpen))
        Assert.StartsWith(form.fontDialog.Font.Name & " - ", form.tBFontDescr.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub Probe_ClearAsksAndOkDeletes()
        Dim form As FormView = OpenMainForm()
        form.BtnNewFile.PerformClick()
        form.TBCartellinoA6.Text = "Rossi"
        form.btnSaveInsert6.PerformClick()
        form.btnFirst.PerformClick()
        Console.WriteLine("count " & form.DatasetPulsantiere.Pulsantiera.Count & " sel " & (form.treeViewPulsantiere.SelectedNode IsNot Nothing) & " nodes " & form.treeViewPulsantiere.Nodes.Count)
        Dim text As String = WithModal(Sub() form.BtnClearCurrent.PerformClick(), Sub(box) Answer(box, DialogResult.OK))
        Assert.Equal("Delete the selected button panel?", text)
        Assert.Equal(0, form.DatasetPulsantiere.Pulsantiera.Count)
        form.Close()
    End Sub

End Class
