Imports System.IO

''' <summary>The rules that the main-window jobs rest on.</summary>
Public Class PanelRulesTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh main form for each test, closed in Dispose.
    ''' </summary>
    Private ReadOnly form As FormView = OpenMainForm()

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
    End Sub

    <Fact>
    Public Sub ASelectedPanelIsOverwrittenAndNoSelectionInserts()
        form.BtnNewFile.PerformClick()
        ' The number after the form is the page index on tabControl: 0 for six labels, 1 for
        ' three, 2 for one.
        SavePanel(form, 0, form.btnSaveInsert6, form.TBCartellinoA6, "A", form.TBCartellinoF6, "F")
        form.btnFirst.PerformClick()
        ' Panel 1 is selected and unlocked, so the 3-label save rewrites the same row. It becomes
        ' a 3-label panel, F is cleared, it gets tree icon 1 and has three label nodes.
        form.BtnModify.PerformClick()
        SavePanel(form, 1, form.btnSaveInsert3, form.TBCartellinoA3, "Tre")
        Dim row As Pulsantiere.PulsantieraRow = form.DatasetPulsantiere.Pulsantiera(0)
        Assert.Equal(1, form.DatasetPulsantiere.Pulsantiera.Count)
        Assert.Equal(3, row.NumCartellini)
        Assert.Equal("", row.TextCartellinoF)
        Assert.Equal(1, form.treeViewPulsantiere.Nodes(0).ImageIndex)
        Assert.Equal(3, form.treeViewPulsantiere.Nodes(0).Nodes.Count)
        ' New clears the selection, so the one-label save inserts panel "2", and the counter shows
        ' no current panel.
        form.BtnNew.PerformClick()
        SavePanel(form, 2, form.btnSaveInsert1, form.TBCartellinoA1, "Uno")
        Assert.Equal(2, form.DatasetPulsantiere.Pulsantiera.Count)
        Assert.Equal("2", form.DatasetPulsantiere.Pulsantiera(1).TextPulsantiera)
        Assert.Equal("0/2", form.tBShowCurrRec.Text)
    End Sub

    <Fact>
    Public Sub QuadraPanelsKeepTheirTypeAndOnlyTheirLabels()
        form.BtnNewFile.PerformClick()
        ' Under the Quadra module, page 2 is the 4-label sheet. The row keeps type "Quadra" and 4
        ' labels, E onward stays empty, and the tree icon is 12.
        form.cbModules.SelectedIndex = 0
        SavePanel(form, 2, form.btnSaveInsertQuadra4, form.TBQuadra4A, "A", form.TBQuadra4D, "D")
        Dim row As Pulsantiere.PulsantieraRow = form.DatasetPulsantiere.Pulsantiera(0)
        Assert.Equal("Quadra", row.TipoPulsantiera)
        Assert.Equal(4, row.NumCartellini)
        Assert.Equal("D", row.TextCartellinoD)
        Assert.Equal("", row.TextCartellinoE)
        Assert.Equal(12, form.treeViewPulsantiere.Nodes(0).ImageIndex)
        Assert.Equal(4, form.treeViewPulsantiere.Nodes(0).Nodes.Count)
    End Sub

    <Fact>
    Public Sub OneLabelPanelsOpenOnTheirOwnPageByIcon()
        form.BtnNewFile.PerformClick()
        ' A one-label iKall panel, then a one-label and a 4-label Quadra panel. The one-label
        ' Quadra node gets icon 14.
        SavePanel(form, 2, form.btnSaveInsert1, form.TBCartellinoA1, "iKall")
        form.cbModules.SelectedIndex = 0
        SavePanel(form, 0, form.btnSaveInsertQuadra1, form.TBQuadra1, "Quadra")
        SavePanel(form, 2, form.btnSaveInsertQuadra4, form.TBQuadra4A, "Four")
        Assert.Equal(14, form.treeViewPulsantiere.Nodes(1).ImageIndex)
        ' Loading picks the page from the panel. The iKall panel goes to tabControl page 2, and
        ' the one-label Quadra panel goes to TabQuadra page 0, read-only.
        form.btnFirst.PerformClick()
        Assert.True(form.tabControl.Visible)
        Assert.Equal(2, form.tabControl.SelectedIndex)
        Assert.Equal("iKall", form.TBCartellinoA1.Text)
        form.btnNext.PerformClick()
        Assert.True(form.TabQuadra.Visible)
        Assert.False(form.tabControl.Visible)
        Assert.Equal(0, form.TabQuadra.SelectedIndex)
        Assert.Equal("Quadra", form.TBQuadra1.Text)
        Assert.True(form.TBQuadra1.ReadOnly)
        form.btnNext.PerformClick()
        Assert.Equal(2, form.TabQuadra.SelectedIndex)
        Assert.Equal("Four", form.TBQuadra4A.Text)
        ' Modify enables TabQuadra and unlocks the loaded Quadra boxes.
        form.BtnModify.PerformClick()
        Assert.True(form.TabQuadra.Enabled)
        Assert.False(form.TBQuadra4A.ReadOnly)
    End Sub

    <Fact>
    Public Sub NavigationStopsAtTheEndsAndStartsFromTheFirstPanel()
        form.BtnNewFile.PerformClick()
        ' In an empty file the counter reads 0/0, and Next leaves it there.
        Assert.Equal("0/0", form.tBShowCurrRec.Text)
        form.btnNext.PerformClick()
        Assert.Equal("0/0", form.tBShowCurrRec.Text)
        SavePanel(form, 0, form.btnSaveInsert6, form.TBCartellinoA6, "1")
        SavePanel(form, 0, form.btnSaveInsert6, form.TBCartellinoA6, "2")
        ' After the inserts no panel is current (0/2). Prev then starts from the first panel, and
        ' a second Prev stays on it.
        form.btnPrev.PerformClick()
        Assert.Equal("1/2", form.tBShowCurrRec.Text)
        form.btnPrev.PerformClick()
        Assert.Equal("1/2", form.tBShowCurrRec.Text)
        form.btnLast.PerformClick()
        ' Next on the last panel stays on 2/2.
        form.btnNext.PerformClick()
        Assert.Equal("2/2", form.tBShowCurrRec.Text)
        Assert.Equal("2", form.TBCartellinoA6.Text)
    End Sub

    <Fact>
    Public Sub ContactsInWholeSixesAddNoEmptyPanel()
        ' The root element differs from the one in MainWindowTests, yet the Name entries still
        ' load. Twelve names fill exactly two panels, so no third, empty panel is added.
        Dim contacts As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".xml")
        File.WriteAllText(contacts, "<Rubrica>" & String.Concat(Enumerable.Range(1, 12).Select(Function(i) "<Name><Utente>N" & i & "</Utente></Name>")) & "</Rubrica>")
        Try
            ConfirmFile(form.openFileDialog, contacts)
        Finally
            File.Delete(contacts)
        End Try
        Assert.Equal(2, form.DatasetPulsantiere.Pulsantiera.Count)
        Assert.Equal("N12", form.DatasetPulsantiere.Pulsantiera(1).TextCartellinoF)
        Assert.Equal("2", form.DatasetPulsantiere.Pulsantiera(1).TextPulsantiera)
    End Sub

    ''' <summary>
    ''' Each row gives the module index, the sheet keys that must be enabled, the tabs that must be
    ''' enabled and the tabs that must be disabled. An empty string splits to {""}, which matches no
    ''' key, so nothing is checked for it. Row 3, for example: only the 6 sheet is enabled, page 6
    ''' is enabled, pages 3 and 1 are disabled.
    ''' </summary>
    <Theory>
    <InlineData(0, "Quadra", "", "")>
    <InlineData(1, "Libera 6 3 1 Dymo", "6 3 1", "")>
    <InlineData(2, "6 3 1", "6 3 1", "")>
    <InlineData(3, "6", "6", "3 1")>
    <InlineData(4, "6 1", "6 1", "3")>
    Public Sub EachModuleEnablesItsSheetsAndTabs(ByVal index As Integer, ByVal sheets As String, ByVal tabs As String, ByVal disabledTabs As String)
        form.BtnNewFile.PerformClick()
        ' Going through module 3 first makes each row's selection a change from another module.
        ' Row 3 itself is already set by this first step.
        form.cbModules.SelectedIndex = 3
        form.cbModules.SelectedIndex = index
        Dim sheetButtons As New Dictionary(Of String, RadioButton()) From {
            {"Libera", {form.RBCartaLibera}}, {"Quadra", {form.RBCartaQuadra}}, {"6", {form.RBCarta6Pulsanti}}, {"3", {form.RBCarta3Pulsanti}},
            {"1", {form.RBCartaModuloSingolo}}, {"Dymo", {form.RBDymo24_6Pulsanti, form.RBDymo24_3Pulsanti, form.RBDymo12_6Pulsanti, form.RBDymo12_3Pulsanti}}}
        For Each sheet In sheetButtons
            For Each button As RadioButton In sheet.Value
                ' Each radio button must be enabled exactly when its key is listed. The four Dymo
                ' buttons share the key "Dymo".
                Assert.Equal(sheets.Split(" "c).Contains(sheet.Key), button.Enabled)
            Next
        Next
        Dim pages As New Dictionary(Of String, TabPage) From {{"6", form.tabPage6Btn}, {"3", form.tabPage3Btn}, {"1", form.tabPage1Btn}}
        For Each page In pages
            If tabs.Split(" "c).Contains(page.Key) Then Assert.True(page.Value.Enabled, page.Key)
            If disabledTabs.Split(" "c).Contains(page.Key) Then Assert.False(page.Value.Enabled, page.Key)
        Next
        ' Module 0 alone shows TabQuadra. Every other module shows tabControl and checks the
        ' 6-button sheet.
        Assert.Equal(index = 0, form.TabQuadra.Visible)
        Assert.Equal(index <> 0, form.tabControl.Visible)
        Assert.Equal(index <> 0, form.RBCarta6Pulsanti.Checked)
    End Sub

End Class
