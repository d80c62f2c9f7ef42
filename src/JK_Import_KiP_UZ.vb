' Imports column-based payroll data from an Excel sheet and writes it onto employees' contracts
' through the CDNBase and CDNPrac session objects. Picking a workbook opens an OLE DB connection
' only to list its sheets in ComboBox_Arkusz. Loading runs a SELECT built from column names kept
' in registry parameters, fills the shared DataTable dt and binds it to the grid. Saving logs in,
' walks dt row by row, finds each employee and, for each contract whose period covers the chosen
' month and year, sets the amount, adds worked time and sets the payroll list. Changing which data
' kinds are imported clears the grid and disables saving, so loading must be redone before saving.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.IO
Public Class JK_Import_KiP_UZ
    Dim czy_dodatki_XLS As Boolean = True
    ''' <summary>
    ''' Filled by Importuj_Dane_Kolumny and read row by row by Button_Zapisz_Click. Its column names
    ''' are the SQL aliases Pracownik, Wynagrodzenie, Czas Pracy and Lista Płac.
    ''' </summary>
    Public dt As New DataTable
    Public _Importuj_Jako_Aktualizacja As String = ""
    Public Importuj_Bez_Daty_Konca As Boolean
    Private _Kolumna_Pracownika As String = "akronim"
    Private _Kolumna_Lista As String = "Lista"
    Private _Kolumna_Okres As String = "Okres"
    Private _Kolumna_ListaDodatkow As String = ""
    Private _Czy_Importowac_Zerowe_Dodatki As Boolean = False
    Private OpenFileDialog1 As New OpenFileDialog
    Dim dane_wczytane As Boolean = False
    Public connectionString As String
    ''' <summary>
    ''' Kept open between clicks and closed before the next file is chosen. It is used only to read
    ''' the sheet list; data loading builds its own adapter connection.
    ''' </summary>
    Public excelConnection As OleDbConnection
    Private licznik As Integer = 0

   ''' <summary>
   ''' Resets the grid and disables saving first, so a newly chosen file can never be saved with
   ''' rows loaded from the previous one.
   ''' </summary>
   Private Sub Button_Plik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Plik.Click
      DataGridView1.DataSource = Nothing
      Button_Zapisz.Enabled = False
      If excelConnection IsNot Nothing Then excelConnection.Close()
      Dim wybor_pliku As DialogResult = OpenFileDialog1.ShowDialog()
      If wybor_pliku = System.Windows.Forms.DialogResult.OK Then
         ' HDR=YES makes the first row of the range supply column names, which the bracketed names
         ' in the load query must match. IMEX=1 reads mixed-type columns as text.
         connectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OpenFileDialog1.FileName & ";Extended Properties='Excel 12.0;IMEX=1;HDR=YES';"
         excelConnection = New OleDbConnection(connectionString)
         excelConnection.Open()
         Button_WczytajArkusz.Enabled = True
         TextBox1.Text = OpenFileDialog1.FileName
      Else
         Button_WczytajArkusz.Enabled = False
         TextBox1.Text = ""
      End If

      If Button_WczytajArkusz.Enabled = True Then
         Dim TablesData As DataTable
         ' Pobranie danych o tabelach i widokach plików Excel
         TablesData = excelConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
         ComboBox_Arkusz.DataSource = TablesData
         ComboBox_Arkusz.DisplayMember = "TABLE_NAME"
         ComboBox_Arkusz.SelectedIndex = 0
         ComboBox_Arkusz.Enabled = True
      Else
         ComboBox_Arkusz.Enabled = False
         ComboBox_Arkusz.DataSource = Nothing
      End If
   End Sub
    Private Sub Button_WczytajArkusz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_WczytajArkusz.Click
        Importuj_Dane_Kolumny()
    End Sub
    Private Sub Importuj_Dane_Kolumny()
        DataGridView1.AutoGenerateColumns = True
        ' Guards against an empty file name or a bare filter pattern left in the dialog.
        If OpenFileDialog1.FileName <> "" And OpenFileDialog1.FileName <> "*.xls" And OpenFileDialog1.FileName <> "*.xlsx" Then
            JK_Progres_Pokaz_Center_Form(Me, JK_Progres)
            Try


                dt = New DataTable
                Dim polaczenie As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OpenFileDialog1.FileName & ";Extended Properties='Excel 12.0;IMEX=1;HDR=YES';"
                ' The employee column is always selected and aliased Pracownik. The optional
                ' columns below are added only when their checkbox is checked and their configured
                ' name is not blank.
                Dim kolumny As String = " [" & JK_Rejestry.Rejestr_Odczytaj("Nazwa kolumny (XLS) zawierająca informacje o pracowniku", False).ToString.Trim & "] as Pracownik "
                If CheckBox_Wynagrodzenie.Checked = True Then
                    If JK_Rejestry.Rejestr_Odczytaj("Nazwa kolumny (XLS) zawierająca informacje o kwocie wynagrodzenia", False).ToString.Trim <> "" Then
                        kolumny = kolumny & " ,[" & JK_Rejestry.Rejestr_Odczytaj("Nazwa kolumny (XLS) zawierająca informacje o kwocie wynagrodzenia", False).ToString.Trim & "] as Wynagrodzenie "
                    End If
                End If
                If CheckBox_CzasPracy.Checked = True Then
                    If JK_Rejestry.Rejestr_Odczytaj("Nazwa kolumny (XLS) zawierająca informacje o czasie przepracowanym", False).ToString.Trim <> "" Then
                        kolumny = kolumny & " ,[" & JK_Rejestry.Rejestr_Odczytaj("Nazwa kolumny (XLS) zawierająca informacje o czasie przepracowanym", False).ToString.Trim & "] as [Czas Pracy] "
                    End If
                End If
                If CheckBox_Lista.Checked = True Then
                    If JK_Rejestry.Rejestr_Odczytaj("Nazwa kolumny (XLS) zawierająca informacje o symbolu listy płac", False).ToString.Trim <> "" Then
                        kolumny = kolumny & " ,[" & JK_Rejestry.Rejestr_Odczytaj("Nazwa kolumny (XLS) zawierająca informacje o symbolu listy płac", False).ToString.Trim & "] as [Lista Płac] "
                    End If
                End If
                ' With employee column Pesel, the amount column Wynagrodzenie checked, sheet
                ' Arkusz1$ and range A1:Z1000, this gives SELECT [Pesel] as Pracownik
                ' ,[Wynagrodzenie] as Wynagrodzenie FROM [Arkusz1$A1:Z1000].
                Dim zapytanie As String = "SELECT " & kolumny & " FROM  [" & ComboBox_Arkusz.Text.Trim & JK_Rejestry.Rejestr_Odczytaj("Zakres danych z nagłówkami przy imporcie wg kolumn", False).ToString.Trim & "] "
                Dim adapter As New OleDb.OleDbDataAdapter(zapytanie, polaczenie)
                dt = New DataTable
                ' Fill opens and closes the adapter's own connection. On any OLE DB error, such as
                ' a wrong column name, control jumps to the Catch: dt stays empty and saving stays
                ' disabled.
                adapter.Fill(dt)
                '------------------------------------------------------------
                JK_Komunikat(_Tlo.Zielone, _Ikona.Informacja, "Informacja", "||Wczytano rekordów: " & dt.Rows.Count & IIf(_Czy_Wersja_Demo = True, " - Wersja DEMO", ""), "", _Button_Ikona.Ok, "", _Button_Ikona.Brak, True, -1, System.Windows.Forms.DialogResult.OK, -1, "", _Button_Ikona.Brak, Nothing)

                adapter.Dispose()

                dane_wczytane = True
                Button_Zapisz.Enabled = dane_wczytane
                DataGridView1.DataSource = dt
                Label_Ostatnio.Text = "dane gotowe do importu"
            Catch ex As Exception
                JK_Progres_Ukryj(JK_Progres)
                '---------------------------------------------------------------------
                JK_Komunikat(_Tlo.Czerwone, _Ikona.Błąd, "Błąd", ex.Message, "", _Button_Ikona.Ok, "", _Button_Ikona.Brak, True, -1, System.Windows.Forms.DialogResult.OK, -1, "", _Button_Ikona.Brak, Nothing)

                Label_Ostatnio.Text = "nie udało się wczytać danych!"
            End Try
            JK_Progres_Ukryj(JK_Progres)
            TableLayoutPanel1.Enabled = True
        Else
            Label_Ostatnio.Text = "nie wybrałeś pliku do zaimportowania!"
        End If
        JK_Progres_Ukryj(JK_Progres)
    End Sub
    ''' <summary>
    ''' Registers each import parameter under the group Wspólne with a default value. Entries given
    ''' extra values are restricted to those choices, for example Tak or Nie. Load and save read
    ''' these parameters back by the same names, so a name must match exactly in both places.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        JK_Module1.MyApp_Par_Dodatkowe.AddNew("Zakres danych z nagłówkami przy imporcie wg kolumn", "A1:Z1000", "Wspólne")
        JK_Module1.MyApp_Par_Dodatkowe.AddNew("Nazwa kolumny (XLS) zawierająca informacje o pracowniku", "Pesel", "Wspólne")
        JK_Module1.MyApp_Par_Dodatkowe.AddNew("Nazwa kolumny (XLS) zawierająca informacje o kwocie wynagrodzenia", "Wynagrodzenie", "Wspólne")
        JK_Module1.MyApp_Par_Dodatkowe.AddNew("Czy importować zerowe wynagrodzenia", "Nie", "Wspólne", JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.Lista_InnychElementow, "Tak", "Nie")
        JK_Module1.MyApp_Par_Dodatkowe.AddNew("Kwotę wynagrodzenia BRUTTO ustawiać jako", "Wartość umowy", "Wspólne", JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.Lista_InnychElementow, "Wartość umowy", "Kwotę następnej wypłaty")
        JK_Module1.MyApp_Par_Dodatkowe.AddNew("Nazwa kolumny (XLS) zawierająca informacje o czasie przepracowanym", "Czas", "Wspólne")
        JK_Module1.MyApp_Par_Dodatkowe.AddNew("Czy importować zerowy czas pracy", "Nie", "Wspólne", JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.Lista_InnychElementow, "Tak", "Nie")
        JK_Module1.MyApp_Par_Dodatkowe.AddNew("Format zapisu czasu przepracowanego", "114:30", "Wspólne", JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.Lista_InnychElementow, "114:30", "114,50")
        JK_Module1.MyApp_Par_Dodatkowe.AddNew("Nazwa kolumny (XLS) zawierająca informacje o symbolu listy płac", "Lista", "Wspólne")
        Ustal_Connection(Me, True, "KB;KP", True)
        ' After Ustal_Connection, a False Tag ends the whole application rather than just closing
        ' this form.
        If Me.Tag = False Then End
    End Sub
    Private Sub JK_Import_KiP_UZ_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SS_Dolny.Visible = True
        _Czy_Wersja_Demo = _Czy_Wersja_Demo
        JK_Wielofirmowosc_Module.JK_OPT_Wielofirmowosc(Me, False)
        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()

        ' Defaults the period to the current month and year. Format "MM" gives two digits, for
        ' example "03", which CInt later turns into 3.
        ComboBox_Miesiac.Text = Format(Now, "MM")
        ComboBox_Rok.Text = Format(Now, "yyyy")
    End Sub
    Private Sub Wyczysc_Dane()
        DataGridView1.DataSource = Nothing
    End Sub
    Private Sub Importuj_Dane(ByVal _wyczysc_dt As Boolean)
        DataGridView1.AutoGenerateColumns = True

    End Sub
   Private Sub Button_Zapisz_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Zapisz.Click
      ' Only a non-demo run writes anything; in demo mode JK_Czy_Demo is called instead.
      JK_Powiedz(True)
      If _Czy_Wersja_Demo = False Then
         If (JK_CDN_Logowanie_OPT("KB;PK", ComboBox_Bazy_Wielofirmowosc, New CDNBase.Application, JK_OPT_Login, False, Nothing, False) = True) Then
            Try
               Dim session As CDNBase.AdoSession
               ' All four options are read once before the loop. The time format option picks ":"
               ' for entries like 114:30 and "," for entries like 114,50.
               Dim Wartosc_umowy As Boolean = JK_Rejestry.Rejestr_Odczytaj("Kwotę wynagrodzenia BRUTTO ustawiać jako", False).ToString.Trim = "Wartość umowy"
               Dim _separator_czasu_pracy As String = IIf(JK_Rejestry.Rejestr_Odczytaj("Format zapisu czasu przepracowanego", False).ToString.Trim = "114:30", ":", ",")
               Dim _importowac_zerowe_wynagrodzenia As Boolean = JK_Rejestry.Rejestr_Odczytaj("Czy importować zerowe wynagrodzenia", False).ToString.Trim.ToUpper = "TAK"
               Dim _importowac_zerowy_czas_pracy As Boolean = JK_Rejestry.Rejestr_Odczytaj("Czy importować zerowy czas pracy", False).ToString.Trim.ToUpper = "TAK"
               For Each row As System.Data.DataRow In dt.Rows
                  JK_Redukuj_Pamiec()
                  ' DoEvents lets the form repaint while the import loop runs on the UI thread.
                  System.Windows.Forms.Application.DoEvents()
                  ' A new session is created for each spreadsheet row, and changes are saved per
                  ' matching contract inside it.
                  session = JK_OPT_Login.CreateSession
                  Try

                     Dim pracownicy As CDNPrac.Pracownicy = session.CreateObject("CDN.Pracownicy")
                     Form_Status_Dodaj_Opis_Debug("Pracownik do odszukania: " & row.Item("Pracownik").ToString.Trim, False, "", False)
                     Dim pracownik_Element As CDNPrac.Pracownik
                     ' The radio buttons pick the employee match: "surname first-name",
                     ' "first-name surname", PESEL, or (in the Else branch) the value taken
                     ' directly as the employee code. The first three first look up PRI_Kod in
                     ' CDN.Pracidx. Quotes are doubled so a name like O'Neil stays inside the SQL
                     ' literal.
                     If RB_Nazwisko.Checked = True Then
                        Dim KodPracownika As DataTable = Tabela_Select("PRI_Kod as Pracownik", "CDN.Pracidx", "rtrim(PRI_Nazwisko) + N' ' + rtrim(PRI_Imie1) = '" & row.Item("Pracownik").ToString.Trim.Replace("'", "''") & "'", "", False, 0)
                        ' If no index row matches, Rows(0) throws. The per-row Catch then logs the
                        ' employee and the import continues with the next row.
                        pracownik_Element = pracownicy.Item("PRA_Kod = '" & KodPracownika.Rows(0).Item("Pracownik").ToString.Replace("'", "''") & "'")
                     ElseIf RB_Imie.Checked = True Then
                        Dim KodPracownika As DataTable = Tabela_Select("PRI_Kod as Pracownik", "CDN.Pracidx", "rtrim(PRI_Imie1) + N' ' + rtrim(PRI_Nazwisko) = '" & row.Item("Pracownik").ToString.Trim.Replace("'", "''") & "'", "", False, 0)
                        pracownik_Element = pracownicy.Item("PRA_Kod = '" & KodPracownika.Rows(0).Item("Pracownik").ToString.Replace("'", "''") & "'")
                     ElseIf RB_PESEL.Checked = True Then
                        Dim KodPracownika As DataTable = Tabela_Select("PRI_Kod as Pracownik", "CDN.Pracidx", "rtrim(PRI_PESEL) = '" & row.Item("Pracownik").ToString.Trim.Replace("'", "''") & "'", "", False, 0)
                        pracownik_Element = pracownicy.Item("PRA_Kod = '" & KodPracownika.Rows(0).Item("Pracownik").ToString.Replace("'", "''") & "'")
                     Else
                        pracownik_Element = pracownicy.Item("PRA_Kod = '" & row.Item("Pracownik").ToString.Trim.Replace("'", "''") & "'")
                     End If
                     Dim umowy As CDNBase.ClientCollectionClass = pracownik_Element.Umowy
                     For Each umowa As CDNPrac.UmowaClass In umowy
                        ' Year and month are compared separately against the contract's start and
                        ' end, with VB converting the combo text for comparison. A contract
                        ' running from 1 to 12 of 2024 matches a selection of 03/2024.
                        If Year(umowa.Okres.Od) <= ComboBox_Rok.Text And ComboBox_Rok.Text <= Year(umowa.Okres.Do) And Month(umowa.Okres.Od) <= ComboBox_Miesiac.Text And ComboBox_Miesiac.Text <= Month(umowa.Okres.Do) Then
                           If CheckBox_Wynagrodzenie.Checked = True Then
                              ' With zero amounts excluded, a cell such as "0.00" becomes "0,00",
                              ' converts to 0 and is skipped. A cell such as "1500.50" becomes
                              ' "1500,50" and is written. The "." to "," replacement assumes a
                              ' comma decimal separator in the current culture.
                              If _importowac_zerowe_wynagrodzenia = True Or (_importowac_zerowe_wynagrodzenia = False And CDbl(("" & row.Item("Wynagrodzenie")).Trim.Replace(".", ",")) <> 0) Then
                                 ' The option chooses whether the amount replaces the contract
                                 ' value (Brutto) or the next-payment amount (KwotaNastWyp).
                                 ' Policz is called in both cases before saving.
                                 If Wartosc_umowy = True Then
                                    umowa.Brutto = CDbl(("" & row.Item("Wynagrodzenie")).Trim.Replace(".", ","))
                                 Else
                                    umowa.KwotaNastWyp = CDbl(("" & row.Item("Wynagrodzenie")).Trim.Replace(".", ","))
                                 End If
                                 umowa.Policz()
                              End If
                           End If
                           If CheckBox_CzasPracy.Checked = True Then
                              ' For this zero test only, ":" is also turned into ",", so "0:00"
                              ' reads as 0 and is skipped, while "114:30" reads as 114,30 and
                              ' passes.
                              If _importowac_zerowy_czas_pracy = True Or (_importowac_zerowy_czas_pracy = False And CDbl(("" & row.Item("Czas Pracy")).Trim.Replace(".", ",").Replace(":", ",")) <> 0) Then
                                 ' Each matching contract gets a new time entry; existing entries
                                 ' are not looked up or replaced.
                                 Dim nowy_czas As CDNPrac.UmowaZestCzasClass = umowa.Zestawienie.AddNew
                                 Dim czas_pracy As String = ("" & row.Item("Czas Pracy")).Trim
                                 With nowy_czas
                                    If _separator_czasu_pracy = ":" Then
                                       ' Hours and minutes are split on ":" and added to the base
                                       ' date. "114:30" gives 114 hours plus 30 minutes; a value
                                       ' without ":" adds hours only.
                                       .Czas = CDate("1899-12-30").AddHours(czas_pracy.Split(_separator_czasu_pracy)(0)).AddMinutes(If(czas_pracy.Split(_separator_czasu_pracy).Length > 1, czas_pracy.Split(_separator_czasu_pracy)(1), 0))
                                    Else
                                       ' The decimal format is taken as fractional hours: "114,50"
                                       ' or "114.50" adds 114.5 hours, the same duration as
                                       ' 114:30.
                                       .Czas = CDate("1899-12-30").AddHours(CDbl(czas_pracy.Replace(".", ",")))
                                    End If
                                 End With
                                 ' The entry is stamped with the period chosen on the form, not
                                 ' with any date from the spreadsheet.
                                 nowy_czas.Miesiac = CInt(ComboBox_Miesiac.Text)
                                 nowy_czas.Rok = CInt(ComboBox_Rok.Text)
                              End If
                           End If
                           If CheckBox_Lista.Checked = True Then
                              If ("" & row.Item("Lista Płac")).Trim <> "" Then
                                 ' A blank cell leaves the contract's list unchanged. Otherwise
                                 ' the document definition with class 600 and the given symbol is
                                 ' fetched and assigned as the object itself.
                                 Dim _listaplac As Object = session.CreateObject("CDN.DefinicjeDokumentow").Item(" (DDf_Klasa = 600) AND (DDf_Symbol = '" & ("" & row.Item("Lista Płac")).Trim.Replace("'", "''") & "') ")
                                 umowa.ListaPlacSymbol = _listaplac
                              End If
                           End If
                           ' Each matching contract is saved on its own. A failure in a later
                           ' contract or row does not undo what was already saved.
                           session.Save()
                           oo()
                        End If
                     Next
                     oo()
                  Catch ex As Exception
                     ' Every exception from the row, including a missing employee or a bad number,
                     ' is reported with this same message. The loop then moves on to the next row.
                     Form_Status_Dodaj_Opis("#CPracownik " & row.Item("Pracownik") & " nie ma umowy lub umowa jest z innym okresem!" & vbNewLine & vbNewLine & "Blad! => " & ex.Message, False, "", False, False)

                  End Try

               Next
            Catch ex As Exception
               Form_Status_Dodaj_Opis("#CBlad! => " & ex.Message, False, "", False, False)
            End Try
            ' Runs once after the loop, whether or not an error stopped it inside the outer Try.
            Wylogowanie(Nothing, False)

         End If
         Form_Status_Dodaj_Opis("Zakonczono import danych.", False, "", False, False)
      Else
         JK_Czy_Demo()
      End If
      JK_Powiedz(False)

   End Sub
    Private Sub ComboBox_Bazy_Wielofirmowosc_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_Bazy_Wielofirmowosc.SelectedIndexChanged
        ' Only when _Licencja_WersjaNr is above 1 is the shared SQL connection rebuilt for the
        ' database chosen in the combo.
        If _Licencja_WersjaNr > 1 Then
            Dim connectionText As String = "Data Source=" + _Serwer + ";Initial Catalog=" + ComboBox_Bazy_Wielofirmowosc.SelectedItem.value + ";" + IIf(_Serwer_Integrated_Security = True, "Integrated Security=True", "user id=" & _Serwer_User & ";password=" & _Serwer_Haslo).ToString
            Try
                ' Close is wrapped in Try because the previous connection may not exist or may
                ' already be closed. The new one is opened regardless.
                Connection_Baza.Close()
            Catch ex As Exception
                oo()
            End Try
            Connection_Baza = New SqlClient.SqlConnection(connectionText)
            Connection_Baza.Open()
            Tabela_WykonajPolecenie_Baza_Command = New SqlClient.SqlCommand
            Tabela_WykonajPolecenie_Baza_Command.Connection = Connection_Baza
            ' Commands on the new connection time out after 15 seconds.
            Tabela_WykonajPolecenie_Baza_Command.CommandTimeout = 15
            Tabela_WykonajPolecenie_Baza_Command.CommandType = CommandType.Text
            Tabeal_STAT()
        End If
    End Sub
    ''' <summary>
    ''' Changing a data-kind checkbox changes the columns the load query selects and the save loop
    ''' reads. The grid is therefore cleared and saving disabled until the sheet is loaded again.
    ''' </summary>
    Private Sub CheckBox_CzasPracy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_CzasPracy.CheckedChanged
        Wyczysc_Dane()
        Button_Zapisz.Enabled = False
    End Sub
    ''' <summary>
    ''' Handles both the amount and the payroll-list checkboxes for the same reason as the
    ''' worked-time handler above.
    ''' </summary>
    Private Sub CheckBox_Wynagrodzenie_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Wynagrodzenie.CheckedChanged, CheckBox_Lista.CheckedChanged
        Wyczysc_Dane()
        Button_Zapisz.Enabled = False
    End Sub
End Class
