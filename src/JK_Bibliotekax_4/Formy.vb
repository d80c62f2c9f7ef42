Namespace JK_Bibliotekax_4
    ''' <summary>
    ''' The base of the program's forms: the status strip (hidden until a form shows it) with the
    ''' server and database in use and the author link, and the settings button _Form_Opcje.
    ''' </summary>
    Public Class Form_Pusta
        Inherits Form
        Public WithEvents SS_Dolny As New StatusStrip With {.Visible = False}
        ''' <summary>
        ''' Spring makes this label take all free width on the strip, which pushes the author link
        ''' to its right end.
        ''' </summary>
        Public Status_Serwer As New ToolStripStatusLabel With {.Spring = True, .TextAlign = ContentAlignment.MiddleLeft}
        Public WithEvents Status_Autor As New ToolStripStatusLabel With {.Text = "Autor", .IsLink = True}
        ''' <summary>
        ''' The button gets no location here, so it sits at the form's top-left corner unless a
        ''' derived form moves it.
        ''' </summary>
        Public WithEvents _Form_Opcje As New Button With {.Text = "Opcje", .Size = New Size(60, 23)}

        Public Sub New()
            SS_Dolny.Items.AddRange({Status_Serwer, Status_Autor})
            Controls.Add(SS_Dolny)
            Controls.Add(_Form_Opcje)
        End Sub

        Protected Overrides Sub OnShown(e As EventArgs)
            MyBase.OnShown(e)
            ' Raises the settings button above any control that a derived form put on the same
            ' spot.
            _Form_Opcje.BringToFront()
            ' By OnShown this form is already in Application.OpenForms, so its own server label is
            ' filled as it appears, and any other open forms are refreshed too.
            Tabeal_STAT()
        End Sub

        Private Sub Status_Autor_Click(sender As Object, e As EventArgs) Handles Status_Autor.Click
            Form_Autor.Show()
        End Sub

        Private Sub _Form_Opcje_Click(sender As Object, e As EventArgs) Handles _Form_Opcje.Click
            ' A new editor opens on each click, so its rows match the settings registered by then;
            ' Using disposes it, because a form closed after ShowDialog is not disposed.
            Using opcje As New JK_Form_Opcje
                opcje.ShowDialog(Me)
            End Using
        End Sub
    End Class

    ' A window the program keeps one of: closing it only hides it.
    Public Class JK_Okno
        Inherits Form
        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            ' Only a close by the user is turned into a hide; closes for application exit or
            ' Windows shutdown go through, so the program can still end.
            If e.CloseReason = CloseReason.UserClosing Then
                e.Cancel = True
                Hide()
            End If
            ' The base call comes after the cancel, so FormClosing handlers already see e.Cancel
            ' set to True.
            MyBase.OnFormClosing(e)
        End Sub
    End Class

    ' The status window: the lines that Form_Status_Dodaj_Opis writes, errors in red.
    Public Class JK_Form_Status
        Inherits JK_Okno
        Public Opis As New RichTextBox With {.Dock = DockStyle.Fill, .ReadOnly = True}

        Public Sub New()
            Text = "Status"
            Size = New Size(600, 400)
            Controls.Add(Opis)
        End Sub

        Public Sub Dodaj(_Opis As String)
            ' Show comes first, so a window the user had closed (hidden) comes back with the new
            ' line.
            Show()
            ' Only the text from this offset on is recoloured, so earlier lines keep their
            ' colours; for example, "#CBrak pliku" adds "Brak pliku" in red with the marker
            ' removed.
            Dim poczatek As Integer = Opis.TextLength
            Opis.AppendText(If(_Opis.StartsWith("#C"), _Opis.Substring(2), _Opis) & vbNewLine)
            Opis.Select(poczatek, Opis.TextLength - poczatek)
            Opis.SelectionColor = If(_Opis.StartsWith("#C"), Color.Red, Color.Black)
        End Sub
    End Class

    Public Class JK_Form_Autor
        Inherits JK_Okno
        Public Sub New()
            Text = "Autor"
            Size = New Size(320, 140)
            Controls.Add(New Label With {.Text = Application.ProductName & " " & Application.ProductVersion, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        End Sub
    End Class

    Public Class JK_Progress
        Inherits JK_Okno
        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            Size = New Size(300, 30)
            ' The marquee style animates without a value, so callers only show and hide the window
            ' and never report progress.
            Controls.Add(New ProgressBar With {.Dock = DockStyle.Fill, .Style = ProgressBarStyle.Marquee})
        End Sub
    End Class

    ''' <summary>
    ''' The settings editor: each setting registered with MyApp_Par_Dodatkowe.AddNew, by group,
    ''' a list-type one with its allowed values; Zapisz stores them for JK_Rejestry.
    ''' </summary>
    Public Class JK_Form_Opcje
        Inherits Form
        Public Parametry As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        Public WithEvents Zapisz As New Button With {.Text = "Zapisz", .Dock = DockStyle.Bottom}

        Public Sub New()
            Text = "Ustawienia"
            Size = New Size(700, 450)
            Parametry.Columns.Add("Grupa", "Grupa")
            Parametry.Columns.Add("Nazwa", "Nazwa")
            Parametry.Columns.Add("Wartosc", "Wartość")
            ' Only the value column can be edited, because Zapisz writes each row under the name
            ' in column 1.
            Parametry.Columns(0).ReadOnly = True
            Parametry.Columns(1).ReadOnly = True
            ' OrderBy is stable, so settings in the same group keep the order in which they were
            ' registered.
            For Each parametr In MyApp_Par_Dodatkowe.Elementy.OrderBy(Function(p) p.Grupa)
                Dim wiersz As Integer = Parametry.Rows.Add(parametr.Grupa, parametr.Nazwa)
                If parametr.Typ = JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.Lista_InnychElementow Then
                    Dim lista As New DataGridViewComboBoxCell
                    lista.Items.AddRange(parametr.Wartosci)
                    Parametry.Rows(wiersz).Cells(2) = lista
                End If
                ' The value is set after any swap to a combo cell, so it lands in the cell that is
                ' shown; a setting with no stored value gets its registered default.
                Parametry.Rows(wiersz).Cells(2).Value = JK_Rejestry.Rejestr_Odczytaj(parametr.Nazwa, False).ToString
            Next
            Controls.Add(Parametry)
            Controls.Add(Zapisz)
        End Sub

        Private Sub Zapisz_Click(sender As Object, e As EventArgs) Handles Zapisz.Click
            ' Commits a cell that is still being edited; without this, the last value typed would
            ' not be saved.
            Parametry.EndEdit()
            For Each wiersz As DataGridViewRow In Parametry.Rows
                ' Every row is written, changed or not; "" & turns an empty cell into an empty
                ' string rather than Nothing.
                JK_Rejestry.Rejestr_Zapisz(wiersz.Cells(1).Value, "" & wiersz.Cells(2).Value)
            Next
            Close()
        End Sub
    End Class
End Namespace
