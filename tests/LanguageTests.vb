Imports System.Globalization
Imports System.Resources

''' <summary>The interface languages and the About box.</summary>
Public Class LanguageTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own main form from this initializer, so a language chosen in one test
    ''' does not carry into the next; Dispose closes it.
    ''' </summary>
    Private ReadOnly form As FormView = OpenMainForm()

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
    End Sub

    ''' <summary>
    ''' The eight language menu items, Auto first, gathered so that a test can filter them by
    ''' Checked and compare the result with a single expected item.
    ''' </summary>
    Private Function LanguageItems() As MenuItem()
        Return {form.MenuItemLangAuto, form.MenuItemLangIT, form.MenuItemLangEN, form.MenuItemLangFR, form.MenuItemLangDE, form.MenuItemLangNL, form.MenuItemLangPT, form.MenuItemLangES}
    End Function

    <Fact>
    Public Sub EachLanguageItemReloadsTheTextsAndIsCheckedAlone()
        ' For each fixed language, the expected text of the Language menu and of the new-file
        ' button's tooltip. English comes last, so the loop leaves the form in English before Auto
        ' is clicked.
        Dim expected As New Dictionary(Of MenuItem, String()) From {
            {form.MenuItemLangIT, {"Lingua", "Nuovo file"}}, {form.MenuItemLangFR, {"Langue", "Nouveau fichier"}},
            {form.MenuItemLangDE, {"Sprache", "Neue Datei"}}, {form.MenuItemLangNL, {"Taal", "Nieuw bestand"}},
            {form.MenuItemLangPT, {"Idioma", "Novo ficheiro"}}, {form.MenuItemLangES, {"Idioma", "Nuevo archivo"}},
            {form.MenuItemLangEN, {"Language", "New file"}}}
        For Each language In expected
            language.Key.PerformClick()
            Assert.Equal(language.Value(0), form.MenuItemLang.Text)
            Assert.Equal(language.Value(1), form.ToolTip.GetToolTip(form.BtnNewFile))
            ' The 6-button tab page must carry the same text as the 6-button sheet radio button in
            ' every language, so both are reloaded together.
            Assert.Equal(form.RBCarta6Pulsanti.Text, form.tabPage6Btn.Text)
            ' Where keeps only checked items, so comparing the result with a one-item array proves
            ' the clicked item is checked and every other language item is not.
            Assert.Equal({language.Key}, LanguageItems().Where(Function(item) item.Checked))
        Next
        form.MenuItemLangAuto.PerformClick()
        ' Auto follows the application's current culture, so the expected menu text is looked up
        ' in that culture from the same resource base, not written out.
        Dim os As New ResourceManager("Art1235.UserMessage", GetType(FormView).Assembly)
        Assert.Equal(os.GetString("MenuItemLang_Text", Application.CurrentCulture), form.MenuItemLang.Text)
        Assert.Equal({form.MenuItemLangAuto}, LanguageItems().Where(Function(item) item.Checked))
    End Sub

    <Fact>
    Public Sub AboutShowsTheWarningsOfTheChosenLanguage()
        ' German is chosen before the About box opens, so the box has to be built with German
        ' texts.
        form.MenuItemLangDE.PerformClick()
        Dim warnings() As String = Nothing
        ' The About box is modal. The handler copies both warning labels while the box is open and
        ' presses OK so that the click can return.
        WithModal(Sub() form.MenuItemAbout.PerformClick(),
                  Sub(box)
                      Dim about As FormAbout = CType(box, FormAbout)
                      warnings = {about.Label4.Text, about.Label5.Text}
                      Press(about, "OK")
                  End Sub)
        Dim german As New ResourceManager("Art1235.UserMessage", GetType(FormView).Assembly)
        Dim culture As CultureInfo = CultureInfo.CreateSpecificCulture("de-DE")
        ' Label4 must hold the 3.x warning and Label5 the 2.1 warning, each read for de-DE.
        Assert.Equal({german.GetString("FormAbout_LabelWarning_3_X", culture), german.GetString("FormAbout_LabelWarning_2_1", culture)}, warnings)
        ' If the German entry were missing, GetString would fall back to the neutral text on both
        ' sides and the equality would still pass. The German prefix rules that out.
        Assert.StartsWith("Achtung", warnings(0))
    End Sub

    <Fact>
    Public Sub EverySatelliteHoldsEveryKeyOfTheNeutralTexts()
        Dim texts As New ResourceManager("Art1235.UserMessage", GetType(FormView).Assembly)
        ' createIfNotExists True loads the set, and tryParents False keeps it to that culture
        ' alone. Here that culture is the neutral one, whose keys are the full list to check
        ' against.
        Dim neutral As ResourceSet = texts.GetResourceSet(CultureInfo.InvariantCulture, True, False)
        For Each language As String In {"it", "fr", "de", "nl", "pt", "es"}
            ' With tryParents False a satellite returns only its own entries, so a key it lacks
            ' comes back as Nothing and does not borrow the neutral text.
            Dim satellite As ResourceSet = texts.GetResourceSet(New CultureInfo(language), True, False)
            Assert.NotNull(satellite)
            For Each entry As DictionaryEntry In neutral
                ' The failure message joins the language and the key, for example "fr:
                ' MenuItemLang_Text", so a failure names the missing entry.
                Assert.False(String.IsNullOrEmpty(satellite.GetString(CStr(entry.Key))), language & ": " & CStr(entry.Key))
            Next
        Next
    End Sub

End Class
