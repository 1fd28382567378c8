Imports CrystalDecisions.Shared

''' <summary>The rules that the print preview rests on: text fitting, margins, alignment, Quadra rows.</summary>
Public Class LabelSizeRulesTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own main form, and Dispose
    ''' closes it.
    ''' </summary>
    Private ReadOnly form As FormView = OpenMainForm()

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
    End Sub

    ''' <summary>
    ''' Returns the largest fitting font size; labelNumb is ByRef and comes back holding the row
    ''' count the form computed for the text.
    ''' </summary>
    Private Function Fit(ByVal text As String, ByRef labelNumb As Integer) As Integer
        Return form.RecuperMaxDimensioneFont(labelNumb, text, form.fontDialog.Font, 1455, 1995, 1061, 667, 273)
    End Function

    ''' <summary>
    ''' Returns the label count for the text at a fixed point size, using the same geometry
    ''' arguments as Fit.
    ''' </summary>
    Private Function Labels(ByVal text As String, ByVal points As Single) As Integer
        Return form.RecuperaNumeroEtichetta(text, New Font(form.fontDialog.Font.FontFamily, points), 1455, 1995, 1061, 667, 273)
    End Function

    <Fact>
    Public Sub LongerTextAndMoreLinesGiveASmallerFontAndFewerRows()
        Dim rows As Integer
        Dim one As Integer = Fit("AB", rows)
        Assert.Equal(1, rows)
        Assert.True(Fit("Rossi Mario Giovanni", rows) < Fit("Rossi", rows))
        Dim two As Integer = Fit("A" & vbCrLf & "B", rows)
        Assert.True(two < one)
        ' Two long words without spaces must each break across rows, and the test expects four
        ' rows here.
        Fit("Verylongsurnamewithoutspaces Verylongsurname", rows)
        Assert.Equal(4, rows)
    End Sub

    <Fact>
    Public Sub LabelCountFallsAsTheTextWrapsOrBreaks()
        ' A single letter at 8 points gives four labels, and wrapped or broken text must give
        ' fewer at the same size.
        Assert.Equal(4, Labels("A", 8))
        Assert.True(Labels("Rossi Mario Giovanni Bianchi Verdi", 20) < Labels("Rossi", 20))
        Assert.True(Labels("A" & vbCrLf & "B" & vbCrLf & "C", 14) < Labels("A", 14))
    End Sub

    ''' <summary>
    ''' The case with index -1, with no module selected, expects the seeded 7, 8 and 9 back, so
    ''' setMargins leaves all three values unchanged there.
    ''' </summary>
    <Theory>
    <InlineData(0, "RBCartaQuadra", 120, 0, 120)>
    <InlineData(1, "RBCartaLibera", 120, 0, 120)>
    <InlineData(1, "RBCarta3Pulsanti", 120, 0, 220)>
    <InlineData(1, "RBCartaModuloSingolo", 120, 0, 240)>
    <InlineData(1, "RBDymo24_6Pulsanti", 120, 0, 120)>
    <InlineData(2, "RBCarta6Pulsanti", 60, 0, 90)>
    <InlineData(3, "RBCarta3Pulsanti", 60, 30, 160)>
    <InlineData(3, "RBCartaModuloSingolo", 60, 0, 160)>
    <InlineData(4, "RBCartaModuloSingolo", 200, 0, 680)>
    <InlineData(-1, "RBCarta6Pulsanti", 7, 8, 9)>
    Public Sub MarginsDependOnModuleAndSheet(ByVal index As Integer, ByVal sheet As String, ByVal vertical As Integer, ByVal adjust As Integer, ByVal horizontal As Integer)
        form.cbModules.SelectedIndex = index
        ' The radio button is read by reflection from the form's private field named with a
        ' leading underscore, then checked.
        CType(form.GetType().GetField("_" & sheet, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(form), RadioButton).Checked = True
        ' The seeds show up in the result whenever setMargins does not overwrite a value; the
        ' assertion reads the values back from this same array.
        Dim margins() As Object = {7, 8, 9}
        CallForm(form, "setMargins", margins)
        Assert.Equal(New Object() {vertical, adjust, horizontal}, margins)
    End Sub

    <Fact>
    Public Sub AlignmentFollowsTheCheckedButton()
        form.RBtnLeftAlign.Checked = True
        Assert.Equal(Alignment.LeftAlign, CallForm(form, "GetAlignment"))
        form.RBtnRightAlign.Checked = True
        Assert.Equal(Alignment.RightAlign, CallForm(form, "GetAlignment"))
        form.RBtnCenterAlign.Checked = True
        Assert.Equal(Alignment.HorizontalCenterAlign, CallForm(form, "GetAlignment"))
        form.RBtnCenterAlign.Checked = False
        ' With the center button cleared, the expected result is DefaultAlign, the enum's zero
        ' value.
        Assert.Equal(Alignment.DefaultAlign, CallForm(form, "GetAlignment"))
    End Sub

    ''' <summary>
    ''' The same height goes to all four height arguments and the width is fixed at 4125, so the
    ''' expected size depends only on the text and that height.
    ''' </summary>
    Private Function QuadraFit(ByVal text As String, ByVal height As Integer) As Integer
        Dim rows As Integer
        Return form.RecuperMaxDimensioneFont(rows, text, form.fontDialog.Font, height, 4125, height, height, height)
    End Function

    <Fact>
    Public Sub QuadraRowsFitEachLabelAndSkipEmptyOnes()
        form.BtnNewFile.PerformClick()
        form.cbModules.SelectedIndex = 0
        ' Panel kind 2 is the four-label Quadra; only A and C get text, so B stays empty.
        SavePanel(form, 2, form.btnSaveInsertQuadra4, form.TBQuadra4A, "Rossi", form.TBQuadra4C, "Verdi")
        form.CBAutoSizeText.Checked = True
        CallForm(form, "FillDatasetQuadra", 4695, 4125, 2100, 1080)
        Dim row As CartelliniQuadra.PulsantieraRow = form.DatasetCartelliniQuadra.Pulsantiera(0)
        Assert.Equal(QuadraFit("Rossi", 1080), row.ChSizeA)
        ' An empty label gets neither text nor size: both columns stay null.
        Assert.True(row.IsNull("TextCartellinoB"))
        Assert.True(row.IsNull("ChSizeB"))
        Assert.Equal(1 + QuadraFit("Verdi", 1080), row.ChSizeC)
    End Sub

    <Fact>
    Public Sub QuadraAutoMinimumTakesTheSmallestFitOfAllPanels()
        form.BtnNewFile.PerformClick()
        form.cbModules.SelectedIndex = 0
        SavePanel(form, 0, form.btnSaveInsertQuadra1, form.TBQuadra1, "Rossi")
        SavePanel(form, 1, form.btnSaveInsertQuadra2, form.TBQuadra2A, "Rossi Mario Giovanni", form.TBQuadra2B, "B")
        ' The label B is left out, so the expected shared size is the smaller of the two fits at
        ' their panels' heights, 4695 and 2100.
        Dim smallest As Integer = Math.Min(QuadraFit("Rossi", 4695), QuadraFit("Rossi Mario Giovanni", 2100))
        form.CBAutoMinSizeText.Checked = True
        CallForm(form, "FillDatasetQuadra", 4695, 4125, 2100, 1080)
        ' DialogFontSize turns the smallest fit into the size the font dialog holds; each row's
        ' ChSizeA then stores that size as an integer.
        Dim sharedSize As Single = DialogFontSize(form.fontDialog, smallest)
        Assert.Equal(sharedSize, form.fontDialog.Font.Size)
        Assert.Equal(2, form.DatasetCartelliniQuadra.Pulsantiera.Count)
        Assert.Equal(CInt(sharedSize), form.DatasetCartelliniQuadra.Pulsantiera(1).ChSizeA)
    End Sub

End Class
