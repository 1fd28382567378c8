Imports System.Globalization
Imports System.Resources
Partial Public Class FormView
    Inherits System.Windows.Forms.Form

#Region " LABEL AUTOSIZE FUNCTION "

    ''' <summary>
    ''' Finds the largest whole font size, in the family and style of MioFont, that fits Testo
    ''' within the first height and width limits. It returns that size and sets LabelNumb to the
    ''' number of rows (1 to 4) the text fits into. Limits are in twips.
    ''' </summary>
    Public Function RecuperMaxDimensioneFont(ByRef LabelNumb As Integer, ByVal Testo As String, ByVal MioFont As Font, ByVal MaxAltezzaInTwip As Integer, ByVal MaxLarghezzaInTwip As Integer, ByVal MaxAltezzaInTwip2 As Integer, ByVal MaxAltezzaInTwip3 As Integer, ByVal MaxAltezzaInTwip4 As Integer) As Integer
        'definisco gli oggetti che dovranno servirmi
        Dim Panel1 As New System.Windows.Forms.Panel
        Dim Label1 As New System.Windows.Forms.Label
        Dim Label2 As New System.Windows.Forms.Label 'label usata solo per tenere aumentare la larghezza di s1()
        Dim LabelTesto As String 'Variabile che assorbe tutto il testo incluso "vbLf" in un'unica linea (al posto del vbLf uso questo simbolo: //
        Dim FontHeightControl As Integer
        Dim FontWidthControl As Integer
        Dim DimensioneTesto As Integer = 4
        Dim DimensioneSpazio As Integer = 3
        Dim MaxFontWOver As Integer 'Dichiaro la variabile che utilizzerò per il loop
        Dim NumerodiRighe As Integer = 1
        Dim AltezzaMax As Integer
        Dim LarghezzaMax As Integer
        Dim AltezzaMaxLabel2 As Integer
        Dim AltezzaMaxLabel3 As Integer
        Dim AltezzaMaxLabel4 As Integer

        'Porto le variabili da Twip a Pixel
        AltezzaMax = CInt(MaxAltezzaInTwip / 15)
        LarghezzaMax = CInt(MaxLarghezzaInTwip / 15)
        AltezzaMaxLabel2 = CInt(MaxAltezzaInTwip2 / 15)
        AltezzaMaxLabel3 = CInt(MaxAltezzaInTwip3 / 15)
        AltezzaMaxLabel4 = CInt(MaxAltezzaInTwip4 / 15)

        ' Each height limit keeps 4 px in reserve, so 900 twips becomes a usable 56 px. The width
        ' limit keeps no reserve.
        AltezzaMax = AltezzaMax - 4
        AltezzaMaxLabel2 = AltezzaMaxLabel2 - 4
        AltezzaMaxLabel3 = AltezzaMaxLabel3 - 4
        AltezzaMaxLabel4 = AltezzaMaxLabel4 - 4

        ' This is the default when no taller limit fits. A caller passes LabelNumb ByRef and gets
        ' this count back besides the font size.
        LabelNumb = 1

        ' Setto le proprietà del pannello per poi poterlo distruggere non appena inutile visto che questo punta anche in tutto il resto
        Panel1.Controls.Add(Label1)
        Panel1.Controls.Add(Label2)

        ' Set Label properties for Label1
        Label1.AutoSize = True
        Label1.Text = Testo

        Label2.AutoSize = True
        Label2.Text = " "
        'Un manico (o una presa se preferite) da cui iniziare (in quanto torno a usarlo alla fine per distruggere Label1)
        LabelTesto = Label1.Text


        'vad a vedere se esiste un ritorno a capo e in questo caso lo trasformo in simbolo che sarà poi il mio punto di riferimento per aumentare il numero di righe // = Chr(13) & Chr(10)
        Do While LabelTesto.IndexOf(ChrW(13) & ChrW(10)) >= 0
            LabelTesto = LabelTesto.Remove(LabelTesto.IndexOf(ChrW(13) & ChrW(10)), 2)
            NumerodiRighe = NumerodiRighe + 1
        Loop

        'ok ora eccomi nel pieno del loop
        Do
            Label1.Font = New Font(MioFont.FontFamily, DimensioneTesto, MioFont.Style)
            Label2.Font = New System.Drawing.Font(MioFont.FontFamily, DimensioneSpazio, MioFont.Style) 'per sicurezza faccio anche il confronto sulla larghezza andando avanti anche con questa
            Label1.Refresh() 'Refresh the label
            'Determine font height and width
            FontHeightControl = Label1.Height
            ' Label2 holds a single space, so its width adds a margin to the measured text width.
            FontWidthControl = Label1.Width + Label2.Width

            'Try different font size
            If FontHeightControl > AltezzaMax Or FontWidthControl > LarghezzaMax Or (Label1.Font.Height * NumerodiRighe) > AltezzaMax Then
                ' The first size that overflows ends the search, so the result is the last size
                ' that fitted. If 12 fits and 13 does not, 12 is returned. If even size 4
                ' overflows, 3 is returned.
                MaxFontWOver = DimensioneTesto - 1 'Il -1 lo faccio perchè poi ripristino fontsize a maxfont
                'Eccomi fuori nel caso l'attuale valore superi il limite di altezza o larghezza, Dimensione attuale
                Label1.Font = New Font(MioFont.FontFamily, DimensioneTesto - 1, MioFont.Style)
                Label2.Font = New Font(MioFont.FontFamily, DimensioneSpazio - 1, MioFont.Style)
                Exit Do
            Else
                MaxFontWOver = DimensioneTesto
                DimensioneTesto += 1
                ' The spacer follows at half the size, rounded down by integer division: size
                ' 9 gives a spacer of 4.
                DimensioneSpazio = DimensioneTesto \ 2
            End If
        Loop While DimensioneTesto < 300

        ' Tries 4 rows first, then 3, then 2, and keeps the first limit that both the label height
        ' and line height times row count stay strictly under. If none fits, LabelNumb stays at
        ' the 1 set above. The test uses the font that was restored after the search.
        If Label1.Height < AltezzaMaxLabel4 And (Label1.Font.Height * NumerodiRighe) < AltezzaMaxLabel4 Then
            LabelNumb = 4
        ElseIf Label1.Height < AltezzaMaxLabel3 And (Label1.Font.Height * NumerodiRighe) < AltezzaMaxLabel3 Then
            LabelNumb = 3
        ElseIf Label1.Height < AltezzaMaxLabel2 And (Label1.Font.Height * NumerodiRighe) < AltezzaMaxLabel2 Then
            LabelNumb = 2
        End If

        Label1.Dispose()
        Label1 = Nothing
        Panel1.Dispose()
        Panel1 = Nothing
        GC.Collect()

        Return MaxFontWOver

    End Function

#End Region
    ''' <summary>
    ''' Works out how many rows (1 to 4) Testo needs at the font size of MioFont as given. It wraps
    ''' each line at spaces against the width limit to count rows. Limits are in twips, converted
    ''' without the 4 px reserve used by RecuperMaxDimensioneFont.
    ''' </summary>
    Public Function RecuperaNumeroEtichetta(ByVal Testo As String, ByVal MioFont As Font, ByVal MaxAltezzaInTwip As Integer, ByVal MaxLarghezzaInTwip As Integer, ByVal MaxAltezzaInTwip2 As Integer, ByVal MaxAltezzaInTwip3 As Integer, ByVal MaxAltezzaInTwip4 As Integer) As Integer
        'definisco gli oggetti che dovranno servirmi
        Dim Panel1 As New System.Windows.Forms.Panel
        Dim Label1 As New System.Windows.Forms.Label
        Dim LabelTesto As String 'Variabile che assorbe tutto il testo incluso "vbLf" in un'unica linea (al posto del vbLf uso questo simbolo: //
        Dim CaratteriNelTestoControl As Integer
        Dim AltezzaMax As Integer
        Dim LarghezzaMax As Integer
        Dim AltezzaMaxLabel2 As Integer
        Dim AltezzaMaxLabel3 As Integer
        Dim AltezzaMaxLabel4 As Integer
        Dim Numero_Etichette As Integer
        Dim NumerodiRighe As Integer
        Dim MiaArray() As String
        Dim RitornoACapoPos As Integer
        Dim UltimoSpazioPos As Integer

        Numero_Etichette = 1
        NumerodiRighe = 1
        RitornoACapoPos = -1 'inizializzo Ritorno a capo come se ...fosse più indietro di 0 in modo tale che se è 0 non devo sottrarre 1
        UltimoSpazioPos = 0
        ' No 4 px reserve is taken here, so a text can fit in this function and not in
        ' RecuperMaxDimensioneFont.
        AltezzaMax = CInt(MaxAltezzaInTwip / 15)
        LarghezzaMax = CInt(MaxLarghezzaInTwip / 15)
        AltezzaMaxLabel2 = CInt(MaxAltezzaInTwip2 / 15)
        AltezzaMaxLabel3 = CInt(MaxAltezzaInTwip3 / 15)
        AltezzaMaxLabel4 = CInt(MaxAltezzaInTwip4 / 15)

        ' Setto le proprietà del pannello per poi poterlo distruggere non appena inutile visto che questo punta anche in tutto il resto
        Panel1.Controls.Add(Label1)

        ' Set Label properties for Label1
        Label1.AutoSize = True
        Label1.Font = New Font(MioFont.FontFamily, MioFont.Size, MioFont.Style)
        Label1.Text = Testo

        'All'inizio il mio array dovrà avere valore 1, questo lo utilizzerò come "manico" in quanto devo sempre sapere quanto è grande il mio array
        ReDim MiaArray(0)

        'Un manico (o una presa se preferite) da cui iniziare (in quanto torno a usarlo alla fine per distruggere Label1)
        LabelTesto = Label1.Text


        'vad a vedere se esiste un ritorno a capo e in questo caso lo trasformo in simbolo che sarà poi il mio punto di riferimento per aumentare il numero di righe // = Chr(13) & Chr(10)
        Do While LabelTesto.IndexOf(ChrW(13) & ChrW(10)) >= 0
            'il mio LabelTesto verrà ora reimpostato al testo contenuto esclusivamente tra il prossimo ritorno e quello precedente
            'Aumento l'array aggiungendo una nuova posizione
            ReDim Preserve MiaArray(UBound(MiaArray) + 1)
            'Appena inserito il nuovo valore su questa posizione
            'mia array sarà il mio testo corrente tolto di tutto ciò che è successivo al successivo ritorno
            MiaArray.SetValue(LabelTesto.Substring(0, LabelTesto.IndexOf(ChrW(13) & ChrW(10))), NumerodiRighe - 1)
            'avendolo salvato vado a cancellarne il contenuto nel mio LabelTesto
            LabelTesto = LabelTesto.Substring(LabelTesto.IndexOf(ChrW(13) & ChrW(10)) + 2)
            'passo alla successiva posizione
            NumerodiRighe = NumerodiRighe + 1
        Loop
        'Salvo nell'ultima posizione di Miaarray il mio LabelTesto attuale
        MiaArray.SetValue(LabelTesto, NumerodiRighe - 1)

        ' Attualmente il mio array contiene tutte le righe con numerodiritornoacapo+1 posizioni
        For Each MioArrayele As String In MiaArray
            'Verifico se è possibile andare a capo e dividere le parole
            'defin1ita oltre le variabili anche un testo temporaneo per calcolare la larghezza delle parole
            'Reimposto a 0 l'ultimo spazio inserito nel testo della label
            'Reimposto UltimoSpazio a 0 per far ripartire da 0 il calcolo dei caratteri totali nel testo
            RitornoACapoPos = 0
            UltimoSpazioPos = 0
            LabelTesto = ""
            'Leggo il testo accorpando tutte le lettere alla lunghezza massima se posso e mi aumento il numero di righe (numerodirighe=+1 nel caso in cui si debba andare a capo)
            'se il testo dovesse essere vuoto, vado avanti senza fare nulla
            'In altre parole se il testo non è vuoto eseguo questo loop
            If MioArrayele.Length > 0 Then
                'vado da zero fino al numero di lettere
                For CaratteriNelTestoControl = 0 To MioArrayele.ToCharArray.Length - 1
                    'Quando l'analisi è iniziata (ossia CaratteriNelTestoControl=0) avendo cancellato il contenuto della LabelText, RitornoACapoPos=0
                    'Rilevo l'ultima lettera, a partire dalla prima, belle e trattata come una semplice stringa che verrà passata tutta quanta assieme
                    LabelTesto = LabelTesto & New String(MioArrayele.ToCharArray(CaratteriNelTestoControl, 1))
                    'se la lettera è uno spazio imposto la variabile Ritornoacapo con il valore totale delle lettere che fin'ora erano state inserite nel text e poi andavano avanti
                    If New String(MioArrayele.ToCharArray(CaratteriNelTestoControl, 1)) = " " Then
                        ' Remembers the index of the latest space within the current row. A space
                        ' at index 0 is ignored by the wrap test below.
                        RitornoACapoPos = UltimoSpazioPos
                    End If
                    'Creo la parola (letta letter per lettera ma in fondo come string d'un botto visto che poi va in Labeltesto che è un tipo String e non Char
                    Label1.Text = LabelTesto
                    'Una volta terminato il testo misuro la larghezza della label
                    If Label1.Width >= LarghezzaMax Then
                        'Qui entra solo se la larghezza della label supera la larghezza dell'etichetta
                        'se la larghezza della label supera quella dell'etichetta ovviamente devo andare a capo
                        NumerodiRighe = NumerodiRighe + 1
                        'Rilevo se esiste un ritorno a capo prima di adesso altrimenti va a capo da capo
                        If (RitornoACapoPos > 0) And (UltimoSpazioPos > RitornoACapoPos) Then
                            LabelTesto = LabelTesto.Substring(RitornoACapoPos + 1) 'quando individuo lo spazio mi salvo la posizione in Ritornoacapopos quindi torno indietro di 1 e levo questo spazio
                            UltimoSpazioPos = UltimoSpazioPos - (RitornoACapoPos + 1)
                            RitornoACapoPos = 0
                        Else
                            LabelTesto = LabelTesto.Substring(UltimoSpazioPos) 'quando individuo lo spazio mi salvo la posizione in Ritornoacapopos quindi torno indietro di 1 e levo questo spazio
                            UltimoSpazioPos = 0
                            RitornoACapoPos = 0
                        End If

                    Else
                        ' UltimoSpazioPos counts the characters that fitted on the current row.
                        UltimoSpazioPos = UltimoSpazioPos + 1
                    End If
                Next
            End If
        Next

        'Ripristino il valore della labeltesto per poi darla alla fine in pasto alla label e prenderne la dimensione
        Label1.Text = Testo

        ' Same choice as in RecuperMaxDimensioneFont: tried from 4 rows down to 2, with strict
        ' limits. If none fits, the result stays 1.
        If Label1.Height < AltezzaMaxLabel4 And (Label1.Font.Height * NumerodiRighe) < AltezzaMaxLabel4 Then
            Numero_Etichette = 4
        ElseIf Label1.Height < AltezzaMaxLabel3 And (Label1.Font.Height * NumerodiRighe) < AltezzaMaxLabel3 Then
            Numero_Etichette = 3
        ElseIf Label1.Height < AltezzaMaxLabel2 And (Label1.Font.Height * NumerodiRighe) < AltezzaMaxLabel2 Then
            Numero_Etichette = 2
        End If


        Label1.Dispose()
        Label1 = Nothing
        Panel1.Dispose()
        Panel1 = Nothing
        GC.Collect()

        RecuperaNumeroEtichetta = Numero_Etichette

    End Function
    ''' <summary>
    ''' cbModules_SelectedIndexChanged compares SelectedIndex with these values, so the combo items
    ''' must keep this order, from 0 to 4.
    ''' </summary>
    Private Enum ModuleTypes As Byte
        TypeQuadra = 0
        TypeiKall = 1
        TypeiKallMetal = 2
        Type316Analog = 3
        TypeVandalcom = 4
    End Enum

    Private Sub RBCartaLibera_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBCartaLibera.CheckedChanged


        ' Free paper turns off both autosize modes and locks them. The other formats enable them
        ' again but leave them unchecked.
        CBAutoSizeText.Checked = False
        CBAutoSizeText.Enabled = False

        CBAutoMinSizeText.Checked = False
        CBAutoMinSizeText.Enabled = False

    End Sub

    Private Sub RBCarta6Pulsanti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBCarta6Pulsanti.CheckedChanged

        CBAutoSizeText.Enabled = True
        CBAutoMinSizeText.Enabled = True

    End Sub

    Private Sub RBCarta3Pulsanti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBCarta3Pulsanti.CheckedChanged

        CBAutoSizeText.Enabled = True
        CBAutoMinSizeText.Enabled = True

    End Sub

    Private Sub RBCartaModuloSingolo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBCartaModuloSingolo.CheckedChanged
        CBAutoSizeText.Enabled = True
        CBAutoMinSizeText.Enabled = True
    End Sub

    Private Sub RBDymo24_6Pulsanti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBDymo24_6Pulsanti.CheckedChanged

        CBAutoSizeText.Enabled = True
        CBAutoMinSizeText.Enabled = True

    End Sub

    Private Sub RBDymo24_3Pulsanti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBDymo24_3Pulsanti.CheckedChanged

        CBAutoSizeText.Enabled = True
        CBAutoMinSizeText.Enabled = True

    End Sub

    Private Sub RBDymo12_6Pulsanti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBDymo12_6Pulsanti.CheckedChanged

        CBAutoSizeText.Enabled = True
        CBAutoMinSizeText.Enabled = True

    End Sub

    Private Sub RBDymo12_3Pulsanti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBDymo12_3Pulsanti.CheckedChanged

        CBAutoSizeText.Enabled = True
        CBAutoMinSizeText.Enabled = True

    End Sub

    Private Sub CBAutoSizeText_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBAutoSizeText.CheckedChanged

        ' The two autosize modes exclude each other. Unchecking one does not check the other.
        ' Setting the other to False raises its handler, which does nothing for False, so the two
        ' do not loop.
        If CBAutoSizeText.Checked = True Then
            CBAutoMinSizeText.Checked = False
        End If

    End Sub

    Private Sub CBAutoMinSizeText_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBAutoMinSizeText.CheckedChanged

        If CBAutoMinSizeText.Checked = True Then
            CBAutoSizeText.Checked = False
        End If

    End Sub

#Region " MENU LINGUE "

    Private Sub MenuItemLangAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLangAuto.Click
        '' set menu check
        FormCultureInfo = Application.CurrentCulture
        ' Exactly one language item stays checked. A new language needs a line here and in each of
        ' the other handlers.
        MenuItemLangAuto.Checked = True
        MenuItemLangIT.Checked = False
        MenuItemLangEN.Checked = False
        MenuItemLangFR.Checked = False
        MenuItemLangDE.Checked = False
        MenuItemLangNL.Checked = False
        MenuItemLangPT.Checked = False
        MenuItemLangES.Checked = False
        ' reload strings
        LoadResourceString()
    End Sub

    Private Sub MenuItemLangIT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLangIT.Click
        ' set menu check
        FormCultureInfo = CultureInfo.CreateSpecificCulture("it-IT")
        MenuItemLangAuto.Checked = False
        MenuItemLangIT.Checked = True
        MenuItemLangEN.Checked = False
        MenuItemLangFR.Checked = False
        MenuItemLangDE.Checked = False
        MenuItemLangNL.Checked = False
        MenuItemLangPT.Checked = False
        MenuItemLangES.Checked = False
        ' reload strings
        LoadResourceString()
    End Sub

    Private Sub MenuItemLangEN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLangEN.Click
        '' set menu check
        FormCultureInfo = CultureInfo.CreateSpecificCulture("en-US")
        MenuItemLangAuto.Checked = False
        MenuItemLangIT.Checked = False
        MenuItemLangEN.Checked = True
        MenuItemLangFR.Checked = False
        MenuItemLangDE.Checked = False
        MenuItemLangNL.Checked = False
        MenuItemLangPT.Checked = False
        MenuItemLangES.Checked = False
        ' reload strings
        LoadResourceString()
    End Sub

    Private Sub MenuItemLangFR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLangFR.Click
        ' set menu check
        FormCultureInfo = CultureInfo.CreateSpecificCulture("fr-FR")
        MenuItemLangAuto.Checked = False
        MenuItemLangIT.Checked = False
        MenuItemLangEN.Checked = False
        MenuItemLangFR.Checked = True
        MenuItemLangDE.Checked = False
        MenuItemLangNL.Checked = False
        MenuItemLangPT.Checked = False
        MenuItemLangES.Checked = False
        ' reload strings
        LoadResourceString()
    End Sub

    Private Sub MenuItemLangDE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLangDE.Click
        '' set menu check
        FormCultureInfo = CultureInfo.CreateSpecificCulture("de-DE")
        MenuItemLangAuto.Checked = False
        MenuItemLangIT.Checked = False
        MenuItemLangEN.Checked = False
        MenuItemLangFR.Checked = False
        MenuItemLangDE.Checked = True
        MenuItemLangNL.Checked = False
        MenuItemLangPT.Checked = False
        MenuItemLangES.Checked = False
        ' reload strings
        LoadResourceString()
    End Sub

    Private Sub MenuItemLangNL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLangNL.Click
        ' set menu check
        FormCultureInfo = CultureInfo.CreateSpecificCulture("nl-NL")
        MenuItemLangAuto.Checked = False
        MenuItemLangIT.Checked = False
        MenuItemLangEN.Checked = False
        MenuItemLangFR.Checked = False
        MenuItemLangDE.Checked = False
        MenuItemLangNL.Checked = True
        MenuItemLangPT.Checked = False
        MenuItemLangES.Checked = False
        ' reload strings
        LoadResourceString()
    End Sub

    Private Sub MenuItemLangPT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLangPT.Click
        '' set menu check
        FormCultureInfo = CultureInfo.CreateSpecificCulture("pt-PT")
        MenuItemLangAuto.Checked = False
        MenuItemLangIT.Checked = False
        MenuItemLangEN.Checked = False
        MenuItemLangFR.Checked = False
        MenuItemLangDE.Checked = False
        MenuItemLangNL.Checked = False
        MenuItemLangPT.Checked = True
        MenuItemLangES.Checked = False
        ' reload strings
        LoadResourceString()
    End Sub

    Private Sub MenuItemLangES_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLangES.Click
        '' set menu check
        FormCultureInfo = CultureInfo.CreateSpecificCulture("es-ES")
        MenuItemLangAuto.Checked = False
        MenuItemLangIT.Checked = False
        MenuItemLangEN.Checked = False
        MenuItemLangFR.Checked = False
        MenuItemLangDE.Checked = False
        MenuItemLangNL.Checked = False
        MenuItemLangPT.Checked = False
        MenuItemLangES.Checked = True
        ' reload strings
        LoadResourceString()
    End Sub

    Private Sub MenuItemAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemAbout.Click
        Dim AboutForm As New FormAbout
        ' The warning texts follow the language picked in the menu, through FormCultureInfo.
        AboutForm.Label4.Text = FormResourceManager.GetString("FormAbout_LabelWarning_3_X", FormCultureInfo)
        AboutForm.Label5.Text = FormResourceManager.GetString("FormAbout_LabelWarning_2_1", FormCultureInfo)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        AboutForm.ShowDialog()
        AboutForm.Dispose()
    End Sub

#End Region

#Region " ABILITAZIONE/DISABILITAZIONE TIPI DI ETICHETTE IN BASE AL MODULO SELEZIONATO "

    Private Sub cbModules_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbModules.SelectedIndexChanged

        ' No selection (-1) or an index above 4 matches no case, so every control keeps its
        ' current state.
        Select Case cbModules.SelectedIndex

            ' This module uses only its own format. The ordinary tab control is hidden and
            ' TabQuadra is shown in its place.
            Case ModuleTypes.TypeQuadra
                RBCartaLibera.Enabled = False
                RBCartaQuadra.Enabled = True
                RBCarta6Pulsanti.Enabled = False
                RBCarta3Pulsanti.Enabled = False
                RBCartaModuloSingolo.Enabled = False
                RBDymo24_6Pulsanti.Enabled = False
                RBDymo24_3Pulsanti.Enabled = False
                RBDymo12_6Pulsanti.Enabled = False
                RBDymo12_3Pulsanti.Enabled = False
                tabControl.Visible = False
                TabQuadra.Visible = True
                RBCartaQuadra.Checked = True

            Case ModuleTypes.TypeiKall
                RBCartaLibera.Enabled = True
                RBCartaQuadra.Enabled = False
                RBCarta6Pulsanti.Enabled = True
                RBCarta3Pulsanti.Enabled = True
                RBCartaModuloSingolo.Enabled = True
                RBDymo24_6Pulsanti.Enabled = True
                RBDymo24_3Pulsanti.Enabled = True
                RBDymo12_6Pulsanti.Enabled = True
                RBDymo12_3Pulsanti.Enabled = True
                tabPage6Btn.Enabled = True
                tabPage3Btn.Enabled = True
                tabPage1Btn.Enabled = True
                tabControl.Visible = True
                TabQuadra.Visible = False
                ' Checking the 6-button paper raises its CheckedChanged when it was not already
                ' checked, and that enables the autosize boxes again.
                RBCarta6Pulsanti.Checked = True

            Case ModuleTypes.TypeiKallMetal
                RBCartaLibera.Enabled = False
                RBCartaQuadra.Enabled = False
                RBCarta6Pulsanti.Enabled = True
                RBCarta3Pulsanti.Enabled = True
                RBCartaModuloSingolo.Enabled = True
                RBDymo24_6Pulsanti.Enabled = False
                RBDymo24_3Pulsanti.Enabled = False
                RBDymo12_6Pulsanti.Enabled = False
                RBDymo12_3Pulsanti.Enabled = False
                tabPage6Btn.Enabled = True
                tabPage3Btn.Enabled = True
                tabPage1Btn.Enabled = True
                tabControl.Visible = True
                TabQuadra.Visible = False
                RBCarta6Pulsanti.Checked = True

            ' Only the 6-button paper format and its tab are available for this module.
            Case ModuleTypes.Type316Analog
                RBCartaLibera.Enabled = False
                RBCartaQuadra.Enabled = False
                RBCarta6Pulsanti.Enabled = True
                RBCarta3Pulsanti.Enabled = False
                RBCartaModuloSingolo.Enabled = False
                RBDymo24_6Pulsanti.Enabled = False
                RBDymo24_3Pulsanti.Enabled = False
                RBDymo12_6Pulsanti.Enabled = False
                RBDymo12_3Pulsanti.Enabled = False
                tabPage6Btn.Enabled = True
                tabPage3Btn.Enabled = False
                tabPage1Btn.Enabled = False
                tabControl.Visible = True
                TabQuadra.Visible = False
                RBCarta6Pulsanti.Checked = True

            ' This module allows the 6-button and single-module paper formats but not the 3-button
            ' one.
            Case ModuleTypes.TypeVandalcom

                RBCartaLibera.Enabled = False
                RBCartaQuadra.Enabled = False
                RBCarta6Pulsanti.Enabled = True
                RBCarta3Pulsanti.Enabled = False
                RBCartaModuloSingolo.Enabled = True
                RBDymo24_6Pulsanti.Enabled = False
                RBDymo24_3Pulsanti.Enabled = False
                RBDymo12_6Pulsanti.Enabled = False
                RBDymo12_3Pulsanti.Enabled = False
                tabPage6Btn.Enabled = True
                tabPage3Btn.Enabled = False
                tabPage1Btn.Enabled = True
                tabControl.Visible = True
                TabQuadra.Visible = False
                RBCarta6Pulsanti.Checked = True

        End Select

    End Sub

#End Region

End Class
