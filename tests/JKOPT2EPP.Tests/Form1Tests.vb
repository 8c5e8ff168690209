''' <summary>
''' Drives Form1 as a user would against the seeded database. Each test opens a fresh form through
''' Otworz, which empties the JK_OPT2EPP export record, sets its filters, loads with Wczytaj and
''' only then ticks or exports. The tests check which documents each filter combination lists, how a
''' changed filter marks the list stale and blocks saving, the tick mode, the lines of the written
''' EPP file and the ids that Wyslane reads back. Dates come from Dzien, so the expected ranges are
''' days of the current month.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' The EPP file is read as windows-1250, so Polish letters such as Ż and Ł compare equal to the
    ''' expected text.
    ''' </summary>
    Private ReadOnly Win1250 As Text.Encoding = Text.Encoding.GetEncoding("windows-1250")

    <Fact>
    Sub Program_startuje_z_magazynami_i_zakresem_demo()
        Using f = Otworz()
            ' The combo's items are DataRowView rows of its bound table, and their Mag_Symbol
            ' values give the warehouses in listed order.
            Dim Magazyny = (From r As DataRowView In CType(K(f, "ComboBox_Magazyny"), ComboBox).Items Select CStr(r("Mag_Symbol"))).ToArray
            Assert.Equal({"MAG1", "SKLEP"}, Magazyny)
            Assert.Equal(Dzien(1), CType(K(f, "DateTimePicker1"), DateTimePicker).Value.Date)
            Assert.Equal(Dzien(10), CType(K(f, "DateTimePicker2"), DateTimePicker).Value.Date)
            ' _Czy_Wersja_Demo is always True, so the title carries the demo mark.
            Assert.StartsWith("OPT 2 EPP Rachmistrz / Rewizor [DEMO ver.", f.Text)
        End Using
    End Sub

    <Fact>
    Sub Wczytanie_listuje_dokumenty_wedlug_filtrow()
        Using f = Otworz()
            ' Default: all kinds, all warehouses, only sent to the VAT register, only new; the
            ' buffered document and the one dated after the 10th are never listed.
            Assert.Equal({"FS/1", "FSKOR/1", "FZ/1", "FZKOR/1", "PA/1"}, Wczytaj(f))
            ' The button text counts the listed rows, here the five numbers above.
            Assert.Equal("Rozpocznij eksport do pliku EPP (dokumentów: 5)", f.Button_Zapisz.Text)
            Assert.True(f.Button_Zapisz.Enabled)
            ' Clearing the VAT-register filter lets PAKOR/1, which that filter held back, into the
            ' list.
            K(f, "CheckBox_rVAT").Checked = False
            Assert.Contains("PAKOR/1", Wczytaj(f))
            K(f, "RadioButton_Magazyn").Checked = True
            ' Index 1 of {"MAG1", "SKLEP"} is SKLEP, which narrows the list to three documents.
            K(f, "ComboBox_Magazyny").SelectedIndex = 1
            Assert.Equal({"FZKOR/1", "PA/1", "PAKOR/1"}, Wczytaj(f))
            ' No box cleared here covers PAKOR/1's kind, so it is the only document left.
            For Each Rodzaj In {"FS", "FSkor", "PA", "FZ", "FZkor"}
                K(f, "CheckBox_" & Rodzaj).Checked = False
            Next
            Assert.Equal({"PAKOR/1"}, Wczytaj(f))
        End Using
    End Sub

    <Fact>
    Sub Zmiana_filtra_oznacza_liste_jako_nieaktualna()
        Using f = Otworz()
            Wczytaj(f)
            Dim Dokumenty As GroupBox = K(f, "GroupBox5")
            K(f, "CheckBox_FZ").Checked = False
            Assert.Equal(Color.Red, Dokumenty.ForeColor)
            Assert.Equal("! Odśwież dokumenty !", Dokumenty.Text)
            Assert.False(f.Button_Zapisz.Enabled)
            ' The demo keeps the range within the 1st-10th of the start month.
            Dim Od As DateTimePicker = K(f, "DateTimePicker1"), Do_ As DateTimePicker = K(f, "DateTimePicker2")
            ' From is set to the 15th of next month, so it snaps to that month's 1st and To
            ' follows to the 10th.
            Od.Value = Dzien(1).AddMonths(1).AddDays(14)
            Assert.Equal(Dzien(1).AddMonths(1), Od.Value.Date)
            Assert.Equal(Dzien(10).AddMonths(1), Do_.Value.Date)
            ' To is moved to the 20th of this month, before From, so it is brought back to the
            ' 10th of From's month and From is left as it was.
            Do_.Value = Dzien(20)
            Assert.Equal(Dzien(1).AddMonths(1), Od.Value.Date)
            Assert.Equal(Dzien(10).AddMonths(1), Do_.Value.Date)
            Wczytaj(f)
            Assert.Equal(Color.Black, Dokumenty.ForeColor)
            Assert.Equal("Dokumenty", Dokumenty.Text)
        End Using
    End Sub

    <Fact>
    Sub Tryb_zaznaczonych_przelacza_wiersz_kliknieciem()
        Using f = Otworz()
            K(f, "RadioButton_Check").Checked = True
            Wczytaj(f)
            Assert.False(f.Button_Zapisz.Enabled)
            ' Column 0 is the tick, and each click flips it, so a second click on the same row
            ' takes the count back to 0.
            Kliknij(f, 0, 0)
            Assert.Equal("Rozpocznij eksport do pliku EPP (zaznaczonych dokumentów: 1)", f.Button_Zapisz.Text)
            Assert.True(f.Button_Zapisz.Enabled)
            Kliknij(f, 0, 0)
            Assert.Equal("Rozpocznij eksport do pliku EPP (zaznaczonych dokumentów: 0)", f.Button_Zapisz.Text)
            Assert.False(f.Button_Zapisz.Enabled)
            ' A tick on a list whose filters changed since loading does not allow saving.
            K(f, "CheckBox_FZ").Checked = False
            Kliknij(f, 0, 1)
            Assert.False(f.Button_Zapisz.Enabled)
        End Using
    End Sub

    ''' <summary>Exports the loaded list into a new folder and returns the file's lines.</summary>
    Private Function Eksportuj(f As JK_OPT2EPP.Form1, ByRef Plik As String) As String()
        ' A new folder per export lets Single both find the file and prove that exactly one was
        ' written.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString)
        Directory.CreateDirectory(Folder)
        Z_Folderem(Folder, Sub() f.Button_Zapisz.PerformClick())
        Plik = Directory.GetFiles(Folder).Single
        Return File.ReadAllLines(Plik, Win1250)
    End Function

    ''' <summary>The fields of an EPP line, quotes taken off.</summary>
    Private Function Pola(Linia As String) As String()
        ' With quoted fields on, a doubled quote inside a field comes back as one quote.
        Using Parser As New FileIO.TextFieldParser(New StringReader(Linia)) With {.Delimiters = {","}, .HasFieldsEnclosedInQuotes = True}
            Return Parser.ReadFields
        End Using
    End Function

    ''' <summary>The line after each [NAGLOWEK].</summary>
    Private Function Naglowki(Linie As String()) As String()
        ' This assumes a marker is never the last line, since i + 1 would fall outside the array.
        Return (From i In Enumerable.Range(0, Linie.Length) Where Linie(i) = "[NAGLOWEK]" Select Linie(i + 1)).ToArray
    End Function

    <Fact>
    Sub Eksport_zapisuje_plik_EPP_i_rejestruje_dokumenty()
        Using f = Otworz()
            Wczytaj(f)
            Dim Plik As String = Nothing
            Dim Linie = Eksportuj(f, Plik)
            Assert.Matches("/Eksport z Optimy \(Wszystkie\) dnia \d{4}-\d\d-\d\d \d\d-\d\d-\d\d\.epp$", Plik)
            Assert.Equal("[INFO]", Linie(0))
            ' Each date in the range is written as yyyyMMdd followed by 000000, and the company
            ' name's quotes are doubled.
            Assert.StartsWith("""1.05"",0,1250,""JK_OPT2EPP"",""GT"",""FIRMA"",""Firma """"Testowa"""" Sp. z o.o. "",""Warszawa"",""00-001"",""Kwiatowa 5 2 "",""5250001122"",""All"",""Wszystkie"",""Wszystkie magazyny"",,1," & Format(Dzien(1), "yyyyMMdd") & "000000," & Format(Dzien(10), "yyyyMMdd") & "000000,", Linie(1))
            Dim Nagl = Naglowki(Linie)
            Assert.Equal(5, Nagl.Length)
            ' Field 3 of each header is the document id, the same number that the export record
            ' later holds.
            Assert.Single(Nagl, Function(n) n.StartsWith("""FS"",0,0,1,,""SF"",""FS/1"",,,,,""ŻABKA"",""Żabka sklep"""))
            Assert.Single(Nagl, Function(n) n.StartsWith("""KFS"",0,0,2,,""SF"",""FSKOR/1"",""FS FS/1""      ," & Format(Dzien(2), "yyyyMMdd") & "000000,"))
            Assert.Single(Nagl, Function(n) n.StartsWith("""PA"",0,1,3,"))
            Dim Fz = Nagl.Single(Function(n) n.StartsWith("""FZ"",0,0,5,""FZ/1 (F/77)"","))
            Assert.Contains(",""EUR"",4.3000,", Fz)
            ' A quote in the contractor's name is doubled, so the line keeps its fields.
            Assert.Equal({"Hurtownia ""Zbyt""", "Hurtownia ""Zbyt""", "Łódź"}, Pola(Fz).Skip(12).Take(3))
            Assert.Equal(62, Pola(Fz).Length)
            Assert.Single(Nagl, Function(n) n.StartsWith("""KFZ"",0,0,6,""FZKOR/1 (FK/3)"",""SF"",""FZKOR/1"",""FZ FZ/1""," & Format(Dzien(6), "yyyyMMdd") & "000000,"))
            ' One [ZAWARTOSC] line per VAT rate: rate, net, VAT, gross.
            Dim Fs1 = Array.FindIndex(Linie, Function(l) l.StartsWith("""FS"",0,0,1,"))
            Assert.Equal("[ZAWARTOSC]", Linie(Fs1 + 2))
            ' The lines are sorted because their order is not fixed: 23% of 100.00 gives 23.00 VAT
            ' and 123.00 gross, and 8% of 50.00 gives 4.00 and 54.00.
            Assert.Equal({"""23"",23.00,100.00,23.00,123.00", """8"",8.00,50.00,4.00,54.00"}, Linie.Skip(Fs1 + 3).Take(2).OrderBy(Function(l) l, StringComparer.Ordinal).ToArray)
            ' Id 4 was not in the list, so only the five exported ids are recorded.
            Assert.Equal({1, 2, 3, 5, 6}, Wyslane())
            Assert.Equal("! Odśwież dokumenty !", K(f, "GroupBox5").Text)
            Assert.False(f.Button_Zapisz.Enabled)
            Assert.False(Application.OpenForms.OfType(Of JK_Bibliotekax_4.JK_Progress).Any(Function(p) p.Visible))
            ' With the default filters only new documents are listed, so the list is empty once
            ' all five are recorded.
            Assert.Empty(Wczytaj(f))
            ' "All" lists them again, marked as exported.
            K(f, "RadioButton_ALL").Checked = True
            Assert.Equal(5, Wczytaj(f).Length)
            Assert.All(CType(K(f, "DGV_Dok"), DataGridView).Rows.Cast(Of DataGridViewRow), Sub(r) Assert.Equal(1, CInt(r.Cells("DGV_Dok_Eksport").Value)))
        End Using
    End Sub

    <Fact>
    Sub Eksport_zaznaczonych_z_magazynu_zapisuje_tylko_zaznaczone()
        Using f = Otworz()
            K(f, "CheckBox_rVAT").Checked = False
            K(f, "RadioButton_Magazyn").Checked = True
            K(f, "ComboBox_Magazyny").SelectedIndex = 1
            K(f, "RadioButton_Check").Checked = True
            Wczytaj(f)
            Dim Wiersze As DataGridViewRowCollection = K(f, "DGV_Dok").Rows
            ' The grid order need not match Lista's sorted order, so the row is found by its
            ' number.
            Kliknij(f, 0, (From r As DataGridViewRow In Wiersze Where CStr(r.Cells("DGV_Dok_NumerPelny").Value) = "PAKOR/1").Single.Index)
            Dim Plik As String = Nothing
            Dim Linie = Eksportuj(f, Plik)
            Assert.Contains("Eksport z Optimy (SKLEP) dnia ", Plik)
            Assert.Contains(",""DETAL"",""SKLEP"",""Sklep Łódź"",,1,", Linie(1))
            Dim Nagl = Naglowki(Linie)
            Assert.Single(Nagl)
            ' The correction refers to the receipt where other corrections do, and has the date of
            ' the document, not of the operation, where the others have it.
            Dim Zw = Pola(Nagl(0))
            ' Field 3 is id 4, field 7 refers to the receipt, and field 8 is the document date of
            ' day 3.
            Assert.Equal({"ZW", "0", "0", "4", "", "SF", "PAKOR/1", "PA PA/1", Format(Dzien(3), "yyyyMMdd") & "000000"}, Zw.Take(9))
            Assert.Equal(62, Zw.Length)
            Assert.Equal("Detal", Zw(18))
            Assert.Equal({Format(Dzien(4), "yyyyMMdd") & "000000", Format(Dzien(5), "yyyyMMdd") & "000000"}, Zw.Skip(22).Take(2))
            Assert.Equal({4}, Wyslane())
        End Using
    End Sub

    <Fact>
    Sub Eksport_przerwany_bledem_zachowuje_zapisane_i_oddaje_okno()
        Using f = Otworz()
            ' A document with no payment date stops the export at that document.
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_WykonajPolecenie("UPDATE cdn.TraNag SET TrN_Termin = NULL WHERE TrN_TrNID = 6", False, 0)
            ' Finally puts the payment date back, so later tests see document 6 whole.
            Try
                Wczytaj(f)
                Dim Folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString)
                Directory.CreateDirectory(Folder)
                ' The error escapes the button click, yet the file already holds the documents
                ' written before it.
                Assert.ThrowsAny(Of Exception)(Sub() Z_Folderem(Folder, Sub() f.Button_Zapisz.PerformClick()))
                Dim Linie = File.ReadAllLines(Directory.GetFiles(Folder).Single, Win1250)
                Assert.Equal("[INFO]", Linie(0))
                ' Header lines are the ones with "SF"; their ids must equal the recorded ids, so
                ' only written documents are recorded.
                Assert.Equal(Wyslane(), (From l In Linie Where l.Contains(",""SF"",") Select CInt(Pola(l)(3))).OrderBy(Function(i) i).ToArray)
                Assert.DoesNotContain(6, Wyslane())
                ' After the error, the form is enabled again and the progress window is hidden.
                Assert.True(f.Enabled)
                Assert.False(Application.OpenForms.OfType(Of JK_Bibliotekax_4.JK_Progress).Any(Function(p) p.Visible))
            Finally
                JK_Bibliotekax_4.Module_JK_Tabele.Tabela_WykonajPolecenie("UPDATE cdn.TraNag SET TrN_Termin = TrN_DataDok + 14 WHERE TrN_TrNID = 6", False, 0)
            End Try
        End Using
    End Sub

    <Fact>
    Sub Anulowanie_folderu_nic_nie_zapisuje()
        Using f = Otworz()
            Wczytaj(f)
            ' Nothing answers the folder dialog with Cancel, so nothing is recorded and all five
            ' documents are still listed.
            Z_Folderem(Nothing, Sub() f.Button_Zapisz.PerformClick())
            Assert.Empty(Wyslane())
            Assert.Equal(5, Wczytaj(f).Length)
        End Using
    End Sub
End Class
