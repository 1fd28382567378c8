Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>The print preview of each sheet family, through btnPrintPreview_Click, and its window.</summary>
Public Class PrintPreviewTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh main form for each test, closed in Dispose.
    ''' </summary>
    Private ReadOnly form As FormView = OpenMainForm()
    ''' <summary>
    ''' Filled by Preview while the modal window is open and read by the tests after it has closed.
    ''' </summary>
    Private shown As ReportDocument
    Private boundTable As Object
    Private sizeButtonsEnabled As Boolean

    Public Sub New()
        ' New file enables editing, which every test needs before saving panels.
        form.BtnNewFile.PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
    End Sub

    ''' <summary>Presses the preview button and reads the modal preview window before closing it.</summary>
    Private Sub Preview()
        WithModal(Sub() form.btnPrintPreview.PerformClick(),
                  Sub(box)
                      Dim window As ReportPreview = CType(box, ReportPreview)
                      shown = CType(window.CrystalReportViewer.ReportSource, ReportDocument)
                      ' The viewer's first child control is read as a DataGridView, and its
                      ' DataSource is taken as the table bound for the preview.
                      boundTable = CType(window.CrystalReportViewer.Controls(0), DataGridView).DataSource
                      sizeButtonsEnabled = window.BtnAumentaDim.Enabled
                      Answer(box, DialogResult.Cancel)
                  End Sub)
    End Sub

    ''' <summary>
    ''' The label rows the preview wrote, as an array for Select and Assert.All.
    ''' </summary>
    Private Function Rows() As Cartellini.CartellinoRow()
        Return form.DatasetCartellini.Cartellino.Rows.Cast(Of Cartellini.CartellinoRow).ToArray()
    End Function

    ''' <summary>
    ''' Compares all four numbers at once, so a failure shows the whole rectangle.
    ''' </summary>
    Private Shared Sub AssertGeometry(ByVal field As ReportObject, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer)
        Assert.Equal({left, top, width, height}, {field.Left, field.Top, field.Width, field.Height})
    End Sub

    ''' <summary>
    ''' Calls the form's font-fit method with the dialog font. labelNumb receives the second result,
    ''' which tests compare with DummyReturn.
    ''' </summary>
    Private Function Fit(ByRef labelNumb As Integer, ByVal text As String, ByVal height As Integer, ByVal width As Integer, ByVal height2 As Integer, ByVal height3 As Integer, ByVal height4 As Integer) As Integer
        Return form.RecuperMaxDimensioneFont(labelNumb, text, form.fontDialog.Font, height, width, height2, height3, height4)
    End Function

    <Fact>
    Public Sub FreePaperShowsEveryPanelWithTheLabelsInsideTheMargins()
        ' Free paper binds the panel table itself, not the label dataset.
        SavePanel(form, 0, form.btnSaveInsert6, form.TBCartellinoA6, "A", form.TBCartellinoB6, "B")
        SavePanel(form, 2, form.btnSaveInsert1, form.TBCartellinoA1, "Uno")
        form.RBCartaLibera.PerformClick()
        Preview()
        Dim report As ReportPulsantiere = Assert.IsType(Of ReportPulsantiere)(shown)
        Assert.Same(form.DatasetPulsantiere.Pulsantiera, boundTable)
        Dim field As FieldObject = report.Section3.ReportObjects("FieldCartellinoB6")
        ' Label B of a 6-label panel sits in the second column: left 2115 + 60 = 2175, top 60,
        ' width 2115 - 120 = 1995, height 1575 - 120 = 1455, which keeps a 60 margin on each side.
        AssertGeometry(field, 2115 + 60, 60, 2115 - 120, 1575 - 120)
        ' The single label spans 4245 by 4770, less the same margins.
        AssertGeometry(report.Section8.ReportObjects("FieldCartellinoA1"), 60, 60, 4245 - 120, 4770 - 120)
        Assert.Equal(form.fontDialog.Font, field.Font)
        Assert.Equal(Alignment.HorizontalCenterAlign, field.ObjectFormat.HorizontalAlignment)
        Assert.True(sizeButtonsEnabled)
    End Sub

    <Fact>
    Public Sub IKallSixLabelSheetWithAutosizeFitsEachLabel()
        ' B is left empty, and only the two non-empty labels become rows.
        SavePanel(form, 0, form.btnSaveInsert6, form.TBCartellinoA6, "Rossi", form.TBCartellinoB6, "", form.TBCartellinoC6, "Rossi Mario Giovanni")
        form.CBAutoSizeText.Checked = True
        Preview()
        Dim report As ReportCartellini6Pulsanti = Assert.IsType(Of ReportCartellini6Pulsanti)(shown)
        Assert.Same(form.DatasetCartellini.Cartellino, boundTable)
        Dim labelNumb As Integer
        ' 1455 and 1995 are the margin-reduced label height and width. The next three heights each
        ' drop by 394: 1061, 667, 273.
        Dim expected As Integer = Fit(labelNumb, "Rossi Mario Giovanni", 1455, 1995, 1061, 667, 273)
        Assert.Equal({"Rossi", "Rossi Mario Giovanni"}, Rows().Select(Function(r) r.TextCartellino))
        Assert.Equal(expected, Rows()(1).ChSize)
        Assert.Equal(labelNumb, Rows()(1).DummyReturn)
        ' The shorter text fits a larger size than the longer one.
        Assert.True(Rows()(0).ChSize > Rows()(1).ChSize)
        ' The third label's field starts at 197 + 60 = 257 and is 1181 - 120 = 1061 high.
        AssertGeometry(report.Section3.ReportObjects("FieldCartellino2"), 60, 197 + 60, 1995, 1181 - 120)
        ' The size buttons are off when autosize is on, and on for free paper.
        Assert.False(sizeButtonsEnabled)
    End Sub

    <Fact>
    Public Sub IKallMetalSixLabelSheetOffsetsOddAndEvenLabels()
        ' Module 2, the metal one. Heights lose 60 (1515, 1121, 727, 333) and the width loses 90
        ' (2025). DummyReturn is the label count plus 10 for the first label and plus 20 for the
        ' second.
        form.cbModules.SelectedIndex = 2
        SavePanel(form, 0, form.btnSaveInsert6, form.TBCartellinoA6, "Rossi", form.TBCartellinoB6, "Bianchi")
        Preview()
        Dim report As ReportCartellini6Pulsanti = Assert.IsType(Of ReportCartellini6Pulsanti)(shown)
        Dim heights() As Integer = {1575 - 60, 1181 - 60, 787 - 60, 393 - 60}
        Dim labels As Integer = form.RecuperaNumeroEtichetta("Rossi", form.fontDialog.Font, heights(0), 2115 - 90, heights(1), heights(2), heights(3))
        Assert.Equal({labels + 10, form.RecuperaNumeroEtichetta("Bianchi", form.fontDialog.Font, heights(0), 2115 - 90, heights(1), heights(2), heights(3)) + 20}, Rows().Select(Function(r) r.DummyReturn))
        ' Without autosize ChSize stays 0.
        Assert.Equal({0, 0}, Rows().Select(Function(r) r.ChSize))
        Dim field As FieldObject = report.MetalSxSection3.ReportObjects("MetalSxCartellino")
        ' The field is offset by half of each margin: 45 of 90 and 30 of 60.
        AssertGeometry(field, 45, 30, 2115 - 90, 1575 - 60)
        Assert.Equal(form.fontDialog.Color, field.Color)
    End Sub

    <Fact>
    Public Sub Analog316SixLabelSheetWithAutoMinimumSharesOneSize()
        ' Module 3 with auto-minimum uses the metal heights. The smaller of the two fits is turned
        ' into one dialog font size for every field, so ChSize stays 0.
        form.cbModules.SelectedIndex = 3
        SavePanel(form, 0, form.btnSaveInsert6, form.TBCartellinoA6, "Rossi", form.TBCartellinoB6, "Rossi Mario Giovanni")
        form.CBAutoMinSizeText.Checked = True
        Dim labelNumb As Integer
        Dim smallest As Integer = Math.Min(Fit(labelNumb, "Rossi", 1515, 2025, 1121, 727, 333), Fit(labelNumb, "Rossi Mario Giovanni", 1515, 2025, 1121, 727, 333))
        Preview()
        Dim report As ReportCartellini6Pulsanti_316Analog = Assert.IsType(Of ReportCartellini6Pulsanti_316Analog)(shown)
        Assert.Equal(2, Rows().Length)
        Dim sharedSize As Single = DialogFontSize(form.fontDialog, smallest)
        Assert.Equal(sharedSize, form.fontDialog.Font.Size)
        Assert.Equal(sharedSize, CType(report.Section3.ReportObjects("FieldCartellino4"), FieldObject).Font.Size)
        Assert.Equal({0, 0}, Rows().Select(Function(r) r.ChSize))
    End Sub

    <Fact>
    Public Sub AutoMinimumWithNoLabelForTheSheetKeepsTheFont()
        SavePanel(form, 1, form.btnSaveInsert3, form.TBCartellinoA3, "Rossi")
        form.CBAutoMinSizeText.Checked = True
        Dim size As Single = form.fontDialog.Font.Size
        Preview()
        Assert.Empty(Rows())
        Assert.Equal(size, form.fontDialog.Font.Size)
        Assert.Equal(size, form.TBCartellinoA6.Font.Size)
    End Sub

    <Fact>
    Public Sub VandalcomSixLabelSheetTakesTheAlignment()
        ' Module 4 offsets the field by 90 and 30 and passes the left alignment through to the
        ' field.
        form.cbModules.SelectedIndex = 4
        SavePanel(form, 0, form.btnSaveInsert6, form.TBCartellinoA6, "Rossi")
        form.RBtnLeftAlign.PerformClick()
        Preview()
        Dim report As ReportCartellini6Pulsanti_Vandalcom = Assert.IsType(Of ReportCartellini6Pulsanti_Vandalcom)(shown)
        Dim field As FieldObject = report.Section3.ReportObjects("FieldCartellino")
        AssertGeometry(field, 90, 30, 2115 - 90, 1575 - 60)
        Assert.Equal(Alignment.LeftAlign, field.ObjectFormat.HorizontalAlignment)
        Assert.Single(Rows())
    End Sub

    <Fact>
    Public Sub ThreeLabelSheetForIKallMetalMovesTheMetalFields()
        ' With the 3-label sheet only the 3-label panel gives rows, so "Six" is left out.
        ' DummyReturn lies in 11 to 14, that is 10 above the 1 to 4 range seen on Dymo.
        form.cbModules.SelectedIndex = 2
        SavePanel(form, 1, form.btnSaveInsert3, form.TBCartellinoA3, "Rossi", form.TBCartellinoB3, "Bianchi", form.TBCartellinoC3, "Verdi")
        SavePanel(form, 0, form.btnSaveInsert6, form.TBCartellinoA6, "Six")
        form.RBCarta3Pulsanti.PerformClick()
        Preview()
        Dim report As REportCartellini3Pulsanti = Assert.IsType(Of REportCartellini3Pulsanti)(shown)
        Assert.Equal({"Rossi", "Bianchi", "Verdi"}, Rows().Select(Function(r) r.TextCartellino))
        Assert.All(Rows(), Sub(r) Assert.InRange(r.DummyReturn, 11, 14))
        ' The metal field loses 80 on each side (width 4245 - 160), while the plain field keeps
        ' the full 4245 by 1575 at the origin.
        AssertGeometry(report.MetalSection3.ReportObjects("MetalCartellino"), 80, 60, 4245 - 160, 1575 - 60)
        AssertGeometry(report.Section3.ReportObjects("FieldCartellino"), 0, 0, 4245, 1575)
    End Sub

    <Fact>
    Public Sub SingleModuleSheetForVandalcomUsesItsOwnReport()
        ' The Vandalcom single sheet keeps 340 on each side and 100 top and bottom: width 4245 -
        ' 680 = 3565, height 4770 - 200 = 4570.
        form.cbModules.SelectedIndex = 4
        SavePanel(form, 2, form.btnSaveInsert1, form.TBCartellinoA1, "Rossi")
        form.RBCartaModuloSingolo.PerformClick()
        Preview()
        Dim report As ReportCartellinoSingolo_Vandalcom = Assert.IsType(Of ReportCartellinoSingolo_Vandalcom)(shown)
        Assert.Equal({"Rossi"}, Rows().Select(Function(r) r.TextCartellino))
        Assert.Equal(1, Rows()(0).NumCartellini)
        AssertGeometry(report.Section3.ReportObjects("FieldCartellino"), 340, 100, 4245 - 680, 4770 - 200)
    End Sub

    <Fact>
    Public Sub DymoTapeKeepsTheFieldsAsDesigned()
        ' Only A and C hold text, so two rows are made. The Dymo field keeps its designed 2115 by
        ' 1361 at the origin.
        SavePanel(form, 0, form.btnSaveInsert6, form.TBCartellinoA6, "Rossi", form.TBCartellinoC6, "Verdi")
        form.RBDymo24_6Pulsanti.PerformClick()
        Preview()
        Dim report As ReportCartellini6Pulsanti_Dymo24 = Assert.IsType(Of ReportCartellini6Pulsanti_Dymo24)(shown)
        Dim field As FieldObject = report.Section3.ReportObjects("FieldCartellino")
        AssertGeometry(field, 0, 0, 2115, 1361)
        Assert.Equal(form.fontDialog.Font, field.Font)
        Assert.Equal(2, Rows().Length)
        Assert.All(Rows(), Sub(r) Assert.InRange(r.DummyReturn, 1, 4))
    End Sub

    <Fact>
    Public Sub QuadraSheetHasOneRowPerQuadraPanel()
        ' Only the Quadra panel gives a row in the Quadra dataset. ChSizeB is the dialog font size
        ' as an Integer.
        SavePanel(form, 0, form.btnSaveInsert6, form.TBCartellinoA6, "Six")
        form.cbModules.SelectedIndex = 0
        SavePanel(form, 1, form.btnSaveInsertQuadra2, form.TBQuadra2A, "Uno", form.TBQuadra2B, "Due")
        Preview()
        Dim report As ReportQuadra = Assert.IsType(Of ReportQuadra)(shown)
        Assert.Same(form.DatasetCartelliniQuadra.Pulsantiera, boundTable)
        Dim row As CartelliniQuadra.PulsantieraRow = form.DatasetCartelliniQuadra.Pulsantiera(0)
        Assert.Equal(1, form.DatasetCartelliniQuadra.Pulsantiera.Count)
        Assert.Equal({"Uno", "Due"}, {row.TextCartellinoA, row.TextCartellinoB})
        Assert.Equal(CInt(form.fontDialog.Font.Size), row.ChSizeB)
        Dim field As FieldObject = report.Section3.ReportObjects("FieldCartellinoB2")
        ' The second of two labels fills the lower half: top 2220, height 2220.
        AssertGeometry(field, 0, 2220, 4245, 2220)
        Assert.Equal(form.fontDialog.Font, field.Font)
    End Sub

    <Fact>
    Public Sub SizeButtonsAndBorderBoxChangeTheLabelFields()
        SavePanel(form, 0, form.btnSaveInsert6, form.TBCartellinoA6, "Rossi")
        form.RBCartaLibera.PerformClick()
        Dim size As Single = form.fontDialog.Font.Size
        Dim sizes As New List(Of Single)
        Dim field As FieldObject = Nothing
        Dim bordered As LineStyle
        WithModal(Sub() form.btnPrintPreview.PerformClick(),
                  Sub(box)
                      Dim window As ReportPreview = CType(box, ReportPreview)
                      field = CType(window.CrystalReportViewer.ReportSource, ReportPulsantiere).Section10.ReportObjects("FieldCartellinoC3")
                      window.BtnAumentaDim.PerformClick()
                      sizes.Add(field.Font.Size)
                      window.BtnDiminuisciDim.PerformClick()
                      window.BtnDiminuisciDim.PerformClick()
                      sizes.Add(field.Font.Size)
                      window.CBPrintLblBorder.Checked = True
                      bordered = field.Border.LineStyle
                      window.CBPrintLblBorder.Checked = False
                      Answer(box, DialogResult.Cancel)
                  End Sub)
        Assert.Equal({size + 1, size - 1}, sizes)
        Assert.Equal(LineStyle.SingleLine, bordered)
        Assert.Equal(LineStyle.NoLine, field.Border.LineStyle)
    End Sub

End Class
