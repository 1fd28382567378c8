' Saves the four text boxes TBQuadra4A to D as a four-label "Quadra" panel in the Pulsantiera
' table and mirrors it in treeViewPulsantiere. With no node selected a new row and top-level node
' are appended. Otherwise the row at the selected node's index is overwritten, so top-level tree
' order must match table row order. Both paths commit with AcceptChanges, rebuild the node's four
' children, expand only that node and clear the inputs.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine



Partial Public Class FormView
    Inherits System.Windows.Forms.Form

#Region "Pulsantiere 4 cartellini"


    Private Sub btnSaveInsertQuadra4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveInsertQuadra4.Click
        Dim nodeNome As TreeNode
        Dim rowCurrent As Pulsantiere.PulsantieraRow

        If treeViewPulsantiere.SelectedNode Is Nothing Then
            rowCurrent = DatasetPulsantiere.Tables("Pulsantiera").NewRow
            ' The new panel is named by its position, e.g. with 3 existing rows it becomes "4".
            rowCurrent.TextPulsantiera = CStr(DatasetPulsantiere.Tables("Pulsantiera").Rows.Count + 1)
            ' Font and colour are taken from the A box only and stored as strings for all four
            ' labels.
            rowCurrent.FontType = TBQuadra4A.Font.ToString
            rowCurrent.FontColor = TBQuadra4A.ForeColor.ToString
            rowCurrent.TextCartellinoA = TBQuadra4A.Text
            rowCurrent.TextCartellinoB = TBQuadra4B.Text
            rowCurrent.TextCartellinoC = TBQuadra4C.Text
            rowCurrent.TextCartellinoD = TBQuadra4D.Text
            ' E and F are blanked because this layout uses only four labels.
            rowCurrent.TextCartellinoE = ""
            rowCurrent.TextCartellinoF = ""
            rowCurrent.NumCartellini = 4
            rowCurrent.TipoPulsantiera = "Quadra"

            Try
                DatasetPulsantiere.Tables("Pulsantiera").BeginLoadData()
                DatasetPulsantiere.Tables("Pulsantiera").Rows.Add(rowCurrent)
                DatasetPulsantiere.Tables("Pulsantiera").EndLoadData()
                DatasetPulsantiere.Tables("Pulsantiera").AcceptChanges()
                ' The node is appended last, matching the row just appended, so node index equals
                ' row index.
                nodeNome = treeViewPulsantiere.Nodes.Add(rowCurrent.TextPulsantiera)
                nodeNome.ImageIndex = 12
            Catch ex As Exception
                ' On failure the text boxes are kept, because Exit Sub skips ClearTextBox.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try

            ' Line breaks become two spaces so a multi-line label fits in one tree node.
            nodeNome.Nodes.Add(rowCurrent.TextCartellinoA.Replace(vbCrLf, "  "))
            nodeNome.Nodes.Add(rowCurrent.TextCartellinoB.Replace(vbCrLf, "  "))
            nodeNome.Nodes.Add(rowCurrent.TextCartellinoC.Replace(vbCrLf, "  "))
            nodeNome.Nodes.Add(rowCurrent.TextCartellinoD.Replace(vbCrLf, "  "))

            treeViewPulsantiere.CollapseAll()
            nodeNome.ExpandAll()

            RefreshTextBoxCurrentRecord()

        Else
            Try
                ' The selected node's position picks the row; a bad index is caught and reported.
                rowCurrent = DatasetPulsantiere.Pulsantiera(treeViewPulsantiere.SelectedNode.Index)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try

            rowCurrent.FontType = TBQuadra4A.Font.ToString
            rowCurrent.FontColor = TBQuadra4A.ForeColor.ToString
            rowCurrent.TextCartellinoA = TBQuadra4A.Text
            rowCurrent.TextCartellinoB = TBQuadra4B.Text
            rowCurrent.TextCartellinoC = TBQuadra4C.Text
            rowCurrent.TextCartellinoD = TBQuadra4D.Text
            rowCurrent.TextCartellinoE = ""
            rowCurrent.TextCartellinoF = ""
            rowCurrent.NumCartellini = 4
            rowCurrent.TipoPulsantiera = "Quadra"

            DatasetPulsantiere.Tables("Pulsantiera").AcceptChanges()
            nodeNome = treeViewPulsantiere.SelectedNode
            ' Old children are removed first so the node ends with exactly four.
            nodeNome.Nodes.Clear()
            nodeNome.ImageIndex = 12
            nodeNome.Nodes.Add(rowCurrent.TextCartellinoA.Replace(vbCrLf, "  "))
            nodeNome.Nodes.Add(rowCurrent.TextCartellinoB.Replace(vbCrLf, "  "))
            nodeNome.Nodes.Add(rowCurrent.TextCartellinoC.Replace(vbCrLf, "  "))
            nodeNome.Nodes.Add(rowCurrent.TextCartellinoD.Replace(vbCrLf, "  "))
            treeViewPulsantiere.CollapseAll()
            nodeNome.ExpandAll()
        End If

        ClearTextBox()

    End Sub

#End Region

End Class
