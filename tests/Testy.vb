''' <summary>
''' xUnit tests run one by one, each starting from the fresh window, registry and Dane.sql data that
''' Srodowisko sets up. They drive the form through Kliknij, Zaznacz, Wczytaj and Importuj. They
''' check the grid, the recorded messages and the status window, and they read the saved contracts
''' back from PostgreSQL through Umowy().
''' </summary>
Public Class Testy
    Inherits Srodowisko

    Private Const Kolumna_Pracownika As String = "Nazwa kolumny (XLS) zawierająca informacje o pracowniku"
    ''' <summary>
    ''' Each contract as Dane.sql leaves it, in the id:gross:next payment:payroll list:time rows
    ''' form of Umowy(). Tests that must save nothing compare against this; contracts 2 and 3 start
    ''' with 999.00 as the next payment.
    ''' </summary>
    Private ReadOnly Umowy_Przed As String() = {"1:0.00:0.00::", "2:0.00:999.00::", "3:0.00:999.00::", "4:0.00:0.00::"}

    <Fact>
    Public Sub Start_Pokazuje_Firmy_Dzisiejszy_Okres_I_Polaczenie()
        ' These names come from the cdn.bazy rows that Srodowisko inserts into the configuration
        ' database.
        Assert.Equal({"Firma A", "Firma B"}, Okno.ComboBox_Bazy_Wielofirmowosc.Items.Cast(Of Object).Select(Function(f) f.ToString))
        Assert.Equal(Format(Now, "MM"), Kontrolka("ComboBox_Miesiac").Text)
        Assert.Equal(Format(Now, "yyyy"), Kontrolka("ComboBox_Rok").Text)
        Assert.Equal("jk_test_firma_a", Connection_Baza.Database)
        Assert.Equal("Serwer: localhost,1433   Baza: jk_test_firma_a", Okno.Status_Serwer.Text)
    End Sub

    <Fact>
    Public Sub Nieudane_Polaczenie_Zostawia_Tag_False()
        Ustaw("Baza konfiguracyjna", "jk_test_nie_ma")
        Dim forma As New Form
        ' The failed connection is expected to show only in forma.Tag, not as an exception that
        ' reaches the test.
        Ustal_Connection(forma, False, "KB;KP", True)
        Assert.False(forma.Tag)
    End Sub

    <Fact>
    Public Sub Tabela_Select_Znajduje_Pracownika_Po_Nazwisku_I_Imieniu()
        Dim wynik As DataTable = Tabela_Select("PRI_Kod as Pracownik", "CDN.Pracidx", "rtrim(PRI_Nazwisko) + N' ' + rtrim(PRI_Imie1) = 'Nowak Anna'", "", False, 0)
        ' Single fails if the filter matches no employee or more than one, so the name match must
        ' be exact after trimming.
        Assert.Equal("P002", wynik.Rows.Cast(Of DataRow).Single()("Pracownik"))
    End Sub

    <Fact>
    Public Sub Wskaz_Plik_Wypelnia_Liste_Arkuszy_A_Anuluj_Ja_Czysci()
        Kliknij(Kontrolka("Button_Plik"), IO.Path.GetFullPath("Dane.xlsx"))
        Dim arkusze As ComboBox = Kontrolka("ComboBox_Arkusz")
        Assert.Equal({"Arkusz1$", "Arkusz2$"}, arkusze.Items.Cast(Of DataRowView).Select(Function(w) w("TABLE_NAME").ToString))
        Assert.Equal(0, arkusze.SelectedIndex)
        ' Without a file, the timer presses Cancel in the dialog, which must empty the sheet list
        ' and disable loading.
        Kliknij(Kontrolka("Button_Plik"))
        Assert.Equal(0, arkusze.Items.Count)
        Assert.False(Kontrolka("Button_WczytajArkusz").Enabled)
    End Sub

    <Fact>
    Public Sub Wczytaj_Dane_Wypelnia_Siatke_Zaznaczonymi_Kolumnami()
        Zaznacz("CheckBox_Wynagrodzenie", "CheckBox_CzasPracy")
        Wczytaj(0)
        Dim dane As DataTable = Okno.DataGridView1.DataSource
        Assert.Equal({"Pracownik", "Wynagrodzenie", "Czas Pracy"}, dane.Columns.Cast(Of DataColumn).Select(Function(k) k.ColumnName))
        ' The decimal comma in 3500,5 comes from the pl-PL culture that Srodowisko sets. The time
        ' 114:30 is kept exactly as the sheet gives it.
        Assert.Equal({"80010112345|3500,5|114:30", "85020254321|4200|160"}, dane.Rows.Cast(Of DataRow).Select(Function(w) String.Join("|", w.ItemArray)))
        ' The DEMO suffix appears because Srodowisko sets _Czy_Wersja_Demo to True.
        Assert.Equal("||Wczytano rekordów: 2 - Wersja DEMO".Replace("|", vbNewLine), Komunikaty.Single)
        Assert.True(Okno.Button_Zapisz.Enabled)
    End Sub

    <Fact>
    Public Sub Wczytaj_Dane_Bez_Kolumny_Z_Ustawien_Pokazuje_Blad()
        Ustaw(Kolumna_Pracownika, "Nie ma")
        Wczytaj(0)
        Assert.Contains("'Nie ma'", Komunikaty.Single)
        Assert.Equal("nie udało się wczytać danych!", Kontrolka("Label_Ostatnio").Text)
        Assert.False(Okno.Button_Zapisz.Enabled)
    End Sub

    <Theory>
    <InlineData("RB_Nazwisko", "Nazwisko")>
    <InlineData("RB_Imie", "Imie")>
    <InlineData("RB_PESEL", "Pesel")>
    Public Sub Import_Zapisuje_Umowy_Okresu(sposob As String, kolumna As String)
        ' Demo must be off here, or the import saves nothing.
        _Czy_Wersja_Demo = False
        Ustaw(Kolumna_Pracownika, kolumna)
        Zaznacz(sposob, "CheckBox_Wynagrodzenie", "CheckBox_CzasPracy", "CheckBox_Lista")
        Importuj(0)
        ' A worked example: 114:30 is 114.5 hours, which is 4 days and 18.5 hours after the
        ' 1899-12-30 base, giving 1900-01-03 18:30. Likewise 160 hours gives 1900-01-05 16:00.
        ' Each of the three ways of matching the employee must give this same result. Contracts 3
        ' and 4 stay untouched.
        Assert.Equal({"1:3500.50:0.00:LP1:1900-01-03 18:30/5/2026", "2:4200.00:999.00:LP2:1900-01-05 16:00/5/2026", "3:0.00:999.00::", "4:0.00:0.00::"}, Umowy())
        Assert.Equal("Zakonczono import danych.", Status.Opis.Text.Trim)
    End Sub

    <Theory>
    <InlineData("Nie", "2:0.00:999.00::")>
    <InlineData("Tak", "2:0.00:0.00::1899-12-30 00:00/5/2026")>
    Public Sub Import_Po_Kodzie_Do_Nastepnej_Wyplaty_Zglasza_Zle_Wiersze(zerowe As String, umowa_z_zerami As String)
        _Czy_Wersja_Demo = False
        Ustaw(Kolumna_Pracownika, "Kod", "Nazwa kolumny (XLS) zawierająca informacje o kwocie wynagrodzenia", "Kwota",
              "Nazwa kolumny (XLS) zawierająca informacje o czasie przepracowanym", "Godziny", "Kwotę wynagrodzenia BRUTTO ustawiać jako", "Kwotę następnej wypłaty",
              "Format zapisu czasu przepracowanego", "114,50", "Czy importować zerowe wynagrodzenia", zerowe, "Czy importować zerowy czas pracy", zerowe)
        Zaznacz("RB_Akronim", "CheckBox_Wynagrodzenie", "CheckBox_CzasPracy")
        ' With these settings the amount goes to the next payment instead of the gross, and 114,50
        ' means decimal hours.
        Importuj(1)
        ' 10.5 hours gives 10:30 on the base day. For contract 2, the zero row is skipped when the
        ' setting is Nie. When it is Tak, it writes 0.00 and a zero time of 1899-12-30 00:00.
        Assert.Equal({"1:0.00:100.00::1899-12-30 10:30/5/2026", umowa_z_zerami, "3:0.00:999.00::", "4:0.00:0.00::"}, Umowy())
        Dim bledy = Status.Opis.Lines.Where(Function(l) l.StartsWith("Pracownik")).ToArray
        Assert.Equal({"Pracownik P999 nie ma umowy lub umowa jest z innym okresem!", "Pracownik P003 nie ma umowy lub umowa jest z innym okresem!"}, bledy)
        ' This selects the first P999 in the log so that its colour can be checked.
        Status.Opis.Select(Status.Opis.Text.IndexOf("P999"), 4)
        Assert.Equal(Color.Red, Status.Opis.SelectionColor)
    End Sub

    <Fact>
    Public Sub Import_W_Wersji_Demo_Niczego_Nie_Zapisuje()
        Zaznacz("CheckBox_Wynagrodzenie")
        Importuj(0)
        Assert.Contains("DEMO", Komunikaty.Last)
        Assert.Equal(Umowy_Przed, Umowy())
    End Sub

    <Fact>
    Public Sub Import_Do_Firmy_Bez_Logowania_Mowi_Dlaczego_I_Niczego_Nie_Zapisuje()
        _Czy_Wersja_Demo = False
        ' Pointing the configuration at the company database itself is what this test relies on to
        ' make the login to Firma A fail.
        Environment.SetEnvironmentVariable("CDN_KONFIGURACJA", "Host=localhost;Username=postgres;Password=postgres;Database=jk_test_firma_a")
        Zaznacz("CheckBox_Wynagrodzenie")
        Importuj(0)
        Assert.Contains("Nie udało się zalogować do firmy Firma A", Komunikaty.Last)
        Assert.Equal(Umowy_Przed, Umowy())
    End Sub

    <Fact>
    Public Sub Zmiana_Firmy_Przenosi_Polaczenie_Od_Wersji_2()
        ' Before licence version 2, choosing Firma B must leave the connection on firma_a.
        Okno.ComboBox_Bazy_Wielofirmowosc.SelectedIndex = 1
        Assert.Equal("jk_test_firma_a", Connection_Baza.Database)
        _Licencja_WersjaNr = 2
        ' Going to index 0 first makes the return to 1 a real change, so the selection handler
        ' runs again.
        Okno.ComboBox_Bazy_Wielofirmowosc.SelectedIndex = 0
        Okno.ComboBox_Bazy_Wielofirmowosc.SelectedIndex = 1
        ' B001 exists only in jk_test_firma_b, so this row proves that the queries now go there.
        Assert.Equal("B001", Tabela_Select("PRI_Kod", "CDN.Pracidx", "", "", False, 0).Rows(0)(0))
        Assert.Equal("Serwer: localhost,1433   Baza: jk_test_firma_b", Okno.Status_Serwer.Text)
    End Sub

    <Fact>
    Public Sub Ustawienie_Z_Edytora_Czyta_Rejestr_I_Nastepne_Wczytanie()
        Dim formaty As String() = Nothing
        ' The timer passes the modal editor to this callback. Clicking Zapisz there is what writes
        ' the registry.
        Kliknij(Okno._Form_Opcje, opcje:=Sub(edytor)
                                             Dim wiersze = edytor.Parametry.Rows.Cast(Of DataGridViewRow)
                                             formaty = CType(wiersze.Single(Function(w) w.Cells(1).Value = "Format zapisu czasu przepracowanego").Cells(2), DataGridViewComboBoxCell).Items.Cast(Of String).ToArray
                                             wiersze.Single(Function(w) w.Cells(1).Value = Kolumna_Pracownika).Cells(2).Value = "Kod"
                                             edytor.Zapisz.PerformClick()
                                         End Sub)
        Assert.Equal({"114:30", "114,50"}, formaty)
        Assert.Equal("Kod", JK_Rejestry.Rejestr_Odczytaj(Kolumna_Pracownika, False))
        Wczytaj(1)
        ' The codes follow the row order of sheet 1, including P999, which has no contract.
        Assert.Equal({"P001", "P999", "P003", "P002"}, Okno.dt.Rows.Cast(Of DataRow).Select(Function(w) w("Pracownik").ToString))
    End Sub

    <Theory>
    <InlineData("CheckBox_CzasPracy")>
    <InlineData("CheckBox_Wynagrodzenie")>
    Public Sub Zmiana_Pola_Po_Wczytaniu_Czysci_Siatke_I_Wylacza_Import(pole As String)
        Wczytaj(0)
        Zaznacz(pole)
        ' Zaznacz changes an unchecked box here, and that change alone must drop the loaded data.
        Assert.Null(Okno.DataGridView1.DataSource)
        Assert.False(Okno.Button_Zapisz.Enabled)
    End Sub

    <Fact>
    Public Sub Autor_Otwiera_Sie_Z_Paska_Stanu()
        Okno.Status_Autor.PerformClick()
        ' Single also checks that the click opened exactly one author window.
        Assert.True(Application.OpenForms.OfType(Of JK_Form_Autor).Single.Visible)
    End Sub
End Class
