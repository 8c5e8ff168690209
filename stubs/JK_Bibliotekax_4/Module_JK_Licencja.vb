' Stand-in for JK_Bibliotekax_4.Module_JK_Licencja. No licence can be had here: the stand-in
' always refuses, so the program runs as its demo. It holds no key and no way around it.
Public Module Module_JK_Licencja
    Public ReadOnly Property _Czy_Wersja_Demo As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property _Licencja_Wersja As String
        Get
            Return "DEMO"
        End Get
    End Property
End Module
