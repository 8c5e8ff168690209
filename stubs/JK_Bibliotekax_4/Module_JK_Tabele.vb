' Stand-in for JK_Bibliotekax_4.Module_JK_Tabele, written from what JK_OPT2EPP calls. The Optima
' database (SQL Server) is stood in for by PostgreSQL holding the CDN tables (stubs/cdn.sql); the
' SQL that the program builds passes through as it is.
Public Module Module_JK_Tabele
    ''' <summary>The program works on an Optima company database.</summary>
    Public _Wspolpraca_Z_Optima As Boolean = False
    ''' <summary>Check at connection that the database is one the program can work on (it has the CDN schema).</summary>
    Public _Sprawdzac_Wersje As Boolean = False

    ''' <summary>The connection string: the setting JK_POLACZENIE, else the stand-in database on this machine.</summary>
    Private ReadOnly Property Polaczenie As String
        Get
            Return If(Environment.GetEnvironmentVariable("JK_POLACZENIE"), "Host=localhost;Database=optima;Username=optima;Password=optima")
        End Get
    End Property

    Private _Forma As Form

    ''' <summary>
    ''' Opens the connection and sets Forma.Tag to True when it opened, False when not. Moduly names
    ''' the Optima modules that the program asks for; the stand-in database has no modules to check.
    ''' </summary>
    Public Sub Ustal_Connection(Forma As Form, Pokaz_Blad As Boolean, Moduly As String, Zapamietaj As Boolean)
        _Forma = Forma
        Try
            Using Conn As New Npgsql.NpgsqlConnection(Polaczenie)
                Conn.Open()
                If _Wspolpraca_Z_Optima And _Sprawdzac_Wersje Then
                    Using Cmd As New Npgsql.NpgsqlCommand("SELECT count(*) FROM information_schema.schemata WHERE schema_name = 'cdn'", Conn)
                        If CInt(Cmd.ExecuteScalar()) = 0 Then Throw New InvalidOperationException("Baza nie jest bazą firmy Optimy (brak schematu CDN).")
                    End Using
                End If
            End Using
            Forma.Tag = True
        Catch ex As Exception
            Blad(ex, "", Pokaz_Blad)
            Forma.Tag = False
        End Try
    End Sub

    ''' <summary>SELECT Pola FROM Z [WHERE Gdzie] [ORDER BY Sortuj]; an empty table after an error.</summary>
    Public Function Tabela_Select(Pola As String, Z As String, Gdzie As String, Sortuj As String, Pokaz_Blad As Boolean, Timeout As Integer) As DataTable
        Dim SQL As String = "SELECT " & Pola & " FROM " & Z
        If Gdzie.Trim <> "" Then SQL &= " WHERE " & Gdzie
        If Sortuj.Trim <> "" Then SQL &= " ORDER BY " & Sortuj
        Dim Tabela As New DataTable
        Try
            Using Conn As New Npgsql.NpgsqlConnection(Polaczenie), Cmd As New Npgsql.NpgsqlCommand(SQL, Conn)
                If Timeout > 0 Then Cmd.CommandTimeout = Timeout
                Conn.Open()
                Using Czytnik = Cmd.ExecuteReader()
                    Tabela.Load(Czytnik)
                End Using
            End Using
        Catch ex As Exception
            Blad(ex, SQL, Pokaz_Blad)
            Return New DataTable
        End Try
        Return Tabela
    End Function

    ''' <summary>Executes a statement; False after an error.</summary>
    Public Function Tabela_WykonajPolecenie(SQL As String, Pokaz_Blad As Boolean, Timeout As Integer) As Boolean
        Try
            Using Conn As New Npgsql.NpgsqlConnection(Polaczenie), Cmd As New Npgsql.NpgsqlCommand(SQL, Conn)
                If Timeout > 0 Then Cmd.CommandTimeout = Timeout
                Conn.Open()
                Cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            Blad(ex, SQL, Pokaz_Blad)
            Return False
        End Try
    End Function

    ''' <summary>Sends a database error where the JK_Module1 flags say.</summary>
    Private Sub Blad(ex As Exception, SQL As String, Pokaz_Blad As Boolean)
        If _Bledy_Do_Logu Then
            IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "JK_Bledy.log"), Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & ex.Message & vbCrLf & SQL & vbCrLf)
        End If
        If _Bledy_Do_Statusu AndAlso TypeOf _Forma Is Form_Pusta Then CType(_Forma, Form_Pusta).TSL_Status.Text = ex.Message
        If _Bledy_Do_Komunikatu Or Pokaz_Blad Then
            JK_Komunikat(JK_Funkcje_Graficzne._Tlo.ttlo_Zolty, JK_Funkcje_Graficzne._Ikona.ii_OstrzezenieBEZTLA, "Błąd bazy danych", ex.Message)
        End If
    End Sub
End Module
