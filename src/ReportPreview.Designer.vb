<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportPreview
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CrystalReportViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents PanelToolBar As System.Windows.Forms.Panel
    Friend WithEvents BtnStampa As System.Windows.Forms.Button
    Friend WithEvents BtnExportPreview As System.Windows.Forms.Button
    Friend WithEvents BtnFirstPreview As System.Windows.Forms.Button
    Friend WithEvents BtnPrevPreview As System.Windows.Forms.Button
    Friend WithEvents BtnNextPreview As System.Windows.Forms.Button
    Friend WithEvents BtnLastPreview As System.Windows.Forms.Button
    Friend WithEvents BtnZoomLargPagina As System.Windows.Forms.Button
    Friend WithEvents BtnZoomPaginaInt As System.Windows.Forms.Button
    Friend WithEvents BtnAumentaDim As System.Windows.Forms.Button
    Friend WithEvents BtnDiminuisciDim As System.Windows.Forms.Button
    Friend WithEvents tBCurrPageNum As System.Windows.Forms.TextBox
    Friend WithEvents CbZoomPreview As System.Windows.Forms.ComboBox
    Friend WithEvents CBPrintLblBorder As System.Windows.Forms.CheckBox

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CrystalReportViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelToolBar = New System.Windows.Forms.Panel()
        Me.BtnStampa = New System.Windows.Forms.Button()
        Me.BtnExportPreview = New System.Windows.Forms.Button()
        Me.BtnFirstPreview = New System.Windows.Forms.Button()
        Me.BtnPrevPreview = New System.Windows.Forms.Button()
        Me.BtnNextPreview = New System.Windows.Forms.Button()
        Me.BtnLastPreview = New System.Windows.Forms.Button()
        Me.BtnZoomLargPagina = New System.Windows.Forms.Button()
        Me.BtnZoomPaginaInt = New System.Windows.Forms.Button()
        Me.BtnAumentaDim = New System.Windows.Forms.Button()
        Me.BtnDiminuisciDim = New System.Windows.Forms.Button()
        Me.tBCurrPageNum = New System.Windows.Forms.TextBox()
        Me.CbZoomPreview = New System.Windows.Forms.ComboBox()
        Me.CBPrintLblBorder = New System.Windows.Forms.CheckBox()
        Me.PanelToolBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'CrystalReportViewer
        '
        Me.CrystalReportViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CrystalReportViewer.Location = New System.Drawing.Point(0, 40)
        Me.CrystalReportViewer.Name = "CrystalReportViewer"
        Me.CrystalReportViewer.Size = New System.Drawing.Size(880, 560)
        Me.CrystalReportViewer.TabIndex = 1
        '
        'PanelToolBar
        '
        Me.PanelToolBar.Controls.Add(Me.BtnStampa)
        Me.PanelToolBar.Controls.Add(Me.BtnExportPreview)
        Me.PanelToolBar.Controls.Add(Me.BtnFirstPreview)
        Me.PanelToolBar.Controls.Add(Me.BtnPrevPreview)
        Me.PanelToolBar.Controls.Add(Me.tBCurrPageNum)
        Me.PanelToolBar.Controls.Add(Me.BtnNextPreview)
        Me.PanelToolBar.Controls.Add(Me.BtnLastPreview)
        Me.PanelToolBar.Controls.Add(Me.CbZoomPreview)
        Me.PanelToolBar.Controls.Add(Me.BtnZoomLargPagina)
        Me.PanelToolBar.Controls.Add(Me.BtnZoomPaginaInt)
        Me.PanelToolBar.Controls.Add(Me.BtnAumentaDim)
        Me.PanelToolBar.Controls.Add(Me.BtnDiminuisciDim)
        Me.PanelToolBar.Controls.Add(Me.CBPrintLblBorder)
        Me.PanelToolBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolBar.Location = New System.Drawing.Point(0, 0)
        Me.PanelToolBar.Name = "PanelToolBar"
        Me.PanelToolBar.Size = New System.Drawing.Size(880, 40)
        Me.PanelToolBar.TabIndex = 0
        '
        'BtnStampa
        '
        Me.BtnStampa.Location = New System.Drawing.Point(8, 8)
        Me.BtnStampa.Name = "BtnStampa"
        Me.BtnStampa.Size = New System.Drawing.Size(72, 24)
        Me.BtnStampa.TabIndex = 0
        Me.BtnStampa.Text = "Stampa"
        '
        'BtnExportPreview
        '
        Me.BtnExportPreview.Location = New System.Drawing.Point(88, 8)
        Me.BtnExportPreview.Name = "BtnExportPreview"
        Me.BtnExportPreview.Size = New System.Drawing.Size(72, 24)
        Me.BtnExportPreview.TabIndex = 1
        Me.BtnExportPreview.Text = "Esporta"
        '
        'BtnFirstPreview
        '
        Me.BtnFirstPreview.Location = New System.Drawing.Point(184, 8)
        Me.BtnFirstPreview.Name = "BtnFirstPreview"
        Me.BtnFirstPreview.Size = New System.Drawing.Size(40, 24)
        Me.BtnFirstPreview.TabIndex = 2
        Me.BtnFirstPreview.Text = "|<<"
        '
        'BtnPrevPreview
        '
        Me.BtnPrevPreview.Location = New System.Drawing.Point(224, 8)
        Me.BtnPrevPreview.Name = "BtnPrevPreview"
        Me.BtnPrevPreview.Size = New System.Drawing.Size(40, 24)
        Me.BtnPrevPreview.TabIndex = 3
        Me.BtnPrevPreview.Text = "<<"
        '
        'tBCurrPageNum
        '
        Me.tBCurrPageNum.Location = New System.Drawing.Point(272, 10)
        Me.tBCurrPageNum.Name = "tBCurrPageNum"
        Me.tBCurrPageNum.ReadOnly = True
        Me.tBCurrPageNum.Size = New System.Drawing.Size(64, 20)
        Me.tBCurrPageNum.TabIndex = 4
        Me.tBCurrPageNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BtnNextPreview
        '
        Me.BtnNextPreview.Location = New System.Drawing.Point(344, 8)
        Me.BtnNextPreview.Name = "BtnNextPreview"
        Me.BtnNextPreview.Size = New System.Drawing.Size(40, 24)
        Me.BtnNextPreview.TabIndex = 5
        Me.BtnNextPreview.Text = ">>"
        '
        'BtnLastPreview
        '
        Me.BtnLastPreview.Location = New System.Drawing.Point(384, 8)
        Me.BtnLastPreview.Name = "BtnLastPreview"
        Me.BtnLastPreview.Size = New System.Drawing.Size(40, 24)
        Me.BtnLastPreview.TabIndex = 6
        Me.BtnLastPreview.Text = ">>|"
        '
        'CbZoomPreview
        '
        Me.CbZoomPreview.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbZoomPreview.Items.AddRange(New Object() {"Larghezza pagina", "Pagina intera"})
        Me.CbZoomPreview.Location = New System.Drawing.Point(440, 9)
        Me.CbZoomPreview.Name = "CbZoomPreview"
        Me.CbZoomPreview.Size = New System.Drawing.Size(128, 21)
        Me.CbZoomPreview.TabIndex = 7
        '
        'BtnZoomLargPagina
        '
        Me.BtnZoomLargPagina.Location = New System.Drawing.Point(576, 8)
        Me.BtnZoomLargPagina.Name = "BtnZoomLargPagina"
        Me.BtnZoomLargPagina.Size = New System.Drawing.Size(40, 24)
        Me.BtnZoomLargPagina.TabIndex = 8
        Me.BtnZoomLargPagina.Text = "<->"
        '
        'BtnZoomPaginaInt
        '
        Me.BtnZoomPaginaInt.Location = New System.Drawing.Point(616, 8)
        Me.BtnZoomPaginaInt.Name = "BtnZoomPaginaInt"
        Me.BtnZoomPaginaInt.Size = New System.Drawing.Size(40, 24)
        Me.BtnZoomPaginaInt.TabIndex = 9
        Me.BtnZoomPaginaInt.Text = "[ ]"
        '
        'BtnAumentaDim
        '
        Me.BtnAumentaDim.Location = New System.Drawing.Point(672, 8)
        Me.BtnAumentaDim.Name = "BtnAumentaDim"
        Me.BtnAumentaDim.Size = New System.Drawing.Size(40, 24)
        Me.BtnAumentaDim.TabIndex = 10
        Me.BtnAumentaDim.Text = "A+"
        '
        'BtnDiminuisciDim
        '
        Me.BtnDiminuisciDim.Location = New System.Drawing.Point(712, 8)
        Me.BtnDiminuisciDim.Name = "BtnDiminuisciDim"
        Me.BtnDiminuisciDim.Size = New System.Drawing.Size(40, 24)
        Me.BtnDiminuisciDim.TabIndex = 11
        Me.BtnDiminuisciDim.Text = "A-"
        '
        'CBPrintLblBorder
        '
        Me.CBPrintLblBorder.Location = New System.Drawing.Point(768, 8)
        Me.CBPrintLblBorder.Name = "CBPrintLblBorder"
        Me.CBPrintLblBorder.Size = New System.Drawing.Size(104, 24)
        Me.CBPrintLblBorder.TabIndex = 12
        Me.CBPrintLblBorder.Text = "Bordo etichette"
        '
        'ReportPreview
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(880, 600)
        Me.Controls.Add(Me.CrystalReportViewer)
        Me.Controls.Add(Me.PanelToolBar)
        Me.Name = "ReportPreview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ReportPreview"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelToolBar.ResumeLayout(False)
        Me.PanelToolBar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
