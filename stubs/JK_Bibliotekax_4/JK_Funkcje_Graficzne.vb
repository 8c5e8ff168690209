' Stand-in for JK_Bibliotekax_4.JK_Funkcje_Graficzne, written from what JK_OPT2EPP calls.
Public Module JK_Funkcje_Graficzne
    Public Enum _Tlo
        ttlo_Zolty
        ttlo_Zielony
    End Enum

    Public Enum _Ikona
        ii_OstrzezenieBEZTLA
    End Enum

    Private ReadOnly Kolory As New Dictionary(Of Control, Color)

    ''' <summary>Highlights the control under the mouse, on the control and its children, and restores it on leaving.</summary>
    Public Sub JK_Dodaj_Handler_MouseEnter_Leave(Kontrolka As Control)
        If Not TypeOf Kontrolka Is Form Then
            AddHandler Kontrolka.MouseEnter, AddressOf Wejscie
            AddHandler Kontrolka.MouseLeave, AddressOf Wyjscie
        End If
        For Each Dziecko As Control In Kontrolka.Controls
            JK_Dodaj_Handler_MouseEnter_Leave(Dziecko)
        Next
    End Sub

    Private Sub Wejscie(sender As Object, e As EventArgs)
        Dim k As Control = sender
        If Not Kolory.ContainsKey(k) Then Kolory.Add(k, k.BackColor)
        k.BackColor = Color.LightSkyBlue
    End Sub

    Private Sub Wyjscie(sender As Object, e As EventArgs)
        Dim k As Control = sender
        If Kolory.ContainsKey(k) Then
            k.BackColor = Kolory(k)
            Kolory.Remove(k)
        End If
    End Sub
End Module
