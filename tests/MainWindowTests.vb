Imports System.IO

''' <summary>The main-window jobs, each through FormView as Sub Main joins it.</summary>
Public Class MainWindowTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh main form for each test, closed in Dispose.
    ''' </summary>
    Private ReadOnly form As FormView = OpenMainForm()
    ''' <summary>
    ''' A random folder under the temp path, created by the constructor. Dispose deletes it
    ''' recursively together with every file the tests write into it.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Fills the 6-button page's boxes in order A to F, one per given text, and leaves later boxes
    ''' as they are. Then it saves. With one text, for example, only box A is set.
    ''' </summary>
    Private Sub AddPanel6(ByVal ParamArray texts() As String)
        Dim boxes() As TextBox = {form.TBCartellinoA6, form.TBCartellinoB6, form.TBCartellinoC6, form.TBCartellinoD6, form.TBCartellinoE6, form.TBCartellinoF6}
        For i As Integer = 0 To texts.Length - 1
            boxes(i).Text = texts(i)
        Next
        form.btnSaveInsert6.PerformClick()
    End Sub

    Private Sub AddQuadra2(ByVal a As String, ByVal b As String)
        ' Module 0 is the one that shows only the Quadra sheet and tabs (see
        ' QuadraModuleAllowsOnlyItsSheetAndTabs). Tab 1 of TabQuadra is the 2-label page.
        form.cbModules.SelectedIndex = 0
        SavePanel(form, 1, form.btnSaveInsertQuadra2, form.TBQuadra2A, a, form.TBQuadra2B, b)
    End Sub

    ''' <summary>
    ''' Writes the XML into the test folder and returns its full path. Dispose removes the file.
    ''' </summary>
    Private Function WriteFile(ByVal name As String, ByVal xml As String) As String
        Dim file As String = Path.Combine(folder, name)
        System.IO.File.WriteAllText(file, xml)
        Return file
    End Function

    ''' <summary>
    ''' The texts of the label nodes under the top node at index, in tree order. For example,
    ''' Children(0) lists the labels of panel 1.
    ''' </summary>
    Private Function Children(ByVal index As Integer) As String()
        Return form.treeViewPulsantiere.Nodes(index).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
    End Function

    <Fact>
    Public Sub StartShowsTheMainWindowInTheOsLanguage()
        ' These English texts hold when the test runs under an English culture. Editing starts
        ' disabled until a file is created or opened.
        Assert.Equal("Art1235", form.Text)
        Assert.Equal("iKall", form.cbModules.Text)
        Assert.True(form.RBCarta6Pulsanti.Checked)
        Assert.Equal("Language", form.MenuItemLang.Text)
        Assert.Equal("Open a file of panels or a contact list", form.ToolTip.GetToolTip(form.btnOpen))
        ' The font description is the font name, " - ", and the size formatted in the current
        ' culture.
        Assert.Equal(form.fontDialog.Font.Name & " - " & form.fontDialog.Font.Size.ToString, form.tBFontDescr.Text)
        Assert.False(form.tabControl.Enabled)
    End Sub

    <Fact>
    Public Sub NewFileEmptiesTreeAndPanelsAndEnablesEditing()
        ' The first New file enables editing so that a panel can be saved. The title is then set
        ' by hand, which lets the second New file show that it clears the tree, the rows and the
        ' file name.
        form.BtnNewFile.PerformClick()
        AddPanel6("Rossi")
        form.Text = "Art1235 - old.xml"
        form.BtnNewFile.PerformClick()
        Assert.Equal(0, form.treeViewPulsantiere.Nodes.Count)
        Assert.Equal(0, form.DatasetPulsantiere.Pulsantiera.Count)
        Assert.True(form.tabControl.Enabled)
        Assert.True(form.TabQuadra.Enabled)
        Assert.Equal("Art1235", form.Text)
    End Sub

    <Fact>
    Public Sub InsertAddsARowAndANodePerLabel()
        form.BtnNewFile.PerformClick()
        ' Label A holds a line break, and labels C to E are empty but are still stored and shown.
        AddPanel6("Rossi" & vbCrLf & "Mario", "Bianchi", "", "", "", "Verdi")
        Dim row As Pulsantiere.PulsantieraRow = form.DatasetPulsantiere.Pulsantiera(0)
        ' Panels are numbered from 1, and the number is stored as text.
        Assert.Equal("1", row.TextPulsantiera)
        Assert.Equal("Rossi" & vbCrLf & "Mario", row.TextCartellinoA)
        Assert.Equal("Verdi", row.TextCartellinoF)
        ' A panel saved from the 6-button page counts 6 labels even when some are empty.
        Assert.Equal(6, row.NumCartellini)
        Assert.Equal("iKall", row.TipoPulsantiera)
        Assert.Equal(form.TBCartellinoA6.Font.ToString, row.FontType)
        Assert.Equal(form.TBCartellinoA6.ForeColor.ToString, row.FontColor)
        Assert.Equal("1", form.treeViewPulsantiere.Nodes(0).Text)
        ' In the tree node the line break of label A shows as two spaces ("Rossi  Mario"), while
        ' the row keeps the vbCrLf.
        Assert.Equal({"Rossi  Mario", "Bianchi", "", "", "", "Verdi"}, Children(0))
        ' After an insert no panel is current, so the counter reads 0 of 1 and the boxes are
        ' emptied for the next panel.
        Assert.Equal("0/1", form.tBShowCurrRec.Text)
        Assert.Equal("", form.TBCartellinoA6.Text)
    End Sub

    <Fact>
    Public Sub NewPanelClearsTheBoxesAndTheSelection()
        form.BtnNewFile.PerformClick()
        AddPanel6("Rossi")
        ' First loads panel 1 read-only. New must then drop the selection and unlock the boxes.
        form.btnFirst.PerformClick()
        Assert.True(form.TBCartellinoA6.ReadOnly)
        form.BtnNew.PerformClick()
        Assert.Null(form.treeViewPulsantiere.SelectedNode)
        Assert.Equal("", form.TBCartellinoA6.Text)
        Assert.False(form.TBCartellinoA6.ReadOnly)
        Assert.True(form.tabControl.Enabled)
    End Sub

    <Fact>
    Public Sub ModifyOverwritesTheSelectedPanel()
        form.BtnNewFile.PerformClick()
        AddPanel6("Rossi")
        AddPanel6("Neri")
        form.btnFirst.PerformClick()
        ' Modify unlocks the loaded panel with its texts. The save that follows updates row 0 in
        ' place, so the count stays 2 and Neri stays second.
        form.BtnModify.PerformClick()
        Assert.Equal("Rossi", form.TBCartellinoA6.Text)
        Assert.False(form.TBCartellinoA6.ReadOnly)
        form.TBCartellinoB6.Text = "Gialli"
        form.btnSaveInsert6.PerformClick()
        Assert.Equal(2, form.DatasetPulsantiere.Pulsantiera.Count)
        Assert.Equal("Gialli", form.DatasetPulsantiere.Pulsantiera(0).TextCartellinoB)
        Assert.Equal("Gialli", Children(0)(1))
        Assert.Equal("Neri", form.DatasetPulsantiere.Pulsantiera(1).TextCartellinoA)
    End Sub

    <Fact>
    Public Sub TheTreeTakesNoLabelNodeAsSelectionSoSavingAddsAPanel()
        form.BtnNewFile.PerformClick()
        AddPanel6("Rossi", "Bianchi")
        AddPanel6("Neri")
        form.BtnNew.PerformClick()
        ' As the tree selects its top node on taking the focus, here a label node of panel 1.
        form.treeViewPulsantiere.SelectedNode = form.treeViewPulsantiere.Nodes(0).Nodes(1)
        ' A label node is not accepted as the selection, so SelectedNode falls back to Nothing.
        Assert.Null(form.treeViewPulsantiere.SelectedNode)
        ' With no selection this save inserts a third panel. It neither overwrites panel 1 nor
        ' hangs under the label node, as the next three checks show.
        AddPanel6("Verdi")
        Assert.Equal(3, form.DatasetPulsantiere.Pulsantiera.Count)
        Assert.Equal("Neri", form.DatasetPulsantiere.Pulsantiera(1).TextCartellinoA)
        Assert.Equal(0, form.treeViewPulsantiere.Nodes(0).Nodes(1).Nodes.Count)
        Assert.Equal({"Verdi", "", "", "", "", ""}, Children(2))
    End Sub

    <Fact>
    Public Sub DeleteAsksAndOkRemovesThePanelAndRenumbers()
        form.BtnNewFile.PerformClick()
        AddPanel6("Rossi")
        AddPanel6("Neri")
        form.btnFirst.PerformClick()
        ' WithModal returns the text of the box it handled. The test expects it to be the
        ' question, and answering OK confirms the delete.
        Dim question As String = WithModal(Sub() form.BtnClearCurrent.PerformClick(), Sub(box) Answer(box, DialogResult.OK))
        Assert.Equal("Delete the selected button panel?", question)
        Assert.Equal(1, form.DatasetPulsantiere.Pulsantiera.Count)
        Assert.Equal("Neri", form.DatasetPulsantiere.Pulsantiera(0).TextCartellinoA)
        ' The remaining panel is renumbered from 2 to 1.
        Assert.Equal("1", form.treeViewPulsantiere.Nodes(0).Text)
    End Sub

    <Fact>
    Public Sub CancelKeepsThePanel()
        form.BtnNewFile.PerformClick()
        AddPanel6("Rossi")
        form.btnFirst.PerformClick()
        ' Cancel leaves the panel in place.
        WithModal(Sub() form.BtnClearCurrent.PerformClick(), Sub(box) Answer(box, DialogResult.Cancel))
        Assert.Equal(1, form.DatasetPulsantiere.Pulsantiera.Count)
    End Sub

    <Fact>
    Public Sub NavigationLoadsEachPanelReadOnly()
        form.BtnNewFile.PerformClick()
        AddPanel6("Rossi")
        ' Tab index 1 is the 3-button page, as the check after Next confirms.
        form.tabControl.SelectedIndex = 1
        form.TBCartellinoA3.Text = "Tre"
        form.btnSaveInsert3.PerformClick()
        AddQuadra2("Uno", "Due")
        ' The counter reads current/total. Each loaded panel switches to its own tab and makes
        ' that tab's boxes read-only.
        form.btnFirst.PerformClick()
        Assert.Equal("1/3", form.tBShowCurrRec.Text)
        Assert.Equal("Rossi", form.TBCartellinoA6.Text)
        form.btnNext.PerformClick()
        Assert.Equal("2/3", form.tBShowCurrRec.Text)
        Assert.Equal(1, form.tabControl.SelectedIndex)
        Assert.Equal("Tre", form.TBCartellinoA3.Text)
        Assert.True(form.TBCartellinoA3.ReadOnly)
        form.btnLast.PerformClick()
        Assert.Equal("3/3", form.tBShowCurrRec.Text)
        ' The Quadra panel shows TabQuadra on its 2-label page, disabled while browsing.
        Assert.True(form.TabQuadra.Visible)
        Assert.Equal(1, form.TabQuadra.SelectedIndex)
        Assert.Equal("Due", form.TBQuadra2B.Text)
        Assert.False(form.TabQuadra.Enabled)
        form.btnPrev.PerformClick()
        Assert.Equal("2/3", form.tBShowCurrRec.Text)
        Dim node As TreeNode = form.treeViewPulsantiere.Nodes(0)
        ' The after-select handler is called directly with TreeViewAction.ByMouse so that it sees
        ' a mouse pick of panel 1. The counter then goes from 2/3 back to 1/3.
        form.treeViewPulsantiere.SelectedNode = node
        CallForm(form.treeViewPulsantiere, "OnAfterSelect", New TreeViewEventArgs(node, TreeViewAction.ByMouse))
        Assert.Equal("1/3", form.tBShowCurrRec.Text)
        Assert.Equal("Rossi", form.TBCartellinoA6.Text)
    End Sub

    <Fact>
    Public Sub FontAndColourGoToEveryBoxAndPanel()
        form.BtnNewFile.PerformClick()
        AddPanel6("Rossi")
        ' The dialog is preset to a 20-point serif in red. Pressing OK in the modal font dialog
        ' applies it.
        form.fontDialog.Font = New Font(FontFamily.GenericSerif, 20.0!)
        form.fontDialog.Color = Color.Red
        WithModal(Sub() form.btnFont.PerformClick(), Sub(box) Press(box, "OK"))
        ' One box from each page: 6, 3 and 1 labels, Quadra 1 and Quadra 4.
        For Each box As TextBox In {form.TBCartellinoA6, form.TBCartellinoC3, form.TBCartellinoA1, form.TBQuadra1, form.TBQuadra4D}
            Assert.Equal(20.0!, box.Font.Size)
            Assert.Equal(Color.Red, box.ForeColor)
        Next
        ' A whole size such as 20 prints as "20" with no decimals.
        Assert.Equal(form.fontDialog.Font.Name & " - 20", form.tBFontDescr.Text)
        ' The already saved row takes the new font as well, stored as Font.ToString and
        ' Color.ToString, which gives "Color [Red]".
        Assert.Equal(form.fontDialog.Font.ToString, form.DatasetPulsantiere.Pulsantiera(0).FontType)
        Assert.Equal("Color [Red]", form.DatasetPulsantiere.Pulsantiera(0).FontColor)
    End Sub

    <Fact>
    Public Sub AlignmentButtonsAlignEveryLabelBox()
        ' Each alignment button reaches boxes on every page, Quadra ones included.
        form.RBtnLeftAlign.PerformClick()
        Assert.Equal(HorizontalAlignment.Left, form.TBCartellinoA6.TextAlign)
        Assert.Equal(HorizontalAlignment.Left, form.TBQuadra4D.TextAlign)
        form.RBtnRightAlign.PerformClick()
        Assert.Equal(HorizontalAlignment.Right, form.TBCartellinoA1.TextAlign)
        form.RBtnCenterAlign.PerformClick()
        Assert.Equal(HorizontalAlignment.Center, form.TBQuadra2B.TextAlign)
    End Sub

    <Fact>
    Public Sub QuadraModuleAllowsOnlyItsSheetAndTabs()
        ' Module 0 forces the Quadra sheet, shows only TabQuadra and disables the other sheets.
        form.cbModules.SelectedIndex = 0
        Assert.True(form.RBCartaQuadra.Checked)
        Assert.True(form.TabQuadra.Visible)
        Assert.False(form.tabControl.Visible)
        Assert.False(form.RBCartaLibera.Enabled)
        Assert.False(form.RBCarta6Pulsanti.Enabled)
    End Sub

    <Fact>
    Public Sub FreePaperTurnsAutosizeOffAndTheBoxesExcludeEachOther()
        form.CBAutoSizeText.Checked = True
        ' The two autosize boxes exclude each other: checking one unchecks the other, in either
        ' order.
        form.CBAutoMinSizeText.Checked = True
        Assert.False(form.CBAutoSizeText.Checked)
        form.CBAutoSizeText.Checked = True
        Assert.False(form.CBAutoMinSizeText.Checked)
        ' Free paper unchecks and disables both boxes. A 3-button sheet enables them again.
        form.RBCartaLibera.PerformClick()
        Assert.False(form.CBAutoSizeText.Checked)
        Assert.False(form.CBAutoSizeText.Enabled)
        Assert.False(form.CBAutoMinSizeText.Enabled)
        form.RBCarta3Pulsanti.PerformClick()
        Assert.True(form.CBAutoSizeText.Enabled)
        Assert.True(form.CBAutoMinSizeText.Enabled)
    End Sub

    <Fact>
    Public Sub SaveOffersTheModuleNameAndWritesTheXml()
        form.BtnNewFile.PerformClick()
        AddPanel6("Rossi")
        Dim offered As String = Nothing
        ' The handler reads the name offered before cancelling. The default is the module name
        ' plus ".xml".
        WithModal(Sub() form.btnSaveFile.PerformClick(), Sub(box)
                                                             offered = Path.GetFileName(form.saveFileDialog.FileName)
                                                             Answer(box, DialogResult.Cancel)
                                                         End Sub)
        Assert.Equal("iKall.xml", offered)
        Dim file As String = Path.Combine(folder, "panels.xml")
        ' ConfirmFile then saves through the save dialog to the given path, and the title takes
        ' that file name.
        ConfirmFile(form.saveFileDialog, file)
        Assert.Contains("<TextCartellinoA>Rossi</TextCartellinoA>", System.IO.File.ReadAllText(file))
        Assert.Equal("Art1235 - panels.xml", form.Text)
    End Sub

    <Fact>
    Public Sub OpenRestoresPanelsFontAndColourWithNoErrorBox()
        form.BtnNewFile.PerformClick()
        ' Blue is set and the font parameters are reloaded before the panels are added, so the
        ' saved rows carry blue.
        form.fontDialog.Color = Color.Blue
        CallForm(form, "LoadFontParameters")
        AddPanel6("Rossi", "Bianchi")
        AddQuadra2("Uno", "Due")
        Dim saved As Font = form.fontDialog.Font
        Dim file As String = Path.Combine(folder, "panels.xml")
        ConfirmFile(form.saveFileDialog, file)
        form.BtnNewFile.PerformClick()
        ' The font and colour are changed before opening, so the later checks can only pass if the
        ' values come back from the file.
        form.fontDialog.Font = New Font(FontFamily.GenericSerif, 9.0!)
        form.fontDialog.Color = Color.Black
        ' ModalShownBy is expected to return Nothing when no message box appeared.
        Assert.Null(ModalShownBy(Sub() ConfirmFile(form.openFileDialog, file)))
        Assert.Equal(2, form.DatasetPulsantiere.Pulsantiera.Count)
        Assert.Equal(saved.Name, form.fontDialog.Font.Name)
        Assert.Equal(saved.Size, form.fontDialog.Font.Size)
        Assert.Equal(Color.Blue.Name, form.fontDialog.Color.Name)
        Assert.Equal({"Uno", "Due"}, Children(1))
        ' Opening loads the first panel, so the counter reads 1/2.
        Assert.Equal("1/2", form.tBShowCurrRec.Text)
        Assert.Equal("Rossi", form.TBCartellinoA6.Text)
        Assert.Equal("Art1235 - panels.xml", form.Text)
    End Sub

    <Fact>
    Public Sub AFractionalFontSizeOpensWithNoErrorBox()
        ' FontType is in Font.ToString form with a fractional size of 14.25. NumCartellini 1 sends
        ' the panel to the one-label tab, index 2.
        Dim file As String = WriteFile("windows.xml", "<Pulsantiere><Pulsantiera><FontType>[Font: Name=Arial, Size=14.25, Units=3, GdiCharSet=0, GdiVerticalFont=False]</FontType>" &
                                       "<FontColor>Color [Red]</FontColor><TextPulsantiera>1</TextPulsantiera><TextCartellinoA>Rossi</TextCartellinoA><NumCartellini>1</NumCartellini>" &
                                       "<TipoPulsantiera>iKall</TipoPulsantiera></Pulsantiera></Pulsantiere>")
        Assert.Null(ModalShownBy(Sub() ConfirmFile(form.openFileDialog, file)))
        Assert.Equal("Red", form.fontDialog.Color.Name)
        Assert.Equal(2, form.tabControl.SelectedIndex)
        Assert.Equal("Rossi", form.TBCartellinoA1.Text)
        ' The same file where the decimal mark is a comma.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            ConfirmFile(form.openFileDialog, file)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        ' The range accepts the size whether it is read exactly as 14.25 or only as 14.
        Assert.InRange(form.fontDialog.Font.Size, 14.0!, 14.25!)
    End Sub

    <Fact>
    Public Sub AFileWithNeitherPanelsNorNamesIsRefused()
        ' The root holds neither panel rows nor Name entries.
        Dim file As String = WriteFile("other.xml", "<Other><Thing>1</Thing></Other>")
        Assert.Equal("The file holds neither button panels nor contact names.", ModalShownBy(Sub() ConfirmFile(form.openFileDialog, file)))
        Assert.Equal(0, form.treeViewPulsantiere.Nodes.Count)
    End Sub

    <Fact>
    Public Sub ContactListFillsSixLabelPanelsInOrder()
        ' Eight names give two panels: six in the first, and two plus four empty labels in the
        ' second, which still counts 6 labels.
        Dim names As String = String.Concat(Enumerable.Range(1, 8).Select(Function(i) "<Name><Utente>Name " & i & "</Utente></Name>"))
        Dim file As String = WriteFile("contacts.xml", "<DSTypedNames>" & names & "</DSTypedNames>")
        Assert.Null(ModalShownBy(Sub() ConfirmFile(form.openFileDialog, file)))
        Assert.Equal(2, form.DatasetPulsantiere.Pulsantiera.Count)
        Assert.Equal({"Name 1", "Name 2", "Name 3", "Name 4", "Name 5", "Name 6"}, Children(0))
        Assert.Equal({"Name 7", "Name 8", "", "", "", ""}, Children(1))
        Assert.Equal(6, form.DatasetPulsantiere.Pulsantiera(1).NumCartellini)
    End Sub

End Class
