''' <summary>
''' Sets "Eksportuj dokumenty od dnia" through Opcje &gt; Konfiguracja and checks which documents a
''' form lists afterwards. Finally writes the registry value back to its default for the tests that
''' follow.
''' </summary>
Public Class Form2Tests
    <Fact>
    Sub Konfiguracja_ustala_date_od_ktorej_listowane_sa_dokumenty()
        Const Parametr As String = "Eksportuj dokumenty od dnia"
        Try
            Using f = Otworz()
                ' The user opens Opcje > Konfiguracja, sets the date and saves.
                Z_Odpowiedzia("Form2", Sub(o)
                                           Dim Wiersz As DataGridViewRow = K(o, "DGV_Parametry").Rows(0)
                                           Assert.Equal({Parametr, "2018-01-01"}, {Wiersz.Cells(0).Value, Wiersz.Cells(1).Value})
                                           Wiersz.Cells(1).Value = Format(Dzien(4), "yyyy-MM-dd")
                                           CType(K(o, "Button_Zapisz"), Button).PerformClick()
                                       End Sub, Sub() f._Form_Opcje.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Konfiguracja").PerformClick())
                ' The open form still lists FS/1, because the saved date applies to the next form,
                ' which no longer lists FS/1 or PA/1.
                Assert.Contains("FS/1", Wczytaj(f))
            End Using
            Using f = Otworz()
                Assert.Equal({"FSKOR/1", "FZ/1", "FZKOR/1"}, Wczytaj(f))
            End Using
        Finally
            JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz(Parametr, "2018-01-01", False)
        End Try
    End Sub
End Class
