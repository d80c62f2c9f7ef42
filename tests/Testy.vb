Public Class Testy
    Inherits Srodowisko

    <Fact>
    Public Sub Wskaz_Plik_Wypelnia_Liste_Arkuszy()
        Kliknij(Kontrolka("Button_Plik"), IO.Path.GetFullPath("Dane.xlsx"))
        Dim arkusze As ComboBox = Kontrolka("ComboBox_Arkusz")
        Assert.Equal({"Arkusz1$", "Arkusz2$"}, arkusze.Items.Cast(Of DataRowView).Select(Function(w) w("TABLE_NAME").ToString))
        Assert.Equal(0, arkusze.SelectedIndex)
        Kliknij(Kontrolka("Button_Plik"))
        Assert.Equal(0, arkusze.Items.Count)
        Assert.False(Kontrolka("Button_WczytajArkusz").Enabled)
    End Sub
End Class
