''' <summary>
''' Lists every registered additional parameter with its value read from the user's registry key. On
''' Zapisz, it writes each row's trimmed value back to that key, with an empty cell saved as "", and
''' then closes with OK.
''' </summary>
Public Class Form2
    '
    ' The program's configuration: the additional parameters registered with
    ' MyApp_Par_Dodatkowe.AddNew, with their values from the registry.
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each Parametr As KeyValuePair(Of String, String) In JK_Bibliotekax_4.JK_Module1.MyApp_Par_Dodatkowe
            DGV_Parametry.Rows.Add(Parametr.Key, JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj(Parametr.Key, False).ToString.Trim)
        Next
    End Sub
    '
    Private Sub Button_Zapisz_Click(sender As Object, e As EventArgs) Handles Button_Zapisz.Click
        ' EndEdit commits the cell that is still being edited, so the value typed last is in its
        ' row before the loop reads it.
        DGV_Parametry.EndEdit()
        For Each Row As DataGridViewRow In DGV_Parametry.Rows
            JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz(Row.Cells("DGV_Parametry_Nazwa").Value, JK_Bibliotekax_4.Module_JK_Funkcje.JK_Null(Row.Cells("DGV_Parametry_Wartosc").Value, "").ToString.Trim, False)
        Next
        DialogResult = DialogResult.OK
        Close()
    End Sub
    '
End Class
