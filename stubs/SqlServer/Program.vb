' Stand-in for Microsoft SQL Server: a TDS 7.4 listener that runs each SQL batch on PostgreSQL
' (Npgsql) and returns every column as NVARCHAR text. Only PRELOGIN (no encryption), LOGIN7 with
' SQL login, SQL batch and attention. Settings (App.config): Port, PostgreSQL (Host=...;Port=...).
Module Program
    Private Const Serwer As String = "localhost"

    Sub Main()
        Dim port As Integer = CInt(If(Configuration.ConfigurationManager.AppSettings("Port"), "1433"))
        ' Unlike SQL Server, which can accept TCP connections on any network interface, this stub
        ' listens on loopback only.
        Dim nasluch As New TcpListener(IPAddress.Loopback, port)
        nasluch.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & port)
        Do
            Dim watek As New Threading.Thread(AddressOf Obsluz) With {.IsBackground = True}
            watek.Start(nasluch.AcceptTcpClient())
        Loop
    End Sub

    ' One client session: one NpgsqlConnection, messages answered in order.
    Sub Obsluz(o As Object)
        Dim klient As TcpClient = o
        Dim s As NetworkStream = klient.GetStream()
        Dim rozmiar As Integer = 4096, pg As NpgsqlConnection = Nothing, koniec As Boolean = False
        Try
            Do Until koniec
                Dim typ As Byte
                Dim dane As Byte() = CzytajKomunikat(s, typ)
                If dane Is Nothing Then Exit Do
                Dim ms As New MemoryStream(), w As New BinaryWriter(ms)
                Select Case typ
                    Case &H12 ' PRELOGIN: VERSION, ENCRYPTION, INSTOPT, MARS, terminator, then the data
                        w.Write(New Byte() {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF,
                                            13, 0, 0, 0, 0, 0, 2, 0, 0})
                    Case &H10 ' LOGIN7
                        Dim tekst = Function(i As Integer) Encoding.Unicode.GetString(dane, BitConverter.ToUInt16(dane, i), BitConverter.ToUInt16(dane, i + 2) * 2)
                        Dim haslo As Byte() = New Byte(BitConverter.ToUInt16(dane, 46) * 2 - 1) {}
                        For i As Integer = 0 To haslo.Length - 1
                            Dim b As Integer = dane(BitConverter.ToUInt16(dane, 44) + i) Xor &HA5
                            haslo(i) = CByte(((b << 4) Or (b >> 4)) And &HFF)
                        Next
                        Dim baza As String = tekst(68)
                        Dim csb As New NpgsqlConnectionStringBuilder(If(Configuration.ConfigurationManager.AppSettings("PostgreSQL"), "Host=localhost;Port=5432"))
                        csb.Database = baza
                        csb.Username = tekst(40)
                        csb.Password = Encoding.Unicode.GetString(haslo)
                        Try
                            pg = New NpgsqlConnection(csb.ConnectionString)
                            pg.Open()
                            rozmiar = BitConverter.ToInt32(dane, 8)
                            Zmiana(w, 1, baza, "master")
                            Dim nazwa As String = "Microsoft SQL Server"
                            w.Write(CByte(&HAD))
                            w.Write(CUShort(10 + nazwa.Length * 2))
                            w.Write(New Byte() {1, &H74, 0, 0, 4})
                            BVarchar(w, nazwa)
                            w.Write(New Byte() {13, 0, 0, 0})
                            Zmiana(w, 4, rozmiar.ToString(), "4096")
                            Done(w, 0, 0, 0)
                        Catch ex As Exception
                            Blad(w, ex.Message)
                            Done(w, 2, 0, 0)
                            koniec = True
                        End Try
                    Case &H1 ' SQL batch: ALL_HEADERS (its first 4 bytes give its length), then UTF-16 text
                        Dim dl As Integer = BitConverter.ToInt32(dane, 0)
                        Wykonaj(w, pg, Encoding.Unicode.GetString(dane, dl, dane.Length - dl))
                    ' The stub only answers with a DONE carrying the attention flag and cancels
                    ' nothing, because each batch has already finished before the next message is
                    ' read. SQL Server cancels the request that is running.
                    Case &H6 ' attention
                        Done(w, &H20, 0, 0)
                End Select
                Wyslij(s, ms.ToArray(), rozmiar)
            Loop
        Catch ex As Exception
        Finally
            If pg IsNot Nothing Then pg.Dispose()
            klient.Close()
        End Try
    End Sub

    ' Runs the batch; each result set as COLMETADATA (all NVARCHAR), ROWs and DONE, then a last
    ' DONE with the rows the other statements changed. A failure: ERROR and DONE with error status.
    Sub Wykonaj(w As BinaryWriter, pg As NpgsqlConnection, sql As String)
        Try
            Using polecenie As New NpgsqlCommand(sql, pg), r As NpgsqlDataReader = polecenie.ExecuteReader()
                Do
                    If r.FieldCount > 0 Then
                        w.Write(CByte(&H81))
                        w.Write(CUShort(r.FieldCount))
                        For i As Integer = 0 To r.FieldCount - 1
                            w.Write(0)                       ' user type
                            w.Write(CUShort(1))              ' nullable
                            w.Write(New Byte() {&HE7, &H40, &H1F, 9, 4, &HD0, 0, &H34}) ' NVARCHAR(8000 bytes), collation
                            BVarchar(w, r.GetName(i))
                        Next
                        Dim wiersze As Long = 0
                        While r.Read()
                            w.Write(CByte(&HD1))
                            For i As Integer = 0 To r.FieldCount - 1
                                If r.IsDBNull(i) Then
                                    w.Write(CUShort(&HFFFF))
                                Else
                                    Dim b As Byte() = Encoding.Unicode.GetBytes(Convert.ToString(r.GetValue(i), CultureInfo.InvariantCulture))
                                    w.Write(CUShort(b.Length))
                                    w.Write(b)
                                End If
                            Next
                            wiersze += 1
                        End While
                        Done(w, &H11, &HC1, wiersze)
                    End If
                Loop While r.NextResult()
                Done(w, If(r.RecordsAffected >= 0, &H10, 0), 0, Math.Max(r.RecordsAffected, 0))
            End Using
        Catch ex As Exception
            Blad(w, ex.Message)
            Done(w, 2, 0, 0)
        End Try
    End Sub

    ' Reads one message (all packets up to the one with the EOM bit); Nothing when the client is gone.
    Function CzytajKomunikat(s As NetworkStream, ByRef typ As Byte) As Byte()
        Dim ms As New MemoryStream()
        Do
            Dim naglowek As Byte() = Czytaj(s, 8)
            If naglowek Is Nothing Then Return Nothing
            typ = naglowek(0)
            Dim tresc As Byte() = Czytaj(s, naglowek(2) * 256 + naglowek(3) - 8)
            If tresc Is Nothing Then Return Nothing
            ms.Write(tresc, 0, tresc.Length)
            If (naglowek(1) And 1) = 1 Then Return ms.ToArray()
        Loop
    End Function

    Function Czytaj(s As NetworkStream, n As Integer) As Byte()
        Dim b As Byte() = New Byte(n - 1) {}, p As Integer = 0
        While p < n
            Dim k As Integer = s.Read(b, p, n - p)
            If k = 0 Then Return Nothing
            p += k
        End While
        Return b
    End Function

    ' Sends a tabular result (type 4) in packets of the negotiated size.
    Sub Wyslij(s As NetworkStream, dane As Byte(), rozmiar As Integer)
        Dim p As Integer = 0, nr As Integer = 1
        Do
            Dim n As Integer = Math.Min(rozmiar - 8, dane.Length - p)
            Dim ostatni As Boolean = p + n >= dane.Length
            Dim pakiet As Byte() = New Byte(n + 7) {}
            pakiet(0) = 4
            pakiet(1) = If(ostatni, 1, 0)
            pakiet(2) = CByte((n + 8) >> 8)
            pakiet(3) = CByte((n + 8) And &HFF)
            pakiet(6) = CByte(nr And &HFF)
            Array.Copy(dane, p, pakiet, 8, n)
            s.Write(pakiet, 0, pakiet.Length)
            p += n
            nr += 1
            If ostatni Then Exit Do
        Loop
    End Sub

    Sub BVarchar(w As BinaryWriter, t As String)
        w.Write(CByte(t.Length))
        w.Write(Encoding.Unicode.GetBytes(t))
    End Sub

    Sub Done(w As BinaryWriter, status As Integer, polecenie As Integer, wiersze As Long)
        w.Write(CByte(&HFD))
        w.Write(CUShort(status))
        w.Write(CUShort(polecenie))
        w.Write(wiersze)
    End Sub

    ' ENVCHANGE: 1 database, 4 packet size.
    Sub Zmiana(w As BinaryWriter, typ As Byte, nowa As String, stara As String)
        w.Write(CByte(&HE3))
        w.Write(CUShort(3 + (nowa.Length + stara.Length) * 2))
        w.Write(typ)
        BVarchar(w, nowa)
        BVarchar(w, stara)
    End Sub

    ' ERROR token, number 50000, class 16.
    Sub Blad(w As BinaryWriter, tekst As String)
        w.Write(CByte(&HAA))
        w.Write(CUShort(14 + (tekst.Length + Serwer.Length) * 2))
        ' Every failure, whether in login or in a batch, is reported as error 50000 class 16 with
        ' PostgreSQL's message. SQL Server instead sends the number and severity of the error that
        ' actually occurred.
        w.Write(50000)
        w.Write(New Byte() {1, 16})
        w.Write(CUShort(tekst.Length))
        w.Write(Encoding.Unicode.GetBytes(tekst))
        BVarchar(w, Serwer)
        w.Write(CByte(0))
        w.Write(1)
    End Sub
End Module
