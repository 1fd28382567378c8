' Plain stand-in for the Crystal Reports viewer control (SAP's report renderer), which no package
' registry serves here. It lays out nothing: it shows the rows of the table bound to its report in
' a read-only grid, so a run can be checked by eye. It has one page; print and export do nothing.
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
        Private source As Object

        Public Sub New()
            Controls.Add(grid)
        End Sub

        ''' <summary>The report shown; its bound table fills the grid.</summary>
        Public Property ReportSource As Object
            Get
                Return source
            End Get
            Set(ByVal value As Object)
                source = value
                RefreshReport()
            End Set
        End Property

        Public Sub RefreshReport()
            Dim report As ReportDocument = TryCast(source, ReportDocument)
            grid.DataSource = If(report Is Nothing, Nothing, report.DataSource)
        End Sub

        Public Function GetCurrentPageNumber() As Integer
            Return 1
        End Function

        Public Sub ShowFirstPage()
        End Sub

        Public Sub ShowPreviousPage()
        End Sub

        Public Sub ShowNextPage()
        End Sub

        Public Sub ShowLastPage()
        End Sub

        Public Sub Zoom(ByVal zoomLevel As Integer)
        End Sub

        Public Sub PrintReport()
        End Sub

        Public Sub ExportReport()
        End Sub
    End Class

End Namespace
