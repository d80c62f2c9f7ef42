' Stand-in for the ACE OLE DB provider (Microsoft.ACE.OLEDB.12.0, a Windows DLL) on non-Windows builds:
' the System.Data.OleDb members the form calls, reading .xlsx/.xls through ExcelDataReader with
' HDR=YES (the range's first row names the columns) and IMEX=1 (every value as text).
Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As Guid = New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbConnection
        Private ReadOnly plik As String
        Private arkusze As DataSet

        Public Sub New(connectionString As String)
            plik = Sciezka(connectionString)
        End Sub

        Public Sub Open()
            ' In this stub, Open reads the whole workbook into memory, unlike the real
            ' OleDbConnection, which opens a provider session.
            arkusze = Wczytaj(plik)
        End Sub

        Public Sub Close()
            arkusze = Nothing
        End Sub

        ' Each sheet as TABLE_NAME "Name$", in workbook order.
        Public Function GetOleDbSchemaTable(schema As Guid, restrictions As Object()) As DataTable
            ' The schema and restrictions arguments are ignored here, and only TABLE_NAME and
            ' TABLE_TYPE are returned, unlike the real provider, which returns the rowset for the
            ' schema GUID and filters it by the restrictions.
            If arkusze Is Nothing Then Throw New InvalidOperationException("Połączenie nie jest otwarte.")
            Dim t As New DataTable("Tables")
            t.Columns.Add("TABLE_NAME", GetType(String))
            t.Columns.Add("TABLE_TYPE", GetType(String))
            For Each a As DataTable In arkusze.Tables
                t.Rows.Add(a.TableName & "$", "TABLE")
            Next
            Return t
        End Function

        Friend Shared Function Sciezka(connectionString As String) As String
            Dim b As New Common.DbConnectionStringBuilder()
            b.ConnectionString = connectionString
            Return CStr(b("Data Source"))
        End Function

        ' The workbook: a table of cell values per sheet (DBNull for an empty cell), in order.
        Friend Shared Function Wczytaj(sciezka As String) As DataSet
            Dim wynik As New DataSet()
            Using s = IO.File.Open(sciezka, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite),
                  r = Global.ExcelDataReader.ExcelReaderFactory.CreateReader(s)
                Do
                    Dim t = wynik.Tables.Add(r.Name)
                    For i = 1 To r.FieldCount
                        t.Columns.Add("K" & i, GetType(Object))
                    Next
                    While r.Read()
                        Dim w(r.FieldCount - 1) As Object
                        For i = 0 To r.FieldCount - 1
                            w(i) = r.GetValue(i)
                        Next
                        t.Rows.Add(w)
                    End While
                Loop While r.NextResult()
            End Using
            Return wynik
        End Function
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Private ReadOnly zapytanie, polaczenie As String

        Public Sub New(selectCommandText As String, selectConnectionString As String)
            zapytanie = selectCommandText
            polaczenie = selectConnectionString
        End Sub

        ' Answers "SELECT [column] as alias, ... FROM [Sheet$A1:Z1000]".
        Public Function Fill(dataTable As DataTable) As Integer
            Dim opcje = Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline
            Dim m = Text.RegularExpressions.Regex.Match(zapytanie, "^\s*SELECT\s+(.*?)\s+FROM\s+\[(.*)\$([^\]$]*)\]\s*$", opcje)
            ' Only one shape of query is understood here: bracketed columns with aliases, selected
            ' from one bracketed sheet range. Any other SQL throws, whereas the real adapter
            ' passes the statement to the provider.
            If Not m.Success Then Throw New InvalidOperationException("Nieobsługiwane zapytanie: " & zapytanie)
            Dim nazwa = m.Groups(2).Value, zakres = m.Groups(3).Value.Trim()
            ' The stub reads the workbook again from the connection string on each Fill, instead
            ' of using an open connection as the real adapter does.
            Dim arkusz = OleDbConnection.Wczytaj(OleDbConnection.Sciezka(polaczenie)).Tables(nazwa)
            If arkusz Is Nothing Then Throw New InvalidOperationException("Nie znaleziono arkusza '" & nazwa & "$' w skoroszycie.")
            Dim w1 = 0, k1 = 0, w2 = arkusz.Rows.Count - 1, k2 = arkusz.Columns.Count - 1
            If zakres <> "" Then
                Dim z = Text.RegularExpressions.Regex.Match(zakres, "^([A-Z]+)(\d+):([A-Z]+)(\d+)$", opcje)
                If Not z.Success Then Throw New InvalidOperationException("Nieprawidłowy zakres '" & zakres & "' w arkuszu '" & nazwa & "$'.")
                k1 = Kolumna(z.Groups(1).Value) : w1 = CInt(z.Groups(2).Value) - 1
                k2 = Kolumna(z.Groups(3).Value) : w2 = CInt(z.Groups(4).Value) - 1
            End If
            Dim komorka = Function(w As Integer, k As Integer) As Object
                              If w >= arkusz.Rows.Count OrElse k >= arkusz.Columns.Count Then Return Nothing
                              Dim v = arkusz.Rows(w)(k)
                              If TypeOf v Is DBNull OrElse v.ToString() = "" Then Return Nothing
                              Return v
                          End Function
            ' The range's first row names its columns; the selected ones must be there.
            Dim indeksy As New Collections.ArrayList(), aliasy As New Collections.ArrayList()
            For Each p As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(m.Groups(1).Value, "\[([^\]]*)\]\s+as\s+(?:\[([^\]]*)\]|(\w+))", opcje)
                Dim kol = p.Groups(1).Value, znaleziona = -1
                For k = k1 To k2
                    If String.Equals(Convert.ToString(komorka(w1, k)), kol, StringComparison.OrdinalIgnoreCase) Then znaleziona = k : Exit For
                Next
                If znaleziona < 0 Then Throw New InvalidOperationException("Brak kolumny '" & kol & "' w arkuszu '" & nazwa & "$'" & If(zakres = "", "", " (zakres " & zakres & ")") & ".")
                indeksy.Add(znaleziona)
                aliasy.Add(p.Groups(2).Value & p.Groups(3).Value)
            Next
            If indeksy.Count = 0 Then Throw New InvalidOperationException("Nieobsługiwane zapytanie: " & zapytanie)
            For Each a As String In aliasy
                If Not dataTable.Columns.Contains(a) Then dataTable.Columns.Add(a, GetType(String))
            Next
            ' Rows below the header down to the last one with a value in the range.
            Dim ostatni = w1
            For w = w1 + 1 To Math.Min(w2, arkusz.Rows.Count - 1)
                For k = k1 To k2
                    If komorka(w, k) IsNot Nothing Then ostatni = w : Exit For
                Next
            Next
            For w = w1 + 1 To ostatni
                Dim r = dataTable.NewRow()
                For i = 0 To indeksy.Count - 1
                    Dim v = komorka(w, indeksy(i))
                    r(CStr(aliasy(i))) = If(v Is Nothing, CObj(DBNull.Value), Convert.ToString(v, Globalization.CultureInfo.CurrentCulture))
                Next
                dataTable.Rows.Add(r)
            Next
            Return ostatni - w1
        End Function

        Private Shared Function Kolumna(litery As String) As Integer
            Dim n = 0
            For Each c In litery.ToUpperInvariant()
                n = n * 26 + (AscW(c) - 64)
            Next
            Return n - 1
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
