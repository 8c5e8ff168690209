' Stand-in for JK_Bibliotekax_4.Module_Komunikat, written from what JK_OPT2EPP calls.
Public Module Module_Komunikat
    ''' <summary>
    ''' Shows the text in a small window of the colour Tlo, each "||" a line break. The window is
    ''' not modal, so nothing waits on it; a click closes it.
    ''' </summary>
    Public Sub JK_Komunikat(Tlo As JK_Funkcje_Graficzne._Tlo, Ikona As JK_Funkcje_Graficzne._Ikona, Tytul As String, Tekst As String)
        Dim Okno As New Form With {.Text = Tytul, .FormBorderStyle = FormBorderStyle.FixedToolWindow, .StartPosition = FormStartPosition.CenterScreen, .Size = New Size(420, 160), .TopMost = True, .ShowInTaskbar = False,
            .BackColor = If(Tlo = JK_Funkcje_Graficzne._Tlo.ttlo_Zielony, Color.PaleGreen, Color.LightYellow)}
        Dim Etykieta As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Text = Tekst.Replace("||", vbCrLf)}
        AddHandler Etykieta.Click, Sub() Okno.Close()
        Okno.Controls.Add(Etykieta)
        If Ikona = JK_Funkcje_Graficzne._Ikona.ii_OstrzezenieBEZTLA Then
            Okno.Controls.Add(New PictureBox With {.Dock = DockStyle.Left, .Width = 48, .SizeMode = PictureBoxSizeMode.CenterImage, .Image = SystemIcons.Warning.ToBitmap()})
        End If
        Okno.Show()
    End Sub
End Module
