Public Class Form1Tests
    Private ReadOnly Win1250 As Text.Encoding = Text.Encoding.GetEncoding("windows-1250")

    <Fact>
    Sub Program_startuje_z_magazynami_i_zakresem_demo()
        Using f = Otworz()
            Dim Magazyny = (From r As DataRowView In CType(K(f, "ComboBox_Magazyny"), ComboBox).Items Select CStr(r("Mag_Symbol"))).ToArray
            Assert.Equal({"MAG1", "SKLEP"}, Magazyny)
            Assert.Equal(Dzien(1), CType(K(f, "DateTimePicker1"), DateTimePicker).Value.Date)
            Assert.Equal(Dzien(10), CType(K(f, "DateTimePicker2"), DateTimePicker).Value.Date)
            Assert.StartsWith("OPT 2 EPP Rachmistrz / Rewizor [DEMO ver.", f.Text)
        End Using
    End Sub

    <Fact>
    Sub Wczytanie_listuje_dokumenty_wedlug_filtrow()
        Using f = Otworz()
            ' Default: all kinds, all warehouses, only sent to the VAT register, only new; the
            ' buffered document and the one dated after the 10th are never listed.
            Assert.Equal({"FS/1", "FSKOR/1", "FZ/1", "FZKOR/1", "PA/1"}, Wczytaj(f))
            Assert.Equal("Rozpocznij eksport do pliku EPP (dokumentów: 5)", f.Button_Zapisz.Text)
            Assert.True(f.Button_Zapisz.Enabled)
            K(f, "CheckBox_rVAT").Checked = False
            Assert.Contains("PAKOR/1", Wczytaj(f))
            K(f, "RadioButton_Magazyn").Checked = True
            K(f, "ComboBox_Magazyny").SelectedIndex = 1
            Assert.Equal({"FZKOR/1", "PA/1", "PAKOR/1"}, Wczytaj(f))
            For Each Rodzaj In {"FS", "FSkor", "PA", "FZ", "FZkor"}
                K(f, "CheckBox_" & Rodzaj).Checked = False
            Next
            Assert.Equal({"PAKOR/1"}, Wczytaj(f))
        End Using
    End Sub
End Class
