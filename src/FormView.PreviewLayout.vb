' Lays out a Crystal Reports preview of printed labels from the form's settings. GetAlignment and
' setMargins turn the alignment radio buttons, the module combo and the paper radio buttons into
' an Alignment and three twip margins, which match the parameters of stampaLibera and
' stampaQuadra. stampaLibera binds the Pulsantiera table, then moves and shrinks named label
' fields in three report sections. stampaQuadra instead measures its reference fields, has
' FillDatasetQuadra build a separate dataset with a font size per label, and only restyles the
' fields. Both read font and colour from fontDialog and end by handing the report to the preview's
' viewer.
Imports CrystalDecisions.Shared
Partial Public Class FormView
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Checks the buttons in the order left, centre, right, so the first checked one wins; if none
    ''' is checked, align is never assigned and the enum's zero value is returned.
    ''' </summary>
    Private Function GetAlignment() As Alignment
        Dim align As Alignment

        If RBtnLeftAlign.Checked = True Then
            align = (Alignment.LeftAlign)
        ElseIf RBtnCenterAlign.Checked = True Then
            align = (Alignment.HorizontalCenterAlign)
        ElseIf RBtnRightAlign.Checked = True Then
            align = (Alignment.RightAlign)
        End If

        Return align
    End Function

    ''' <summary>
    ''' Fills the three ByRef outputs from cbModules.SelectedIndex compared with ModuleTypes values,
    ''' and inside each module from the first checked paper radio button. An index that matches no
    ''' case leaves all three outputs untouched, so the caller's starting values stand. The vertical
    ''' adjust is 30 only for RBCarta3Pulsanti on the last three modules, and 0 everywhere else.
    ''' </summary>
    Private Sub setMargins(ByRef TotVerticalMarginInTwips As Integer, ByRef TotVerticalAdjustInTwips As Integer, ByRef TotHorizontalMarginInTwips As Integer)

        Select Case cbModules.SelectedIndex
            ' Both branches give 120 and 120, so the paper choice has no effect for this module.
            Case ModuleTypes.TypeQuadra ' A4
                TotVerticalAdjustInTwips = 0
                If RBCartaLibera.Checked = True Then
                    TotVerticalMarginInTwips = 120
                    TotHorizontalMarginInTwips = 120
                Else
                    TotVerticalMarginInTwips = 120
                    TotHorizontalMarginInTwips = 120
                End If

            ' Only the horizontal margin varies here: 120 by default, 220 for RBCarta3Pulsanti and
            ' 240 for RBCartaModuloSingolo.
            Case ModuleTypes.TypeiKall ' A4 1/2
                TotVerticalAdjustInTwips = 0
                If RBCartaLibera.Checked = True Then
                    TotVerticalMarginInTwips = 120
                    TotHorizontalMarginInTwips = 120
                ElseIf RBCarta6Pulsanti.Checked = True Then
                    TotVerticalMarginInTwips = 120
                    TotHorizontalMarginInTwips = 120
                ElseIf RBCarta3Pulsanti.Checked = True Then
                    TotVerticalMarginInTwips = 120
                    TotHorizontalMarginInTwips = 220
                ElseIf RBCartaModuloSingolo.Checked = True Then
                    TotVerticalMarginInTwips = 120
                    TotHorizontalMarginInTwips = 240
                Else
                    TotVerticalMarginInTwips = 120
                    TotHorizontalMarginInTwips = 120
                End If

            ' Margins are 60 vertical and 90 horizontal, widening horizontally to 160 for
            ' RBCarta3Pulsanti and RBCartaModuloSingolo.
            Case ModuleTypes.TypeiKallMetal ' A4 1/4
                TotVerticalAdjustInTwips = 0
                If RBCartaLibera.Checked = True Then
                    TotVerticalMarginInTwips = 60
                    TotHorizontalMarginInTwips = 90
                ElseIf RBCarta6Pulsanti.Checked = True Then
                    TotVerticalMarginInTwips = 60
                    TotHorizontalMarginInTwips = 90
                ElseIf RBCarta3Pulsanti.Checked = True Then
                    ' In stampaLibera the top moves down by 60 / 2 + 30 = 60 while the height
                    ' shrinks by 60, so the bottom edge stays put and the whole vertical margin
                    ' sits above the text.
                    TotVerticalAdjustInTwips = 30
                    TotVerticalMarginInTwips = 60
                    TotHorizontalMarginInTwips = 160
                ElseIf RBCartaModuloSingolo.Checked = True Then
                    TotVerticalMarginInTwips = 60
                    TotHorizontalMarginInTwips = 160
                Else
                    TotVerticalMarginInTwips = 60
                    TotHorizontalMarginInTwips = 90
                End If

            ' Same numbers as TypeiKallMetal, branch for branch.
            Case ModuleTypes.Type316Analog ' A4 1/8

                TotVerticalAdjustInTwips = 0
                If RBCartaLibera.Checked = True Then
                    TotVerticalMarginInTwips = 60
                    TotHorizontalMarginInTwips = 90
                ElseIf RBCarta6Pulsanti.Checked = True Then
                    TotVerticalMarginInTwips = 60
                    TotHorizontalMarginInTwips = 90
                ElseIf RBCarta3Pulsanti.Checked = True Then
                    TotVerticalAdjustInTwips = 30
                    TotVerticalMarginInTwips = 60
                    TotHorizontalMarginInTwips = 160
                ElseIf RBCartaModuloSingolo.Checked = True Then
                    TotVerticalMarginInTwips = 60
                    TotHorizontalMarginInTwips = 160
                Else
                    TotVerticalMarginInTwips = 60
                    TotHorizontalMarginInTwips = 90
                End If

            ' Same as TypeiKallMetal except RBCartaModuloSingolo, which takes much larger margins
            ' of 200 and 680.
            Case ModuleTypes.TypeVandalcom ' A4 1/12
                TotVerticalAdjustInTwips = 0
                If RBCartaLibera.Checked = True Then
                    TotVerticalMarginInTwips = 60
                    TotHorizontalMarginInTwips = 90
                ElseIf RBCarta6Pulsanti.Checked = True Then
                    TotVerticalMarginInTwips = 60
                    TotHorizontalMarginInTwips = 90
                ElseIf RBCarta3Pulsanti.Checked = True Then
                    TotVerticalAdjustInTwips = 30
                    TotVerticalMarginInTwips = 60
                    TotHorizontalMarginInTwips = 160
                ElseIf RBCartaModuloSingolo.Checked = True Then
                    TotVerticalMarginInTwips = 200
                    TotHorizontalMarginInTwips = 680
                Else
                    TotVerticalMarginInTwips = 60
                    TotHorizontalMarginInTwips = 90
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Edits the report's field definitions in place, and each new size is computed from the
    ''' field's current size. Running this twice on the same report instance therefore subtracts the
    ''' margins twice. The ByRef fieldObject, Height, Left, Top and Width serve as scratch variables
    ''' and end up holding the last matching field's values.
    ''' </summary>
    Private Sub stampaLibera(ByRef RptPulsantiere As ReportPulsantiere, ByRef FormReportPreview As ReportPreview, ByRef fieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject, ByVal Alignment As Alignment, ByRef Height As Integer, ByRef Left As Integer, ByRef Top As Integer, ByRef Width As Integer, ByVal TotVerticalMarginInTwips As Integer, ByVal TotVerticalAdjustInTwips As Integer, ByVal TotHorizontalMarginInTwips As Integer)

            RptPulsantiere.SetDataSource(DatasetPulsantiere.Tables("Pulsantiera"))

            Dim i As Integer
            For i = 0 To (RptPulsantiere.Section3.ReportObjects.Count - 1)
                ' The Kind test comes before the assignment because other report objects, such as
                ' text or lines, cannot be converted to FieldObject.
                If RptPulsantiere.Section3.ReportObjects(i).Kind = ReportObjectKind.FieldObject Then
                    fieldObject = RptPulsantiere.Section3.ReportObjects(i)
                    If fieldObject.Name = "FieldCartellinoA6" Or fieldObject.Name = "FieldCartellinoB6" Or fieldObject.Name = "FieldCartellinoC6" Or fieldObject.Name = "FieldCartellinoD6" Or fieldObject.Name = "FieldCartellinoE6" Or fieldObject.Name = "FieldCartellinoF6" Then

                        ' The height shrinks by the full margin and the top moves down by half of
                        ' it plus the adjust. For example, with margin 120 and adjust 0, Top 500
                        ' and Height 800 become Top 560 and Height 680, which leaves 60 twips
                        ' above and 60 below. The "/" gives a Double that is converted back to
                        ' Integer on assignment.
                        Height = fieldObject.Height - TotVerticalMarginInTwips
                        Top = fieldObject.Top + (TotVerticalMarginInTwips / 2) + TotVerticalAdjustInTwips


                        ' The width always shrinks by the full margin, and the left offset decides
                        ' where the gap goes. With Left 1000, Width 3000 and margin 160: centre
                        ' gives 1080 to 3920 (80 each side), left gives 1160 to 4000 (all of the
                        ' gap on the left), and right gives 1000 to 3840 (all of it on the right).
                        If Alignment = Alignment.HorizontalCenterAlign Then
                            Left = fieldObject.Left + (TotHorizontalMarginInTwips / 2)
                        ElseIf Alignment = Alignment.LeftAlign Then
                            Left = fieldObject.Left + TotHorizontalMarginInTwips
                        ElseIf Alignment = Alignment.RightAlign Then
                            Left = fieldObject.Left
                        End If

                        Width = fieldObject.Width - TotHorizontalMarginInTwips

                        fieldObject.Color = fontDialog.Color
                        fieldObject.ApplyFont(fontDialog.Font)

                        fieldObject.Height = Height
                        fieldObject.Left = Left
                        fieldObject.Top = Top
                        fieldObject.Width = Width

                        ' The alignment is set on the object itself, so the text aligns inside the
                        ' reduced box.
                        fieldObject.ObjectFormat.HorizontalAlignment = Alignment

                    End If
                End If
            Next

            ' Same geometry rule for the three labels of Section10.
            For i = 0 To (RptPulsantiere.Section10.ReportObjects.Count - 1)
                If RptPulsantiere.Section10.ReportObjects(i).Kind = ReportObjectKind.FieldObject Then
                    fieldObject = RptPulsantiere.Section10.ReportObjects(i)
                    If fieldObject.Name = "FieldCartellinoA3" Or fieldObject.Name = "FieldCartellinoB3" Or fieldObject.Name = "FieldCartellinoC3" Then

                        Height = fieldObject.Height - TotVerticalMarginInTwips
                        Top = fieldObject.Top + (TotVerticalMarginInTwips / 2) + TotVerticalAdjustInTwips

                        If Alignment = Alignment.HorizontalCenterAlign Then
                            Left = fieldObject.Left + (TotHorizontalMarginInTwips / 2)
                        ElseIf Alignment = Alignment.LeftAlign Then
                            Left = fieldObject.Left + TotHorizontalMarginInTwips
                        ElseIf Alignment = Alignment.RightAlign Then
                            Left = fieldObject.Left
                        End If

                        Width = fieldObject.Width - TotHorizontalMarginInTwips

                        fieldObject.Color = fontDialog.Color
                        fieldObject.ApplyFont(fontDialog.Font)

                        fieldObject.Height = Height
                        fieldObject.Left = Left
                        fieldObject.Top = Top
                        fieldObject.Width = Width


                        fieldObject.ObjectFormat.HorizontalAlignment = Alignment
                    End If
                End If
            Next

            ' Same geometry rule for the single label of Section8.
            For i = 0 To (RptPulsantiere.Section8.ReportObjects.Count - 1)
                If RptPulsantiere.Section8.ReportObjects(i).Kind = ReportObjectKind.FieldObject Then
                    fieldObject = RptPulsantiere.Section8.ReportObjects(i)
                    If fieldObject.Name = "FieldCartellinoA1" Then

                        Height = fieldObject.Height - TotVerticalMarginInTwips
                        Top = fieldObject.Top + (TotVerticalMarginInTwips / 2) + TotVerticalAdjustInTwips

                        If Alignment = Alignment.HorizontalCenterAlign Then
                            Left = fieldObject.Left + (TotHorizontalMarginInTwips / 2)
                        ElseIf Alignment = Alignment.LeftAlign Then
                            Left = fieldObject.Left + TotHorizontalMarginInTwips
                        ElseIf Alignment = Alignment.RightAlign Then
                            Left = fieldObject.Left
                        End If

                        Width = fieldObject.Width - TotHorizontalMarginInTwips

                        fieldObject.Color = fontDialog.Color
                        fieldObject.ApplyFont(fontDialog.Font)


                        fieldObject.Height = Height
                        fieldObject.Left = Left
                        fieldObject.Top = Top
                        fieldObject.Width = Width

                        fieldObject.ObjectFormat.HorizontalAlignment = Alignment
                    End If
                End If
            Next

            ' The viewer receives the report only after every field has been edited.
            FormReportPreview.CrystalReportViewer.ReportSource = RptPulsantiere
    End Sub

    ''' <summary>
    ''' Unlike stampaLibera, this leaves the field boxes as designed. The margins only reduce the
    ''' space that is measured and passed to FillDatasetQuadra.
    ''' </summary>
    Private Sub stampaQuadra(ByRef RptQuadra As ReportQuadra, ByRef FormReportPreview As ReportPreview, ByRef fieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject, ByVal Alignment As Alignment, ByRef Height As Integer, ByRef Left As Integer, ByRef Top As Integer, ByRef Width As Integer, ByVal TotVerticalMarginInTwips As Integer, ByVal TotVerticalAdjustInTwips As Integer, ByVal TotHorizontalMarginInTwips As Integer)
        ' The available space comes from the reference fields A1, A2 and A4 in Section3, looked up
        ' by name, so those fields must exist there. The width is taken only from A1 and is used
        ' for every label count. For example, an A1 height of 1440 with margin 120 gives 1320.
        Dim MaxAltezzaInTwip1Cartellino As Integer = RptQuadra.Section3.ReportObjects.Item("FieldCartellinoA1").Height - TotVerticalMarginInTwips
        Dim MaxLarghezzaInTwip As Integer = RptQuadra.Section3.ReportObjects.Item("FieldCartellinoA1").Width - TotHorizontalMarginInTwips
        Dim MaxAltezzaInTwip2Cartellini As Integer = RptQuadra.Section3.ReportObjects.Item("FieldCartellinoA2").Height - TotVerticalMarginInTwips
        Dim MaxAltezzaInTwip4Cartellini As Integer = RptQuadra.Section3.ReportObjects.Item("FieldCartellinoA4").Height - TotVerticalMarginInTwips

        ' This call must come before the loop below. FillDatasetQuadra may replace fontDialog.Font
        ' with a smaller one, and the loop applies fontDialog.Font to the fields.
        FillDatasetQuadra(MaxAltezzaInTwip1Cartellino, MaxLarghezzaInTwip, MaxAltezzaInTwip2Cartellini, MaxAltezzaInTwip4Cartellini)

        ' Binds DatasetCartelliniQuadra rather than DatasetPulsantiere, because the per-label size
        ' columns exist only there.
        RptQuadra.SetDataSource(DatasetCartelliniQuadra.Tables("Pulsantiera"))

        Dim i As Integer
        ' Every field object in Section3 gets the colour, font and alignment, with no name filter
        ' and no geometry change.
        For i = 0 To (RptQuadra.Section3.ReportObjects.Count - 1)
            If RptQuadra.Section3.ReportObjects(i).Kind = ReportObjectKind.FieldObject Then
                fieldObject = RptQuadra.Section3.ReportObjects(i)


                fieldObject.Color = fontDialog.Color
                fieldObject.ApplyFont(fontDialog.Font)

                fieldObject.ObjectFormat.HorizontalAlignment = Alignment
            End If
        Next

        FormReportPreview.CrystalReportViewer.ReportSource = RptQuadra
    End Sub

    ''' <summary>
    ''' Works in two passes over the Quadra rows. The optional first pass finds the smallest size
    ''' over all non-empty labels and installs it in fontDialog. The second pass copies the rows
    ''' into DatasetCartelliniQuadra, giving each label a size. NumeroEtichette stays 1 for every
    ''' call.
    ''' </summary>
    Private Sub FillDatasetQuadra(ByVal MaxAltezzaInTwip1Cartellino As Integer, ByVal MaxLarghezzaInTwip As Integer, ByVal MaxAltezzaInTwip2Cartellini As Integer, ByVal MaxAltezzaInTwip4Cartellini As Integer)
        Dim NumeroEtichette As Integer = 1
        ' 1000 is only a starting point for the running minimum. If no Quadra row holds any label
        ' text, it survives and the dialog font is left as it is.
        Dim MinDimensioneFont As Integer = 1000
        Dim Dimensione As Integer = 0

        ' Clearing first keeps repeated previews from piling up rows.
        DatasetCartelliniQuadra.Clear()
        Dim PRowS As Pulsantiere.PulsantieraRow()
        ' Both passes iterate this same filtered array.
        PRowS = DatasetPulsantiere.Pulsantiera.Select("TipoPulsantiera = 'Quadra'")
        If CBAutoMinSizeText.Checked = True Then
            For Each rptPrw In PRowS
                Dim MaxAltezzaInTwip As Integer
                ' The height is chosen by NumCartellini. A count other than 1, 2 or 4 matches no
                ' case, and because a Dim without an initializer inside a loop body is not reset
                ' in VB, MaxAltezzaInTwip keeps the previous row's value, or 0 on the first row.
                Select Case rptPrw.NumCartellini
                    Case 1
                        MaxAltezzaInTwip = MaxAltezzaInTwip1Cartellino
                    Case 2
                        MaxAltezzaInTwip = MaxAltezzaInTwip2Cartellini
                    Case 4
                        MaxAltezzaInTwip = MaxAltezzaInTwip4Cartellini
                End Select


                If rptPrw.TextCartellinoA.Length > 0 Then
                    ' The same height is passed in four argument positions and the width once, and
                    ' the result is used as a font size. The running minimum keeps the smallest
                    ' result, so results of 14, 11 and 18 leave 11.
                    Dimensione = RecuperMaxDimensioneFont(NumeroEtichette, rptPrw.TextCartellinoA, fontDialog.Font, MaxAltezzaInTwip, MaxLarghezzaInTwip, MaxAltezzaInTwip, MaxAltezzaInTwip, MaxAltezzaInTwip)
                    If MinDimensioneFont > Dimensione Then
                        MinDimensioneFont = Dimensione
                    End If
                End If
                If rptPrw.TextCartellinoB.Length > 0 Then
                    Dimensione = RecuperMaxDimensioneFont(NumeroEtichette, rptPrw.TextCartellinoB, fontDialog.Font, MaxAltezzaInTwip, MaxLarghezzaInTwip, MaxAltezzaInTwip, MaxAltezzaInTwip, MaxAltezzaInTwip)
                    If MinDimensioneFont > Dimensione Then
                        MinDimensioneFont = Dimensione
                    End If
                End If
                If rptPrw.TextCartellinoC.Length > 0 Then
                    Dimensione = RecuperMaxDimensioneFont(NumeroEtichette, rptPrw.TextCartellinoC, fontDialog.Font, MaxAltezzaInTwip, MaxLarghezzaInTwip, MaxAltezzaInTwip, MaxAltezzaInTwip, MaxAltezzaInTwip)
                    If MinDimensioneFont > Dimensione Then
                        MinDimensioneFont = Dimensione
                    End If
                End If
                If rptPrw.TextCartellinoD.Length > 0 Then
                    Dimensione = RecuperMaxDimensioneFont(NumeroEtichette, rptPrw.TextCartellinoD, fontDialog.Font, MaxAltezzaInTwip, MaxLarghezzaInTwip, MaxAltezzaInTwip, MaxAltezzaInTwip, MaxAltezzaInTwip)
                    If MinDimensioneFont > Dimensione Then
                        MinDimensioneFont = Dimensione
                    End If
                End If
            Next

            ' This Font constructor takes the size in points. The new font only replaces the
            ' dialog font if at least one label was measured.
            Dim NewFont As New System.Drawing.Font(fontDialog.Font.FontFamily, MinDimensioneFont, fontDialog.Font.Style)

            If MinDimensioneFont < 1000 Then fontDialog.Font = NewFont

            ' LoadFontParameters runs whenever the first pass runs, whether or not the font
            ' changed.
            LoadFontParameters()

        End If

        Try
            ' BeginLoadData suspends notifications, index maintenance and constraint checks until
            ' EndLoadData.
            DatasetCartelliniQuadra.Pulsantiera.BeginLoadData()
            For Each rptPrw In PRowS
                Dim pRow As CartelliniQuadra.PulsantieraRow
                pRow = CType(DatasetCartelliniQuadra.Pulsantiera.NewRow(), CartelliniQuadra.PulsantieraRow)

                pRow.NumCartellini = rptPrw.NumCartellini
                Dim MaxAltezzaInTwip As Integer
                Select Case rptPrw.NumCartellini
                    Case 1
                        MaxAltezzaInTwip = MaxAltezzaInTwip1Cartellino
                    Case 2
                        MaxAltezzaInTwip = MaxAltezzaInTwip2Cartellini
                    Case 4
                        MaxAltezzaInTwip = MaxAltezzaInTwip4Cartellini
                End Select
                ' An empty label text leaves both that label's text column and its size column
                ' unset in the new row.
                If rptPrw.TextCartellinoA.Length > 0 Then
                    pRow.TextCartellinoA = rptPrw.TextCartellinoA
                    ' CBAutoSizeText is independent of CBAutoMinSizeText. When both are checked,
                    ' sizes here are measured with the font that the first pass may already have
                    ' reduced. When CBAutoSizeText is unchecked, every label gets the dialog's
                    ' size.
                    If CBAutoSizeText.Checked = True Then
                        pRow.ChSizeA = RecuperMaxDimensioneFont(NumeroEtichette, rptPrw.TextCartellinoA, fontDialog.Font, MaxAltezzaInTwip, MaxLarghezzaInTwip, MaxAltezzaInTwip, MaxAltezzaInTwip, MaxAltezzaInTwip)
                    Else
                        pRow.ChSizeA = fontDialog.Font.Size
                    End If
                End If
                If rptPrw.TextCartellinoB.Length > 0 Then
                    pRow.TextCartellinoB = rptPrw.TextCartellinoB
                    If CBAutoSizeText.Checked = True Then
                        pRow.ChSizeB = RecuperMaxDimensioneFont(NumeroEtichette, rptPrw.TextCartellinoB, fontDialog.Font, MaxAltezzaInTwip, MaxLarghezzaInTwip, MaxAltezzaInTwip, MaxAltezzaInTwip, MaxAltezzaInTwip)
                    Else
                        pRow.ChSizeB = fontDialog.Font.Size
                    End If
                End If
                If rptPrw.TextCartellinoC.Length > 0 Then
                    pRow.TextCartellinoC = rptPrw.TextCartellinoC
                    If CBAutoSizeText.Checked = True Then
                        ' Labels C and D get one point more than the measured value, while A and B
                        ' get it exactly; a measured 10 becomes 11 here.
                        pRow.ChSizeC = 1 + RecuperMaxDimensioneFont(NumeroEtichette, rptPrw.TextCartellinoC, fontDialog.Font, MaxAltezzaInTwip, MaxLarghezzaInTwip, MaxAltezzaInTwip, MaxAltezzaInTwip, MaxAltezzaInTwip)
                    Else
                        pRow.ChSizeC = fontDialog.Font.Size
                    End If
                End If
                If rptPrw.TextCartellinoD.Length > 0 Then
                    pRow.TextCartellinoD = rptPrw.TextCartellinoD
                    If CBAutoSizeText.Checked = True Then
                        pRow.ChSizeD = 1 + RecuperMaxDimensioneFont(NumeroEtichette, rptPrw.TextCartellinoD, fontDialog.Font, MaxAltezzaInTwip, MaxLarghezzaInTwip, MaxAltezzaInTwip, MaxAltezzaInTwip, MaxAltezzaInTwip)
                    Else
                        pRow.ChSizeD = fontDialog.Font.Size
                    End If
                End If
                DatasetCartelliniQuadra.Pulsantiera.Rows.Add(pRow)
            Next
            DatasetCartelliniQuadra.Pulsantiera.EndLoadData()
            ' AcceptChanges marks the added rows as unchanged, so they count as loaded data rather
            ' than pending additions.
            DatasetCartelliniQuadra.Pulsantiera.AcceptChanges()
        Catch ex As Exception
            ' After the message the method returns normally, so stampaQuadra still binds the
            ' dataset. Any rows added before the failure remain in it, and EndLoadData and
            ' AcceptChanges are skipped.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
        End Try
    End Sub

End Class
