Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' The print preview window. btnPrintPreview_Click sets the report shown, enables the size buttons
''' and the border box where they apply, and puts the captions and tooltips in the chosen language.
''' </summary>
Public Class ReportPreview

    Private Sub ReportPreview_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ShowPageNumber()
    End Sub

    Private Sub BtnStampa_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnStampa.Click
        CrystalReportViewer.PrintReport()
    End Sub

    Private Sub BtnExportPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnExportPreview.Click
        CrystalReportViewer.ExportReport()
    End Sub

    Private Sub BtnFirstPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnFirstPreview.Click
        CrystalReportViewer.ShowFirstPage()
        ShowPageNumber()
    End Sub

    Private Sub BtnPrevPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPrevPreview.Click
        CrystalReportViewer.ShowPreviousPage()
        ShowPageNumber()
    End Sub

    Private Sub BtnNextPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnNextPreview.Click
        CrystalReportViewer.ShowNextPage()
        ShowPageNumber()
    End Sub

    Private Sub BtnLastPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnLastPreview.Click
        CrystalReportViewer.ShowLastPage()
        ShowPageNumber()
    End Sub

    Private Sub ShowPageNumber()
        tBCurrPageNum.Text = CrystalReportViewer.GetCurrentPageNumber().ToString
    End Sub

    ''' <summary>
    ''' Item 0 zooms to the page width and item 1 to the whole page, the viewer's zoom levels 1 and 2.
    ''' </summary>
    Private Sub CbZoomPreview_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CbZoomPreview.SelectedIndexChanged
        CrystalReportViewer.Zoom(CbZoomPreview.SelectedIndex + 1)
    End Sub

    Private Sub BtnZoomLargPagina_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnZoomLargPagina.Click
        CbZoomPreview.SelectedIndex = 0
    End Sub

    Private Sub BtnZoomPaginaInt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnZoomPaginaInt.Click
        CbZoomPreview.SelectedIndex = 1
    End Sub

    Private Sub BtnAumentaDim_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAumentaDim.Click
        ChangeLabelSize(1)
    End Sub

    Private Sub BtnDiminuisciDim_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDiminuisciDim.Click
        ChangeLabelSize(-1)
    End Sub

    ''' <summary>
    ''' Every label field of the report shown takes the same font, one point larger or smaller; the
    ''' size stays at least one point.
    ''' </summary>
    Private Sub ChangeLabelSize(ByVal points As Integer)
        For Each field As FieldObject In LabelFields()
            field.ApplyFont(New Font(field.Font.FontFamily, Math.Max(1, field.Font.Size + points), field.Font.Style))
        Next
        CrystalReportViewer.RefreshReport()
    End Sub

    Private Sub CBPrintLblBorder_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CBPrintLblBorder.CheckedChanged
        For Each field As FieldObject In LabelFields()
            field.Border.LineStyle = If(CBPrintLblBorder.Checked, LineStyle.SingleLine, LineStyle.NoLine)
        Next
        CrystalReportViewer.RefreshReport()
    End Sub

    Private Function LabelFields() As List(Of FieldObject)
        Dim fields As New List(Of FieldObject)
        For Each section As Section In CType(CrystalReportViewer.ReportSource, ReportDocument).Sections
            For Each reportObject As ReportObject In section.ReportObjects
                If reportObject.Kind = ReportObjectKind.FieldObject Then fields.Add(reportObject)
            Next
        Next
        Return fields
    End Function

End Class
