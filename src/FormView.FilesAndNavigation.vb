' Handles the form's file and navigation work: saving the panel dataset to XML, opening a file and
' showing it as a tree, stepping through panels, and switching the label text boxes between
' read-only and editable. Each root node of treeViewPulsantiere is built in row order from
' DatasetPulsantiere.Pulsantiera, so a root node's Index is also the row index that
' LoadCurrentRecord reads. Opening goes through openFileDialog_FileOk, which clears everything,
' reads the file, rebuilds the tree and loads the first panel. The navigation buttons, the tree
' events and BtnModify all go through LoadCurrentRecord, which picks the layout and locks the
' boxes, and then through RefreshTextBoxCurrentRecord, which updates the position counter.
Imports System.ComponentModel
Partial Public Class FormView
    Inherits System.Windows.Forms.Form

    Private Sub RBtnRightAlign_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RBtnRightAlign.CheckedChanged

        ' Every label text box of every layout gets right alignment, so a panel keeps this
        ' alignment whichever layout LoadCurrentRecord shows later; word wrapping is switched off
        ' on the first six-label box only.
        TBCartellinoA6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TBCartellinoA6.WordWrap = False
        TBCartellinoB6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TBCartellinoC6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TBCartellinoD6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TBCartellinoE6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TBCartellinoF6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TBCartellinoA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TBCartellinoB3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TBCartellinoC3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TBCartellinoA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right

        TBQuadra1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TBQuadra2A.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TBQuadra2B.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TBQuadra4A.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TBQuadra4B.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TBQuadra4C.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TBQuadra4D.TextAlign = System.Windows.Forms.HorizontalAlignment.Right

    End Sub

    Private Sub btnSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveFile.Click

        ' Saving is offered only when at least one panel row exists; with an empty table the click
        ' does nothing.
        If DatasetPulsantiere.Pulsantiera.Rows.Count > 0 Then
            Try
                With Me.saveFileDialog
                    .Filter = "File XML (*.xml)|*.xml"
                    .InitialDirectory = CurDir()
                    .RestoreDirectory = True
                    ' The suggested file name is the entry of moduleTypeStrings at the combo box's
                    ' selected index plus ".xml", so the combo needs a selection in range or the
                    ' exception goes to the message box.
                    .FileName = moduleTypeStrings(Me.cbModules.SelectedIndex) + ".xml"
                    .ShowHelp = False
                    .ValidateNames = True
                    ' The result of ShowDialog is not checked here, because the file is written in
                    ' saveFileDialog_FileOk, which runs only when the user confirms a name.
                    .ShowDialog()
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
            Finally
            End Try
        End If

    End Sub

    Private Sub saveFileDialog_FileOk(ByVal sender As System.Object, ByVal e As CancelEventArgs) Handles saveFileDialog.FileOk

        ' AcceptChanges commits pending edits and removes rows marked deleted before the write, so
        ' the file holds only the committed rows.
        DatasetPulsantiere.AcceptChanges()
        Try
            Me.DatasetPulsantiere.WriteXml(Me.saveFileDialog.FileName)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
            ' On a failed write the handler leaves before the title is changed, so the title keeps
            ' naming the last file that was saved or opened.
            Exit Sub
        End Try
        ' The title shows only the file name, for example "C:\data\panels.xml" gives ProductName &
        ' " - panels.xml".
        Me.Text = Application.ProductName + " - " + System.IO.Path.GetFileName(Me.saveFileDialog.FileName)

    End Sub

    ''' <summary>
    ''' Only shows the dialog; the file is read in openFileDialog_FileOk, which runs only after an
    ''' existing file has been picked.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click

        Try
            With Me.openFileDialog
                .InitialDirectory = CurDir()
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = "xml"
                .DereferenceLinks = True
                .Filter = "Text files (*.xml)|*.xml|All files|*.*"
                .Multiselect = False
                .RestoreDirectory = True
                .ShowHelp = False
                .ShowReadOnly = False
                .ValidateNames = True
                .ShowDialog()
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Loads a file as one of two kinds. If its XML fills the Pulsantiera table, the panels are
    ''' used as they are and the font and colour are taken from the first row. If not, the same file
    ''' is read as a list of names, which are packed six to a panel. Either way the tree is rebuilt
    ''' and the first panel is shown, or an invalid-file message appears when no panel results.
    ''' </summary>
    Private Sub openFileDialog_FileOk(ByVal sender As System.Object, ByVal e As CancelEventArgs) Handles openFileDialog.FileOk

        Dim namerow As DSTypedNames.NameRow
        Dim rowAdded As Boolean = False
        Dim pulsantieraRow As Pulsantiere.PulsantieraRow

        Dim fontType As String
        Dim size As String
        Dim startIndex As Integer
        Dim endIndex As Integer
        Dim fontColor As String
        Dim pulsantieraParameter As String
        Dim index As Integer = 0

        ' Clears the tree, both datasets and the text boxes first, so rows from the earlier file
        ' are not mixed with the ones read next.
        Me.ClearAll()

        Try
            Me.DatasetPulsantiere.ReadXml(Me.openFileDialog.FileName)
            Me.DatasetPulsantiere.AcceptChanges()
            If DatasetPulsantiere.Pulsantiera.Count > 0 Then
                pulsantieraParameter = DatasetPulsantiere.Pulsantiera.Rows(0)(0).ToString
                ' The first column holds text in the Font.ToString form. For "...Name=Arial,
                ' Size=8.25, ..." the start is just after "Name=" and the end is the next comma,
                ' which gives "Arial".
                startIndex = (pulsantieraParameter.IndexOf("Name=") + 5)
                endIndex = (pulsantieraParameter.IndexOf(",", startIndex))
                fontType = pulsantieraParameter.Substring(startIndex, (endIndex - startIndex))

                ' The same search on "Size=" gives "8", or "14.25" for a fractional size.
                ' Convert.ToSingle below turns this text into the point size, fraction included,
                ' reading the decimal point whatever the culture's decimal mark.
                startIndex = (pulsantieraParameter.IndexOf("Size=") + 5)
                endIndex = (pulsantieraParameter.IndexOf(",", startIndex))
                size = pulsantieraParameter.Substring(startIndex, (endIndex - startIndex))

                ' The second column holds the colour in Color.ToString form. For "Color [Red]" the
                ' text between the brackets is "Red", which Color.FromName turns back into a
                ' colour.
                pulsantieraParameter = CStr(DatasetPulsantiere.Pulsantiera.Rows(0)(1))
                startIndex = (pulsantieraParameter.IndexOf("[") + 1)
                endIndex = (pulsantieraParameter.IndexOf("]", startIndex))
                fontColor = pulsantieraParameter.Substring(startIndex, (endIndex - startIndex))

                Me.fontDialog.Font = New System.Drawing.Font(fontType, Convert.ToSingle(size, Globalization.CultureInfo.InvariantCulture))
                Me.fontDialog.Color = Color.FromName(fontColor)
                ' A parsing failure anywhere in this block jumps to the message box, but the panel
                ' rows read before the failure remain, so the name-list branch below is still
                ' skipped.
                Me.LoadFontParameters()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
        End Try

        ' The name-list branch runs only when the file gave no panel rows.
        If DatasetPulsantiere.Pulsantiera.Count = 0 Then
            Try
                DatasetNomiRubrica.ReadXml(Me.openFileDialog.FileName)
                DatasetNomiRubrica.AcceptChanges()
                'test presenza dataset nomi rubrica
                If DatasetNomiRubrica.Name.Count > 0 Then
                    For Each namerow In DatasetNomiRubrica.Name.Rows

                        ' index Mod 6 picks the label slot: 0 starts a new row with the name in A,
                        ' and 1 to 5 fill B to F. With 14 names, names 1 to 6 and 7 to 12 make two
                        ' full rows, and names 13 and 14 start a third row that has only A and B.
                        If index Mod 6 = 0 Then
                            rowAdded = False
                            pulsantieraRow = CType(Me.DatasetPulsantiere.Pulsantiera.NewRow, Pulsantiere.PulsantieraRow)
                            ' The panel text is its 1-based position, that is the row count before
                            ' this row is added, plus one.
                            pulsantieraRow.TextPulsantiera = CStr(DatasetPulsantiere.Pulsantiera.Count + 1)
                            ' Each generated row stores the current font dialog font and colour as
                            ' text, in the same form the panel branch above parses back.
                            pulsantieraRow.FontType = Me.fontDialog.Font.ToString()
                            pulsantieraRow.FontColor = Me.fontDialog.Color.ToString()
                            ' Every generated panel is a six-label panel, so
                            ' FillTreeViewPulsantiere gives it six child nodes and
                            ' LoadCurrentRecord shows it on the six-label page.
                            pulsantieraRow.NumCartellini = 6
                            pulsantieraRow.TextCartellinoA = namerow.Utente
                            pulsantieraRow.TextCartellinoB = ""
                            pulsantieraRow.TextCartellinoC = ""
                            pulsantieraRow.TextCartellinoD = ""
                            pulsantieraRow.TextCartellinoE = ""
                            pulsantieraRow.TextCartellinoF = ""
                        ElseIf index Mod 6 = 1 Then
                            pulsantieraRow.TextCartellinoB = namerow.Utente
                        ElseIf index Mod 6 = 2 Then
                            pulsantieraRow.TextCartellinoC = namerow.Utente
                        ElseIf index Mod 6 = 3 Then
                            pulsantieraRow.TextCartellinoD = namerow.Utente
                        ElseIf index Mod 6 = 4 Then
                            pulsantieraRow.TextCartellinoE = namerow.Utente
                        ElseIf index Mod 6 = 5 Then
                            ' The row is added only when its sixth slot is filled; rowAdded then
                            ' stays True unless a later name starts another row.
                            pulsantieraRow.TextCartellinoF = namerow.Utente
                            DatasetPulsantiere.Tables("Pulsantiera").BeginLoadData()
                            DatasetPulsantiere.Tables("Pulsantiera").Rows.Add(pulsantieraRow)
                            DatasetPulsantiere.Tables("Pulsantiera").EndLoadData()
                            DatasetPulsantiere.Tables("Pulsantiera").AcceptChanges()
                            rowAdded = True
                        End If
                        index += 1
                    Next
                    ' Adds the last, partly filled row. When the name count is an exact multiple
                    ' of six, rowAdded is already True and no extra row is added, so no row
                    ' appears twice.
                    If rowAdded = False Then
                        'salva record non completato
                        DatasetPulsantiere.Tables("Pulsantiera").BeginLoadData()
                        DatasetPulsantiere.Tables("Pulsantiera").Rows.Add(pulsantieraRow)
                        DatasetPulsantiere.Tables("Pulsantiera").EndLoadData()
                        DatasetPulsantiere.Tables("Pulsantiera").AcceptChanges()
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
            End Try
        End If

        Me.FillTreeViewPulsantiere()
        ' TopNode is Nothing when the tree has no nodes, which is how an empty or unreadable file
        ' gets to the invalid-file message below.
        Me.treeViewPulsantiere.SelectedNode = Me.treeViewPulsantiere.TopNode
        'And now... the action of ExpandAll .............
        If Me.treeViewPulsantiere.SelectedNode Is Nothing Then
            MsgBox(FormResourceManager.GetString("msgInvalidFile", FormCultureInfo), MsgBoxStyle.Exclamation, Application.ProductName)
        Else
            Me.treeViewPulsantiere.SelectedNode.ExpandAll()
            'And now ... LOAD the current record into the View
            Me.LoadCurrentRecord(Me.treeViewPulsantiere.SelectedNode.Index)
            'And now ... update the label with the current record number
            Me.RefreshTextBoxCurrentRecord()
            Me.Text = Application.ProductName + " - " + System.IO.Path.GetFileName(Me.openFileDialog.FileName)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from Pulsantiera in row order. Each row becomes a root node numbered
    ''' from 1, with one child per label for the first NumCartellini labels, A to F, and the root's
    ''' image set by the label count. LoadCurrentRecord later reads the child count and image 14 to
    ''' choose the layout.
    ''' </summary>
    Private Sub FillTreeViewPulsantiere()

        Dim pulsantieraRecord As Pulsantiere.PulsantieraRow
        Dim secondLevelNode As TreeNode
        Dim firstLevelNode As TreeNode
        Dim i As Integer
        ' Clearing first keeps root node indices equal to row indices after a rebuild, for example
        ' after a row is deleted.
        Me.treeViewPulsantiere.Nodes.Clear()
        For Each pulsantieraRecord In Me.DatasetPulsantiere.Pulsantiera.Rows

            ' The node count is taken before Add, so the first root is "1", the second "2", and so
            ' on.
            firstLevelNode = Me.treeViewPulsantiere.Nodes.Add((Me.treeViewPulsantiere.GetNodeCount(False) + 1).ToString)
            ' A count above six adds only six children, because Case Else adds nothing.
            For i = 0 To pulsantieraRecord("NumCartellini") - 1
                Select Case i

                    Case 0
                        ' Line breaks in a label become two spaces so a multi-line label shows on
                        ' one tree line.
                        secondLevelNode = firstLevelNode.Nodes.Add(pulsantieraRecord.TextCartellinoA.Replace(vbCrLf, "  "))
                        secondLevelNode.ImageIndex = 4
                    Case 1
                        secondLevelNode = firstLevelNode.Nodes.Add(pulsantieraRecord.TextCartellinoB.Replace(vbCrLf, "  "))
                        secondLevelNode.ImageIndex = 4
                    Case 2
                        secondLevelNode = firstLevelNode.Nodes.Add(pulsantieraRecord.TextCartellinoC.Replace(vbCrLf, "  "))
                        secondLevelNode.ImageIndex = 4
                    Case 3
                        secondLevelNode = firstLevelNode.Nodes.Add(pulsantieraRecord.TextCartellinoD.Replace(vbCrLf, "  "))
                        secondLevelNode.ImageIndex = 4
                    Case 4
                        secondLevelNode = firstLevelNode.Nodes.Add(pulsantieraRecord.TextCartellinoE.Replace(vbCrLf, "  "))
                        secondLevelNode.ImageIndex = 4
                    Case 5
                        secondLevelNode = firstLevelNode.Nodes.Add(pulsantieraRecord.TextCartellinoF.Replace(vbCrLf, "  "))
                        secondLevelNode.ImageIndex = 4
                    Case Else
                End Select
            Next

            ' Image 14 sets a one-label panel whose TipoPulsantiera is "Quadra" apart from other
            ' one-label panels; LoadCurrentRecord checks this image to pick the Quadra page. A
            ' count not listed here keeps the default image.
            Select Case pulsantieraRecord("NumCartellini")
                Case 6
                    firstLevelNode.ImageIndex = 0
                Case 4
                    firstLevelNode.ImageIndex = 12
                Case 3
                    firstLevelNode.ImageIndex = 1
                Case 2
                    firstLevelNode.ImageIndex = 13
                Case 1
                    If pulsantieraRecord("TipoPulsantiera").ToString = "Quadra" Then
                        firstLevelNode.ImageIndex = 14
                    Else
                        firstLevelNode.ImageIndex = 2
                    End If
            End Select
        Next

        ' After a rebuild nothing is selected, so the counter reads "0/n".
        Me.RefreshTextBoxCurrentRecord()

    End Sub

    Private Sub treeViewPulsantiere_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeViewPulsantiere.AfterSelect

        ' Only selections made by the user load a record here; code that sets SelectedNode itself
        ' calls LoadCurrentRecord directly.
        If (e.Action = TreeViewAction.ByKeyboard Or e.Action = TreeViewAction.ByMouse) Then
            ' Only root nodes with children load a record; a label node cannot stay selected
            ' because BeforeSelect cancels it.
            If e.Node.GetNodeCount(False) > 0 Then
                e.Node.ExpandAll()
                'And now ... LOAD the current record into the View
                Me.LoadCurrentRecord(e.Node.Index)
                'And now ... update the label with the current record number
                Me.RefreshTextBoxCurrentRecord()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only panel nodes (those with children) can be selected. A click or key press on a label node
    ''' is cancelled, and so is the selection the tree makes itself when it takes the focus with a
    ''' label node at its top. The expanded panel is collapsed before the new one opens.
    ''' </summary>
    Private Sub treeViewPulsantiere_BeforeSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treeViewPulsantiere.BeforeSelect
        ' A user selection of a panel node collapses the panel that was open, so only the new one
        ' is expanded after AfterSelect.
        If (e.Action = TreeViewAction.ByKeyboard Or e.Action = TreeViewAction.ByMouse) Then
            If e.Node.GetNodeCount(False) > 0 Then
                Me.treeViewPulsantiere.CollapseAll()
            Else
                e.Cancel = True
            End If
        ElseIf (e.Action = TreeViewAction.Unknown) Then
            If e.Node.Parent IsNot Nothing Then
                e.Cancel = True
            ElseIf Me.treeViewPulsantiere.SelectedNode Is Nothing Then
                ' When the first root node is being selected with nothing selected before, its
                ' record is loaded here, since AfterSelect skips selections that are not made by
                ' the user.
                If Me.treeViewPulsantiere.GetNodeCount(False) > 0 AndAlso e.Node Is Me.treeViewPulsantiere.Nodes(0) Then
                    Me.treeViewPulsantiere.Refresh()
                    Me.LoadCurrentRecord(e.Node.Index)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Starts an empty file: everything is cleared and both tab controls are enabled so new labels
    ''' can be typed in.
    ''' </summary>
    Private Sub BtnNewFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnNewFile.Click
        Me.ClearAll()
        Me.tabControl.Enabled = True
        Me.TabQuadra.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the position as selected root index plus one over the root count, for example the
    ''' third of five panels gives "3/5", and "0/5" with no selection.
    ''' </summary>
    Private Sub RefreshTextBoxCurrentRecord()

        If Me.treeViewPulsantiere.SelectedNode Is Nothing Then
            Me.tBShowCurrRec.Text = "0/" & (Me.treeViewPulsantiere.GetNodeCount(False))
        Else
            Me.tBShowCurrRec.Text = (Me.treeViewPulsantiere.SelectedNode.Index + 1).ToString & "/" & (Me.treeViewPulsantiere.GetNodeCount(False))
        End If

    End Sub

    ''' <summary>
    ''' Moves to the next panel. With no selection it goes to the first one, and on the last panel
    ''' it stays where it is and only refreshes the counter.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        Dim newNode As TreeNode

        If Me.treeViewPulsantiere.SelectedNode Is Nothing Then
            If Me.treeViewPulsantiere.GetNodeCount(False) > 0 Then
                newNode = Me.treeViewPulsantiere.Nodes.Item(0)
                Me.treeViewPulsantiere.SelectedNode = newNode
                Me.treeViewPulsantiere.SelectedNode.ExpandAll()
                Me.treeViewPulsantiere.Refresh()
                Me.LoadCurrentRecord(Me.treeViewPulsantiere.SelectedNode.Index)
            End If
        Else
            ' The bound check keeps Nodes.Item from being called past the last root node.
            If Me.treeViewPulsantiere.SelectedNode.Index + 1 < Me.treeViewPulsantiere.GetNodeCount(False) Then
                ' The current panel is collapsed before the move, so only the newly selected panel
                ' stays expanded.
                Me.treeViewPulsantiere.SelectedNode.Collapse()
                newNode = Me.treeViewPulsantiere.Nodes.Item(Me.treeViewPulsantiere.SelectedNode.Index + 1)
                Me.treeViewPulsantiere.SelectedNode = newNode
                Me.treeViewPulsantiere.SelectedNode.ExpandAll()
                Me.treeViewPulsantiere.Refresh()
                Me.LoadCurrentRecord(Me.treeViewPulsantiere.SelectedNode.Index)
            End If
        End If

        Me.RefreshTextBoxCurrentRecord()

    End Sub

    ''' <summary>
    ''' Moves to the previous panel. With no selection it goes to the first one, and on the first
    ''' panel it stays where it is.
    ''' </summary>
    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click

        Dim newNode As TreeNode

        If Me.treeViewPulsantiere.SelectedNode Is Nothing Then
            If Me.treeViewPulsantiere.GetNodeCount(False) > 0 Then
                newNode = Me.treeViewPulsantiere.Nodes.Item(0)
                Me.treeViewPulsantiere.SelectedNode = newNode
                Me.treeViewPulsantiere.SelectedNode.ExpandAll()
                Me.treeViewPulsantiere.Refresh()
                Me.LoadCurrentRecord(Me.treeViewPulsantiere.SelectedNode.Index)
            End If
        Else
            If Me.treeViewPulsantiere.SelectedNode.Index > 0 Then
                Me.treeViewPulsantiere.SelectedNode.Collapse()
                newNode = Me.treeViewPulsantiere.Nodes.Item(Me.treeViewPulsantiere.SelectedNode.Index - 1)
                Me.treeViewPulsantiere.SelectedNode = newNode
                Me.treeViewPulsantiere.SelectedNode.ExpandAll()
                Me.treeViewPulsantiere.Refresh()
                Me.LoadCurrentRecord(Me.treeViewPulsantiere.SelectedNode.Index)
            End If
        End If
        Me.RefreshTextBoxCurrentRecord()

    End Sub

    ''' <summary>
    ''' Jumps to the first panel. When something is already selected at least one root node exists,
    ''' so no count check is needed in that branch.
    ''' </summary>
    Private Sub btnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click

        If Me.treeViewPulsantiere.SelectedNode Is Nothing Then
            If Me.treeViewPulsantiere.GetNodeCount(False) > 0 Then
                Me.treeViewPulsantiere.SelectedNode = Me.treeViewPulsantiere.Nodes(0)
                Me.treeViewPulsantiere.SelectedNode.ExpandAll()
                Me.treeViewPulsantiere.Refresh()
                Me.LoadCurrentRecord(Me.treeViewPulsantiere.SelectedNode.Index)
            End If
        Else
            Me.treeViewPulsantiere.SelectedNode.Collapse()
            Me.treeViewPulsantiere.SelectedNode = Me.treeViewPulsantiere.Nodes(0)
            Me.treeViewPulsantiere.SelectedNode.ExpandAll()
            Me.treeViewPulsantiere.Refresh()
            Me.LoadCurrentRecord(Me.treeViewPulsantiere.SelectedNode.Index)
        End If
        Me.RefreshTextBoxCurrentRecord()

    End Sub

    ''' <summary>
    ''' Jumps to the last panel, which is the root at index count minus one, for example index 4
    ''' when there are five panels.
    ''' </summary>
    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click

        If Me.treeViewPulsantiere.SelectedNode Is Nothing Then
            If Me.treeViewPulsantiere.GetNodeCount(False) > 0 Then
                Me.treeViewPulsantiere.SelectedNode = Me.treeViewPulsantiere.Nodes(Me.treeViewPulsantiere.GetNodeCount(False) - 1)
                Me.treeViewPulsantiere.SelectedNode.ExpandAll()
                Me.treeViewPulsantiere.Refresh()
                Me.LoadCurrentRecord(Me.treeViewPulsantiere.SelectedNode.Index)
            End If
        Else
            Me.treeViewPulsantiere.SelectedNode.Collapse()
            Me.treeViewPulsantiere.SelectedNode = Me.treeViewPulsantiere.Nodes(Me.treeViewPulsantiere.GetNodeCount(False) - 1)
            Me.treeViewPulsantiere.SelectedNode.ExpandAll()
            Me.treeViewPulsantiere.Refresh()
            Me.LoadCurrentRecord(Me.treeViewPulsantiere.SelectedNode.Index)
        End If
        Me.RefreshTextBoxCurrentRecord()

    End Sub

    ''' <summary>
    ''' Shows the panel at a root-node index: it reads the row with the same index and picks the
    ''' layout from that node's child count. Six labels use tabControl page 0, three use page 1, and
    ''' one use page 2. Four use TabQuadra page 2, two use page 1, and a Quadra single label uses
    ''' page 0. All boxes are left read-only and both tab controls disabled, and BtnModify later
    ''' unlocks them.
    ''' </summary>
    Private Sub LoadCurrentRecord(ByVal index As Integer)

        Dim currentRecord As Pulsantiere.PulsantieraRow

        Try
            ' An index with no matching row shows the error and leaves the view unchanged.
            currentRecord = Me.DatasetPulsantiere.Pulsantiera(index)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
            Exit Sub
        End Try
        Try
            ' The child count equals NumCartellini for up to six labels, because
            ' FillTreeViewPulsantiere adds one child per label; a count with no Case here changes
            ' no text box.
            Select Case Me.treeViewPulsantiere.Nodes.Item(index).GetNodeCount(False) 'numero di cartellini
                Case 6
                    Me.tabControl.SelectedIndex = 0
                    Me.TabQuadra.Visible = False
                    Me.tabControl.Visible = True
                    Me.TBCartellinoA6.Text = currentRecord.TextCartellinoA
                    Me.TBCartellinoB6.Text = currentRecord.TextCartellinoB
                    Me.TBCartellinoC6.Text = currentRecord.TextCartellinoC
                    Me.TBCartellinoD6.Text = currentRecord.TextCartellinoD
                    Me.TBCartellinoE6.Text = currentRecord.TextCartellinoE
                    Me.TBCartellinoF6.Text = currentRecord.TextCartellinoF
                    Me.TBCartellinoA6.ReadOnly = True
                    Me.TBCartellinoB6.ReadOnly = True
                    Me.TBCartellinoC6.ReadOnly = True
                    Me.TBCartellinoD6.ReadOnly = True
                    Me.TBCartellinoE6.ReadOnly = True
                    Me.TBCartellinoF6.ReadOnly = True
                Case 4
                    Me.TabQuadra.SelectedIndex = 2
                    Me.TabQuadra.Visible = True
                    Me.tabControl.Visible = False
                    Me.TBQuadra4A.Text = currentRecord.TextCartellinoA
                    Me.TBQuadra4B.Text = currentRecord.TextCartellinoB
                    Me.TBQuadra4C.Text = currentRecord.TextCartellinoC
                    Me.TBQuadra4D.Text = currentRecord.TextCartellinoD
                    Me.TBQuadra4A.ReadOnly = True
                    Me.TBQuadra4B.ReadOnly = True
                    Me.TBQuadra4C.ReadOnly = True
                    Me.TBQuadra4D.ReadOnly = True
                Case 3
                    Me.tabControl.SelectedIndex = 1
                    Me.TabQuadra.Visible = False
                    Me.tabControl.Visible = True
                    Me.TBCartellinoA3.Text = currentRecord.TextCartellinoA
                    Me.TBCartellinoB3.Text = currentRecord.TextCartellinoB
                    Me.TBCartellinoC3.Text = currentRecord.TextCartellinoC
                    Me.TBCartellinoA3.ReadOnly = True
                    Me.TBCartellinoB3.ReadOnly = True
                    Me.TBCartellinoC3.ReadOnly = True
                Case 2
                    Me.TabQuadra.SelectedIndex = 1
                    Me.TabQuadra.Visible = True
                    Me.tabControl.Visible = False
                    Me.TBQuadra2A.Text = currentRecord.TextCartellinoA
                    Me.TBQuadra2B.Text = currentRecord.TextCartellinoB
                    Me.TBQuadra2A.ReadOnly = True
                    Me.TBQuadra2B.ReadOnly = True
                Case 1
                    ' Image 14 is set by FillTreeViewPulsantiere only for a one-label row whose
                    ' type is "Quadra", so that row goes to the Quadra page instead of the
                    ' one-label page.
                    If Me.treeViewPulsantiere.Nodes.Item(index).ImageIndex = 14 Then
                        Me.TabQuadra.SelectedIndex = 0
                        Me.TabQuadra.Visible = True
                        Me.tabControl.Visible = False
                        Me.TBQuadra1.Text = currentRecord.TextCartellinoA
                        Me.TBQuadra1.ReadOnly = True
                    Else
                        Me.tabControl.SelectedIndex = 2
                        Me.TabQuadra.Visible = False
                        Me.tabControl.Visible = True
                        Me.TBCartellinoA1.Text = currentRecord.TextCartellinoA
                        Me.TBCartellinoA1.ReadOnly = True
                    End If
            End Select
            ' Disabling both tab controls makes the loaded panel view-only until BtnModify or a
            ' new-entry button enables them again.
            Me.tabControl.Enabled = False
            Me.TabQuadra.Enabled = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the form to an empty state: editing is disabled, the boxes, the tree and both
    ''' datasets are emptied, the title shows only the product name, and the counter becomes "0/0".
    ''' </summary>
    Private Sub ClearAll()

        Me.tabControl.Enabled = False
        Me.TabQuadra.Enabled = False
        ClearTextBox()
        With Me
            'treeview pulsantiere
            .treeViewPulsantiere.Nodes.Clear()
            'datasets sections
            .DatasetPulsantiere.Clear()
            .DatasetNomiRubrica.Clear()
            .Text = Application.ProductName
        End With
        Me.RefreshTextBoxCurrentRecord()

    End Sub

    ''' <summary>
    ''' Empties every label box of every layout and makes them all editable again, and shows the
    ''' first page of both tab controls.
    ''' </summary>
    Private Sub ClearTextBox()
        Me.tabControl.SelectedIndex = 0
        Me.TabQuadra.SelectedIndex = 0
        Me.TBCartellinoA6.Text = ""
        Me.TBCartellinoB6.Text = ""
        Me.TBCartellinoC6.Text = ""
        Me.TBCartellinoD6.Text = ""
        Me.TBCartellinoE6.Text = ""
        Me.TBCartellinoF6.Text = ""
        Me.TBCartellinoA3.Text = ""
        Me.TBCartellinoB3.Text = ""
        Me.TBCartellinoC3.Text = ""
        Me.TBCartellinoA1.Text = ""
        Me.TBQuadra1.Text = ""
        Me.TBQuadra2A.Text = ""
        Me.TBQuadra2B.Text = ""
        Me.TBQuadra4A.Text = ""
        Me.TBQuadra4B.Text = ""
        Me.TBQuadra4C.Text = ""
        Me.TBQuadra4D.Text = ""
        Me.TBCartellinoA6.ReadOnly = False
        Me.TBCartellinoB6.ReadOnly = False
        Me.TBCartellinoC6.ReadOnly = False
        Me.TBCartellinoD6.ReadOnly = False
        Me.TBCartellinoE6.ReadOnly = False
        Me.TBCartellinoF6.ReadOnly = False
        Me.TBCartellinoA3.ReadOnly = False
        Me.TBCartellinoB3.ReadOnly = False
        Me.TBCartellinoC3.ReadOnly = False
        Me.TBCartellinoA1.ReadOnly = False
        Me.TBQuadra1.ReadOnly = False
        Me.TBQuadra2A.ReadOnly = False
        Me.TBQuadra2B.ReadOnly = False
        Me.TBQuadra4A.ReadOnly = False
        Me.TBQuadra4B.ReadOnly = False
        Me.TBQuadra4C.ReadOnly = False
        Me.TBQuadra4D.ReadOnly = False
    End Sub

    ''' <summary>
    ''' Prepares an empty entry without touching the data: the boxes are cleared and unlocked, and
    ''' the tree is collapsed and left with no selection.
    ''' </summary>
    Private Sub BtnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnNew.Click
        ClearTextBox()
        Me.tabControl.Enabled = True
        Me.TabQuadra.Enabled = True
        Me.treeViewPulsantiere.CollapseAll()
        Me.treeViewPulsantiere.SelectedNode = Nothing
    End Sub

    ''' <summary>
    ''' Deletes the selected panel after the user confirms. Nothing happens when the table is empty
    ''' or no node is selected.
    ''' </summary>
    Private Sub BtnClearCurrent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnClearCurrent.Click

        Dim ris As Microsoft.VisualBasic.MsgBoxResult
        Dim index As Integer

        If Me.DatasetPulsantiere.Pulsantiera.Rows.Count > 0 Then
            'Se nessun elemento selezionato esce
            If Me.treeViewPulsantiere.SelectedNode Is Nothing Then
                Exit Sub
            End If
            Try
                ' If the resource lookup throws, the prompt falls back to a fixed English text, so
                ' the confirmation is still shown.
                ris = MsgBox(FormResourceManager.GetString("msgClearCurrent", FormCultureInfo), MsgBoxStyle.OkCancel, Application.ProductName)
            Catch ex As Exception
                ris = MsgBox("Cancel current button module?", MsgBoxStyle.OkCancel, Application.ProductName)
            End Try
            If ris = MsgBoxResult.Ok Then
                Try
                    index = Me.treeViewPulsantiere.SelectedNode.Index
                    ' Delete followed by AcceptChanges removes the row itself, so the rows after
                    ' it move down one index. The rebuild that follows renumbers the roots so node
                    ' indices match row indices again.
                    Me.DatasetPulsantiere.Pulsantiera(index).Delete()
                    Me.DatasetPulsantiere.Pulsantiera.AcceptChanges()
                    Me.FillTreeViewPulsantiere()
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
                End Try
                'new settings cleaning .......
                ClearTextBox()
            End If
        End If

    End Sub

    Private Sub FormView_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        ' Releases the resources held by FormResourceManager when the form closes.
        FormResourceManager.ReleaseAllResources()
    End Sub

    ''' <summary>
    ''' Makes the selected panel editable. The record is first reloaded from the dataset, so text
    ''' typed into the boxes before is replaced by the stored values. LoadCurrentRecord sets which
    ''' tab control is visible and its page, and the matching boxes are then unlocked.
    ''' </summary>
    Private Sub BtnModify_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnModify.Click

        If Me.treeViewPulsantiere.SelectedNode Is Nothing Then
            Exit Sub
        End If

        ClearTextBox()
        LoadCurrentRecord(Me.treeViewPulsantiere.SelectedNode.Index)

        ' Only the visible tab control is enabled, and only the boxes of its selected page are
        ' unlocked, so the other layouts stay read-only.
        If Me.tabControl.Visible = True Then
            Me.tabControl.Enabled = True
            Select Case Me.tabControl.SelectedIndex
                Case 0
                    Me.TBCartellinoA6.ReadOnly = False
                    Me.TBCartellinoB6.ReadOnly = False
                    Me.TBCartellinoC6.ReadOnly = False
                    Me.TBCartellinoD6.ReadOnly = False
                    Me.TBCartellinoE6.ReadOnly = False
                    Me.TBCartellinoF6.ReadOnly = False
                Case 1
                    Me.TBCartellinoA3.ReadOnly = False
                    Me.TBCartellinoB3.ReadOnly = False
                    Me.TBCartellinoC3.ReadOnly = False
                Case 2
                    Me.TBCartellinoA1.ReadOnly = False
            End Select
        ElseIf Me.TabQuadra.Visible = True Then
            Me.TabQuadra.Enabled = True
            Select Case Me.TabQuadra.SelectedIndex
                Case 0
                    Me.TBQuadra1.ReadOnly = False
                Case 1
                    Me.TBQuadra2A.ReadOnly = False
                    Me.TBQuadra2B.ReadOnly = False
                Case 2
                    Me.TBQuadra4A.ReadOnly = False
                    Me.TBQuadra4B.ReadOnly = False
                    Me.TBQuadra4C.ReadOnly = False
                    Me.TBQuadra4D.ReadOnly = False
            End Select
        End If

    End Sub


End Class
