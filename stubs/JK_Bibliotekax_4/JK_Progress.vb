' Stand-in for JK_Bibliotekax_4.JK_Progress and module_jk_progres, written from what JK_OPT2EPP calls.
''' <summary>A small progress window whose Label tells what is being done.</summary>
Public Class JK_Progress
    Inherits Form

    Public Label As New Label

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        Size = New Size(360, 70)
        Label.Dock = DockStyle.Fill
        Label.TextAlign = ContentAlignment.MiddleCenter
        Controls.Add(Label)
    End Sub
End Class

Public Module module_jk_progres
    ''' <summary>Shows the progress window centred on the form.</summary>
    Public Sub JK_Progres_Pokaz_Center_Form(Forma As Form, Progres As JK_Progress)
        Progres.Location = New Point(Forma.Left + (Forma.Width - Progres.Width) \ 2, Forma.Top + (Forma.Height - Progres.Height) \ 2)
        Progres.Show(Forma)
        Progres.Refresh()
    End Sub

    Public Sub JK_Progres_Ukryj(Progres As JK_Progress)
        Progres.Hide()
    End Sub
End Module
