Namespace JK_Bibliotekax_4
    ''' <summary>
    ''' The library's shared state and helpers: licence flags, settings, the connection to the
    ''' host's SQL Server database, the login to its COM API and the status and progress windows.
    ''' </summary>
    Public Module JK_Module1
        ' There is no key: nothing in the program changes these two.
        Public _Czy_Wersja_Demo As Boolean = True
        Public _Licencja_WersjaNr As Integer = 0

        Public MyApp_Par_Dodatkowe As New JK_Struktury.MyApp_Par_Dodatkowe_Class
        Public _Serwer As String
        Public _Serwer_Integrated_Security As Boolean
        Public _Serwer_User As String
        Public _Serwer_Haslo As String
        Public Connection_Baza As SqlClient.SqlConnection
        Public Tabela_WykonajPolecenie_Baza_Command As SqlClient.SqlCommand
        Public JK_OPT_Login As CDNBase.Login

        Public Enum _Tlo
            Zielone
            Czerwone
        End Enum
        Public Enum _Ikona
            Informacja
            Błąd
        End Enum
        Public Enum _Button_Ikona
            Brak
            Ok
        End Enum

        ''' <summary>
        ''' Reads the server settings and opens Connection_Baza on the host's configuration
        ''' database. The form's Tag says whether it worked.
        ''' </summary>
        Public Sub Ustal_Connection(_Forma As Form, _Pokaz_Blad As Boolean, _Moduly As String, _Odswiez_Status As Boolean)
            MyApp_Par_Dodatkowe.AddNew("Serwer SQL", "localhost,1433", "Połączenie")
            MyApp_Par_Dodatkowe.AddNew("Logowanie zintegrowane", "Nie", "Połączenie", JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.Lista_InnychElementow, "Tak", "Nie")
            MyApp_Par_Dodatkowe.AddNew("Użytkownik SQL", "postgres", "Połączenie")
            MyApp_Par_Dodatkowe.AddNew("Hasło użytkownika SQL", "postgres", "Połączenie")
            MyApp_Par_Dodatkowe.AddNew("Baza konfiguracyjna", "cdn_konfiguracja", "Połączenie")
            MyApp_Par_Dodatkowe.AddNew("Operator", "ADMIN", "Połączenie")
            MyApp_Par_Dodatkowe.AddNew("Hasło operatora", "", "Połączenie")
            _Serwer = JK_Rejestry.Rejestr_Odczytaj("Serwer SQL", False).ToString.Trim
            _Serwer_Integrated_Security = JK_Rejestry.Rejestr_Odczytaj("Logowanie zintegrowane", False).ToString.Trim.ToUpper = "TAK"
            _Serwer_User = JK_Rejestry.Rejestr_Odczytaj("Użytkownik SQL", False).ToString.Trim
            _Serwer_Haslo = JK_Rejestry.Rejestr_Odczytaj("Hasło użytkownika SQL", False).ToString
            Try
                Polacz_Z_Baza(JK_Rejestry.Rejestr_Odczytaj("Baza konfiguracyjna", False).ToString.Trim)
                _Forma.Tag = True
            Catch ex As Exception
                If _Pokaz_Blad Then JK_Komunikat(_Tlo.Czerwone, _Ikona.Błąd, "Błąd", "Brak połączenia z serwerem " & _Serwer & "||" & ex.Message, "", _Button_Ikona.Ok, "", _Button_Ikona.Brak, True, -1, DialogResult.OK, -1, "", _Button_Ikona.Brak, Nothing)
                _Forma.Tag = False
            End Try
        End Sub

        ' Moves Connection_Baza and its command to the given database on the server in use.
        Friend Sub Polacz_Z_Baza(_Baza As String)
            If Connection_Baza IsNot Nothing Then Connection_Baza.Close()
            Connection_Baza = New SqlClient.SqlConnection("Data Source=" & _Serwer & ";Initial Catalog=" & _Baza & ";" & If(_Serwer_Integrated_Security, "Integrated Security=True", "user id=" & _Serwer_User & ";password=" & _Serwer_Haslo))
            Connection_Baza.Open()
            Tabela_WykonajPolecenie_Baza_Command = New SqlClient.SqlCommand With {.Connection = Connection_Baza, .CommandTimeout = 15, .CommandType = CommandType.Text}
            Tabeal_STAT()
        End Sub

        Public Function Tabela_Select(_Pola As String, _Tabela As String, _Warunek As String, _Sortowanie As String, _Pokaz_Blad As Boolean, _Ile As Integer) As DataTable
            Tabela_Select = New DataTable
            Tabela_WykonajPolecenie_Baza_Command.CommandText = "SELECT " & _Pola & " FROM " & _Tabela & If(_Warunek <> "", " WHERE " & _Warunek, "") & If(_Sortowanie <> "", " ORDER BY " & _Sortowanie, "")
            Using adapter As New SqlClient.SqlDataAdapter(Tabela_WykonajPolecenie_Baza_Command)
                adapter.Fill(Tabela_Select)
            End Using
        End Function

        ' Shows the server and database in use on the status strip of each open form.
        Public Sub Tabeal_STAT()
            For Each forma As Form_Pusta In Application.OpenForms.OfType(Of Form_Pusta).ToList
                forma.Status_Serwer.Text = "Serwer: " & _Serwer & "   Baza: " & If(Connection_Baza Is Nothing, "", Connection_Baza.Database)
            Next
        End Sub

        ' Logs into the company chosen in the list through the host's COM API; a failure says why.
        Public Function JK_CDN_Logowanie_OPT(_Moduly As String, _Lista_Firm As ComboBox, _Aplikacja As CDNBase.Application, ByRef _Login As CDNBase.Login, _Pokaz_Blad As Boolean, _Forma As Form, _Cicho As Boolean) As Boolean
            Try
                _Login = _Aplikacja.Login(JK_Rejestry.Rejestr_Odczytaj("Operator", False).ToString.Trim, JK_Rejestry.Rejestr_Odczytaj("Hasło operatora", False).ToString, _Lista_Firm.Text)
                Return True
            Catch ex As Exception
                JK_Komunikat(_Tlo.Czerwone, _Ikona.Błąd, "Błąd", "Nie udało się zalogować do firmy " & _Lista_Firm.Text & "||" & ex.Message, "", _Button_Ikona.Ok, "", _Button_Ikona.Brak, True, -1, DialogResult.OK, -1, "", _Button_Ikona.Brak, Nothing)
                Return False
            End Try
        End Function

        Public Sub Wylogowanie(_Forma As Form, _Cicho As Boolean)
            JK_OPT_Login = Nothing
        End Sub

        ''' <summary>
        ''' A message window on a green or red background; "|" in the text is a line break. Each
        ''' button whose icon isn't Brak is shown, under its text or else its icon's name.
        ''' </summary>
        Public Function JK_Komunikat(_Tlo_Okna As _Tlo, _Ikona_Okna As _Ikona, _Tytul As String, _Tekst As String, _Przycisk1 As String, _Przycisk1_Ikona As _Button_Ikona, _Przycisk2 As String, _Przycisk2_Ikona As _Button_Ikona, _Modalnie As Boolean, _Czas As Integer, _Wynik As DialogResult, _Domyslny As Integer, _Przycisk3 As String, _Przycisk3_Ikona As _Button_Ikona, _Wlasciciel As Form) As DialogResult
            Dim okno As New Form With {.Text = _Tytul, .Name = "JK_Komunikat", .BackColor = If(_Tlo_Okna = _Tlo.Zielone, Color.PaleGreen, Color.LightCoral), .Size = New Size(420, 220), .StartPosition = FormStartPosition.CenterScreen, .FormBorderStyle = FormBorderStyle.FixedDialog}
            okno.Controls.Add(New Label With {.Text = _Tekst.Replace("|", vbNewLine), .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Image = If(_Ikona_Okna = _Ikona.Błąd, SystemIcons.Error, SystemIcons.Information).ToBitmap, .ImageAlign = ContentAlignment.MiddleLeft})
            Dim przyciski As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
            For Each przycisk In {Tuple.Create(_Przycisk1, _Przycisk1_Ikona), Tuple.Create(_Przycisk2, _Przycisk2_Ikona), Tuple.Create(_Przycisk3, _Przycisk3_Ikona)}
                If przycisk.Item2 <> _Button_Ikona.Brak Then przyciski.Controls.Add(New Button With {.Text = If(przycisk.Item1 <> "", przycisk.Item1, przycisk.Item2.ToString), .DialogResult = _Wynik})
            Next
            okno.Controls.Add(przyciski)
            If _Modalnie Then Return okno.ShowDialog(_Wlasciciel)
            okno.Show(_Wlasciciel)
            Return DialogResult.None
        End Function

        ' In the demo version, says that the import is not available.
        Public Function JK_Czy_Demo() As Boolean
            If _Czy_Wersja_Demo Then JK_Komunikat(_Tlo.Czerwone, _Ikona.Informacja, "Wersja DEMO", "To jest wersja DEMO programu.||Import danych jest niedostępny.", "", _Button_Ikona.Ok, "", _Button_Ikona.Brak, True, -1, DialogResult.OK, -1, "", _Button_Ikona.Brak, Nothing)
            Return _Czy_Wersja_Demo
        End Function

        ' A line in the status window; a leading "#C" marks an error.
        Public Sub Form_Status_Dodaj_Opis(_Opis As String, _Wyczysc As Boolean, _Plik As String, _Cicho As Boolean, _Zapisz As Boolean)
            Form_Status.Dodaj(_Opis)
        End Sub

        Public Sub Form_Status_Dodaj_Opis_Debug(_Opis As String, _Wyczysc As Boolean, _Plik As String, _Cicho As Boolean)
            Debug.WriteLine(_Opis)
        End Sub

        Public Sub JK_Progres_Pokaz_Center_Form(_Forma As Form, _Progres As JK_Progress)
            _Progres.StartPosition = FormStartPosition.Manual
            _Progres.Location = New Point(_Forma.Left + (_Forma.Width - _Progres.Width) \ 2, _Forma.Top + (_Forma.Height - _Progres.Height) \ 2)
            _Progres.Show()
            _Progres.Refresh()
        End Sub

        Public Sub JK_Progres_Ukryj(_Progres As JK_Progress)
            _Progres.Hide()
        End Sub

        ' The busy cursor while a long job runs.
        Public Sub JK_Powiedz(_Zajety As Boolean)
            Cursor.Current = If(_Zajety, Cursors.WaitCursor, Cursors.Default)
        End Sub

        Public Sub JK_Redukuj_Pamiec()
            GC.Collect()
        End Sub

        ' Does nothing: a place to stand in an empty branch.
        Public Sub oo()
        End Sub
    End Module

    Public Module JK_Wielofirmowosc_Module
        ''' <summary>
        ''' Fills the form's company list from CDN.Bazy of the configuration database and moves
        ''' Connection_Baza to the database of the company shown.
        ''' </summary>
        Public Sub JK_OPT_Wielofirmowosc(_Forma As Object, _Cicho As Boolean)
            Dim lista As ComboBox = _Forma.ComboBox_Bazy_Wielofirmowosc
            lista.Items.Clear()
            For Each firma As DataRow In Tabela_Select("Baz_Nazwa, Baz_NazwaBazy", "CDN.Bazy", "", "Baz_Nazwa", False, 0).Rows
                lista.Items.Add(New JK_Firma With {.Nazwa = firma(0), .value = firma(1)})
            Next
            If lista.Items.Count > 0 Then
                lista.SelectedIndex = 0
                Polacz_Z_Baza(lista.SelectedItem.value)
            End If
        End Sub
    End Module

    ' An item of the company list: the name shown and its database.
    Public Class JK_Firma
        Public Nazwa As String
        Public value As String
        Public Overrides Function ToString() As String
            Return Nazwa
        End Function
    End Class

    Public Module JK_Rejestry
        Private Const Klucz As String = "Software\JK_Import_KiP_UZ"

        ' The stored value of a setting, else the default it was registered with.
        Public Function Rejestr_Odczytaj(_Nazwa As String, _Firma As Boolean) As Object
            Using rejestr = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Klucz)
                If rejestr IsNot Nothing AndAlso rejestr.GetValue(_Nazwa) IsNot Nothing Then Return rejestr.GetValue(_Nazwa)
            End Using
            Return MyApp_Par_Dodatkowe.Domyslna(_Nazwa)
        End Function

        Public Sub Rejestr_Zapisz(_Nazwa As String, _Wartosc As String)
            Using rejestr = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Klucz)
                rejestr.SetValue(_Nazwa, _Wartosc)
            End Using
        End Sub
    End Module

    Public Class JK_Struktury
        ''' <summary>The settings registered with AddNew: name, default, group and allowed values.</summary>
        Public Class MyApp_Par_Dodatkowe_Class
            Public Elementy As New List(Of Par_Dodatkowy)

            Public Class Par_Dodatkowy
                Public Enum MyApp_Par_Dodatkowe_Enum_Typ_Elementow
                    Tekst
                    Lista_InnychElementow
                End Enum
                Public Nazwa As String
                Public Domyslna As String
                Public Grupa As String
                Public Typ As MyApp_Par_Dodatkowe_Enum_Typ_Elementow
                Public Wartosci As String()
            End Class

            Public Sub AddNew(_Nazwa As String, _Domyslna As String, _Grupa As String)
                AddNew(_Nazwa, _Domyslna, _Grupa, Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.Tekst)
            End Sub

            Public Sub AddNew(_Nazwa As String, _Domyslna As String, _Grupa As String, _Typ As Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow, ParamArray _Wartosci() As String)
                Elementy.RemoveAll(Function(p) p.Nazwa = _Nazwa)
                Elementy.Add(New Par_Dodatkowy With {.Nazwa = _Nazwa, .Domyslna = _Domyslna, .Grupa = _Grupa, .Typ = _Typ, .Wartosci = _Wartosci})
            End Sub

            Public Function Domyslna(_Nazwa As String) As String
                Dim parametr As Par_Dodatkowy = Elementy.Find(Function(p) p.Nazwa = _Nazwa)
                Return If(parametr Is Nothing, "", parametr.Domyslna)
            End Function
        End Class
    End Class
End Namespace
