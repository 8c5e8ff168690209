' Stand-in for JK_Bibliotekax_4.JK_Module1, written from what JK_OPT2EPP calls.
Public Module JK_Module1
    ''' <summary>The program's additional parameters: name and default value, listed in its configuration.</summary>
    Public MyApp_Par_Dodatkowe As New Parametry_Dodatkowe
    ''' <summary>Where a database error goes: a message, the log file beside the program, the form's status label.</summary>
    Public _Bledy_Do_Komunikatu As Boolean = True
    Public _Bledy_Do_Logu As Boolean = False
    Public _Bledy_Do_Statusu As Boolean = False
End Module

Public Class Parametry_Dodatkowe
    Inherits Dictionary(Of String, String)

    ''' <summary>Registers a parameter with its default; a second call for the same name changes nothing.</summary>
    Public Sub AddNew(Nazwa As String, Domyslna As String)
        If Not ContainsKey(Nazwa) Then Add(Nazwa, Domyslna)
    End Sub
End Class
