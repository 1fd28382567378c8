' Builds and shows a print preview of button labels for the rows in DatasetPulsantiere, choosing a
' Crystal Reports layout from the checked paper option and, for most layouts, from the module
' picked in cbModules. For layouts with margins, the handler works in five steps. It reads the
' designed label field sizes from the report and subtracts the margins. It passes those sizes to a
' dataset fill routine and binds the Cartellino table of DatasetCartellini to the report. It then
' shrinks, shifts, aligns and restyles each label field in place. Dymo layouts keep the designed
' field box and only get font and alignment, while free paper and Quadra layouts are handed to
' stampaLibera and stampaQuadra. The shared tail then sets the preview dialog's buttons and
' localized texts, shows it modally and disposes it.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class FormView
    Inherits System.Windows.Forms.Form

#Region "Cartellino"

    ''' <summary>
    ''' Each click creates new report instances below, so every subtraction of margins starts from
    ''' the sizes in the report design rather than from fields already shrunk by an earlier click.
    ''' The branches that build a report all follow the same order: read sizes, fill the data, bind
    ''' the table, adjust the fields, then set the viewer's ReportSource.
    ''' </summary>
    Private Sub btnPrintPreview_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles btnPrintPreview.Click

        ' These five sizes are the only link between the report layout and the fill routines. VB
        ' starts Integer locals at 0, and a size keeps that value if no size-reading case below
        ' matches the selected module.
        Dim CartellinoWidthWithoutMargins As Integer
        Dim CartellinoHeightWithoutMargins As Integer
        Dim CartellinoHeight2WithoutMargins As Integer
        Dim CartellinoHeight3WithoutMargins As Integer
        Dim CartellinoHeight4WithoutMargins As Integer

        ' Reused for each label field in turn as a loop walks a section. It is only assigned after
        ' the object's Kind has been checked to be FieldObject, so the CType casts below never
        ' receive another kind of report object.
        Dim myCartellino As CrystalDecisions.CrystalReports.Engine.FieldObject
        ' Working geometry for the field being adjusted. Each of the four values comes from the
        ' field's own value of the same kind, and all of them are written back together after the
        ' font step.
        Dim myLeft As Integer
        Dim myTop As Integer
        Dim myHeight As Integer
        Dim myWidth As Integer

        ' setMargins sets these before any branch reads them. verticalMargin and horizontalMargin
        ' are taken off field sizes, while verticalAdjust is only added to Top, so a positive
        ' value moves a field down and a negative one moves it up without changing its height.
        Dim horizontalMargin As Integer
        Dim verticalAdjust As Integer
        Dim verticalMargin As Integer

        ' A single alignment is read once and used for every field. It picks which side loses the
        ' horizontal margin and also becomes the field's text alignment, so the text sits against
        ' the edge that did not move inward.
        Dim objALIGN As CrystalDecisions.Shared.Alignment


        ' The dialog that hosts the viewer. Every branch that builds a report ends by pointing
        ' CrystalReportViewer.ReportSource at it, and it is disposed in the fallback Else and
        ' again after the dialog closes.
        Dim rptPreview As New ReportPreview

        ' Loop index over a section's ReportObjects. Each loop runs from 0 to Count - 1, so a
        ' section with no objects runs no passes and leaves the report unchanged.
        Dim cartellino As Integer

        ' One instance of every six-button layout is created on each click, whether or not its
        ' branch runs. The iKall and iKallMetal modules share the first report, each using its own
        ' sections, while 316Analog and Vandalcom have separate reports.
        Dim rptpreCartellini6Pulsanti As New ReportCartellini6Pulsanti
        Dim rptpreCartellini6Pulsanti_316Analog As New ReportCartellini6Pulsanti_316Analog
        Dim rptpreCartellini6Pulsanti_Dymo12 As New ReportCartellini6Pulsanti_Dymo12
        Dim rptpreCartellini6Pulsanti_Dymo24 As New ReportCartellini6Pulsanti_Dymo24
        Dim rptPreCartellini6Pulsanti_Vandalcom As New ReportCartellini6Pulsanti_Vandalcom

        ' The three-button layouts. The plain report serves both iKall and iKallMetal, through
        ' Section3 and MetalSection3 respectively, and the Dymo versions ignore the module.
        Dim rptPreCartellini3Pulsanti As New REportCartellini3Pulsanti
        Dim rptPreCartellini3Pulsanti_Dymo24 As New REportCartellini3Pulsanti_Dymo24
        Dim rptPreCartellini3Pulsanti_Dymo12 As New REportCartellini3Pulsanti_Dymo12

        ' Single-label layouts. Vandalcom has its own report, while iKall and iKallMetal share the
        ' plain one through different sections.
        Dim rptPreCartellinoSingolo As New ReportCartellinoSingolo
        Dim rptPreCartellinoSingolo_Vandalcom As New ReportCartellinoSingolo_Vandalcom


        ' Reports for the free paper and Quadra options. They are only handed to stampaLibera and
        ' stampaQuadra, which do their own setup.
        Dim rptpre_pulsantiere As New ReportPulsantiere
        Dim rptpre_quadra As New ReportQuadra

        ' The alignment is read before the row check, so it is fetched even on a click that then
        ' exits at once.
        objALIGN = GetAlignment()

        ' With no rows in Pulsantiera there is nothing to label. The handler leaves before the
        ' wait cursor is set, so no cursor needs restoring on this path.
        If DatasetPulsantiere.Pulsantiera.Rows.Count = 0 Then
            Exit Sub
        End If

        ' This must run before any branch, because every size subtraction and field shift below
        ' reads these three values.
        setMargins(verticalMargin, verticalAdjust, horizontalMargin)

        ' The cursor is set back to Default in the fallback Else and after the dialog returns.
        ' Those are the two ways out of the handler after this point.
        Me.Cursor = Cursors.WaitCursor

        ' Free paper is fully handled by stampaLibera, which receives the report, the dialog, the
        ' working variables and the margins. Control then falls through to the shared tail, where
        ' free paper is the only option that can enable the size buttons and the border checkbox.
        If RBCartaLibera.Checked Then
            stampaLibera(rptpre_pulsantiere, rptPreview, myCartellino, objALIGN, myHeight, myLeft, myTop, myWidth, verticalMargin, verticalAdjust, horizontalMargin)

        ElseIf RBCarta6Pulsanti.Checked Then
            ' SelectedIndex is compared directly with ModuleTypes values and later cast to
            ' ModuleTypes. The combo's items must therefore stay in the same order as the enum's
            ' numbering, or the wrong section and report would be used.
            If cbModules.SelectedIndex = ModuleTypes.TypeiKall Then
                ' These sizes feed the dataset fill and must be taken from the report's field
                ' before it is adjusted, minus the same margins the loop below removes. Example: a
                ' field 500 high with verticalMargin 60 passes 440. Only the first field's width is
                ' read; for the other three fields only the height is read.
                CartellinoHeightWithoutMargins = rptpreCartellini6Pulsanti.Section3.ReportObjects("FieldCartellino").Height - verticalMargin
                CartellinoWidthWithoutMargins = rptpreCartellini6Pulsanti.Section3.ReportObjects("FieldCartellino").Width - horizontalMargin
                CartellinoHeight2WithoutMargins = rptpreCartellini6Pulsanti.Section3.ReportObjects("FieldCartellino2").Height - verticalMargin
                CartellinoHeight3WithoutMargins = rptpreCartellini6Pulsanti.Section3.ReportObjects("FieldCartellino3").Height - verticalMargin
                CartellinoHeight4WithoutMargins = rptpreCartellini6Pulsanti.Section3.ReportObjects("FieldCartellino4").Height - verticalMargin
            ElseIf cbModules.SelectedIndex = ModuleTypes.TypeiKallMetal Then
                ' For iKallMetal, sizes come from the MetalDx section only. The MetalSx fields are
                ' adjusted in the same way below, but their own sizes are not passed on. Example:
                ' MetalDxCartellino 600 high with verticalMargin 60 passes 540, whatever height
                ' MetalSxCartellino has.
                CartellinoHeightWithoutMargins = rptpreCartellini6Pulsanti.MetalDxSection3.ReportObjects("MetalDxCartellino").Height - verticalMargin
                CartellinoWidthWithoutMargins = rptpreCartellini6Pulsanti.MetalDxSection3.ReportObjects("MetalDxCartellino").Width - horizontalMargin
                CartellinoHeight2WithoutMargins = rptpreCartellini6Pulsanti.MetalDxSection3.ReportObjects("MetalDxCartellino2").Height - verticalMargin
                CartellinoHeight3WithoutMargins = rptpreCartellini6Pulsanti.MetalDxSection3.ReportObjects("MetalDxCartellino3").Height - verticalMargin
                CartellinoHeight4WithoutMargins = rptpreCartellini6Pulsanti.MetalDxSection3.ReportObjects("MetalDxCartellino4").Height - verticalMargin
            ElseIf cbModules.SelectedIndex = ModuleTypes.Type316Analog Then
                ' 316Analog reads the same field names as iKall, but from its own report, so its
                ' designed sizes may differ.
                CartellinoHeightWithoutMargins = rptpreCartellini6Pulsanti_316Analog.Section3.ReportObjects("FieldCartellino").Height - verticalMargin
                CartellinoWidthWithoutMargins = rptpreCartellini6Pulsanti_316Analog.Section3.ReportObjects("FieldCartellino").Width - horizontalMargin
                CartellinoHeight2WithoutMargins = rptpreCartellini6Pulsanti_316Analog.Section3.ReportObjects("FieldCartellino2").Height - verticalMargin
                CartellinoHeight3WithoutMargins = rptpreCartellini6Pulsanti_316Analog.Section3.ReportObjects("FieldCartellino3").Height - verticalMargin
                CartellinoHeight4WithoutMargins = rptpreCartellini6Pulsanti_316Analog.Section3.ReportObjects("FieldCartellino4").Height - verticalMargin
            ElseIf cbModules.SelectedIndex = ModuleTypes.TypeVandalcom Then
                ' Vandalcom also reads from its own report, using the iKall field names.
                CartellinoHeightWithoutMargins = rptPreCartellini6Pulsanti_Vandalcom.Section3.ReportObjects("FieldCartellino").Height - verticalMargin
                CartellinoWidthWithoutMargins = rptPreCartellini6Pulsanti_Vandalcom.Section3.ReportObjects("FieldCartellino").Width - horizontalMargin
                CartellinoHeight2WithoutMargins = rptPreCartellini6Pulsanti_Vandalcom.Section3.ReportObjects("FieldCartellino2").Height - verticalMargin
                CartellinoHeight3WithoutMargins = rptPreCartellini6Pulsanti_Vandalcom.Section3.ReportObjects("FieldCartellino3").Height - verticalMargin
                CartellinoHeight4WithoutMargins = rptPreCartellini6Pulsanti_Vandalcom.Section3.ReportObjects("FieldCartellino4").Height - verticalMargin
            End If

            ' The fill gets the reduced sizes and the module as ModuleTypes. It runs before the
            ' binding below, which reads the Cartellino table of DatasetCartellini, so moving it
            ' after SetDataSource would bind the table before this call has run.
            FillDatasetCartellini6Pulsanti(CartellinoHeightWithoutMargins, CartellinoWidthWithoutMargins, CartellinoHeight2WithoutMargins, CartellinoHeight3WithoutMargins, CartellinoHeight4WithoutMargins, CType(cbModules.SelectedIndex, ModuleTypes))

            ' iKall and iKallMetal share one report, so they share one binding and one
            ' ReportSource. Only the section whose fields are adjusted differs between them.
            Select Case cbModules.SelectedIndex
                Case ModuleTypes.TypeiKall, ModuleTypes.TypeiKallMetal
                    ' The table is bound before the fields are adjusted. The field changes below
                    ' affect layout and styling only, not which data the report uses.
                    rptpreCartellini6Pulsanti.SetDataSource(DatasetCartellini.Tables("Cartellino"))
                    If cbModules.SelectedIndex = ModuleTypes.TypeiKall Then
                        ' Walks every object in Section3 and adjusts only field objects. Text
                        ' boxes, lines and other kinds are skipped by the Kind check.
                        For cartellino = 0 To rptpreCartellini6Pulsanti.Section3.ReportObjects.Count - 1
                            If rptpreCartellini6Pulsanti.Section3.ReportObjects(cartellino).Kind = ReportObjectKind.FieldObject Then
                                myCartellino = CType(rptpreCartellini6Pulsanti.Section3.ReportObjects(cartellino), FieldObject)
                                ' Only the four label fields are changed, and any other field in
                                ' the section keeps its designed box and font. VB's Or evaluates
                                ' all four comparisons every time, which only costs time here.
                                If myCartellino.Name = "FieldCartellino" Or myCartellino.Name = "FieldCartellino2" Or myCartellino.Name = "FieldCartellino3" Or myCartellino.Name = "FieldCartellino4" Then
                                    myHeight = myCartellino.Height - verticalMargin
                                    ' The top moves down by half the vertical margin plus the
                                    ' vertical adjust, while the height shrinks by the full vertical
                                    ' margin. The vertical margin therefore comes off in two halves,
                                    ' one above and one below. Example: Top 100, Height 500,
                                    ' verticalMargin 60, verticalAdjust 20 gives Top 150 and Height
                                    ' 440. verticalMargin / 2 is Double division and CInt rounds half
                                    ' to even, so with verticalMargin 45 and verticalAdjust 0, 100 +
                                    ' 22.5 becomes 122, not 123.
                                    myTop = CInt(myCartellino.Top + verticalMargin / 2 + verticalAdjust)
                                    ' Every alignment removes horizontalMargin from the width; the
                                    ' alignment only decides where that space goes. Example: Left
                                    ' 200, Width 1000, horizontalMargin 80 gives Width 920. Centred
                                    ' puts Left at 240, taking 40 off each side. Left-aligned puts Left
                                    ' at 280 and keeps the right edge at 1200. Right-aligned keeps
                                    ' Left at 200 and pulls the right edge in to 1120.
                                    If objALIGN = Alignment.HorizontalCenterAlign Then
                                        myLeft = CInt(myCartellino.Left + horizontalMargin / 2)
                                    ElseIf objALIGN = Alignment.LeftAlign Then
                                        myLeft = myCartellino.Left + horizontalMargin
                                    ElseIf objALIGN = Alignment.RightAlign Then
                                        myLeft = myCartellino.Left
                                    End If
                                    myWidth = myCartellino.Width - horizontalMargin
                                    ' With CBAutoSizeText unchecked, the field takes the colour
                                    ' and font from fontDialog. With it checked, the font from the
                                    ' report design is kept. The font is applied before the box is
                                    ' written back, so the computed size and position are what the
                                    ' field ends with.
                                    If Not CBAutoSizeText.Checked Then
                                        myCartellino.Color = fontDialog.Color
                                        myCartellino.ApplyFont(fontDialog.Font)
                                    End If
                                    ' All four geometry values are written together from values
                                    ' computed on the field's designed box. Example: Top 100,
                                    ' Height 500 and verticalMargin 60 end as Top 130 and Height
                                    ' 440 when verticalAdjust is 0.
                                    myCartellino.Height = myHeight
                                    myCartellino.Left = myLeft
                                    myCartellino.Top = myTop
                                    myCartellino.Width = myWidth
                                    ' Text alignment follows the side kept fixed. With right
                                    ' alignment, Left stays put and only the right edge moves in,
                                    ' so right-aligned text keeps its designed right edge position
                                    ' minus horizontalMargin.
                                    myCartellino.ObjectFormat.HorizontalAlignment = objALIGN
                                End If
                            End If
                        Next
                    ElseIf cbModules.SelectedIndex = ModuleTypes.TypeiKallMetal Then
                        ' iKallMetal has two label sections, and this loop adjusts the MetalDx
                        ' fields using the same arithmetic as Section3.
                        For cartellino = 0 To rptpreCartellini6Pulsanti.MetalDxSection3.ReportObjects.Count - 1
                            If rptpreCartellini6Pulsanti.MetalDxSection3.ReportObjects(cartellino).Kind = ReportObjectKind.FieldObject Then
                                myCartellino = CType(rptpreCartellini6Pulsanti.MetalDxSection3.ReportObjects(cartellino), FieldObject)
                                If myCartellino.Name = "MetalDxCartellino" Or myCartellino.Name = "MetalDxCartellino2" Or myCartellino.Name = "MetalDxCartellino3" Or myCartellino.Name = "MetalDxCartellino4" Then
                                    myHeight = myCartellino.Height - verticalMargin
                                    myTop = CInt(myCartellino.Top + verticalMargin / 2 + verticalAdjust)
                                    If objALIGN = Alignment.HorizontalCenterAlign Then
                                        myLeft = CInt(myCartellino.Left + horizontalMargin / 2)
                                    ElseIf objALIGN = Alignment.LeftAlign Then
                                        myLeft = myCartellino.Left + horizontalMargin
                                    ElseIf objALIGN = Alignment.RightAlign Then
                                        myLeft = myCartellino.Left
                                    End If
                                    myWidth = myCartellino.Width - horizontalMargin
                                    If Not CBAutoSizeText.Checked Then
                                        myCartellino.Color = fontDialog.Color
                                        myCartellino.ApplyFont(fontDialog.Font)
                                    End If
                                    myCartellino.Height = myHeight
                                    myCartellino.Left = myLeft
                                    myCartellino.Top = myTop
                                    myCartellino.Width = myWidth
                                    myCartellino.ObjectFormat.HorizontalAlignment = objALIGN
                                End If
                            End If
                        Next
                        ' The same adjustments for the MetalSx fields. Both sections are in the
                        ' one shown report, so both need the margins, or one side would print with
                        ' the designed, unreduced boxes.
                        For cartellino = 0 To rptpreCartellini6Pulsanti.MetalSxSection3.ReportObjects.Count - 1
                            If rptpreCartellini6Pulsanti.MetalSxSection3.ReportObjects(cartellino).Kind = ReportObjectKind.FieldObject Then
                                myCartellino = CType(rptpreCartellini6Pulsanti.MetalSxSection3.ReportObjects(cartellino), FieldObject)
                                If myCartellino.Name = "MetalSxCartellino" Or myCartellino.Name = "MetalSxCartellino2" Or myCartellino.Name = "MetalSxCartellino3" Or myCartellino.Name = "MetalSxCartellino4" Then
                                    myHeight = myCartellino.Height - verticalMargin
                                    myTop = CInt(myCartellino.Top + verticalMargin / 2 + verticalAdjust)
                                    If objALIGN = Alignment.HorizontalCenterAlign Then
                                        myLeft = CInt(myCartellino.Left + horizontalMargin / 2)
                                    ElseIf objALIGN = Alignment.LeftAlign Then
                                        myLeft = myCartellino.Left + horizontalMargin
                                    ElseIf objALIGN = Alignment.RightAlign Then
                                        myLeft = myCartellino.Left
                                    End If
                                    myWidth = myCartellino.Width - horizontalMargin
                                    If Not CBAutoSizeText.Checked Then
                                        myCartellino.Color = fontDialog.Color
                                        myCartellino.ApplyFont(fontDialog.Font)
                                    End If
                                    myCartellino.Height = myHeight
                                    myCartellino.Left = myLeft
                                    myCartellino.Top = myTop
                                    myCartellino.Width = myWidth
                                    myCartellino.ObjectFormat.HorizontalAlignment = objALIGN
                                End If
                            End If
                        Next
                    End If
                    ' Set only after both sections are adjusted, so the viewer shows the report in
                    ' its final state.
                    rptPreview.CrystalReportViewer.ReportSource = rptpreCartellini6Pulsanti

                ' 316Analog binds and adjusts its own report. Its field names match iKall's, but
                ' the size reads and the adjustments both use the 316Analog report, so they stay
                ' consistent with each other.
                Case ModuleTypes.Type316Analog
                    rptpreCartellini6Pulsanti_316Analog.SetDataSource(DatasetCartellini.Tables("Cartellino"))
                    For cartellino = 0 To rptpreCartellini6Pulsanti_316Analog.Section3.ReportObjects.Count - 1
                        If rptpreCartellini6Pulsanti_316Analog.Section3.ReportObjects(cartellino).Kind = ReportObjectKind.FieldObject Then
                            myCartellino = CType(rptpreCartellini6Pulsanti_316Analog.Section3.ReportObjects(cartellino), FieldObject)
                            If myCartellino.Name = "FieldCartellino" Or myCartellino.Name = "FieldCartellino2" Or myCartellino.Name = "FieldCartellino3" Or myCartellino.Name = "FieldCartellino4" Then
                                myHeight = myCartellino.Height - verticalMargin
                                myTop = CInt(myCartellino.Top + verticalMargin / 2 + verticalAdjust)
                                If objALIGN = Alignment.HorizontalCenterAlign Then
                                    myLeft = CInt(myCartellino.Left + horizontalMargin / 2)
                                ElseIf objALIGN = Alignment.LeftAlign Then
                                    myLeft = myCartellino.Left + horizontalMargin
                                ElseIf objALIGN = Alignment.RightAlign Then
                                    myLeft = myCartellino.Left
                                End If
                                myWidth = myCartellino.Width - horizontalMargin
                                If Not CBAutoSizeText.Checked Then
                                    myCartellino.Color = fontDialog.Color
                                    myCartellino.ApplyFont(fontDialog.Font)
                                End If
                                myCartellino.Height = myHeight
                                myCartellino.Left = myLeft
                                myCartellino.Top = myTop
                                myCartellino.Width = myWidth
                                myCartellino.ObjectFormat.HorizontalAlignment = objALIGN
                            End If
                        End If
                    Next
                    ' The 316Analog report becomes the viewer's source.
                    rptPreview.CrystalReportViewer.ReportSource = rptpreCartellini6Pulsanti_316Analog

                ' Vandalcom follows the same steps as 316Analog, on its own report.
                Case ModuleTypes.TypeVandalcom
                    rptPreCartellini6Pulsanti_Vandalcom.SetDataSource(DatasetCartellini.Tables("Cartellino"))
                    For cartellino = 0 To rptPreCartellini6Pulsanti_Vandalcom.Section3.ReportObjects.Count - 1
                        If rptPreCartellini6Pulsanti_Vandalcom.Section3.ReportObjects(cartellino).Kind = ReportObjectKind.FieldObject Then
                            myCartellino = CType(rptPreCartellini6Pulsanti_Vandalcom.Section3.ReportObjects(cartellino), FieldObject)
                            If myCartellino.Name = "FieldCartellino" Or myCartellino.Name = "FieldCartellino2" Or myCartellino.Name = "FieldCartellino3" Or myCartellino.Name = "FieldCartellino4" Then
                                myHeight = myCartellino.Height - verticalMargin
                                myTop = CInt(myCartellino.Top + verticalMargin / 2 + verticalAdjust)
                                If objALIGN = Alignment.HorizontalCenterAlign Then
                                    myLeft = CInt(myCartellino.Left + horizontalMargin / 2)
                                ElseIf objALIGN = Alignment.LeftAlign Then
                                    myLeft = myCartellino.Left + horizontalMargin
                                ElseIf objALIGN = Alignment.RightAlign Then
                                    myLeft = myCartellino.Left
                                End If
                                myWidth = myCartellino.Width - horizontalMargin
                                If Not CBAutoSizeText.Checked Then
                                    myCartellino.Color = fontDialog.Color
                                    myCartellino.ApplyFont(fontDialog.Font)
                                End If
                                myCartellino.Height = myHeight
                                myCartellino.Left = myLeft
                                myCartellino.Top = myTop
                                myCartellino.Width = myWidth
                                myCartellino.ObjectFormat.HorizontalAlignment = objALIGN
                            End If
                        End If
                    Next
                    rptPreview.CrystalReportViewer.ReportSource = rptPreCartellini6Pulsanti_Vandalcom
            End Select

        ElseIf RBDymo24_6Pulsanti.Checked Then
            ' Dymo layouts use no margins, so despite the variable names these are the full
            ' designed sizes. Example: a field 500 high passes 500, where paper with
            ' verticalMargin 60 would pass 440.
            CartellinoHeightWithoutMargins = rptpreCartellini6Pulsanti_Dymo24.Section3.ReportObjects("FieldCartellino").Height
            CartellinoWidthWithoutMargins = rptpreCartellini6Pulsanti_Dymo24.Section3.ReportObjects("FieldCartellino").Width
            CartellinoHeight2WithoutMargins = rptpreCartellini6Pulsanti_Dymo24.Section3.ReportObjects("FieldCartellino2").Height
            CartellinoHeight3WithoutMargins = rptpreCartellini6Pulsanti_Dymo24.Section3.ReportObjects("FieldCartellino3").Height
            CartellinoHeight4WithoutMargins = rptpreCartellini6Pulsanti_Dymo24.Section3.ReportObjects("FieldCartellino4").Height

            ' ModuleTypes.TypeQuadra is passed for Dymo tape whatever module cbModules shows. The
            ' module selection plays no part in this branch.
            FillDatasetCartellini6Pulsanti(CartellinoHeightWithoutMargins, CartellinoWidthWithoutMargins, CartellinoHeight2WithoutMargins, CartellinoHeight3WithoutMargins, CartellinoHeight4WithoutMargins, ModuleTypes.TypeQuadra)
            ' Bound after the fill, in the same order as the paper branches.
            rptpreCartellini6Pulsanti_Dymo24.SetDataSource(DatasetCartellini.Tables("Cartellino"))

            ' Walks Section3 of the Dymo24 report and touches only the four label fields.
            For cartellino = 0 To rptpreCartellini6Pulsanti_Dymo24.Section3.ReportObjects.Count - 1
                If rptpreCartellini6Pulsanti_Dymo24.Section3.ReportObjects(cartellino).Kind = ReportObjectKind.FieldObject Then
                    myCartellino = CType(rptpreCartellini6Pulsanti_Dymo24.Section3.ReportObjects(cartellino), FieldObject)
                    If myCartellino.Name = "FieldCartellino" Or myCartellino.Name = "FieldCartellino2" Or myCartellino.Name = "FieldCartellino3" Or myCartellino.Name = "FieldCartellino4" Then
                        ' The box is saved before the font change and written back after it.
                        ' Whatever ApplyFont does to the field's size, it ends with its designed
                        ' position and size. Example: a field at Left 200, Width 1000 is still at
                        ' 200 and 1000 after a larger font is applied.
                        If Not CBAutoSizeText.Checked Then
                            myHeight = myCartellino.Height
                            myLeft = myCartellino.Left
                            myTop = myCartellino.Top
                            myWidth = myCartellino.Width
                            myCartellino.Color = fontDialog.Color
                            myCartellino.ApplyFont(fontDialog.Font)
                            myCartellino.Height = myHeight
                            myCartellino.Left = myLeft
                            myCartellino.Top = myTop
                            myCartellino.Width = myWidth
                        End If
                        ' Alignment is set even when CBAutoSizeText is checked. On Dymo tape, only
                        ' the font and colour depend on that checkbox.
                        myCartellino.ObjectFormat.HorizontalAlignment = objALIGN
                    End If
                End If
            Next
            rptPreview.CrystalReportViewer.ReportSource = rptpreCartellini6Pulsanti_Dymo24

        ElseIf RBDymo12_6Pulsanti.Checked Then
            ' Same steps as the Dymo24 branch, run on the Dymo12 report.
            CartellinoHeightWithoutMargins = rptpreCartellini6Pulsanti_Dymo12.Section3.ReportObjects("FieldCartellino").Height
            CartellinoWidthWithoutMargins = rptpreCartellini6Pulsanti_Dymo12.Section3.ReportObjects("FieldCartellino").Width
            CartellinoHeight2WithoutMargins = rptpreCartellini6Pulsanti_Dymo12.Section3.ReportObjects("FieldCartellino2").Height
            CartellinoHeight3WithoutMargins = rptpreCartellini6Pulsanti_Dymo12.Section3.ReportObjects("FieldCartellino3").Height
            CartellinoHeight4WithoutMargins = rptpreCartellini6Pulsanti_Dymo12.Section3.ReportObjects("FieldCartellino4").Height

            ' TypeQuadra again stands for the module here, whatever module cbModules shows.
            FillDatasetCartellini6Pulsanti(CartellinoHeightWithoutMargins, CartellinoWidthWithoutMargins, CartellinoHeight2WithoutMargins, CartellinoHeight3WithoutMargins, CartellinoHeight4WithoutMargins, ModuleTypes.TypeQuadra)
            rptpreCartellini6Pulsanti_Dymo12.SetDataSource(DatasetCartellini.Tables("Cartellino"))

            ' Only the four label fields of Section3 are restyled. Their box stays as designed.
            For cartellino = 0 To rptpreCartellini6Pulsanti_Dymo12.Section3.ReportObjects.Count - 1
                If rptpreCartellini6Pulsanti_Dymo12.Section3.ReportObjects(cartellino).Kind = ReportObjectKind.FieldObject Then
                    myCartellino = CType(rptpreCartellini6Pulsanti_Dymo12.Section3.ReportObjects(cartellino), FieldObject)
                    If myCartellino.Name = "FieldCartellino" Or myCartellino.Name = "FieldCartellino2" Or myCartellino.Name = "FieldCartellino3" Or myCartellino.Name = "FieldCartellino4" Then
                        If Not CBAutoSizeText.Checked Then
                            myHeight = myCartellino.Height
                            myLeft = myCartellino.Left
                            myTop = myCartellino.Top
                            myWidth = myCartellino.Width
                            myCartellino.Color = fontDialog.Color
                            myCartellino.ApplyFont(fontDialog.Font)
                            myCartellino.Height = myHeight
                            myCartellino.Left = myLeft
                            myCartellino.Top = myTop
                            myCartellino.Width = myWidth
                        End If
                        myCartellino.ObjectFormat.HorizontalAlignment = objALIGN
                    End If
                End If
            Next
            rptPreview.CrystalReportViewer.ReportSource = rptpreCartellini6Pulsanti_Dymo12

        ElseIf RBCarta3Pulsanti.Checked Then
            ' Three-button paper reads sizes only for iKall and iKallMetal. For any other module
            ' the five sizes keep their starting value of 0 when passed to the fill.
            If cbModules.SelectedIndex = ModuleTypes.TypeiKall Then
                CartellinoHeightWithoutMargins = rptPreCartellini3Pulsanti.Section3.ReportObjects("FieldCartellino").Height - verticalMargin
                CartellinoWidthWithoutMargins = rptPreCartellini3Pulsanti.Section3.ReportObjects("FieldCartellino").Width - horizontalMargin
                CartellinoHeight2WithoutMargins = rptPreCartellini3Pulsanti.Section3.ReportObjects("FieldCartellino2").Height - verticalMargin
                CartellinoHeight3WithoutMargins = rptPreCartellini3Pulsanti.Section3.ReportObjects("FieldCartellino3").Height - verticalMargin
                CartellinoHeight4WithoutMargins = rptPreCartellini3Pulsanti.Section3.ReportObjects("FieldCartellino4").Height - verticalMargin
            ElseIf cbModules.SelectedIndex = ModuleTypes.TypeiKallMetal Then
                ' iKallMetal on three-button paper has a single MetalSection3 with MetalCartellino
                ' fields, unlike the six-button report's Dx and Sx pair.
                CartellinoHeightWithoutMargins = rptPreCartellini3Pulsanti.MetalSection3.ReportObjects("MetalCartellino").Height - verticalMargin
                CartellinoWidthWithoutMargins = rptPreCartellini3Pulsanti.MetalSection3.ReportObjects("MetalCartellino").Width - horizontalMargin
                CartellinoHeight2WithoutMargins = rptPreCartellini3Pulsanti.MetalSection3.ReportObjects("MetalCartellino2").Height - verticalMargin
                CartellinoHeight3WithoutMargins = rptPreCartellini3Pulsanti.MetalSection3.ReportObjects("MetalCartellino3").Height - verticalMargin
                CartellinoHeight4WithoutMargins = rptPreCartellini3Pulsanti.MetalSection3.ReportObjects("MetalCartellino4").Height - verticalMargin
            End If

            ' The module is passed as ModuleTypes, so the fill can tell the iKall layout from the
            ' metal one.
            FillDatasetCartellini3Pulsanti(CartellinoHeightWithoutMargins, CartellinoWidthWithoutMargins, CartellinoHeight2WithoutMargins, CartellinoHeight3WithoutMargins, CartellinoHeight4WithoutMargins, CType(cbModules.SelectedIndex, ModuleTypes))
            ' Both module cases use this one report, so it is bound once here, outside the module
            ' check.
            rptPreCartellini3Pulsanti.SetDataSource(DatasetCartellini.Tables("Cartellino"))

            ' The module picks which section is adjusted, either Section3 or MetalSection3.
            If cbModules.SelectedIndex = ModuleTypes.TypeiKall Then
                For cartellino = 0 To rptPreCartellini3Pulsanti.Section3.ReportObjects.Count - 1
                    If rptPreCartellini3Pulsanti.Section3.ReportObjects(cartellino).Kind = ReportObjectKind.FieldObject Then
                        myCartellino = CType(rptPreCartellini3Pulsanti.Section3.ReportObjects(cartellino), FieldObject)
                        If myCartellino.Name = "FieldCartellino" Or myCartellino.Name = "FieldCartellino2" Or myCartellino.Name = "FieldCartellino3" Or myCartellino.Name = "FieldCartellino4" Then
                            myHeight = myCartellino.Height - verticalMargin
                            myTop = CInt(myCartellino.Top + verticalMargin / 2 + verticalAdjust)
                            If objALIGN = Alignment.HorizontalCenterAlign Then
                                myLeft = CInt(myCartellino.Left + horizontalMargin / 2)
                            ElseIf objALIGN = Alignment.LeftAlign Then
                                myLeft = myCartellino.Left + horizontalMargin
                            ElseIf objALIGN = Alignment.RightAlign Then
                                myLeft = myCartellino.Left
                            End If
                            myWidth = myCartellino.Width - horizontalMargin
                            If Not CBAutoSizeText.Checked Then
                                myCartellino.Color = fontDialog.Color
                                myCartellino.ApplyFont(fontDialog.Font)
                            End If
                            myCartellino.Height = myHeight
                            myCartellino.Left = myLeft
                            myCartellino.Top = myTop
                            myCartellino.Width = myWidth
                            myCartellino.ObjectFormat.HorizontalAlignment = objALIGN
                        End If
                    End If
                Next
            ElseIf cbModules.SelectedIndex = ModuleTypes.TypeiKallMetal Then
                ' The same margin arithmetic, applied to the MetalCartellino fields of
                ' MetalSection3.
                For cartellino = 0 To rptPreCartellini3Pulsanti.MetalSection3.ReportObjects.Count - 1
                    If rptPreCartellini3Pulsanti.MetalSection3.ReportObjects(cartellino).Kind = ReportObjectKind.FieldObject Then
                        myCartellino = CType(rptPreCartellini3Pulsanti.MetalSection3.ReportObjects(cartellino), FieldObject)
                        If myCartellino.Name = "MetalCartellino" Or myCartellino.Name = "MetalCartellino2" Or myCartellino.Name = "MetalCartellino3" Or myCartellino.Name = "MetalCartellino4" Then
                            myHeight = myCartellino.Height - verticalMargin
                            myTop = CInt(myCartellino.Top + verticalMargin / 2 + verticalAdjust)
                            If objALIGN = Alignment.HorizontalCenterAlign Then
                                myLeft = CInt(myCartellino.Left + horizontalMargin / 2)
                            ElseIf objALIGN = Alignment.LeftAlign Then
                                myLeft = myCartellino.Left + horizontalMargin
                            ElseIf objALIGN = Alignment.RightAlign Then
                                myLeft = myCartellino.Left
                            End If
                            myWidth = myCartellino.Width - horizontalMargin
                            If Not CBAutoSizeText.Checked Then
                                myCartellino.Color = fontDialog.Color
                                myCartellino.ApplyFont(fontDialog.Font)
                            End If
                            myCartellino.Height = myHeight
                            myCartellino.Left = myLeft
                            myCartellino.Top = myTop
                            myCartellino.Width = myWidth
                            myCartellino.ObjectFormat.HorizontalAlignment = objALIGN
                        End If
                    End If
                Next
            End If
            ' Both module cases show the same report object. What differs is which of its sections
            ' received the adjustments.
            rptPreview.CrystalReportViewer.ReportSource = rptPreCartellini3Pulsanti

        ElseIf RBDymo24_3Pulsanti.Checked Then
            ' The three-button Dymo24 report uses full designed sizes, with no margins taken off.
            CartellinoHeightWithoutMargins = rptPreCartellini3Pulsanti_Dymo24.Section3.ReportObjects("FieldCartellino").Height
            CartellinoWidthWithoutMargins = rptPreCartellini3Pulsanti_Dymo24.Section3.ReportObjects("FieldCartellino").Width
            CartellinoHeight2WithoutMargins = rptPreCartellini3Pulsanti_Dymo24.Section3.ReportObjects("FieldCartellino2").Height
            CartellinoHeight3WithoutMargins = rptPreCartellini3Pulsanti_Dymo24.Section3.ReportObjects("FieldCartellino3").Height
            CartellinoHeight4WithoutMargins = rptPreCartellini3Pulsanti_Dymo24.Section3.ReportObjects("FieldCartellino4").Height

            ' As with six-button Dymo, ModuleTypes.TypeQuadra is passed whatever module cbModules
            ' shows.
            FillDatasetCartellini3Pulsanti(CartellinoHeightWithoutMargins, CartellinoWidthWithoutMargins, CartellinoHeight2WithoutMargins, CartellinoHeight3WithoutMargins, CartellinoHeight4WithoutMargins, ModuleTypes.TypeQuadra)
            rptPreCartellini3Pulsanti_Dymo24.SetDataSource(DatasetCartellini.Tables("Cartellino"))

            ' Only the font and alignment of the four label fields change. The saved box is
            ' restored after the font change.
            For cartellino = 0 To rptPreCartellini3Pulsanti_Dymo24.Section3.ReportObjects.Count - 1
                If rptPreCartellini3Pulsanti_Dymo24.Section3.ReportObjects(cartellino).Kind = ReportObjectKind.FieldObject Then
                    myCartellino = CType(rptPreCartellini3Pulsanti_Dymo24.Section3.ReportObjects(cartellino), FieldObject)
                    If myCartellino.Name = "FieldCartellino" Or myCartellino.Name = "FieldCartellino2" Or myCartellino.Name = "FieldCartellino3" Or myCartellino.Name = "FieldCartellino4" Then
                        If Not CBAutoSizeText.Checked Then
                            myHeight = myCartellino.Height
                            myLeft = myCartellino.Left
                            myTop = myCartellino.Top
                            myWidth = myCartellino.Width
                            myCartellino.Color = fontDialog.Color
                            myCartellino.ApplyFont(fontDialog.Font)
                            myCartellino.Height = myHeight
                            myCartellino.Left = myLeft
                            myCartellino.Top = myTop
                            myCartellino.Width = myWidth
                        End If
                        myCartellino.ObjectFormat.HorizontalAlignment = objALIGN
                    End If
                End If
            Next
            rptPreview.CrystalReportViewer.ReportSource = rptPreCartellini3Pulsanti_Dymo24

        ElseIf RBDymo12_3Pulsanti.Checked Then
            ' Same steps as the three-button Dymo24 branch, run on the Dymo12 report.
            CartellinoHeightWithoutMargins = rptPreCartellini3Pulsanti_Dymo12.Section3.ReportObjects("FieldCartellino").Height
            CartellinoWidthWithoutMargins = rptPreCartellini3Pulsanti_Dymo12.Section3.ReportObjects("FieldCartellino").Width
            CartellinoHeight2WithoutMargins = rptPreCartellini3Pulsanti_Dymo12.Section3.ReportObjects("FieldCartellino2").Height
            CartellinoHeight3WithoutMargins = rptPreCartellini3Pulsanti_Dymo12.Section3.ReportObjects("FieldCartellino3").Height
            CartellinoHeight4WithoutMargins = rptPreCartellini3Pulsanti_Dymo12.Section3.ReportObjects("FieldCartellino4").Height

            FillDatasetCartellini3Pulsanti(CartellinoHeightWithoutMargins, CartellinoWidthWithoutMargins, CartellinoHeight2WithoutMargins, CartellinoHeight3WithoutMargins, CartellinoHeight4WithoutMargins, ModuleTypes.TypeQuadra)
            rptPreCartellini3Pulsanti_Dymo12.SetDataSource(DatasetCartellini.Tables("Cartellino"))

            ' The four label fields keep their designed box and only receive the font, colour and
            ' alignment.
            For cartellino = 0 To rptPreCartellini3Pulsanti_Dymo12.Section3.ReportObjects.Count - 1
                If rptPreCartellini3Pulsanti_Dymo12.Section3.ReportObjects(cartellino).Kind = ReportObjectKind.FieldObject Then
                    myCartellino = CType(rptPreCartellini3Pulsanti_Dymo12.Section3.ReportObjects(cartellino), FieldObject)
                    If myCartellino.Name = "FieldCartellino" Or myCartellino.Name = "FieldCartellino2" Or myCartellino.Name = "FieldCartellino3" Or myCartellino.Name = "FieldCartellino4" Then
                        If Not CBAutoSizeText.Checked Then
                            myHeight = myCartellino.Height
                            myLeft = myCartellino.Left
                            myTop = myCartellino.Top
                            myWidth = myCartellino.Width
                            myCartellino.Color = fontDialog.Color
                            myCartellino.ApplyFont(fontDialog.Font)
                            myCartellino.Height = myHeight
                            myCartellino.Left = myLeft
                            myCartellino.Top = myTop
                            myCartellino.Width = myWidth
                        End If
                        myCartellino.ObjectFormat.HorizontalAlignment = objALIGN
                    End If
                End If
            Next
            rptPreview.CrystalReportViewer.ReportSource = rptPreCartellini3Pulsanti_Dymo12

        ElseIf RBCartaModuloSingolo.Checked Then
            ' The single-label layout reads sizes for three modules. Vandalcom reads from its own
            ' report, while iKall and iKallMetal use the sections of the shared single report.
            If cbModules.SelectedIndex = ModuleTypes.TypeiKall Then
                CartellinoHeightWithoutMargins = rptPreCartellinoSingolo.Section3.ReportObjects("FieldCartellino").Height - verticalMargin
                CartellinoWidthWithoutMargins = rptPreCartellinoSingolo.Section3.ReportObjects("FieldCartellino").Width - horizontalMargin
                CartellinoHeight2WithoutMargins = rptPreCartellinoSingolo.Section3.ReportObjects("FieldCartellino2").Height - verticalMargin
                CartellinoHeight3WithoutMargins = rptPreCartellinoSingolo.Section3.ReportObjects("FieldCartellino3").Height - verticalMargin
                CartellinoHeight4WithoutMargins = rptPreCartellinoSingolo.Section3.ReportObjects("FieldCartellino4").Height - verticalMargin
            ElseIf cbModules.SelectedIndex = ModuleTypes.TypeiKallMetal Then
                CartellinoHeightWithoutMargins = rptPreCartellinoSingolo.MetalSection3.ReportObjects("MetalCartellino").Height - verticalMargin
                CartellinoWidthWithoutMargins = rptPreCartellinoSingolo.MetalSection3.ReportObjects("MetalCartellino").Width - horizontalMargin
                CartellinoHeight2WithoutMargins = rptPreCartellinoSingolo.MetalSection3.ReportObjects("MetalCartellino2").Height - verticalMargin
                CartellinoHeight3WithoutMargins = rptPreCartellinoSingolo.MetalSection3.ReportObjects("MetalCartellino3").Height - verticalMargin
                CartellinoHeight4WithoutMargins = rptPreCartellinoSingolo.MetalSection3.ReportObjects("MetalCartellino4").Height - verticalMargin
            ElseIf cbModules.SelectedIndex = ModuleTypes.TypeVandalcom Then
                CartellinoHeightWithoutMargins = rptPreCartellinoSingolo_Vandalcom.Section3.ReportObjects("FieldCartellino").Height - verticalMargin
                CartellinoWidthWithoutMargins = rptPreCartellinoSingolo_Vandalcom.Section3.ReportObjects("FieldCartellino").Width - horizontalMargin
                CartellinoHeight2WithoutMargins = rptPreCartellinoSingolo_Vandalcom.Section3.ReportObjects("FieldCartellino2").Height - verticalMargin
                CartellinoHeight3WithoutMargins = rptPreCartellinoSingolo_Vandalcom.Section3.ReportObjects("FieldCartellino3").Height - verticalMargin
                CartellinoHeight4WithoutMargins = rptPreCartellinoSingolo_Vandalcom.Section3.ReportObjects("FieldCartellino4").Height - verticalMargin
            End If

            ' The fill for the single layout runs before any binding below, in the same order as
            ' the other branches.
            FillDatasetCartellinoSingolo(CartellinoHeightWithoutMargins, CartellinoWidthWithoutMargins, CartellinoHeight2WithoutMargins, CartellinoHeight3WithoutMargins, CartellinoHeight4WithoutMargins, CType(cbModules.SelectedIndex, ModuleTypes))

            ' Binding happens inside each case, because Vandalcom binds a different report object
            ' than iKall and iKallMetal.
            Select Case cbModules.SelectedIndex
                Case ModuleTypes.TypeiKall, ModuleTypes.TypeiKallMetal
                    rptPreCartellinoSingolo.SetDataSource(DatasetCartellini.Tables("Cartellino"))
                    If cbModules.SelectedIndex = ModuleTypes.TypeiKall Then
                        ' Adjusts the plain Section3 labels of the shared single report.
                        For cartellino = 0 To rptPreCartellinoSingolo.Section3.ReportObjects.Count - 1
                            If rptPreCartellinoSingolo.Section3.ReportObjects(cartellino).Kind = ReportObjectKind.FieldObject Then
                                myCartellino = CType(rptPreCartellinoSingolo.Section3.ReportObjects(cartellino), FieldObject)
                                If myCartellino.Name = "FieldCartellino" Or myCartellino.Name = "FieldCartellino2" Or myCartellino.Name = "FieldCartellino3" Or myCartellino.Name = "FieldCartellino4" Then
                                    myHeight = myCartellino.Height - verticalMargin
                                    myTop = CInt(myCartellino.Top + verticalMargin / 2 + verticalAdjust)
                                    If objALIGN = Alignment.HorizontalCenterAlign Then
                                        myLeft = CInt(myCartellino.Left + horizontalMargin / 2)
                                    ElseIf objALIGN = Alignment.LeftAlign Then
                                        myLeft = myCartellino.Left + horizontalMargin
                                    ElseIf objALIGN = Alignment.RightAlign Then
                                        myLeft = myCartellino.Left
                                    End If
                                    myWidth = myCartellino.Width - horizontalMargin
                                    If Not CBAutoSizeText.Checked Then
                                        myCartellino.Color = fontDialog.Color
                                        myCartellino.ApplyFont(fontDialog.Font)
                                    End If
                                    myCartellino.Height = myHeight
                                    myCartellino.Left = myLeft
                                    myCartellino.Top = myTop
                                    myCartellino.Width = myWidth
                                    myCartellino.ObjectFormat.HorizontalAlignment = objALIGN
                                End If
                            End If
                        Next
                    ElseIf cbModules.SelectedIndex = ModuleTypes.TypeiKallMetal Then
                        ' The metal labels of the single report sit in MetalSection3 under the
                        ' MetalCartellino names.
                        For cartellino = 0 To rptPreCartellinoSingolo.MetalSection3.ReportObjects.Count - 1
                            If rptPreCartellinoSingolo.MetalSection3.ReportObjects(cartellino).Kind = ReportObjectKind.FieldObject Then
                                myCartellino = CType(rptPreCartellinoSingolo.MetalSection3.ReportObjects(cartellino), FieldObject)
                                If myCartellino.Name = "MetalCartellino" Or myCartellino.Name = "MetalCartellino2" Or myCartellino.Name = "MetalCartellino3" Or myCartellino.Name = "MetalCartellino4" Then
                                    myHeight = myCartellino.Height - verticalMargin
                                    myTop = CInt(myCartellino.Top + verticalMargin / 2 + verticalAdjust)
                                    If objALIGN = Alignment.HorizontalCenterAlign Then
                                        myLeft = CInt(myCartellino.Left + horizontalMargin / 2)
                                    ElseIf objALIGN = Alignment.LeftAlign Then
                                        myLeft = myCartellino.Left + horizontalMargin
                                    ElseIf objALIGN = Alignment.RightAlign Then
                                        myLeft = myCartellino.Left
                                    End If
                                    myWidth = myCartellino.Width - horizontalMargin
                                    If Not CBAutoSizeText.Checked Then
                                        myCartellino.Color = fontDialog.Color
                                        myCartellino.ApplyFont(fontDialog.Font)
                                    End If
                                    myCartellino.Height = myHeight
                                    myCartellino.Left = myLeft
                                    myCartellino.Top = myTop
                                    myCartellino.Width = myWidth
                                    myCartellino.ObjectFormat.HorizontalAlignment = objALIGN
                                End If
                            End If
                        Next
                    End If
                    rptPreview.CrystalReportViewer.ReportSource = rptPreCartellinoSingolo

                ' Vandalcom binds, adjusts and shows its own single-label report.
                Case ModuleTypes.TypeVandalcom
                    rptPreCartellinoSingolo_Vandalcom.SetDataSource(DatasetCartellini.Tables("Cartellino"))
                    For cartellino = 0 To rptPreCartellinoSingolo_Vandalcom.Section3.ReportObjects.Count - 1
                        If rptPreCartellinoSingolo_Vandalcom.Section3.ReportObjects(cartellino).Kind = ReportObjectKind.FieldObject Then
                            myCartellino = CType(rptPreCartellinoSingolo_Vandalcom.Section3.ReportObjects(cartellino), FieldObject)
                            If myCartellino.Name = "FieldCartellino" Or myCartellino.Name = "FieldCartellino2" Or myCartellino.Name = "FieldCartellino3" Or myCartellino.Name = "FieldCartellino4" Then
                                myHeight = myCartellino.Height - verticalMargin
                                myTop = CInt(myCartellino.Top + verticalMargin / 2 + verticalAdjust)
                                If objALIGN = Alignment.HorizontalCenterAlign Then
                                    myLeft = CInt(myCartellino.Left + horizontalMargin / 2)
                                ElseIf objALIGN = Alignment.LeftAlign Then
                                    myLeft = myCartellino.Left + horizontalMargin
                                ElseIf objALIGN = Alignment.RightAlign Then
                                    myLeft = myCartellino.Left
                                End If
                                myWidth = myCartellino.Width - horizontalMargin
                                If Not CBAutoSizeText.Checked Then
                                    myCartellino.Color = fontDialog.Color
                                    myCartellino.ApplyFont(fontDialog.Font)
                                End If
                                myCartellino.Height = myHeight
                                myCartellino.Left = myLeft
                                myCartellino.Top = myTop
                                myCartellino.Width = myWidth
                                myCartellino.ObjectFormat.HorizontalAlignment = objALIGN
                            End If
                        End If
                    Next
                    rptPreview.CrystalReportViewer.ReportSource = rptPreCartellinoSingolo_Vandalcom
            End Select

        ElseIf RBCartaQuadra.Checked Then
            ' Quadra is fully handled by stampaQuadra, which gets the same working variables and
            ' margins as the free paper helper.
            stampaQuadra(rptpre_quadra, rptPreview, myCartellino, objALIGN, myHeight, myLeft, myTop, myWidth, verticalMargin, verticalAdjust, horizontalMargin)

        Else
            ' No paper option is checked, so there is no report to show. The dialog is disposed
            ' and the cursor restored here, because the shared tail below is skipped.
            rptPreview.Dispose()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' The size buttons are enabled only for free paper with both auto-size options off.
        ' Example: free paper with only CBAutoMinSizeText checked disables them, and any other
        ' paper disables them whatever the checkboxes say.
        If CBAutoSizeText.Checked Or CBAutoMinSizeText.Checked Or Not RBCartaLibera.Checked Then
            rptPreview.BtnAumentaDim.Enabled = False
            rptPreview.BtnDiminuisciDim.Enabled = False
        Else
            rptPreview.BtnAumentaDim.Enabled = True
            rptPreview.BtnDiminuisciDim.Enabled = True
        End If

        ' Only the free paper layout lets the user choose to print label borders.
        If RBCartaLibera.Checked Then
            rptPreview.CBPrintLblBorder.Enabled = True
        Else
            rptPreview.CBPrintLblBorder.Enabled = False
        End If

        ' Every caption and tooltip on the dialog comes from FormResourceManager in
        ' FormCultureInfo, so the preview follows the form's selected language rather than the
        ' system one.
        rptPreview.Text = FormResourceManager.GetString("FormReportPreview_Text", FormCultureInfo)
        rptPreview.ToolTip.SetToolTip(rptPreview.BtnAumentaDim, FormResourceManager.GetString("BtnAumentaDim_tooltip", FormCultureInfo))
        rptPreview.ToolTip.SetToolTip(rptPreview.BtnDiminuisciDim, FormResourceManager.GetString("BtnDiminuisciDim_tooltip", FormCultureInfo))
        rptPreview.ToolTip.SetToolTip(rptPreview.BtnStampa, FormResourceManager.GetString("BtnStampa_tooltip", FormCultureInfo))
        rptPreview.ToolTip.SetToolTip(rptPreview.BtnFirstPreview, FormResourceManager.GetString("BtnFirstPreview_tooltip", FormCultureInfo))
        rptPreview.ToolTip.SetToolTip(rptPreview.BtnPrevPreview, FormResourceManager.GetString("BtnPrevPreview_tooltip", FormCultureInfo))
        rptPreview.ToolTip.SetToolTip(rptPreview.BtnNextPreview, FormResourceManager.GetString("BtnNextPreview_tooltip", FormCultureInfo))
        rptPreview.ToolTip.SetToolTip(rptPreview.BtnLastPreview, FormResourceManager.GetString("BtnLastPreview_tooltip", FormCultureInfo))
        rptPreview.ToolTip.SetToolTip(rptPreview.tBCurrPageNum, FormResourceManager.GetString("tBCurrPageNum_tooltip", FormCultureInfo))
        rptPreview.ToolTip.SetToolTip(rptPreview.CbZoomPreview, FormResourceManager.GetString("CbZoomPreview_tooltip", FormCultureInfo))
        ' The two zoom buttons have no tooltips of their own. Each one joins the zoom combo's
        ' caption, " : " and the text of the combo item it matches, with item 0 for this button
        ' and item 1 for the next.
        rptPreview.ToolTip.SetToolTip(rptPreview.BtnZoomLargPagina, FormResourceManager.GetString("CbZoomPreview_Text", FormCultureInfo) & " : " & FormResourceManager.GetString("CbZoomPreview_itemIndex0", FormCultureInfo))
        rptPreview.ToolTip.SetToolTip(rptPreview.BtnZoomPaginaInt, FormResourceManager.GetString("CbZoomPreview_Text", FormCultureInfo) & " : " & FormResourceManager.GetString("CbZoomPreview_itemIndex1", FormCultureInfo))
        rptPreview.ToolTip.SetToolTip(rptPreview.BtnExportPreview, FormResourceManager.GetString("BtnExportPreview_tooltip", FormCultureInfo))

        ' ShowDialog blocks until the preview closes. Any exception raised while it runs is shown
        ' as a message box and not rethrown, so execution always reaches the Dispose below.
        Try
            rptPreview.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
        End Try

        ' The dialog is disposed here after a normal close and also after a caught exception.
        rptPreview.Dispose()
        ' The cursor returns to Default once the preview closes.
        Me.Cursor = Cursors.Default
    End Sub

#End Region


End Class
