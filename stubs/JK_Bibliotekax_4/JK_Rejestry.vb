' Stand-in for JK_Bibliotekax_4.JK_Rejestry, written from what JK_OPT2EPP calls.
''' <summary>The program's values in the registry, under Software\JK\ and the program's name.</summary>
Public Module JK_Rejestry
    Private Function Klucz(Wspolny As Boolean) As Microsoft.Win32.RegistryKey
        Dim Program As String = If(Reflection.Assembly.GetEntryAssembly()?.GetName().Name, "JK")
        Return If(Wspolny, Microsoft.Win32.Registry.LocalMachine, Microsoft.Win32.Registry.CurrentUser).CreateSubKey("Software\JK\" & Program)
    End Function

    ''' <param name="Wspolny">True: the machine's key, for all users; False: the user's.</param>
    Public Sub Rejestr_Zapisz(Nazwa As String, Wartosc As Object, Wspolny As Boolean)
        Using k As Microsoft.Win32.RegistryKey = Klucz(Wspolny)
            k.SetValue(Nazwa, Wartosc.ToString)
        End Using
    End Sub

    ''' <summary>A value never saved reads as the default of its additional parameter, else "".</summary>
    Public Function Rejestr_Odczytaj(Nazwa As String, Wspolny As Boolean) As Object
        Dim Domyslna As String = ""
        MyApp_Par_Dodatkowe.TryGetValue(Nazwa, Domyslna)
        Using k As Microsoft.Win32.RegistryKey = Klucz(Wspolny)
            Return k.GetValue(Nazwa, If(Domyslna, ""))
        End Using
    End Function
End Module
