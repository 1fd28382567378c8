' Builds the label table in DatasetCartellini.Cartellino from the keypad rows in
' DatasetPulsantiere, for panels of six, three or one label, and keeps the form's preview text
' boxes in step with the chosen font, color and alignment. Each fill method clears the label
' dataset, selects keypad rows by NumCartellini, can shrink the shared dialog font to the smallest
' size any label needs, then adds one label row per non-empty text. fontDialog is the state every
' part shares: the fills measure with it and copy its name, style and color into rows,
' btnFont_Click replaces it, and LoadFontParameters pushes it into the preview boxes and into
' every keypad row. A fill can change fontDialog.Font, so a later fill or a later opening of the
' dialog starts from the reduced size.
Partial Public Class FormView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the label table for six-label panels in two passes over the same keypad rows: an
    ''' optional minimum-size pass, then the fill pass. The five size limits are passed unchanged to
    ''' RecuperMaxDimensioneFont and RecuperaNumeroEtichetta, so their meaning is defined there.
    ''' ModuleType only decides the DummyReturn offsets. Each keypad row can yield up to six label
    ''' rows, one per non-empty text among A to F. A row with texts in A, B and E yields three label
    ''' rows, in the order A, B, E.
    ''' </summary>
    Private Sub FillDatasetCartellini6Pulsanti(ByVal MaxAltezzaInTwip As Integer, _
                                               ByVal MaxLarghezzaInTwip As Integer, _
                                               ByVal MaxAltezzaInTwip2 As Integer, _
                                               ByVal MaxAltezzaInTwip3 As Integer, _
                                               ByVal MaxAltezzaInTwip4 As Integer, _
                                               ByVal ModuleType As ModuleTypes)

        Dim rowCartellino As Cartellini.CartellinoRow
        ' One variable serves every label in both passes. Whatever value the previous label left
        ' in it is what the next RecuperMaxDimensioneFont call receives as its first argument.
        Dim dummyCartellini As Integer = 1     'Mantenuto solo per compatibilità
        ' 1000 works as a sentinel. It stays 1000 when no selected label has text, and the check
        ' after the loop then skips the font change. A measured size of 1000 or more would also
        ' never be applied.
        Dim minFont As Integer = 1000
        ' Holds only the latest measured size; it is compared against minFont and not read after
        ' the minimum-size loop.
        Dim rowFont As Integer = 0

        ' Clear empties every table of the label dataset, not only Cartellino, and it runs outside
        ' the Try. Rows left by an earlier fill of any panel size are dropped, so after each call
        ' only this panel size's labels are present.
        DatasetCartellini.Clear()

        ' An empty result leaves the label table empty. With the minimum-size option set, it also
        ' leaves the font size as it was.
        Dim rowsPulsantiera() As Pulsantiere.PulsantieraRow = CType(DatasetPulsantiere.Pulsantiera.Select("NumCartellini = 6"), Pulsantiere.PulsantieraRow())
        ' rowPulsantiera drives the minimum-size pass and rowPulsantieraCont drives the fill pass.
        ' Both walk the same selected array, so both passes see the same rows in the same order.
        Dim rowPulsantiera As Pulsantiere.PulsantieraRow
        Dim rowPulsantieraCont As Pulsantiere.PulsantieraRow

        ' The whole minimum-size pass sits outside the Try, not only the font assignment. An
        ' exception while reading or measuring a text here reaches the caller, and the label table
        ' is left cleared and empty.
        If CBAutoMinSizeText.Checked = True Then
            'Calcolo del font minimo
            For Each rowPulsantiera In rowsPulsantiera
                ' Empty texts are skipped, so they neither produce a label nor pull the minimum
                ' down. Every non-empty text of every selected keypad row is measured with the
                ' same font and limits, so the result is the minimum over all of them.
                If rowPulsantiera.TextCartellinoA.Length > 0 Then
                    ' Worked example: if A measures 14 and B measures 11 in the first keypad row,
                    ' and C measures 12 in the second, minFont goes from 1000 to 14, then to 11,
                    ' and stays 11. That is the size applied after the loop.
                    rowFont = RecuperMaxDimensioneFont(dummyCartellini, _
                                                       rowPulsantiera.TextCartellinoA, _
                                                       fontDialog.Font, _
                                                       MaxAltezzaInTwip, _
                                                       MaxLarghezzaInTwip, _
                                                       MaxAltezzaInTwip2, _
                                                       MaxAltezzaInTwip3, _
                                                       MaxAltezzaInTwip4)
                    ' The comparison is strict, so an equal size leaves minFont as it is; the
                    ' outcome is the same either way.
                    If minFont > rowFont Then minFont = rowFont
                End If

                ' B is measured exactly like A; only the source text differs.
                If rowPulsantiera.TextCartellinoB.Length > 0 Then
                    rowFont = RecuperMaxDimensioneFont(dummyCartellini, _
                                                       rowPulsantiera.TextCartellinoB, _
                                                       fontDialog.Font, _
                                                       MaxAltezzaInTwip, _
                                                       MaxLarghezzaInTwip, _
                                                       MaxAltezzaInTwip2, _
                                                       MaxAltezzaInTwip3, _
                                                       MaxAltezzaInTwip4)
                    If minFont > rowFont Then minFont = rowFont
                End If

                ' C, D, E and F below repeat the same measurement for the remaining slots.
                If rowPulsantiera.TextCartellinoC.Length > 0 Then
                    rowFont = RecuperMaxDimensioneFont(dummyCartellini, _
                                                       rowPulsantiera.TextCartellinoC, _
                                                       fontDialog.Font, _
                                                       MaxAltezzaInTwip, _
                                                       MaxLarghezzaInTwip, _
                                                       MaxAltezzaInTwip2, _
                                                       MaxAltezzaInTwip3, _
                                                       MaxAltezzaInTwip4)
                    If minFont > rowFont Then minFont = rowFont
                End If

                If rowPulsantiera.TextCartellinoD.Length > 0 Then
                    rowFont = RecuperMaxDimensioneFont(dummyCartellini, _
                                                       rowPulsantiera.TextCartellinoD, _
                                                       fontDialog.Font, _
                                                       MaxAltezzaInTwip, _
                                                       MaxLarghezzaInTwip, _
                                                       MaxAltezzaInTwip2, _
                                                       MaxAltezzaInTwip3, _
                                                       MaxAltezzaInTwip4)
                    If minFont > rowFont Then minFont = rowFont
                End If

                If rowPulsantiera.TextCartellinoE.Length > 0 Then
                    rowFont = RecuperMaxDimensioneFont(dummyCartellini, _
                                                       rowPulsantiera.TextCartellinoE, _
                                                       fontDialog.Font, _
                                                       MaxAltezzaInTwip, _
                                                       MaxLarghezzaInTwip, _
                                                       MaxAltezzaInTwip2, _
                                                       MaxAltezzaInTwip3, _
                                                       MaxAltezzaInTwip4)
                    If minFont > rowFont Then minFont = rowFont
                End If

                ' F is the last slot measured for each keypad row before the loop moves on.
                If rowPulsantiera.TextCartellinoF.Length > 0 Then
                    rowFont = RecuperMaxDimensioneFont(dummyCartellini, _
                                                       rowPulsantiera.TextCartellinoF, _
                                                       fontDialog.Font, _
                                                       MaxAltezzaInTwip, _
                                                       MaxLarghezzaInTwip, _
                                                       MaxAltezzaInTwip2, _
                                                       MaxAltezzaInTwip3, _
                                                       MaxAltezzaInTwip4)
                    If minFont > rowFont Then minFont = rowFont
                End If
            Next
            ' The shared size replaces the dialog font before the fill loop runs, so the fill pass
            ' below measures every label with this reduced font, not the one the user picked. If
            ' no label on these panels has text, minFont stays at 1000 and the font is left as it
            ' is. The new Font keeps family and style but is built in points, and the integer
            ' size becomes a Single. This line sits outside the Try, so an exception from the Font
            ' constructor reaches the caller instead of the message box.
            If minFont < 1000 Then fontDialog.Font = New Font(fontDialog.Font.FontFamily, minFont, fontDialog.Font.Style)
            ' LoadFontParameters runs even when minFont stayed 1000. Every minimum-size pass
            ' therefore refreshes the preview boxes and rewrites FontType and FontColor on every
            ' keypad row, whether or not the size changed.
            LoadFontParameters()
        End If


        ' Only the fill pass is guarded. On an exception the message is shown and the method ends.
        ' Rows added before the failure stay in Cartellino, and the EndLoadData and AcceptChanges
        ' calls below are skipped.
        Try
            ' BeginLoadData suspends notifications, index upkeep and constraint checks while rows
            ' are added. These resume at EndLoadData, which is where any constraint violation
            ' among the new rows is raised.
            DatasetCartellini.Cartellino.BeginLoadData()

            ' The fill emits label rows keypad row by keypad row, A to F within each, so the order
            ' of Cartellino follows the order of the selected array.
            For Each rowPulsantieraCont In rowsPulsantiera
                If rowPulsantieraCont.TextCartellinoA.Length > 0 Then
                    ' NewRow builds a detached row with the table's schema and defaults. The row
                    ' joins the table only at Rows.Add, so an exception before that leaves no
                    ' half-filled label in Cartellino.
                    rowCartellino = CType(DatasetCartellini.Cartellino.NewRow, Cartellini.CartellinoRow)
                    ' The label row records the same panel size used in the Select filter above.
                    rowCartellino.NumCartellini = 6
                    rowCartellino.TextCartellino = rowPulsantieraCont.TextCartellinoA
                    ' The auto-size and minimum-size options are independent. With only
                    ' minimum-size on, the reduced font reaches the label-count measurement in the
                    ' Else branch, and ChSize still stays 0.
                    If CBAutoSizeText.Checked = True Then
                        ' With auto-size on, each label gets its own size. It is measured with the
                        ' current dialog font, which the minimum-size pass may already have
                        ' reduced. It also sets dummyCartellini, passed ByRef, to the label's rows.
                        rowCartellino.ChSize = RecuperMaxDimensioneFont(dummyCartellini, _
                                                                        rowPulsantieraCont.TextCartellinoA, _
                                                                        fontDialog.Font, _
                                                                        MaxAltezzaInTwip, _
                                                                        MaxLarghezzaInTwip, _
                                                                        MaxAltezzaInTwip2, _
                                                                        MaxAltezzaInTwip3, _
                                                                        MaxAltezzaInTwip4)
                        ' Color, font name and style are copied only in the auto-size branch. In
                        ' the other branch these columns keep whatever NewRow gave them.
                        ' Color.Name is a known-color name such as Red, or the hexadecimal ARGB
                        ' text of an unnamed color.
                        rowCartellino.Color = fontDialog.Color.Name
                        rowCartellino.Font = fontDialog.Font.Name
                        ' Style.ToString gives the FontStyle flags as text, for example Regular,
                        ' or Bold, Italic for a bold italic font.
                        rowCartellino.Style = fontDialog.Font.Style.ToString
                    Else
                        rowCartellino.ChSize = 0
                        ' Here the result of RecuperaNumeroEtichetta replaces dummyCartellini
                        ' outright, so nothing from the previous label, offset included, carries
                        ' into this one.
                        dummyCartellini = RecuperaNumeroEtichetta(rowPulsantieraCont.TextCartellinoA, _
                                                                  fontDialog.Font, _
                                                                  MaxAltezzaInTwip, _
                                                                  MaxLarghezzaInTwip, _
                                                                  MaxAltezzaInTwip2, _
                                                                  MaxAltezzaInTwip3, _
                                                                  MaxAltezzaInTwip4)
                    End If
                    ' For TypeiKallMetal an offset is added after measuring: 10 for labels A, C
                    ' and E, and 20 for B, D and F. Example: if RecuperaNumeroEtichetta returns 2,
                    ' label A stores 12 and label B stores 22 in DummyReturn, while other module
                    ' types store 2 for both.
                    If ModuleType = ModuleTypes.TypeiKallMetal Then dummyCartellini = dummyCartellini + 10
                    ' The offset value also stays in dummyCartellini, so it is what the next
                    ' auto-size call for this or a later keypad row receives.
                    rowCartellino.DummyReturn = dummyCartellini
                    ' Rows.Add attaches the row in the Added state; with load mode on, its
                    ' constraint checks wait until EndLoadData.
                    DatasetCartellini.Cartellino.Rows.Add(rowCartellino)
                End If

                ' Label B is built exactly like A; the only difference is the larger
                ' TypeiKallMetal offset below.
                If rowPulsantieraCont.TextCartellinoB.Length > 0 Then
                    rowCartellino = CType(DatasetCartellini.Cartellino.NewRow, Cartellini.CartellinoRow)
                    rowCartellino.NumCartellini = 6
                    rowCartellino.TextCartellino = rowPulsantieraCont.TextCartellinoB
                    If CBAutoSizeText.Checked = True Then
                        rowCartellino.ChSize = RecuperMaxDimensioneFont(dummyCartellini, _
                                                                        rowPulsantieraCont.TextCartellinoB, _
                                                                        fontDialog.Font, _
                                                                        MaxAltezzaInTwip, _
                                                                        MaxLarghezzaInTwip, _
                                                                        MaxAltezzaInTwip2, _
                                                                        MaxAltezzaInTwip3, _
                                                                        MaxAltezzaInTwip4)
                        rowCartellino.Color = fontDialog.Color.Name
                        rowCartellino.Font = fontDialog.Font.Name
                        rowCartellino.Style = fontDialog.Font.Style.ToString
                    Else
                        rowCartellino.ChSize = 0
                        dummyCartellini = RecuperaNumeroEtichetta(rowPulsantieraCont.TextCartellinoB, _
                                                                  fontDialog.Font, _
                                                                  MaxAltezzaInTwip, _
                                                                  MaxLarghezzaInTwip, _
                                                                  MaxAltezzaInTwip2, _
                                                                  MaxAltezzaInTwip3, _
                                                                  MaxAltezzaInTwip4)
                    End If
                    ' The +20 here, against +10 on A, sets up the 10, 20, 10, 20, 10, 20 pattern
                    ' across slots A to F of a six-label panel.
                    If ModuleType = ModuleTypes.TypeiKallMetal Then dummyCartellini = dummyCartellini + 20
                    rowCartellino.DummyReturn = dummyCartellini
                    DatasetCartellini.Cartellino.Rows.Add(rowCartellino)
                End If

                ' C goes back to the +10 offset used by A.
                If rowPulsantieraCont.TextCartellinoC.Length > 0 Then
                    rowCartellino = CType(DatasetCartellini.Cartellino.NewRow, Cartellini.CartellinoRow)
                    rowCartellino.NumCartellini = 6
                    rowCartellino.TextCartellino = rowPulsantieraCont.TextCartellinoC
                    If CBAutoSizeText.Checked = True Then
                        rowCartellino.ChSize = RecuperMaxDimensioneFont(dummyCartellini, _
                                                                        rowPulsantieraCont.TextCartellinoC, _
                                                                        fontDialog.Font, _
                                                                        MaxAltezzaInTwip, _
                                                                        MaxLarghezzaInTwip, _
                                                                        MaxAltezzaInTwip2, _
                                                                        MaxAltezzaInTwip3, _
                                                                        MaxAltezzaInTwip4)
                        rowCartellino.Color = fontDialog.Color.Name
                        rowCartellino.Font = fontDialog.Font.Name
                        rowCartellino.Style = fontDialog.Font.Style.ToString
                    Else
                        rowCartellino.ChSize = 0
                        dummyCartellini = RecuperaNumeroEtichetta(rowPulsantieraCont.TextCartellinoC, _
                                                                  fontDialog.Font, _
                                                                  MaxAltezzaInTwip, _
                                                                  MaxLarghezzaInTwip, _
                                                                  MaxAltezzaInTwip2, _
                                                                  MaxAltezzaInTwip3, _
                                                                  MaxAltezzaInTwip4)
                    End If
                    If ModuleType = ModuleTypes.TypeiKallMetal Then dummyCartellini = dummyCartellini + 10
                    rowCartellino.DummyReturn = dummyCartellini
                    DatasetCartellini.Cartellino.Rows.Add(rowCartellino)
                End If

                ' D pairs with the +20 offset, like B and F.
                If rowPulsantieraCont.TextCartellinoD.Length > 0 Then
                    rowCartellino = CType(DatasetCartellini.Cartellino.NewRow, Cartellini.CartellinoRow)
                    rowCartellino.NumCartellini = 6
                    rowCartellino.TextCartellino = rowPulsantieraCont.TextCartellinoD
                    If CBAutoSizeText.Checked = True Then
                        rowCartellino.ChSize = RecuperMaxDimensioneFont(dummyCartellini, _
                                                                        rowPulsantieraCont.TextCartellinoD, _
                                                                        fontDialog.Font, _
                                                                        MaxAltezzaInTwip, _
                                                                        MaxLarghezzaInTwip, _
                                                                        MaxAltezzaInTwip2, _
                                                                        MaxAltezzaInTwip3, _
                                                                        MaxAltezzaInTwip4)
                        rowCartellino.Color = fontDialog.Color.Name
                        rowCartellino.Font = fontDialog.Font.Name
                        rowCartellino.Style = fontDialog.Font.Style.ToString
                    Else
                        rowCartellino.ChSize = 0
                        dummyCartellini = RecuperaNumeroEtichetta(rowPulsantieraCont.TextCartellinoD, _
                                                                  fontDialog.Font, _
                                                                  MaxAltezzaInTwip, _
                                                                  MaxLarghezzaInTwip, _
                                                                  MaxAltezzaInTwip2, _
                                                                  MaxAltezzaInTwip3, _
                                                                  MaxAltezzaInTwip4)
                    End If
                    If ModuleType = ModuleTypes.TypeiKallMetal Then dummyCartellini = dummyCartellini + 20
                    rowCartellino.DummyReturn = dummyCartellini
                    DatasetCartellini.Cartellino.Rows.Add(rowCartellino)
                End If

                ' E takes +10, like A and C.
                If rowPulsantieraCont.TextCartellinoE.Length > 0 Then
                    rowCartellino = CType(DatasetCartellini.Cartellino.NewRow, Cartellini.CartellinoRow)
                    rowCartellino.NumCartellini = 6
                    rowCartellino.TextCartellino = rowPulsantieraCont.TextCartellinoE
                    If CBAutoSizeText.Checked = True Then
                        rowCartellino.ChSize = RecuperMaxDimensioneFont(dummyCartellini, _
                                                                        rowPulsantieraCont.TextCartellinoE, _
                                                                        fontDialog.Font, _
                                                                        MaxAltezzaInTwip, _
                                                                        MaxLarghezzaInTwip, _
                                                                        MaxAltezzaInTwip2, _
                                                                        MaxAltezzaInTwip3, _
                                                                        MaxAltezzaInTwip4)
                        rowCartellino.Color = fontDialog.Color.Name
                        rowCartellino.Font = fontDialog.Font.Name
                        rowCartellino.Style = fontDialog.Font.Style.ToString
                    Else
                        rowCartellino.ChSize = 0
                        dummyCartellini = RecuperaNumeroEtichetta(rowPulsantieraCont.TextCartellinoE, _
                                                                  fontDialog.Font, _
                                                                  MaxAltezzaInTwip, _
                                                                  MaxLarghezzaInTwip, _
                                                                  MaxAltezzaInTwip2, _
                                                                  MaxAltezzaInTwip3, _
                                                                  MaxAltezzaInTwip4)
                    End If
                    If ModuleType = ModuleTypes.TypeiKallMetal Then dummyCartellini = dummyCartellini + 10
                    rowCartellino.DummyReturn = dummyCartellini
                    DatasetCartellini.Cartellino.Rows.Add(rowCartellino)
                End If

                ' F is the last slot and yields the last label row for each keypad row.
                If rowPulsantieraCont.TextCartellinoF.Length > 0 Then
                    rowCartellino = CType(DatasetCartellini.Cartellino.NewRow, Cartellini.CartellinoRow)
                    rowCartellino.NumCartellini = 6
                    rowCartellino.TextCartellino = rowPulsantieraCont.TextCartellinoF
                    If CBAutoSizeText.Checked = True Then
                        rowCartellino.ChSize = RecuperMaxDimensioneFont(dummyCartellini, _
                                                                        rowPulsantieraCont.TextCartellinoF, _
                                                                        fontDialog.Font, _
                                                                        MaxAltezzaInTwip, _
                                                                        MaxLarghezzaInTwip, _
                                                                        MaxAltezzaInTwip2, _
                                                                        MaxAltezzaInTwip3, _
                                                                        MaxAltezzaInTwip4)
                        rowCartellino.Color = fontDialog.Color.Name
                        rowCartellino.Font = fontDialog.Font.Name
                        rowCartellino.Style = fontDialog.Font.Style.ToString
                    Else
                        rowCartellino.ChSize = 0
                        dummyCartellini = RecuperaNumeroEtichetta(rowPulsantieraCont.TextCartellinoF, _
                                                                  fontDialog.Font, _
                                                                  MaxAltezzaInTwip, _
                                                                  MaxLarghezzaInTwip, _
                                                                  MaxAltezzaInTwip2, _
                                                                  MaxAltezzaInTwip3, _
                                                                  MaxAltezzaInTwip4)
                    End If
                    If ModuleType = ModuleTypes.TypeiKallMetal Then dummyCartellini = dummyCartellini + 20
                    rowCartellino.DummyReturn = dummyCartellini
                    DatasetCartellini.Cartellino.Rows.Add(rowCartellino)
                End If
            Next

            ' EndLoadData restores what BeginLoadData suspended. A constraint violation among the
            ' added rows is raised here and goes to the Catch, which means AcceptChanges is not
            ' reached.
            DatasetCartellini.Cartellino.EndLoadData()
            ' AcceptChanges moves every added row to Unchanged, so the new labels are not reported
            ' as pending changes by GetChanges or by a data adapter update.
            DatasetCartellini.Cartellino.AcceptChanges()
        Catch exExc As Exception
            ' The error is shown and not rethrown, so the caller gets no signal that the fill
            ' stopped early.
            MsgBox(exExc.Message, MsgBoxStyle.Exclamation, Application.ProductName)
        End Try
    End Sub

    ''' <summary>
    ''' Three-label counterpart of the six-label fill. It makes the same two passes over rows with
    ''' NumCartellini = 3 but reads only texts A, B and C. TextCartellinoD to F of these rows are
    ''' never read, so text left there produces no label.
    ''' </summary>
    Private Sub FillDatasetCartellini3Pulsanti(ByVal MaxAltezzaInTwip As Integer, _
                                               ByVal MaxLarghezzaInTwip As Integer, _
                                               ByVal MaxAltezzaInTwip2 As Integer, _
                                               ByVal MaxAltezzaInTwip3 As Integer, _
                                               ByVal MaxAltezzaInTwip4 As Integer, _
                                               ByVal ModuleType As ModuleTypes)

        Dim rowCartellino As Cartellini.CartellinoRow
        Dim dummyCartellini As Integer = 1     'Mantenuto solo per compatibilità
        Dim minFont As Integer = 1000
        Dim rowFont As Integer = 0

        ' As in the six-label fill, every table of the label dataset is cleared, so this call
        ' replaces any six-label or single-label rows already there.
        DatasetCartellini.Clear()

        ' Keypad rows with any other NumCartellini are ignored. With none selected, both loops do
        ' nothing and Cartellino stays empty after the Clear.
        Dim rowsPulsantiera() As Pulsantiere.PulsantieraRow = CType(DatasetPulsantiere.Pulsantiera.Select("NumCartellini = 3"), Pulsantiere.PulsantieraRow())
        Dim rowPulsantiera As Pulsantiere.PulsantieraRow
        Dim rowPulsantieraCont As Pulsantiere.PulsantieraRow

        ' This minimum-size loop is outside the Try like its six-label counterpart, so a measuring
        ' failure reaches the caller.
        If CBAutoMinSizeText.Checked = True Then
            'Calcolo del font minimo
            For Each rowPulsantiera In rowsPulsantiera
                If rowPulsantiera.TextCartellinoA.Length > 0 Then
                    rowFont = RecuperMaxDimensioneFont(dummyCartellini, _
                                                       rowPulsantiera.TextCartellinoA, _
                                                       fontDialog.Font, _
                                                       MaxAltezzaInTwip, _
                                                       MaxLarghezzaInTwip, _
                                                       MaxAltezzaInTwip2, _
                                                       MaxAltezzaInTwip3, _
                                                       MaxAltezzaInTwip4)
                    ' Example: texts measuring 16, 13 and 15 give minFont 13, and the dialog font
                    ' becomes 13 points.
                    If minFont > rowFont Then minFont = rowFont
                End If

                If rowPulsantiera.TextCartellinoB.Length > 0 Then
                    rowFont = RecuperMaxDimensioneFont(dummyCartellini, _
                                                       rowPulsantiera.TextCartellinoB, _
                                                       fontDialog.Font, _
                                                       MaxAltezzaInTwip, _
                                                       MaxLarghezzaInTwip, _
                                                       MaxAltezzaInTwip2, _
                                                       MaxAltezzaInTwip3, _
                                                       MaxAltezzaInTwip4)
                    If minFont > rowFont Then minFont = rowFont
                End If


                If rowPulsantiera.TextCartellinoC.Length > 0 Then
                    rowFont = RecuperMaxDimensioneFont(dummyCartellini, _
                                                       rowPulsantiera.TextCartellinoC, _
                                                       fontDialog.Font, _
                                                       MaxAltezzaInTwip, _
                                                       MaxLarghezzaInTwip, _
                                                       MaxAltezzaInTwip2, _
                                                       MaxAltezzaInTwip3, _
                                                       MaxAltezzaInTwip4)
                    If minFont > rowFont Then minFont = rowFont
                End If
            Next
            ' As in the six-button fill: the size applies to the dialog font before the fill,
            ' is not applied when every label is empty, and is set outside the Try.
            If minFont < 1000 Then fontDialog.Font = New Font(fontDialog.Font.FontFamily, minFont, fontDialog.Font.Style)
            ' Called even when no size was found, refreshing the preview boxes and all keypad rows
            ' with the current font.
            LoadFontParameters()
        End If

        ' Guards the fill pass only; a failure shows its message and skips the closing EndLoadData
        ' and AcceptChanges.
        Try
            DatasetCartellini.Cartellino.BeginLoadData()

            For Each rowPulsantieraCont In rowsPulsantiera
                If rowPulsantieraCont.TextCartellinoA.Length > 0 Then
                    rowCartellino = CType(DatasetCartellini.Cartellino.NewRow, Cartellini.CartellinoRow)
                    ' The row is tagged 3 so Cartellino records the three-label layout for this
                    ' label.
                    rowCartellino.NumCartellini = 3
                    rowCartellino.TextCartellino = rowPulsantieraCont.TextCartellinoA
                    ' ChSize is measured per label only with auto-size on; otherwise 0 is stored
                    ' and only the label count is measured.
                    If CBAutoSizeText.Checked = True Then
                        rowCartellino.ChSize = RecuperMaxDimensioneFont(dummyCartellini, _
                                                                        rowPulsantieraCont.TextCartellinoA, _
                                                                        fontDialog.Font, _
                                                                        MaxAltezzaInTwip, _
                                                                        MaxLarghezzaInTwip, _
                                                                        MaxAltezzaInTwip2, _
                                                                        MaxAltezzaInTwip3, _
                                                                        MaxAltezzaInTwip4)
                        rowCartellino.Color = fontDialog.Color.Name
                        rowCartellino.Font = fontDialog.Font.Name
                        rowCartellino.Style = fontDialog.Font.Style.ToString
                    Else
                        rowCartellino.ChSize = 0
                        dummyCartellini = RecuperaNumeroEtichetta(rowPulsantieraCont.TextCartellinoA, _
                                                                  fontDialog.Font, _
                                                                  MaxAltezzaInTwip, _
                                                                  MaxLarghezzaInTwip, _
                                                                  MaxAltezzaInTwip2, _
                                                                  MaxAltezzaInTwip3, _
                                                                  MaxAltezzaInTwip4)
                    End If
                    ' In the three-label fill every slot gets +10 for TypeiKallMetal, B included.
                    ' The +20 offset exists only in the six-label layout. A count of 3 from
                    ' RecuperaNumeroEtichetta is stored as 13 for all three slots.
                    If ModuleType = ModuleTypes.TypeiKallMetal Then dummyCartellini = dummyCartellini + 10
                    rowCartellino.DummyReturn = dummyCartellini
                    DatasetCartellini.Cartellino.Rows.Add(rowCartellino)
                End If

                If rowPulsantieraCont.TextCartellinoB.Length > 0 Then
                    rowCartellino = CType(DatasetCartellini.Cartellino.NewRow, Cartellini.CartellinoRow)
                    rowCartellino.NumCartellini = 3
                    rowCartellino.TextCartellino = rowPulsantieraCont.TextCartellinoB
                    If CBAutoSizeText.Checked = True Then
                        rowCartellino.ChSize = RecuperMaxDimensioneFont(dummyCartellini, _
                                                                        rowPulsantieraCont.TextCartellinoB, _
                                                                        fontDialog.Font, _
                                                                        MaxAltezzaInTwip, _
                                                                        MaxLarghezzaInTwip, _
                                                                        MaxAltezzaInTwip2, _
                                                                        MaxAltezzaInTwip3, _
                                                                        MaxAltezzaInTwip4)
                        rowCartellino.Color = fontDialog.Color.Name
                        rowCartellino.Font = fontDialog.Font.Name
                        rowCartellino.Style = fontDialog.Font.Style.ToString
                    Else
                        rowCartellino.ChSize = 0
                        dummyCartellini = RecuperaNumeroEtichetta(rowPulsantieraCont.TextCartellinoB, _
                                                                  fontDialog.Font, _
                                                                  MaxAltezzaInTwip, _
                                                                  MaxLarghezzaInTwip, _
                                                                  MaxAltezzaInTwip2, _
                                                                  MaxAltezzaInTwip3, _
                                                                  MaxAltezzaInTwip4)
                    End If
                    ' B keeps the +10 offset here, unlike B in the six-label fill.
                    If ModuleType = ModuleTypes.TypeiKallMetal Then dummyCartellini = dummyCartellini + 10
                    rowCartellino.DummyReturn = dummyCartellini
                    DatasetCartellini.Cartellino.Rows.Add(rowCartellino)
                End If

                ' C is the last slot read for three-label panels.
                If rowPulsantieraCont.TextCartellinoC.Length > 0 Then
                    rowCartellino = CType(DatasetCartellini.Cartellino.NewRow, Cartellini.CartellinoRow)
                    rowCartellino.NumCartellini = 3
                    rowCartellino.TextCartellino = rowPulsantieraCont.TextCartellinoC
                    If CBAutoSizeText.Checked = True Then
                        rowCartellino.ChSize = RecuperMaxDimensioneFont(dummyCartellini, _
                                                                        rowPulsantieraCont.TextCartellinoC, _
                                                                        fontDialog.Font, _
                                                                        MaxAltezzaInTwip, _
                                                                        MaxLarghezzaInTwip, _
                                                                        MaxAltezzaInTwip2, _
                                                                        MaxAltezzaInTwip3, _
                                                                        MaxAltezzaInTwip4)
                        rowCartellino.Color = fontDialog.Color.Name
                        rowCartellino.Font = fontDialog.Font.Name
                        rowCartellino.Style = fontDialog.Font.Style.ToString
                    Else
                        rowCartellino.ChSize = 0
                        dummyCartellini = RecuperaNumeroEtichetta(rowPulsantieraCont.TextCartellinoC, _
                                                                  fontDialog.Font, _
                                                                  MaxAltezzaInTwip, _
                                                                  MaxLarghezzaInTwip, _
                                                                  MaxAltezzaInTwip2, _
                                                                  MaxAltezzaInTwip3, _
                                                                  MaxAltezzaInTwip4)
                    End If
                    If ModuleType = ModuleTypes.TypeiKallMetal Then dummyCartellini = dummyCartellini + 10
                    rowCartellino.DummyReturn = dummyCartellini
                    DatasetCartellini.Cartellino.Rows.Add(rowCartellino)
                End If

            Next

            ' Constraint checks deferred by BeginLoadData run here, and a violation skips
            ' AcceptChanges through the Catch.
            DatasetCartellini.Cartellino.EndLoadData()
            ' The new label rows become Unchanged, so none of them shows as a pending change.
            DatasetCartellini.Cartellino.AcceptChanges()
        Catch exExc As Exception
            ' The message box is the only sign of a failure; the method returns normally after it.
            MsgBox(exExc.Message, MsgBoxStyle.Exclamation, Application.ProductName)
        End Try
    End Sub


    ''' <summary>
    ''' Single-label fill for rows with NumCartellini = 1, using only text A. With minimum-size on,
    ''' one long text sets the font size for every single label, because the smallest size found is
    ''' applied to the shared dialog font.
    ''' </summary>
    Private Sub FillDatasetCartellinoSingolo(ByVal MaxAltezzaInTwip As Integer, _
                                             ByVal MaxLarghezzaInTwip As Integer, _
                                             ByVal MaxAltezzaInTwip2 As Integer, _
                                             ByVal MaxAltezzaInTwip3 As Integer, _
                                             ByVal MaxAltezzaInTwip4 As Integer, _
                                             ByVal ModuleType As ModuleTypes)

        Dim rowCartellino As Cartellini.CartellinoRow
        Dim dummyCartellini As Integer = 1     'Mantenuto solo per compatibilità
        Dim minFont As Integer = 1000
        Dim rowFont As Integer = 0

        ' Clears all tables of the label dataset, replacing labels left by a fill of any panel
        ' size.
        DatasetCartellini.Clear()

        ' Only TextCartellinoA of these rows is read; B to F never produce a label here.
        Dim rowsPulsantiera() As Pulsantiere.PulsantieraRow = CType(DatasetPulsantiere.Pulsantiera.Select("NumCartellini = 1"), Pulsantiere.PulsantieraRow())
        Dim rowPulsantiera As Pulsantiere.PulsantieraRow
        Dim rowPulsantieraCont As Pulsantiere.PulsantieraRow

        ' Minimum-size pass over text A only, outside the Try like the other fills.
        If CBAutoMinSizeText.Checked = True Then
            'Calcolo del font minimo
            For Each rowPulsantiera In rowsPulsantiera
                If rowPulsantiera.TextCartellinoA.Length > 0 Then
                    rowFont = RecuperMaxDimensioneFont(dummyCartellini, _
                                                       rowPulsantiera.TextCartellinoA, _
                                                       fontDialog.Font, _
                                                       MaxAltezzaInTwip, _
                                                       MaxLarghezzaInTwip, _
                                                       MaxAltezzaInTwip2, _
                                                       MaxAltezzaInTwip3, _
                                                       MaxAltezzaInTwip4)
                    ' Example: with one label measuring 18 and another 12, minFont ends at 12 and
                    ' both labels share the 12-point font.
                    If minFont > rowFont Then minFont = rowFont
                End If
            Next
            ' The single-label case follows the same rule. If all texts are empty the size is
            ' kept, and this line is outside the Try.
            If minFont < 1000 Then fontDialog.Font = New Font(fontDialog.Font.FontFamily, minFont, fontDialog.Font.Style)
            ' Runs whether or not the size changed, so every keypad row and preview box gets the
            ' current font again.
            LoadFontParameters()
        End If

        ' Only the fill pass below is guarded by this Try.
        Try
            DatasetCartellini.Cartellino.BeginLoadData()


            For Each rowPulsantieraCont In rowsPulsantiera
                If rowPulsantieraCont.TextCartellinoA.Length > 0 Then
                    rowCartellino = CType(DatasetCartellini.Cartellino.NewRow, Cartellini.CartellinoRow)
                    ' The row is tagged 1 to record the single-label layout.
                    rowCartellino.NumCartellini = 1
                    rowCartellino.TextCartellino = rowPulsantieraCont.TextCartellinoA
                    If CBAutoSizeText.Checked = True Then
                        rowCartellino.ChSize = RecuperMaxDimensioneFont(dummyCartellini, _
                                                                        rowPulsantieraCont.TextCartellinoA, _
                                                                        fontDialog.Font, _
                                                                        MaxAltezzaInTwip, _
                                                                        MaxLarghezzaInTwip, _
                                                                        MaxAltezzaInTwip2, _
                                                                        MaxAltezzaInTwip3, _
                                                                        MaxAltezzaInTwip4)
                        rowCartellino.Color = fontDialog.Color.Name
                        rowCartellino.Font = fontDialog.Font.Name
                        rowCartellino.Style = fontDialog.Font.Style.ToString
                    Else
                        rowCartellino.ChSize = 0
                        dummyCartellini = RecuperaNumeroEtichetta(rowPulsantieraCont.TextCartellinoA, _
                                                                  fontDialog.Font, _
                                                                  MaxAltezzaInTwip, _
                                                                  MaxLarghezzaInTwip, _
                                                                  MaxAltezzaInTwip2, _
                                                                  MaxAltezzaInTwip3, _
                                                                  MaxAltezzaInTwip4)
                    End If
                    ' The single slot takes +10 for TypeiKallMetal, so a count of 1 from
                    ' RecuperaNumeroEtichetta is stored as 11.
                    If ModuleType = ModuleTypes.TypeiKallMetal Then dummyCartellini = dummyCartellini + 10
                    rowCartellino.DummyReturn = dummyCartellini
                    DatasetCartellini.Cartellino.Rows.Add(rowCartellino)
                End If
            Next

            ' Deferred constraint checks run here; a violation goes to the Catch and skips
            ' AcceptChanges.
            DatasetCartellini.Cartellino.EndLoadData()
            DatasetCartellini.Cartellino.AcceptChanges()
        Catch exExc As Exception
            ' Errors are reported to the user and not passed on to the caller.
            MsgBox(exExc.Message, MsgBoxStyle.Exclamation, Application.ProductName)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the font dialog with color choice enabled. Only OK applies the choice; Cancel leaves
    ''' fontDialog, the previews and the keypad rows as they were. The dialog opens on the current
    ''' fontDialog.Font, which may be a size set by a minimum-size pass rather than one the user
    ''' picked.
    ''' </summary>
    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click

        ' Without ShowColor the dialog shows no color picker, and fontDialog.Color, which
        ' LoadFontParameters and the auto-size fill read, could not be changed from here.
        fontDialog.ShowColor = True

        Try
            ' An exception from the dialog or from LoadFontParameters is shown in a message box. A
            ' failure partway through LoadFontParameters leaves some boxes or keypad rows updated
            ' and others not.
            If (fontDialog.ShowDialog = System.Windows.Forms.DialogResult.OK) Then LoadFontParameters()
        Catch exExc As Exception
            MsgBox(exExc.Message, MsgBoxStyle.Exclamation, Application.ProductName)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes the dialog's font and color to the 17 preview text boxes and shows a name and size
    ''' summary. It also writes the font and color text into every keypad row, for all panel sizes.
    ''' It is called from the font button and from each minimum-size pass, and it only reads
    ''' fontDialog, never changes it.
    ''' </summary>
    Private Sub LoadFontParameters()
        ' The same Font object is assigned to every box, so all previews share one instance.
        TBQuadra1.Font = fontDialog.Font
        TBQuadra1.ForeColor = fontDialog.Color
        TBQuadra2A.Font = fontDialog.Font
        TBQuadra2A.ForeColor = fontDialog.Color
        TBQuadra2B.Font = fontDialog.Font
        TBQuadra2B.ForeColor = fontDialog.Color
        TBQuadra4A.Font = fontDialog.Font
        TBQuadra4A.ForeColor = fontDialog.Color
        TBQuadra4B.Font = fontDialog.Font
        TBQuadra4B.ForeColor = fontDialog.Color
        TBQuadra4C.Font = fontDialog.Font
        TBQuadra4C.ForeColor = fontDialog.Color
        TBQuadra4D.Font = fontDialog.Font
        TBQuadra4D.ForeColor = fontDialog.Color
        TBCartellinoA6.Font = fontDialog.Font
        TBCartellinoA6.ForeColor = fontDialog.Color
        ' WordWrap is turned off only on TBCartellinoA6, here and in both alignment handlers; the
        ' other boxes keep their own setting.
        TBCartellinoA6.WordWrap = False
        TBCartellinoB6.Font = fontDialog.Font
        TBCartellinoB6.ForeColor = fontDialog.Color
        TBCartellinoC6.Font = fontDialog.Font
        TBCartellinoC6.ForeColor = fontDialog.Color
        TBCartellinoD6.Font = fontDialog.Font
        TBCartellinoD6.ForeColor = fontDialog.Color
        TBCartellinoE6.Font = fontDialog.Font
        TBCartellinoE6.ForeColor = fontDialog.Color
        TBCartellinoF6.Font = fontDialog.Font
        TBCartellinoF6.ForeColor = fontDialog.Color
        ' The three-label previews take the same font and color as the six-label ones.
        TBCartellinoA3.Font = fontDialog.Font
        TBCartellinoA3.ForeColor = fontDialog.Color
        TBCartellinoB3.Font = fontDialog.Font
        TBCartellinoB3.ForeColor = fontDialog.Color
        TBCartellinoC3.Font = fontDialog.Font
        TBCartellinoC3.ForeColor = fontDialog.Color
        ' The single-label preview is the last box updated before the summary text.
        TBCartellinoA1.Font = fontDialog.Font
        TBCartellinoA1.ForeColor = fontDialog.Color

        ' Shows the name and size in points, for example Arial - 11 for an 11-point Arial. A
        ' fractional size is printed with the current culture's decimal separator.
        tBFontDescr.Text = fontDialog.Font.Name & " - " & fontDialog.Font.Size.ToString

        ' Every keypad row is stamped, not only those of the panel size being filled, so all rows
        ' carry the last font applied.
        For Each rowPulsantiera As Pulsantiere.PulsantieraRow In DatasetPulsantiere.Pulsantiera.Rows
            ' Font.ToString gives a bracketed description with name, size, units and character
            ' set. Color.ToString gives Color [Red] or Color [A=..., R=..., G=..., B=...]. Both
            ' differ from the Font.Name and Color.Name text stored in label rows.
            rowPulsantiera.FontType = fontDialog.Font.ToString
            rowPulsantiera.FontColor = fontDialog.Color.ToString
        Next

        ' AcceptChanges commits these edits together with any other pending edits in Pulsantiera.
        ' Afterwards none of them is reported as modified.
        DatasetPulsantiere.Pulsantiera.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Sets left alignment on all 17 preview boxes. The handler does not test Checked, so it also
    ''' runs when its button is unchecked; the alignment that remains is set by whichever handler
    ''' runs last.
    ''' </summary>
    Private Sub RBtnLeftAlign_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RBtnLeftAlign.CheckedChanged
        TBCartellinoA6.TextAlign = HorizontalAlignment.Left
        ' Repeats for TBCartellinoA6 the WordWrap setting made in LoadFontParameters.
        TBCartellinoA6.WordWrap = False
        TBCartellinoB6.TextAlign = HorizontalAlignment.Left
        TBCartellinoC6.TextAlign = HorizontalAlignment.Left
        TBCartellinoD6.TextAlign = HorizontalAlignment.Left
        TBCartellinoE6.TextAlign = HorizontalAlignment.Left
        TBCartellinoF6.TextAlign = HorizontalAlignment.Left
        TBCartellinoA3.TextAlign = HorizontalAlignment.Left
        TBCartellinoB3.TextAlign = HorizontalAlignment.Left
        TBCartellinoC3.TextAlign = HorizontalAlignment.Left
        TBCartellinoA1.TextAlign = HorizontalAlignment.Left
        ' The Quadra previews follow the same alignment as the label previews.
        TBQuadra1.TextAlign = HorizontalAlignment.Left
        TBQuadra2A.TextAlign = HorizontalAlignment.Left
        TBQuadra2B.TextAlign = HorizontalAlignment.Left
        TBQuadra4A.TextAlign = HorizontalAlignment.Left
        TBQuadra4B.TextAlign = HorizontalAlignment.Left
        TBQuadra4C.TextAlign = HorizontalAlignment.Left
        TBQuadra4D.TextAlign = HorizontalAlignment.Left
    End Sub

    ''' <summary>
    ''' Center-alignment counterpart of the left handler. It also runs on uncheck, because it does
    ''' not test Checked.
    ''' </summary>
    Private Sub RBtnCenterAlign_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RBtnCenterAlign.CheckedChanged
        TBCartellinoA6.TextAlign = HorizontalAlignment.Center
        ' WordWrap is again turned off only on TBCartellinoA6.
        TBCartellinoA6.WordWrap = False
        TBCartellinoB6.TextAlign = HorizontalAlignment.Center
        TBCartellinoC6.TextAlign = HorizontalAlignment.Center
        TBCartellinoD6.TextAlign = HorizontalAlignment.Center
        TBCartellinoE6.TextAlign = HorizontalAlignment.Center
        TBCartellinoF6.TextAlign = HorizontalAlignment.Center
        TBCartellinoA3.TextAlign = HorizontalAlignment.Center
        TBCartellinoB3.TextAlign = HorizontalAlignment.Center
        TBCartellinoC3.TextAlign = HorizontalAlignment.Center
        TBCartellinoA1.TextAlign = HorizontalAlignment.Center
        ' The Quadra previews are centred along with the label boxes.
        TBQuadra1.TextAlign = HorizontalAlignment.Center
        TBQuadra2A.TextAlign = HorizontalAlignment.Center
        TBQuadra2B.TextAlign = HorizontalAlignment.Center
        TBQuadra4A.TextAlign = HorizontalAlignment.Center
        TBQuadra4B.TextAlign = HorizontalAlignment.Center
        TBQuadra4C.TextAlign = HorizontalAlignment.Center
        TBQuadra4D.TextAlign = HorizontalAlignment.Center
    End Sub

End Class
