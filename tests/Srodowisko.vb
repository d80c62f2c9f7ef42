<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What each test starts from: fresh settings, the demo flag and licence number as the program
''' has them, the test databases in PostgreSQL (a configuration with two companies), and the form
''' driven through its buttons while a timer answers the windows they open.
''' </summary>
Public MustInherit Class Srodowisko
    Implements IDisposable
    Private Shared Gotowe As Boolean
    Protected Komunikaty As New List(Of String)
    Protected Okno As JK_Import_KiP_UZ

    Protected Sub New()
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("pl-PL")
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\JK_Import_KiP_UZ", False)
        JK_Rejestry.Rejestr_Zapisz("Baza konfiguracyjna", "jk_test_konfiguracja")
        Environment.SetEnvironmentVariable("CDN_KONFIGURACJA", "Host=localhost;Username=postgres;Password=postgres;Database=jk_test_konfiguracja")
        _Czy_Wersja_Demo = True
        _Licencja_WersjaNr = 0
        If Not Gotowe Then
            For Each baza In {"jk_test_konfiguracja", "jk_test_firma_a", "jk_test_firma_b"}
                Wykonaj("postgres", "DROP DATABASE IF EXISTS " & baza & " WITH (FORCE)")
                Wykonaj("postgres", "CREATE DATABASE " & baza)
                Wykonaj(baza, IO.File.ReadAllText("schema.sql"))
            Next
            Wykonaj("jk_test_konfiguracja", "INSERT INTO cdn.bazy VALUES (@p0, @p1), (@p2, @p3)", "Firma A", "jk_test_firma_a", "Firma B", "jk_test_firma_b")
            Wykonaj("jk_test_firma_b", "INSERT INTO cdn.pracidx (pri_kod, pri_nazwisko, pri_imie1) VALUES (@p0, @p1, @p2)", "B001", "Kowalski", "Jan")
            Gotowe = True
        End If
        Wykonaj("jk_test_firma_a", IO.File.ReadAllText("Dane.sql"))
        If Status() IsNot Nothing Then Status.Opis.Clear()
        Okno = New JK_Import_KiP_UZ
        Okno.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Okno.Dispose()
    End Sub

    Public Shared Function Wykonaj(baza As String, sql As String, ParamArray wartosci() As Object) As DataTable
        Wykonaj = New DataTable
        Using polaczenie As New NpgsqlConnection("Host=localhost;Username=postgres;Password=postgres;Database=" & baza), polecenie As New NpgsqlCommand(sql, polaczenie)
            For i = 0 To wartosci.Length - 1
                polecenie.Parameters.AddWithValue("p" & i, wartosci(i))
            Next
            polaczenie.Open()
            Wykonaj.Load(polecenie.ExecuteReader())
        End Using
    End Function

    ' The program's status window, once an import has shown it.
    Protected Function Status() As JK_Form_Status
        Return Application.OpenForms.OfType(Of JK_Form_Status).FirstOrDefault
    End Function

    Protected Sub Ustaw(ParamArray ustawienia() As String)
        For i = 0 To ustawienia.Length - 1 Step 2
            JK_Rejestry.Rejestr_Zapisz(ustawienia(i), ustawienia(i + 1))
        Next
    End Sub

    ' Ticks the boxes or chooses the radio buttons named.
    Protected Sub Zaznacz(ParamArray nazwy() As String)
        For Each nazwa In nazwy
            Kontrolka(nazwa).Checked = True
        Next
    End Sub

    ' Each contract of the test company as id:gross:next payment:payroll list:time rows.
    Protected Function Umowy() As String()
        Return Wykonaj("jk_test_firma_a", "SELECT umw_umwid || ':' || umw_brutto || ':' || umw_kwotanastwyp || ':' || coalesce(ddf_symbol, '') || ':' || coalesce((SELECT string_agg(to_char(ucz_czas, 'YYYY-MM-DD HH24:MI') || '/' || ucz_miesiac || '/' || ucz_rok, ',') FROM cdn.umowyczas WHERE ucz_umwid = umw_umwid), '') FROM cdn.umowy LEFT JOIN cdn.defdokum ON ddf_ddfid = umw_ddfid ORDER BY umw_umwid").Rows.Cast(Of DataRow).Select(Function(w) w(0).ToString).ToArray
    End Function

    ' Loads the sheet and imports it for May 2026.
    Protected Sub Importuj(arkusz As Integer)
        Wczytaj(arkusz)
        Kontrolka("ComboBox_Miesiac").Text = "05"
        Kontrolka("ComboBox_Rok").Text = "2026"
        Kliknij(Okno.Button_Zapisz)
    End Sub

    Protected Function Kontrolka(nazwa As String) As Object
        Return Okno.Controls.Find(nazwa, True)(0)
    End Function

    ''' <summary>
    ''' Clicks the button while a timer answers what it opens: a message is noted in Komunikaty
    ''' and closed, the file dialog is given plik (Nothing: cancelled), the settings editor goes to
    ''' opcje.
    ''' </summary>
    Protected Sub Kliknij(przycisk As Object, Optional plik As String = Nothing, Optional opcje As Action(Of JK_Form_Opcje) = Nothing)
        Dim zegar As New Timer With {.Interval = 100}
        AddHandler zegar.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList
                                       If f.Name = "JK_Komunikat" Then
                                           Komunikaty.Add(f.Controls(0).Text)
                                           f.Close()
                                       ElseIf TypeOf f Is JK_Form_Opcje Then
                                           opcje(f)
                                       Else
                                           If plik IsNot Nothing Then f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = plik
                                           f.Controls.OfType(Of Button).First(Function(b) b.Text = If(plik Is Nothing, "Cancel", "Open")).PerformClick()
                                       End If
                                   Next
                               End Sub
        zegar.Start()
        przycisk.PerformClick()
        zegar.Dispose()
    End Sub

    ' Picks the fixture workbook, chooses the sheet and loads it.
    Protected Sub Wczytaj(arkusz As Integer)
        Kliknij(Kontrolka("Button_Plik"), IO.Path.GetFullPath("Dane.xlsx"))
        Kontrolka("ComboBox_Arkusz").SelectedIndex = arkusz
        Kliknij(Kontrolka("Button_WczytajArkusz"))
    End Sub
End Class
