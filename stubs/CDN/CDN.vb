' Stand-in for the host payroll ERP's COM API (CDNBase, CDNPrac), which needs the host and Windows
' COM: only the members the program calls. It keeps workers, contracts, time rows and document
' definitions in the company's PostgreSQL database (stubs/schema.sql) through Npgsql. The host's
' own recalculation in Policz is not rebuilt. Its one setting, the environment variable
' CDN_KONFIGURACJA, is the Npgsql connection string of the configuration database.
Namespace CDNBase
    Public Class Application
        ' Logs into the company that CDN.Bazy holds under this name; no such company throws.
        Public Function Login([Operator] As String, Haslo As String, Firma As String) As Login
            Dim konfiguracja As New NpgsqlConnectionStringBuilder(If(Environment.GetEnvironmentVariable("CDN_KONFIGURACJA"), "Host=localhost;Username=postgres;Password=postgres;Database=cdn_konfiguracja"))
            Dim bazy As DataTable = AdoSession.Wykonaj(konfiguracja.ConnectionString, "SELECT baz_nazwabazy FROM cdn.bazy WHERE baz_nazwa = @p0", Firma)
            If bazy.Rows.Count = 0 Then Throw New Exception("Nie ma firmy '" & Firma & "' w konfiguracji.")
            konfiguracja.Database = bazy.Rows(0)(0)
            Return New Login With {.Polaczenie = konfiguracja.ConnectionString}
        End Function
    End Class

    Public Class Login
        Friend Polaczenie As String
        Public Function CreateSession() As AdoSession
            Return New AdoSession With {.Polaczenie = Polaczenie}
        End Function
    End Class

    Public Class AdoSession
        Friend Polaczenie As String
        Friend Umowy As New List(Of CDNPrac.UmowaClass)

        Public Function CreateObject(Nazwa As String) As Object
            Select Case Nazwa
                Case "CDN.Pracownicy" : Return New CDNPrac.Pracownicy With {.Sesja = Me}
                Case "CDN.DefinicjeDokumentow" : Return New CDNPrac.DefinicjeDokumentow With {.Sesja = Me}
            End Select
            Throw New ArgumentException("Nieznany obiekt: " & Nazwa)
        End Function

        ' Writes the contracts read in this session and the time rows added to them.
        Public Sub Save()
            For Each umowa As CDNPrac.UmowaClass In Umowy
                Wykonaj(Polaczenie, "UPDATE cdn.umowy SET umw_brutto = @p0, umw_kwotanastwyp = @p1, umw_ddfid = @p2 WHERE umw_umwid = @p3",
                        umowa.Brutto, umowa.KwotaNastWyp, If(umowa.ListaPlacSymbol Is Nothing, DBNull.Value, umowa.ListaPlacSymbol.Id), umowa.Id)
                For Each czas As CDNPrac.UmowaZestCzasClass In umowa.Zestawienie
                    Wykonaj(Polaczenie, "INSERT INTO cdn.umowyczas (ucz_umwid, ucz_czas, ucz_miesiac, ucz_rok) VALUES (@p0, @p1, @p2, @p3)", umowa.Id, czas.Czas, czas.Miesiac, czas.Rok)
                Next
                umowa.Zestawienie.Elementy.Clear()
            Next
        End Sub

        ' Runs one statement with its values as parameters @p0, @p1, ... and returns its rows.
        Friend Shared Function Wykonaj(Polaczenie As String, Sql As String, ParamArray Wartosci() As Object) As DataTable
            Dim tabela As New DataTable
            Using baza As New NpgsqlConnection(Polaczenie), polecenie As New NpgsqlCommand(Sql, baza)
                For i As Integer = 0 To Wartosci.Length - 1
                    polecenie.Parameters.AddWithValue("p" & i, Wartosci(i))
                Next
                baza.Open()
                tabela.Load(polecenie.ExecuteReader())
            End Using
            Return tabela
        End Function

        Friend Function Wykonaj(Sql As String, ParamArray Wartosci() As Object) As DataTable
            Return Wykonaj(Polaczenie, Sql, Wartosci)
        End Function

        ' The caller's filter is an SQL condition on the table; no match throws.
        Friend Function Znajdz(Pole As String, Tabela As String, Filtr As String) As Object
            Dim wynik As DataTable = Wykonaj("SELECT " & Pole & " FROM " & Tabela & " WHERE " & Filtr)
            If wynik.Rows.Count = 0 Then Throw New Exception("Nie znaleziono w " & Tabela & ": " & Filtr)
            Return wynik.Rows(0)(0)
        End Function
    End Class

    Public Class ClientCollectionClass
        Implements IEnumerable
        Friend Elementy As New List(Of Object)
        Friend Nowy As Func(Of Object)

        Public Function AddNew() As Object
            AddNew = Nowy()
            Elementy.Add(AddNew)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Elementy.GetEnumerator()
        End Function
    End Class
End Namespace

Namespace CDNPrac
    Public Class Pracownicy
        Friend Sesja As CDNBase.AdoSession
        Public Function Item(Filtr As String) As Pracownik
            Return New Pracownik With {.Sesja = Sesja, .Id = Sesja.Znajdz("pra_praid", "cdn.pracownicy", Filtr)}
        End Function
    End Class

    Public Class Pracownik
        Friend Sesja As CDNBase.AdoSession
        Friend Id As Integer
        ' The worker's contracts, read from the database.
        Public ReadOnly Property Umowy As CDNBase.ClientCollectionClass
            Get
                Umowy = New CDNBase.ClientCollectionClass
                For Each wiersz As DataRow In Sesja.Wykonaj("SELECT umw_umwid, umw_dataod, umw_datado, umw_brutto, umw_kwotanastwyp FROM cdn.umowy WHERE umw_praid = @p0 ORDER BY umw_umwid", Id).Rows
                    Dim umowa As New UmowaClass With {.Id = wiersz(0), .Brutto = wiersz(3), .KwotaNastWyp = wiersz(4)}
                    umowa.Okres.Od = wiersz(1)
                    umowa.Okres.Do = wiersz(2)
                    umowa.Zestawienie.Nowy = Function() New UmowaZestCzasClass
                    Sesja.Umowy.Add(umowa)
                    Umowy.Elementy.Add(umowa)
                Next
            End Get
        End Property
    End Class

    Public Class Okres
        Public Od As Date
        Public [Do] As Date
    End Class

    Public Class UmowaClass
        Friend Id As Integer
        Public Okres As New Okres
        Public Brutto As Decimal
        Public KwotaNastWyp As Decimal
        ' The time rows added in this session; Save writes them.
        Public Zestawienie As New CDNBase.ClientCollectionClass
        ' The payroll list's definition, as DefinicjeDokumentow.Item gives it.
        Public ListaPlacSymbol As DefinicjaDokumentu

        Public Sub Policz()
        End Sub
    End Class

    Public Class UmowaZestCzasClass
        Public Czas As Date
        Public Miesiac As Integer
        Public Rok As Integer
    End Class

    Public Class DefinicjeDokumentow
        Friend Sesja As CDNBase.AdoSession
        Public Function Item(Filtr As String) As DefinicjaDokumentu
            Return New DefinicjaDokumentu With {.Id = Sesja.Znajdz("ddf_ddfid", "cdn.defdokum", Filtr)}
        End Function
    End Class

    Public Class DefinicjaDokumentu
        Friend Id As Integer
    End Class
End Namespace
