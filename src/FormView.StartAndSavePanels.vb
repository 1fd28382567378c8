' Loads the form's localized texts and the module type list, then saves the tag texts typed on the
' panel tabs into the Pulsantiera table of DatasetPulsantiere while mirroring each panel as a
' top-level node in treeViewPulsantiere. Each save handler runs one of two paths. With no node
' selected, it appends a new row and a new node together. With a node selected, it overwrites the
' row at that node's Index and rebuilds the node's children. Because rows and top-level nodes are
' appended in step, a node's position is used as its row's position. FormResourceManager and
' FormCultureInfo must be set before any localized text is read.
Imports System.Security.AccessControl
Imports System.Resources

Partial Public Class FormView
    Inherits System.Windows.Forms.Form

#Region "Inizializza Ambiente"
    ''' <summary>
    ''' Runs once when the form loads. Its steps are ordered because later steps read what earlier
    ''' ones set: the resource manager and culture come first, then the localized texts, then the
    ''' module list and the default selections.
    ''' </summary>
    Private Sub FormView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'inizializzo la classe del resource manager
        'in base al gruppo di risorse che voglio caricare
        FormResourceManager = New Resources.ResourceManager("Art1235.UserMessage", System.Reflection.Assembly.GetExecutingAssembly())
        'inizializzo la cultura con il default dell'OS
        FormCultureInfo = Application.CurrentCulture
        'attivo Auto nel menù
        MenuItemLangAuto.Checked = True
        'azzera tutto
        ClearAll()
        'salva il titolo del form...
        Me.Text = Application.ProductName
        ' Must follow the two assignments above, because every lookup inside it passes
        ' FormCultureInfo to FormResourceManager. Calling it again after changing FormCultureInfo
        ' relabels the same controls in the new language.
        LoadResourceString()

        ' Called after ClearAll and the title, before the module list is built. Its own work is
        ' not part of this file.
        LoadFontParameters()

        'Inizializzo tipo modulo
        moduleTypeStrings.Add("Quadra")
        ' The insertion order of moduleTypeStrings defines the index of each module type. The
        ' combo box below receives the items in the same order, so a combo index and a list index
        ' always name the same module.
        moduleTypeStrings.Add("iKall")
        ' Index 2 of the list and of the combo.
        moduleTypeStrings.Add("iKall Metal")
        ' Index 3 of the list and of the combo.
        moduleTypeStrings.Add("316 Analog")
        ' Index 4, the last entry. Adding a type means adding it here and adding a matching
        ' cbModules item below, keeping the two in the same order.
        moduleTypeStrings.Add("Vandalcom")
        ' The items are copied one by one by position, so the combo shows exactly the five strings
        ' above in list order.
        cbModules.Items.Add(moduleTypeStrings(0))
        cbModules.Items.Add(moduleTypeStrings(1))
        cbModules.Items.Add(moduleTypeStrings(2))
        cbModules.Items.Add(moduleTypeStrings(3))
        ' The last copy. If the list grows without another line here, the combo silently shows
        ' fewer types than the list holds.
        cbModules.Items.Add(moduleTypeStrings(4))

        ' The six-tag paper format is the selection the form starts with.
        RBCarta6Pulsanti.Checked = True
        ' The ModuleTypes value is used directly as a position in cbModules. That enum member must
        ' therefore equal the index at which "iKall" was added above; reordering the list without
        ' updating the enum selects a different module at startup.
        cbModules.SelectedIndex = ModuleTypes.TypeiKall

    End Sub


    ''' <summary>
    ''' Assigns every localized caption and tooltip from FormResourceManager using FormCultureInfo.
    ''' All assignments share one Try, so the first exception shows its message and skips every
    ''' assignment after it. For a key absent from the resources, ResourceManager.GetString returns
    ''' Nothing instead of throwing, which leaves an empty tooltip or caption.
    ''' </summary>
    Private Sub LoadResourceString()
        Try

            '********************************
            '*  Begin ToolBar controls    *
            '********************************
            ToolTip.SetToolTip(BtnNewFile, FormResourceManager.GetString("BtnNewFile_tooltip", FormCultureInfo))
            ' Each toolbar button's tooltip key is its control name followed by "_tooltip".
            ToolTip.SetToolTip(btnOpen, FormResourceManager.GetString("btnOpen_tooltip", FormCultureInfo))
            ToolTip.SetToolTip(btnSaveFile, FormResourceManager.GetString("btnSaveFile_tooltip", FormCultureInfo))
            ToolTip.SetToolTip(btnPrintPreview, FormResourceManager.GetString("btnPrintPreview_tooltip", FormCultureInfo))
            ToolTip.SetToolTip(btnFont, FormResourceManager.GetString("btnFont_tooltip", FormCultureInfo))
            ' The alignment group box and its three radio buttons below all share the one
            ' GBHorAlignement_tooltip text, so hovering any of them shows the same hint.
            ToolTip.SetToolTip(GBHorAlignement, FormResourceManager.GetString("GBHorAlignement_tooltip", FormCultureInfo))
            ' Same key as the group box, not a key of its own.
            ToolTip.SetToolTip(RBtnLeftAlign, FormResourceManager.GetString("GBHorAlignement_tooltip", FormCultureInfo))
            ToolTip.SetToolTip(RBtnCenterAlign, FormResourceManager.GetString("GBHorAlignement_tooltip", FormCultureInfo))
            ToolTip.SetToolTip(RBtnRightAlign, FormResourceManager.GetString("GBHorAlignement_tooltip", FormCultureInfo))


            '********************************
            '*  Begin ModuleSample   *
            '********************************
            ToolTip.SetToolTip(tabPage6Btn, FormResourceManager.GetString("tabPage6Btn_tooltip", FormCultureInfo))
            ' The tab captions reuse the RBCarta*_tooltip strings, so each tab title matches the
            ' label of the paper-format radio button with the same number of tags.
            tabPage6Btn.Text = FormResourceManager.GetString("RBCarta6Pulsanti_tooltip", FormCultureInfo)
            ToolTip.SetToolTip(tabPage3Btn, FormResourceManager.GetString("tabPage3Btn_tooltip", FormCultureInfo))
            ' Three-tag tab title, from the same key as RBCarta3Pulsanti.
            tabPage3Btn.Text = FormResourceManager.GetString("RBCarta3Pulsanti_tooltip", FormCultureInfo)
            ToolTip.SetToolTip(tabPage1Btn, FormResourceManager.GetString("tabPage1Btn_tooltip", FormCultureInfo))
            ' Single-tag tab title, from the same key as RBCartaModuloSingolo.
            tabPage1Btn.Text = FormResourceManager.GetString("RBCartaModuloSingolo_tooltip", FormCultureInfo)
            ' The Quadra tabs take their caption from a key without the _tooltip suffix and their
            ' tooltip from a separate _tooltip key.
            tabQuadra1.Text = FormResourceManager.GetString("tabQuadra1", FormCultureInfo)
            ToolTip.SetToolTip(tabQuadra1, FormResourceManager.GetString("tabQuadra1_tooltip", FormCultureInfo))
            tabQuadra2.Text = FormResourceManager.GetString("tabQuadra2", FormCultureInfo)
            ToolTip.SetToolTip(tabQuadra2, FormResourceManager.GetString("tabQuadra2_tooltip", FormCultureInfo))
            tabQuadra4.Text = FormResourceManager.GetString("tabQuadra4", FormCultureInfo)
            ToolTip.SetToolTip(tabQuadra4, FormResourceManager.GetString("tabQuadra4_tooltip", FormCultureInfo))

            'toolTip relativo al pulsante SALVA/INSERISCI
            ToolTip.SetToolTip(btnSaveInsert6, FormResourceManager.GetString("btnSaveInsert_tooltip", FormCultureInfo))
            ToolTip.SetToolTip(btnSaveInsert3, FormResourceManager.GetString("btnSaveInsert_tooltip", FormCultureInfo))
            ToolTip.SetToolTip(btnSaveInsert1, FormResourceManager.GetString("btnSaveInsert_tooltip", FormCultureInfo))

            ' Record editing and navigation buttons follow the same control-name plus "_tooltip"
            ' key pattern.
            ToolTip.SetToolTip(BtnNew, FormResourceManager.GetString("BtnNew_tooltip", FormCultureInfo))
            ToolTip.SetToolTip(BtnClearCurrent, FormResourceManager.GetString("BtnClearCurrent_tooltip", FormCultureInfo))
            ToolTip.SetToolTip(BtnModify, FormResourceManager.GetString("BtnModify_tooltip", FormCultureInfo))
            ToolTip.SetToolTip(btnFirst, FormResourceManager.GetString("btnFirst_tooltip", FormCultureInfo))
            ToolTip.SetToolTip(btnLast, FormResourceManager.GetString("btnLast_tooltip", FormCultureInfo))

            ToolTip.SetToolTip(btnPrev, FormResourceManager.GetString("btnPrev_tooltip", FormCultureInfo))
            ToolTip.SetToolTip(btnNext, FormResourceManager.GetString("btnNext_tooltip", FormCultureInfo))
            ' The current-record box gets only a tooltip here. Its text is written elsewhere, for
            ' example by RefreshTextBoxCurrentRecord after an insert.
            ToolTip.SetToolTip(tBShowCurrRec, FormResourceManager.GetString("tBShowCurrRec_tooltip", FormCultureInfo))


            'FORMATO CARTA
            RBCartaLibera.Text = FormResourceManager.GetString("RBCartaLibera_tooltip", FormCultureInfo)
            RBCarta6Pulsanti.Text = FormResourceManager.GetString("RBCarta6Pulsanti_tooltip", FormCultureInfo)
            RBCarta3Pulsanti.Text = FormResourceManager.GetString("RBCarta3Pulsanti_tooltip", FormCultureInfo)
            RBCartaModuloSingolo.Text = FormResourceManager.GetString("RBCartaModuloSingolo_tooltip", FormCultureInfo)
            ToolTip.SetToolTip(RBCartaLibera, FormResourceManager.GetString("RBCartaLibera_tooltip", FormCultureInfo))
            ToolTip.SetToolTip(RBCarta6Pulsanti, FormResourceManager.GetString("RBCarta6Pulsanti_tooltip", FormCultureInfo))
            ToolTip.SetToolTip(RBCarta3Pulsanti, FormResourceManager.GetString("RBCarta3Pulsanti_tooltip", FormCultureInfo))
            ToolTip.SetToolTip(RBCartaModuloSingolo, FormResourceManager.GetString("RBCartaModuloSingolo_tooltip", FormCultureInfo))
            ' The Dymo captions are the localized tag-count text, then a line break, then a fixed
            ' tape size that is never translated. For example, the six-tag string becomes two
            ' lines ending with "Dymo® (24mm - 1")"; the doubled quote in the literal produces one
            ' inch mark.
            RBDymo24_6Pulsanti.Text = FormResourceManager.GetString("RBCarta6Pulsanti_tooltip", FormCultureInfo) + ControlChars.CrLf + "Dymo® (24mm - 1"")"
            RBDymo24_3Pulsanti.Text = FormResourceManager.GetString("RBCarta3Pulsanti_tooltip", FormCultureInfo) + ControlChars.CrLf + "Dymo® (24mm - 1"")"
            ' The 12 mm variants reuse the same six-tag and three-tag strings, with a different
            ' fixed second line.
            RBDymo12_6Pulsanti.Text = FormResourceManager.GetString("RBCarta6Pulsanti_tooltip", FormCultureInfo) + ControlChars.CrLf + "Dymo® (12mm - 1/2"")"
            RBDymo12_3Pulsanti.Text = FormResourceManager.GetString("RBCarta3Pulsanti_tooltip", FormCultureInfo) + ControlChars.CrLf + "Dymo® (12mm - 1/2"")"
            'GROUPBOX
            'TIPO DI CARTA GROUPBOX
            GBTipoCarta.Text = FormResourceManager.GetString("GBTipoCarta_tooltip", FormCultureInfo)
            ToolTip.SetToolTip(GBTipoCarta, FormResourceManager.GetString("GBTipoCarta_tooltip", FormCultureInfo))


            ' The two auto-size check boxes get only tooltips; their captions are not set here.
            ToolTip.SetToolTip(CBAutoSizeText, FormResourceManager.GetString("CBAutoSizeText_tooltip", FormCultureInfo))
            ToolTip.SetToolTip(CBAutoMinSizeText, FormResourceManager.GetString("CBAutoMinSizeText_tooltip", FormCultureInfo))
            ' Only the menu heading is localized. The language entries below are fixed strings.
            MenuItemLang.Text = FormResourceManager.GetString("MenuItemLang_Text", FormCultureInfo)
            ' Each language is written in its own language, so a user can find their language
            ' whatever the current culture is.
            MenuItemLangAuto.Text = "Auto"
            MenuItemLangIT.Text = "Italiano"
            MenuItemLangEN.Text = "English"
            MenuItemLangFR.Text = "Français"
            MenuItemLangDE.Text = "Deutsch"
            MenuItemLangNL.Text = "Nederlands"
            MenuItemLangPT.Text = "Português"
            MenuItemLangES.Text = "Español"

            ' The About item's text comes from the resources like the menu heading.
            MenuItemAbout.Text = FormResourceManager.GetString("MenuItemAbout_Text", FormCultureInfo)

        Catch ex As Exception
            ' Any failure above is reported with the product name as the caption, and the form
            ' keeps whatever texts were already assigned.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
        End Try

    End Sub
#End Region

#Region "Gestione Pulsantiere"
    ''' <summary>
    ''' Gestisce l'aggiunta dei dati relativi alla pulsantiera creata e visualizzata nella tabPage selezionata grazie
    ''' al salvataggio/inserimento del tasto in questione.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs"/> instance containing the event data.</param>
    ''' <remarks>Salva la pulsantiera di 6 cartellini in tabella</remarks>
    Private Sub btnSaveInsert6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveInsert6.Click
        'istanzio il Dataset pulsantiere, la tabella pulsantiera e creo una nuova riga
        'test di inserimento pulsantiera
        'La pulsantiera e i cartellini sono parte della stessa tabella PULSANTIERA
        'Carico la pulsantiera
        Dim nodoPulsantiera As TreeNode
        ' No selected node means insert a new six-tag panel. A selected node means overwrite the
        ' row that the node stands for.
        If treeViewPulsantiere.SelectedNode Is Nothing Then
            Dim rowPulsantiera As Pulsantiere.PulsantieraRow
            ' NewRow only builds a detached row with the table's schema. The row does not count in
            ' Rows.Count until it is added below.
            rowPulsantiera = DatasetPulsantiere.Pulsantiera.NewRow()
            ' The panel's label is the next number after the current row count. For example, with
            ' 3 rows already in the table, the new panel is labelled 4. This value also becomes
            ' the text of the new tree node.
            rowPulsantiera.TextPulsantiera = DatasetPulsantiere.Pulsantiera.Rows.Count + 1
            ' The font and colour of the first text box are stored as text for the whole panel.
            ' Color.ToString gives a form such as "Color [Black]", so reading the value back
            ' requires parsing that text.
            rowPulsantiera.FontType = TBCartellinoA6.Font.ToString
            rowPulsantiera.FontColor = TBCartellinoA6.ForeColor.ToString
            rowPulsantiera.TextCartellinoA = TBCartellinoA6.Text
            rowPulsantiera.TextCartellinoB = TBCartellinoB6.Text
            rowPulsantiera.TextCartellinoC = TBCartellinoC6.Text
            rowPulsantiera.TextCartellinoD = TBCartellinoD6.Text
            rowPulsantiera.TextCartellinoE = TBCartellinoE6.Text
            rowPulsantiera.TextCartellinoF = TBCartellinoF6.Text
            ' NumCartellini records how many of the six text columns carry content for this panel
            ' type.
            rowPulsantiera.NumCartellini = 6
            'indico modulo iKall
            rowPulsantiera.TipoPulsantiera = "iKall"

            Try
                ' BeginLoadData turns off notifications, index maintenance and constraint checks
                ' while the row is added. EndLoadData turns them back on and checks the
                ' constraints, which can throw. AcceptChanges then marks the row as Unchanged.
                DatasetPulsantiere.Tables("Pulsantiera").BeginLoadData()
                DatasetPulsantiere.Tables("Pulsantiera").Rows.Add(rowPulsantiera)
                DatasetPulsantiere.Tables("Pulsantiera").EndLoadData()
                DatasetPulsantiere.Tables("Pulsantiera").AcceptChanges()
                'aggiungo l'elemento alla treeView
                nodoPulsantiera = treeViewPulsantiere.Nodes.Add(rowPulsantiera.TextPulsantiera)
                ' The image index marks the panel kind in the tree. The six-tag save uses 0 on
                ' both paths.
                nodoPulsantiera.ImageIndex = 0


            Catch ex As Exception
                ' On failure the handler returns before any child nodes are added and before
                ' ClearTextBox, so the user's text stays in the boxes.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try
            ' One child node per tag. Line breaks are turned into two spaces so each tag fits on
            ' one tree line; for example, "Mario" CrLf "Rossi" is shown as "Mario  Rossi".
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoA.Replace(ControlChars.CrLf, "  "))
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoB.Replace(ControlChars.CrLf, "  "))
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoC.Replace(ControlChars.CrLf, "  "))
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoD.Replace(ControlChars.CrLf, "  "))
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoE.Replace(ControlChars.CrLf, "  "))
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoF.Replace(ControlChars.CrLf, "  "))

            ' Collapsing every node and then expanding only this one leaves just the panel that
            ' was saved open.
            treeViewPulsantiere.CollapseAll()
            nodoPulsantiera.ExpandAll()
            ' Called only on the insert path, after the table has gained a row. The update path
            ' does not call it.
            RefreshTextBoxCurrentRecord()

        Else
            Dim rowPulsantiera As Pulsantiere.PulsantieraRow

            Try
                ' The selected node's Index is taken as the row position. If no row exists at that
                ' position, Item throws, and the handler reports the error and stops without
                ' changing anything.
                rowPulsantiera = DatasetPulsantiere.Pulsantiera.Item(treeViewPulsantiere.SelectedNode.Index)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try
            ' Every field except TextPulsantiera is overwritten, so the panel keeps its number and
            ' the node keeps its label.
            rowPulsantiera.FontType = TBCartellinoA6.Font.ToString
            rowPulsantiera.FontColor = TBCartellinoA6.ForeColor.ToString
            rowPulsantiera.TextCartellinoA = TBCartellinoA6.Text
            rowPulsantiera.TextCartellinoB = TBCartellinoB6.Text
            rowPulsantiera.TextCartellinoC = TBCartellinoC6.Text
            rowPulsantiera.TextCartellinoD = TBCartellinoD6.Text
            rowPulsantiera.TextCartellinoE = TBCartellinoE6.Text
            rowPulsantiera.TextCartellinoF = TBCartellinoF6.Text
            ' Overwriting NumCartellini and TipoPulsantiera also lets a saved panel change its
            ' type to six-tag iKall.
            rowPulsantiera.NumCartellini = 6
            'indico modulo iKall
            rowPulsantiera.TipoPulsantiera = "iKall"
            ' Commits the edits so the row's state returns to Unchanged, the same as after an
            ' insert.
            DatasetPulsantiere.Tables("Pulsantiera").AcceptChanges()
            ' The node being refreshed is the one whose Index selected the row above.
            nodoPulsantiera = treeViewPulsantiere.SelectedNode
            'piluccio lo storico esistente e ricarico
            nodoPulsantiera.Nodes.Clear()
            ' Set again on update, because the panel may have had a different kind and image
            ' before.
            nodoPulsantiera.ImageIndex = 0
            ' The children are rebuilt from the row just written, with the same line-break
            ' replacement as on insert.
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoA.Replace(ControlChars.CrLf, "  "))
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoB.Replace(ControlChars.CrLf, "  "))
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoC.Replace(ControlChars.CrLf, "  "))
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoD.Replace(ControlChars.CrLf, "  "))
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoE.Replace(ControlChars.CrLf, "  "))
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoF.Replace(ControlChars.CrLf, "  "))
            ' The same collapse-then-expand as on insert, so only the edited panel is open.
            treeViewPulsantiere.CollapseAll()
            nodoPulsantiera.ExpandAll()
        End If
        ' Reached after either path succeeds. The early exits on error skip it, which keeps the
        ' typed text available for another try.
        ClearTextBox()
    End Sub

    ''' <summary>
    ''' Gestisce l'aggiunta dei dati relativi alla pulsantiera creata e visualizzata nella tabPage selezionata grazie
    ''' al salvataggio/inserimento del tasto in questione.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs"/> instance containing the event data.</param>
    ''' <remarks>Salva la pulsantiera di 3 cartellini in tabella</remarks>
    Private Sub btnSaveInsert3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveInsert3.Click
        'istanzio il Dataset pulsantiere, la tabella pulsantiera e creo una nuova riga
        'test di inserimento pulsantiera
        'La pulsantiera e i cartellini sono parte della stessa tabella PULSANTIERA
        'Carico la pulsantiere
        'Carico la pulsantiera
        Dim nodoPulsantiera As TreeNode
        ' The same insert-or-update choice as the six-tag save, reading the three text boxes on
        ' the three-tag tab.
        If treeViewPulsantiere.SelectedNode Is Nothing Then
            Dim rowPulsantiera As Pulsantiere.PulsantieraRow
            ' The untyped NewRow call on the typed table still builds a PulsantieraRow, so
            ' assigning it to the typed variable works.
            rowPulsantiera = DatasetPulsantiere.Tables("Pulsantiera").NewRow()
            ' For example, with 5 rows already in the table this panel is labelled 6.
            rowPulsantiera.TextPulsantiera = DatasetPulsantiere.Tables("Pulsantiera").Rows.Count + 1
            rowPulsantiera.FontType = TBCartellinoA3.Font.ToString
            rowPulsantiera.FontColor = TBCartellinoA3.ForeColor.ToString
            rowPulsantiera.TextCartellinoA = TBCartellinoA3.Text
            rowPulsantiera.TextCartellinoB = TBCartellinoB3.Text
            rowPulsantiera.TextCartellinoC = TBCartellinoC3.Text
            ' The unused columns D to F are set to empty strings rather than left as DBNull.
            ' Reading a DBNull column through a typed row property throws, and the tree and other
            ' readers use these properties.
            rowPulsantiera.TextCartellinoD = ""
            rowPulsantiera.TextCartellinoE = ""
            rowPulsantiera.TextCartellinoF = ""
            ' Three content columns for this panel type, A to C.
            rowPulsantiera.NumCartellini = 3
            'indico modulo iKall
            rowPulsantiera.TipoPulsantiera = "iKall"

            Try
                ' Same load and commit sequence as the six-tag insert, with the same early exit on
                ' failure.
                DatasetPulsantiere.Tables("Pulsantiera").BeginLoadData()
                DatasetPulsantiere.Tables("Pulsantiera").Rows.Add(rowPulsantiera)
                DatasetPulsantiere.Tables("Pulsantiera").EndLoadData()
                DatasetPulsantiere.Tables("Pulsantiera").AcceptChanges()
                'aggiungo l'elemento alla treeView
                nodoPulsantiera = treeViewPulsantiere.Nodes.Add(rowPulsantiera.TextPulsantiera)
                ' Image 1 marks three-tag panels in the tree.
                nodoPulsantiera.ImageIndex = 1


            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try
            ' Only the three used tags get child nodes; the empty D to F columns are not shown.
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoA.Replace(ControlChars.CrLf, "  "))
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoB.Replace(ControlChars.CrLf, "  "))
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoC.Replace(ControlChars.CrLf, "  "))

            treeViewPulsantiere.CollapseAll()
            nodoPulsantiera.ExpandAll()
            ' Called only on the insert path, as in the six-tag save.
            RefreshTextBoxCurrentRecord()

        Else
            Dim rowPulsantiera As Pulsantiere.PulsantieraRow

            Try
                ' The row is found by the selected node's position, as in the six-tag update. A
                ' position with no row is reported and the handler stops.
                rowPulsantiera = DatasetPulsantiere.Pulsantiera.Item(treeViewPulsantiere.SelectedNode.Index)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try
            rowPulsantiera.FontType = TBCartellinoA3.Font.ToString
            rowPulsantiera.FontColor = TBCartellinoA3.ForeColor.ToString
            rowPulsantiera.TextCartellinoA = TBCartellinoA3.Text
            rowPulsantiera.TextCartellinoB = TBCartellinoB3.Text
            rowPulsantiera.TextCartellinoC = TBCartellinoC3.Text
            ' Clearing D to F matters on update: a panel that was saved as six-tag and is now
            ' saved as three-tag would otherwise keep its old D to F texts.
            rowPulsantiera.TextCartellinoD = ""
            rowPulsantiera.TextCartellinoE = ""
            rowPulsantiera.TextCartellinoF = ""
            rowPulsantiera.NumCartellini = 3
            'indico modulo iKall
            rowPulsantiera.TipoPulsantiera = "iKall"
            ' Commits the overwritten fields.
            DatasetPulsantiere.Tables("Pulsantiera").AcceptChanges()
            nodoPulsantiera = treeViewPulsantiere.SelectedNode
            'piluccio lo storico esistente e ricarico
            nodoPulsantiera.Nodes.Clear()
            ' The image is switched to the three-tag one even if the node showed another kind
            ' before.
            nodoPulsantiera.ImageIndex = 1
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoA.Replace(ControlChars.CrLf, "  "))
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoB.Replace(ControlChars.CrLf, "  "))
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoC.Replace(ControlChars.CrLf, "  "))
            ' Only the edited panel is left expanded.
            treeViewPulsantiere.CollapseAll()
            nodoPulsantiera.ExpandAll()
        End If
        ' Skipped when either Try block exits early.
        ClearTextBox()
    End Sub
    ''' <summary>
    ''' Gestisce l'aggiunta dei dati relativi alla pulsantiera creata e visualizzata nella tabPage selezionata grazie
    ''' al salvataggio/inserimento del tasto in questione.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs"/> instance containing the event data.</param>
    ''' <remarks>Salva la pulsantiera di 1 cartellino in tabella</remarks>
    Private Sub btnSaveInsert1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveInsert1.Click
        'istanzio il Dataset pulsantiere, la tabella pulsantiera e creo una nuova riga
        'test di inserimento pulsantiera
        'La pulsantiera e i cartellini sono parte della stessa tabella PULSANTIERA
        'Carico la pulsantiere
        'Carico la pulsantiera
        Dim nodoPulsantiera As TreeNode
        ' Single-tag iKall save. Only the A column carries text, and B to F are blanked.
        If treeViewPulsantiere.SelectedNode Is Nothing Then
            Dim rowPulsantiera As Pulsantiere.PulsantieraRow
            rowPulsantiera = DatasetPulsantiere.Tables("Pulsantiera").NewRow()
            ' For example, an empty table gives this first panel the label 1.
            rowPulsantiera.TextPulsantiera = DatasetPulsantiere.Tables("Pulsantiera").Rows.Count + 1
            rowPulsantiera.FontType = TBCartellinoA1.Font.ToString
            rowPulsantiera.FontColor = TBCartellinoA1.ForeColor.ToString
            rowPulsantiera.TextCartellinoA = TBCartellinoA1.Text
            ' B to F are set to empty strings so that typed reads of them never meet DBNull.
            rowPulsantiera.TextCartellinoB = ""
            rowPulsantiera.TextCartellinoC = ""
            rowPulsantiera.TextCartellinoD = ""
            rowPulsantiera.TextCartellinoE = ""
            rowPulsantiera.TextCartellinoF = ""
            ' One content column, A.
            rowPulsantiera.NumCartellini = 1
            'indico modulo iKall (iKall, iKall Metal, 316Analog)
            rowPulsantiera.TipoPulsantiera = "iKall"

            Try
                ' Same load and commit sequence; a failure leaves the text box filled and adds no
                ' node.
                DatasetPulsantiere.Tables("Pulsantiera").BeginLoadData()
                DatasetPulsantiere.Tables("Pulsantiera").Rows.Add(rowPulsantiera)
                DatasetPulsantiere.Tables("Pulsantiera").EndLoadData()
                DatasetPulsantiere.Tables("Pulsantiera").AcceptChanges()
                'aggiungo l'elemento alla treeView
                nodoPulsantiera = treeViewPulsantiere.Nodes.Add(rowPulsantiera.TextPulsantiera)
                ' Image 2 marks single-tag iKall panels.
                nodoPulsantiera.ImageIndex = 2


            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try
            ' A single child node carries the one tag text.
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoA.Replace(ControlChars.CrLf, "  "))

            treeViewPulsantiere.CollapseAll()
            nodoPulsantiera.ExpandAll()
            ' Called only after an insert.
            RefreshTextBoxCurrentRecord()

        Else
            Dim rowPulsantiera As Pulsantiere.PulsantieraRow

            Try
                ' Row lookup by node position, with the same error exit as the other update paths.
                rowPulsantiera = DatasetPulsantiere.Pulsantiera.Item(treeViewPulsantiere.SelectedNode.Index)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try
            rowPulsantiera.FontType = TBCartellinoA1.Font.ToString
            rowPulsantiera.FontColor = TBCartellinoA1.ForeColor.ToString
            ' Blanking B to F on update drops any texts left from an earlier panel type at this
            ' position.
            rowPulsantiera.TextCartellinoA = TBCartellinoA1.Text
            rowPulsantiera.TextCartellinoB = ""
            rowPulsantiera.TextCartellinoC = ""
            rowPulsantiera.TextCartellinoD = ""
            rowPulsantiera.TextCartellinoE = ""
            rowPulsantiera.TextCartellinoF = ""
            rowPulsantiera.NumCartellini = 1
            'indico modulo iKall (iKall, iKall Metal, 316Analog)
            rowPulsantiera.TipoPulsantiera = "iKall"
            ' Commits the overwritten row.
            DatasetPulsantiere.Tables("Pulsantiera").AcceptChanges()
            ' The selected node is reused, so its label, the panel number, stays the same.
            nodoPulsantiera = treeViewPulsantiere.SelectedNode
            'piluccio lo storico esistente e ricarico
            nodoPulsantiera.Nodes.Clear()
            'assegno immagine iKall
            nodoPulsantiera.ImageIndex = 2
            ' The node is rebuilt with one child after the old children were cleared.
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoA.Replace(ControlChars.CrLf, "  "))

            ' Leaves only this panel expanded.
            treeViewPulsantiere.CollapseAll()
            nodoPulsantiera.ExpandAll()
        End If
        ' Clears the input boxes after a successful save.
        ClearTextBox()
    End Sub
    ''' <summary>
    ''' Gestisce l'aggiunta dei dati relativi alla pulsantiera creata e visualizzata nella tabPage selezionata grazie
    ''' al salvataggio/inserimento del tasto in questione.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs"/> instance containing the event data.</param>
    ''' <remarks>Salva la pulsantiera Quadra1 in tabella</remarks>
    Private Sub btnSaveInsertQuadra1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveInsertQuadra1.Click
        'istanzio il Dataset pulsantiere, la tabella pulsantiera e creo una nuova riga
        'test di inserimento pulsantiera
        'La pulsantiera e i cartellini sono parte della stessa tabella PULSANTIERA
        'Carico la pulsantiere
        'Carico la pulsantiera
        Dim nodoPulsantiera As TreeNode
        ' Single-tag save for the Quadra module, reading TBQuadra1. It differs from the single-tag
        ' iKall save only in its source box, its type text and its image.
        If treeViewPulsantiere.SelectedNode Is Nothing Then
            Dim rowPulsantiera As Pulsantiere.PulsantieraRow
            rowPulsantiera = DatasetPulsantiere.Tables("Pulsantiera").NewRow()
            ' The label follows the same rule: row count plus one.
            rowPulsantiera.TextPulsantiera = DatasetPulsantiere.Tables("Pulsantiera").Rows.Count + 1
            ' Font and colour come from the one Quadra text box.
            rowPulsantiera.FontType = TBQuadra1.Font.ToString
            rowPulsantiera.FontColor = TBQuadra1.ForeColor.ToString
            rowPulsantiera.TextCartellinoA = TBQuadra1.Text
            rowPulsantiera.TextCartellinoB = ""
            rowPulsantiera.TextCartellinoC = ""
            rowPulsantiera.TextCartellinoD = ""
            rowPulsantiera.TextCartellinoE = ""
            rowPulsantiera.TextCartellinoF = ""
            ' One content column, as for the single-tag iKall panel; TipoPulsantiera is what tells
            ' the two apart.
            rowPulsantiera.NumCartellini = 1
            'indico modulo Quadra
            rowPulsantiera.TipoPulsantiera = "Quadra"

            Try
                ' Same load and commit sequence as the other inserts.
                DatasetPulsantiere.Tables("Pulsantiera").BeginLoadData()
                DatasetPulsantiere.Tables("Pulsantiera").Rows.Add(rowPulsantiera)
                DatasetPulsantiere.Tables("Pulsantiera").EndLoadData()
                DatasetPulsantiere.Tables("Pulsantiera").AcceptChanges()
                'aggiungo l'elemento alla treeView
                nodoPulsantiera = treeViewPulsantiere.Nodes.Add(rowPulsantiera.TextPulsantiera)
                ' Image 14 marks one-tag Quadra panels.
                nodoPulsantiera.ImageIndex = 14


            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try
            ' One child node for the single tag.
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoA.Replace(ControlChars.CrLf, "  "))

            treeViewPulsantiere.CollapseAll()
            nodoPulsantiera.ExpandAll()
            ' Called only on the insert path.
            RefreshTextBoxCurrentRecord()

        Else
            Dim rowPulsantiera As Pulsantiere.PulsantieraRow

            Try
                ' Row lookup by node position; a position with no row ends the handler.
                rowPulsantiera = DatasetPulsantiere.Pulsantiera.Item(treeViewPulsantiere.SelectedNode.Index)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try
            rowPulsantiera.FontType = TBQuadra1.Font.ToString
            rowPulsantiera.FontColor = TBQuadra1.ForeColor.ToString
            ' Blanking the other columns removes leftovers if this position held a panel with more
            ' tags.
            rowPulsantiera.TextCartellinoA = TBQuadra1.Text
            rowPulsantiera.TextCartellinoB = ""
            rowPulsantiera.TextCartellinoC = ""
            rowPulsantiera.TextCartellinoD = ""
            rowPulsantiera.TextCartellinoE = ""
            rowPulsantiera.TextCartellinoF = ""
            rowPulsantiera.NumCartellini = 1
            'indico modulo Quadra
            rowPulsantiera.TipoPulsantiera = "Quadra"
            ' Commits the Quadra values written to the existing row.
            DatasetPulsantiere.Tables("Pulsantiera").AcceptChanges()
            ' The node keeps its panel-number label; only its children and image change.
            nodoPulsantiera = treeViewPulsantiere.SelectedNode
            'piluccio lo storico esistente e ricarico
            nodoPulsantiera.Nodes.Clear()
            'assegno immagine Quadra
            nodoPulsantiera.ImageIndex = 14
            ' Rebuilt after the old children were removed.
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoA.Replace(ControlChars.CrLf, "  "))

            ' Only the edited panel stays open.
            treeViewPulsantiere.CollapseAll()
            nodoPulsantiera.ExpandAll()
        End If
        ' Skipped on an early exit.
        ClearTextBox()
    End Sub
    ''' <summary>
    ''' Gestisce l'aggiunta dei dati relativi alla pulsantiera creata e visualizzata nella tabPage selezionata grazie
    ''' al salvataggio/inserimento del tasto in questione.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs"/> instance containing the event data.</param>
    ''' <remarks>Salva la pulsantiera Quadra2 in tabella</remarks>
    Private Sub btnSaveInsertQuadra2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveInsertQuadra2.Click
        'istanzio il Dataset pulsantiere, la tabella pulsantiera e creo una nuova riga
        'test di inserimento pulsantiera
        'La pulsantiera e i cartellini sono parte della stessa tabella PULSANTIERA
        'Carico la pulsantiere
        'Carico la pulsantiera
        Dim nodoPulsantiera As TreeNode
        ' Two-tag Quadra save, reading TBQuadra2A and TBQuadra2B.
        If treeViewPulsantiere.SelectedNode Is Nothing Then
            Dim rowPulsantiera As Pulsantiere.PulsantieraRow
            rowPulsantiera = DatasetPulsantiere.Tables("Pulsantiera").NewRow()
            ' For example, with 2 rows already in the table this panel is labelled 3.
            rowPulsantiera.TextPulsantiera = DatasetPulsantiere.Tables("Pulsantiera").Rows.Count + 1
            ' The panel's font and colour come from the first of the two boxes only.
            rowPulsantiera.FontType = TBQuadra2A.Font.ToString
            rowPulsantiera.FontColor = TBQuadra2A.ForeColor.ToString
            rowPulsantiera.TextCartellinoA = TBQuadra2A.Text
            rowPulsantiera.TextCartellinoB = TBQuadra2B.Text
            ' C to F are set to empty strings so typed reads of them do not meet DBNull.
            rowPulsantiera.TextCartellinoC = ""
            rowPulsantiera.TextCartellinoD = ""
            rowPulsantiera.TextCartellinoE = ""
            rowPulsantiera.TextCartellinoF = ""
            ' Two content columns, A and B.
            rowPulsantiera.NumCartellini = 2
            'indico modulo Quadra
            rowPulsantiera.TipoPulsantiera = "Quadra"

            Try
                ' Same load and commit sequence as the other inserts.
                DatasetPulsantiere.Tables("Pulsantiera").BeginLoadData()
                DatasetPulsantiere.Tables("Pulsantiera").Rows.Add(rowPulsantiera)
                DatasetPulsantiere.Tables("Pulsantiera").EndLoadData()
                DatasetPulsantiere.Tables("Pulsantiera").AcceptChanges()
                'aggiungo l'elemento alla treeView
                nodoPulsantiera = treeViewPulsantiere.Nodes.Add(rowPulsantiera.TextPulsantiera)
                ' Image 13 marks two-tag Quadra panels, next to 14 for one-tag Quadra.
                nodoPulsantiera.ImageIndex = 13


            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try
            ' One child node for each of the two tags, with line breaks shown as two spaces.
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoA.Replace(ControlChars.CrLf, "  "))
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoB.Replace(ControlChars.CrLf, "  "))

            treeViewPulsantiere.CollapseAll()
            nodoPulsantiera.ExpandAll()
            ' Called only after an insert.
            RefreshTextBoxCurrentRecord()

        Else
            Dim rowPulsantiera As Pulsantiere.PulsantieraRow

            Try
                ' Row lookup by node position, as in the other update paths.
                rowPulsantiera = DatasetPulsantiere.Pulsantiera.Item(treeViewPulsantiere.SelectedNode.Index)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try
            rowPulsantiera.FontType = TBQuadra2A.Font.ToString
            rowPulsantiera.FontColor = TBQuadra2A.ForeColor.ToString
            rowPulsantiera.TextCartellinoA = TBQuadra2A.Text
            rowPulsantiera.TextCartellinoB = TBQuadra2B.Text
            ' Clearing C to F drops texts left by an earlier panel type with more tags.
            rowPulsantiera.TextCartellinoC = ""
            rowPulsantiera.TextCartellinoD = ""
            rowPulsantiera.TextCartellinoE = ""
            rowPulsantiera.TextCartellinoF = ""
            rowPulsantiera.NumCartellini = 2
            'indico modulo Quadra
            rowPulsantiera.TipoPulsantiera = "Quadra"
            ' Commits the two-tag values.
            DatasetPulsantiere.Tables("Pulsantiera").AcceptChanges()
            ' The node keeps its label; its image and children are replaced below.
            nodoPulsantiera = treeViewPulsantiere.SelectedNode
            'piluccio lo storico esistente e ricarico
            nodoPulsantiera.Nodes.Clear()
            'assegno immagine Quadra
            nodoPulsantiera.ImageIndex = 13
            ' Two children are rebuilt after the old ones were cleared.
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoA.Replace(ControlChars.CrLf, "  "))
            nodoPulsantiera.Nodes.Add(rowPulsantiera.TextCartellinoB.Replace(ControlChars.CrLf, "  "))
            ' Only the edited panel stays open.
            treeViewPulsantiere.CollapseAll()
            nodoPulsantiera.ExpandAll()
        End If
        ' Reached only when neither Try block exited early.
        ClearTextBox()
    End Sub
#End Region

End Class
