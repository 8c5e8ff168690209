' Stand-in for JK_Bibliotekax_4.Module_JK_Funkcje, written from what JK_OPT2EPP calls.
Public Module Module_JK_Funkcje
    ''' <summary>The text followed by the separator, or "" for an empty text (blank counts as empty when Przytnij).</summary>
    Public Function JK_Czy_Puste(Tekst As String, Separator As String, Przytnij As Boolean) As String
        If If(Przytnij, Tekst.Trim, Tekst) = "" Then Return ""
        Return Tekst & Separator
    End Function

    ''' <summary>The default for Nothing or DBNull, else the value.</summary>
    Public Function JK_Null(Wartosc As Object, Domyslna As Object) As Object
        If Wartosc Is Nothing OrElse IsDBNull(Wartosc) Then Return Domyslna
        Return Wartosc
    End Function

    ''' <summary>The text ending in Znak.</summary>
    Public Function JK_LastChar(Tekst As String, Znak As String) As String
        If Tekst.EndsWith(Znak) Then Return Tekst
        Return Tekst & Znak
    End Function

    ''' <summary>
    ''' Hides a value before it is written to the registry. The maker's cipher is not to be had:
    ''' the stand-in gives a one-way digest of the text and the key, whichever way it is asked.
    ''' </summary>
    Public Function JK_Kr(Tekst As String, Szyfruj As Boolean, Klucz As String) As String
        Using Skrot As Security.Cryptography.SHA256 = Security.Cryptography.SHA256.Create()
            Return BitConverter.ToString(Skrot.ComputeHash(Text.Encoding.UTF8.GetBytes(Klucz & Tekst))).Replace("-", "")
        End Using
    End Function
End Module
