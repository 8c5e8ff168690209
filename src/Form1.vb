' Exports documents from the CDN tables to an EPP text file and records each exported document in
' its own JK_OPT2EPP table. The constructor sets library options, calls Ustal_Connection and
' creates the tracking table, and Form1_Load then fills the warehouse list and the date range.
' Every filter control marks the list stale and disables saving until Button_Wczytaj runs
' Wczytaj_Dane, which builds SQL from the filters and stores the result in _Dokumenty for the
' grid. Button_Zapisz runs Zapisz_PLIK, which picks rows from _Dokumenty, writes one [INFO]
' section and then a [NAGLOWEK] and a [ZAWARTOSC] section per document, and inserts a tracking row
' for each. The _load flag keeps the change handlers quiet while the form is being filled.
Imports System.IO
Public Class Form1
    '
    Private JK_Progres As New JK_Bibliotekax_4.JK_Progress
    Public GenerujDokumenty_BLAD As Boolean = False
    '
    Public _load As Boolean = True
    ''' <summary>
    ''' Holds the rows from the last Wczytaj_Dane call. Zapisz_PLIK selects from this table and does
    ''' not query again, so an export always uses the data as it was at the last load.
    ''' </summary>
    Private _Dokumenty As New DataTable
    '
    Private Data_Od_Dokumentow As String = ""
    '
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Registers the extra parameter whose value Form1_Load later reads back under the same key
        ' into Data_Od_Dokumentow. That value becomes a lower bound on document dates in every
        ' query.
        JK_Bibliotekax_4.JK_Module1.MyApp_Par_Dodatkowe.AddNew("Eksportuj dokumenty od dnia", "2018-01-01")
        JK_Bibliotekax_4.JK_Funkcje_Graficzne.JK_Dodaj_Handler_MouseEnter_Leave(Me)
        JK_Bibliotekax_4.Module_JK_Tabele._Wspolpraca_Z_Optima = True
        JK_Bibliotekax_4.Module_JK_Tabele._Sprawdzac_Wersje = True
        JK_Bibliotekax_4.JK_Module1._Bledy_Do_Komunikatu = False
        JK_Bibliotekax_4.JK_Module1._Bledy_Do_Logu = True
        JK_Bibliotekax_4.JK_Module1._Bledy_Do_Statusu = True
        JK_Bibliotekax_4.Module_JK_Tabele.Ustal_Connection(Me, True, "KB;KP", True)
        ' 
        Sprawdz_Tabele()
        '
        If Tag = False Then End
    End Sub
    '
    Sub Sprawdz_Tabele()
        ' The script creates JK_OPT2EPP only when no user table of that name exists, so it is safe
        ' to run at every start. Each row links a document id (JK_OPT2EPP_TrNID) to an export flag
        ' and time. Wczytaj_Dane reads these rows to tell new documents from exported ones, and
        ' Zapisz_PLIK adds them.
        Dim SQL_CreateTable As String = ""
        SQL_CreateTable &= "SET ANSI_NULLS ON" & vbCrLf
        SQL_CreateTable &= "SET QUOTED_IDENTIFIER ON" & vbCrLf
        SQL_CreateTable &= "IF not EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[JK_OPT2EPP]') AND type in (N'U'))" & vbCrLf
        SQL_CreateTable &= "CREATE TABLE [dbo].[JK_OPT2EPP](" & vbCrLf
        SQL_CreateTable &= "[JK_OPT2EPP_ID] [int] IDENTITY(1,1) NOT NULL," & vbCrLf
        SQL_CreateTable &= "[JK_OPT2EPP_TrNID] [int] NOT NULL," & vbCrLf
        SQL_CreateTable &= "[JK_OPT2EPP_Eksport] [bit] NOT NULL," & vbCrLf
        SQL_CreateTable &= "[JK_OPT2EPP_Data] [datetime] NULL," & vbCrLf
        SQL_CreateTable &= "CONSTRAINT [PK_JK_OPT2EPP] PRIMARY KEY CLUSTERED " & vbCrLf
        SQL_CreateTable &= "(" & vbCrLf
        SQL_CreateTable &= "[JK_OPT2EPP_ID] Asc" & vbCrLf
        SQL_CreateTable &= ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" & vbCrLf
        SQL_CreateTable &= ") ON [PRIMARY]" & vbCrLf
        '
        JK_Bibliotekax_4.Module_JK_Tabele.Tabela_WykonajPolecenie(SQL_CreateTable, False, 0)
        '
    End Sub
    '
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '
        Dim Dema As Object = JK_Bibliotekax_4.Module_JK_Licencja._Czy_Wersja_Demo
        'Pokazanie naglowkow
        SS_Dolny.Visible = True
        ' Both status strips are shown here, and not in the designer, so they appear only once the
        ' form is loading.
        SS_Gorny.Visible = True
        '
        JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("Parametry2", JK_Bibliotekax_4.Module_JK_Funkcje.JK_Kr(JK_Bibliotekax_4.Module_JK_Funkcje.JK_Kr(Now.ToString() & 12345, True, ""), True, ""), False)
        '
        Me.Text = "OPT 2 EPP Rachmistrz / Rewizor [" & JK_Bibliotekax_4.Module_JK_Licencja._Licencja_Wersja & " ver." & My.Application.Info.Version.ToString() & "]"
        '
        ComboBox_Magazyny.DataSource = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("Mag_MagId, Mag_Symbol", "cdn.Magazyny", "Mag_NieAktywny = 0", "", False, 0)
        ' The combo lists only active warehouses (Mag_NieAktywny = 0). Its value, the warehouse
        ' id, filters the SQL query in Wczytaj_Dane. Its displayed symbol filters the loaded rows
        ' and names the output file in Zapisz_PLIK.
        ComboBox_Magazyny.DisplayMember = "Mag_Symbol"
        ComboBox_Magazyny.ValueMember = "Mag_MagId"

        ' The formatted string is converted back to a date, so the picker starts on the 1st of the
        ' current month.
        DateTimePicker1.Value = Format(Now, "yyyy-MM-01")
        ' The 1st of the month plus one month minus one day gives the last day of the current
        ' month. For a day in a 30-day month the default range runs from the 1st to the 30th.
        DateTimePicker2.Value = CDate(Format(Now, "yyyy-MM-01")).AddMonths(1).AddDays(-1)
        ' In the demo version the range is narrowed to days 1 to 10 of the start month. The two
        ' DateTimePicker handlers apply this rule again after every change.
        If JK_Bibliotekax_4.Module_JK_Licencja._Czy_Wersja_Demo = True Then
            DateTimePicker1.Value = Format(DateTimePicker1.Value, "yyyy-MM-01")
            DateTimePicker2.Value = Format(DateTimePicker1.Value, "yyyy-MM-10")
            JK_Bibliotekax_4.Module_Komunikat.JK_Komunikat(JK_Bibliotekax_4.JK_Funkcje_Graficzne._Tlo.ttlo_Zolty, JK_Bibliotekax_4.JK_Funkcje_Graficzne._Ikona.ii_OstrzezenieBEZTLA, "", "||Wersja DEMO eksportuje dokumenty od pierwszego dnia miesiąca do dziesiątego (01 do 10)!")
        End If
        ' These columns start hidden to match the default mode, in which only documents that have
        ' not been exported are loaded. The RadioButton handlers show them again in the other
        ' modes.
        DGV_Dok.Columns("DGV_Dok_wyslij").Visible = False
        DGV_Dok.Columns("DGV_Dok_Eksport").Visible = False
        '
        Data_Od_Dokumentow = JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj("Eksportuj dokumenty od dnia", False).ToString.Trim
        ' Only from this point do the change handlers react. Filling the combo and the pickers
        ' above raises their events while _load is still True, so those handlers return at once.
        _load = False
        '
        TSL_Status.Visible = True
        TSL_Status.Text = ""
    End Sub
    '
    Public Sub Konfiguracja_Call()
        ' The configuration form is shown modally and owned by this form, so this form stays
        ' blocked until it closes.
        Dim Konfiguracja As New Form2
        Konfiguracja.SS_Gorny.Visible = True
        Konfiguracja.ShowDialog(Me)
    End Sub

    '
    Private Sub Button_Wczytaj_Click(sender As Object, e As EventArgs) Handles Button_Wczytaj.Click
        ' After a reload the stale marks are cleared. In checked mode saving stays off here, and
        ' DGV_Dok_CellClick turns it on once at least one row is ticked.
        Call Wczytaj_Dane()
        Button_Wczytaj.Image = My.Resources.PIORUN
        Button_Zapisz.Enabled = Not RadioButton_Check.Checked
        GroupBox5.ForeColor = Color.Black
        GroupBox5.Text = "Dokumenty"
    End Sub

    ''' <summary>
    ''' Any change to the filters makes the loaded list outdated. The red caption, the warning icon
    ''' and the disabled save button force a reload before export. DGV_Dok_CellClick compares the
    ''' caption text with "Dokumenty" to detect this stale state.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        If _load = True Then Exit Sub
        If JK_Bibliotekax_4.Module_JK_Licencja._Czy_Wersja_Demo = True Then
            DateTimePicker1.Value = Format(DateTimePicker1.Value, "yyyy-MM-01")
            DateTimePicker2.Value = Format(DateTimePicker1.Value, "yyyy-MM-10")
        End If
        ' Moves the end date forward so that the BETWEEN range in Wczytaj_Dane is never empty
        ' because of reversed bounds.
        If DateTimePicker1.Value > DateTimePicker2.Value Then DateTimePicker2.Value = DateTimePicker1.Value
        GroupBox5.ForeColor = Color.Red
        GroupBox5.Text = "! Odśwież dokumenty !"
        Button_Wczytaj.Image = My.Resources.POPRUN_WYKRZYKNIK
        Button_Zapisz.Enabled = False
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        If _load = True Then Exit Sub
        If JK_Bibliotekax_4.Module_JK_Licencja._Czy_Wersja_Demo = True Then
            DateTimePicker1.Value = Format(DateTimePicker1.Value, "yyyy-MM-01")
            DateTimePicker2.Value = Format(DateTimePicker1.Value, "yyyy-MM-10")
        End If
        If DateTimePicker1.Value > DateTimePicker2.Value Then DateTimePicker2.Value = DateTimePicker1.Value
        GroupBox5.ForeColor = Color.Red
        GroupBox5.Text = "! Odśwież dokumenty !"
        Button_Wczytaj.Image = My.Resources.POPRUN_WYKRZYKNIK
        Button_Zapisz.Enabled = False
    End Sub

    ''' <summary>
    ''' Switching between the two warehouse radio buttons raises CheckedChanged on both of them.
    ''' Only the one that becomes checked changes the combo's Enabled state, while both mark the
    ''' list stale.
    ''' </summary>
    Private Sub RadioButton_Magazyn_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_Magazyn.CheckedChanged
        If _load = True Then Exit Sub
        If RadioButton_Magazyn.Checked = True Then
            ComboBox_Magazyny.Enabled = True
        End If
        GroupBox5.ForeColor = Color.Red
        GroupBox5.Text = "! Odśwież dokumenty !"
        Button_Wczytaj.Image = My.Resources.POPRUN_WYKRZYKNIK
        Button_Zapisz.Enabled = False
    End Sub

    Private Sub ComboBox_Magazyny_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Magazyny.SelectedIndexChanged
        If _load = True Then Exit Sub
        GroupBox5.ForeColor = Color.Red
        GroupBox5.Text = "! Odśwież dokumenty !"
        Button_Wczytaj.Image = My.Resources.POPRUN_WYKRZYKNIK
        Button_Zapisz.Enabled = False
    End Sub

    ''' <summary>
    ''' With all warehouses chosen, the combo is disabled and Wczytaj_Dane adds no warehouse filter.
    ''' </summary>
    Private Sub RadioButton_Magazyn_ALL_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_Magazyn_ALL.CheckedChanged
        If _load = True Then Exit Sub
        If RadioButton_Magazyn_ALL.Checked = True Then
            ComboBox_Magazyny.Enabled = False
        End If
        GroupBox5.ForeColor = Color.Red
        GroupBox5.Text = "! Odśwież dokumenty !"
        Button_Wczytaj.Image = My.Resources.POPRUN_WYKRZYKNIK
        Button_Zapisz.Enabled = False
    End Sub

    ''' <summary>
    ''' In new-only mode every loaded row is still unexported, so both the tick column and the
    ''' export-flag column are hidden.
    ''' </summary>
    Private Sub RadioButton_NEW_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_NEW.CheckedChanged
        If _load = True Then Exit Sub
        DGV_Dok.Columns("DGV_Dok_wyslij").Visible = False
        DGV_Dok.Columns("DGV_Dok_Eksport").Visible = False
        GroupBox5.ForeColor = Color.Red
        GroupBox5.Text = "! Odśwież dokumenty !"
        Button_Wczytaj.Image = My.Resources.POPRUN_WYKRZYKNIK
        Button_Zapisz.Enabled = False
    End Sub

    ''' <summary>
    ''' The all-documents mode loads exported rows too and shows the Eksport flag so they can be
    ''' told apart, but it has no tick column.
    ''' </summary>
    Private Sub RadioButton_ALL_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_ALL.CheckedChanged
        If _load = True Then Exit Sub
        DGV_Dok.Columns("DGV_Dok_wyslij").Visible = False
        DGV_Dok.Columns("DGV_Dok_Eksport").Visible = True
        GroupBox5.ForeColor = Color.Red
        GroupBox5.Text = "! Odśwież dokumenty !"
        Button_Wczytaj.Image = My.Resources.POPRUN_WYKRZYKNIK
        Button_Zapisz.Enabled = False
    End Sub
    '
    Private Sub RadioButton_Check_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_Check.CheckedChanged
        If _load = True Then Exit Sub
        DGV_Dok.Columns("DGV_Dok_wyslij").Visible = True
        DGV_Dok.Columns("DGV_Dok_Eksport").Visible = True
        GroupBox5.ForeColor = Color.Red
        GroupBox5.Text = "! Odśwież dokumenty !"
        Button_Wczytaj.Image = My.Resources.POPRUN_WYKRZYKNIK
        Button_Zapisz.Enabled = False
    End Sub
    '
    Private Sub CheckBox_FS_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_FS.CheckedChanged
        If _load = True Then Exit Sub
        GroupBox5.ForeColor = Color.Red
        GroupBox5.Text = "! Odśwież dokumenty !"
        Button_Wczytaj.Image = My.Resources.POPRUN_WYKRZYKNIK
        Button_Zapisz.Enabled = False
    End Sub

    Private Sub CheckBox_FSkor_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_FSkor.CheckedChanged
        If _load = True Then Exit Sub
        GroupBox5.ForeColor = Color.Red
        GroupBox5.Text = "! Odśwież dokumenty !"
        Button_Wczytaj.Image = My.Resources.POPRUN_WYKRZYKNIK
        Button_Zapisz.Enabled = False
    End Sub

    Private Sub CheckBox_PA_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_PA.CheckedChanged
        If _load = True Then Exit Sub
        GroupBox5.ForeColor = Color.Red
        GroupBox5.Text = "! Odśwież dokumenty !"
        Button_Wczytaj.Image = My.Resources.POPRUN_WYKRZYKNIK
        Button_Zapisz.Enabled = False
    End Sub

    Private Sub CheckBox_PAkor_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_PAkor.CheckedChanged
        If _load = True Then Exit Sub
        GroupBox5.ForeColor = Color.Red
        GroupBox5.Text = "! Odśwież dokumenty !"
        Button_Wczytaj.Image = My.Resources.POPRUN_WYKRZYKNIK
        Button_Zapisz.Enabled = False
    End Sub

    Private Sub CheckBox_FZ_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_FZ.CheckedChanged
        If _load = True Then Exit Sub
        GroupBox5.ForeColor = Color.Red
        GroupBox5.Text = "! Odśwież dokumenty !"
        Button_Wczytaj.Image = My.Resources.POPRUN_WYKRZYKNIK
        Button_Zapisz.Enabled = False
    End Sub

    Private Sub CheckBox_FZkor_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_FZkor.CheckedChanged
        If _load = True Then Exit Sub
        GroupBox5.ForeColor = Color.Red
        GroupBox5.Text = "! Odśwież dokumenty !"
        Button_Wczytaj.Image = My.Resources.POPRUN_WYKRZYKNIK
        Button_Zapisz.Enabled = False
    End Sub

    ''' <summary>
    ''' The rVAT box does not filter by type. It adds an inner join to CDN.VatNag, which keeps only
    ''' documents that have a matching VaN_TrnID row.
    ''' </summary>
    Private Sub CheckBox_rVAT_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_rVAT.CheckedChanged
        If _load = True Then Exit Sub
        GroupBox5.ForeColor = Color.Red
        GroupBox5.Text = "! Odśwież dokumenty !"
        Button_Wczytaj.Image = My.Resources.POPRUN_WYKRZYKNIK
        Button_Zapisz.Enabled = False
    End Sub

    ''' <summary>
    ''' Row index -1 is the header row, so clicks there toggle nothing. The tick is flipped by hand
    ''' on the cell value, and the count below is then taken from all grid rows.
    ''' </summary>
    Private Sub DGV_Dok_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Dok.CellClick
        If e.RowIndex >= 0 Then
            If e.ColumnIndex = DGV_Dok.Columns("DGV_Dok_wyslij").Index Then
                DGV_Dok.Rows(e.RowIndex).Cells("DGV_Dok_wyslij").Value = Not DGV_Dok.Rows(e.RowIndex).Cells("DGV_Dok_wyslij").Value
            End If
        End If
        Dim ile As Integer
        If RadioButton_Check.Checked = True Then
            ile = 0
            For Each Row As DataGridViewRow In DGV_Dok.Rows()
                ' CBool handles an unset cell, and a tick that was never set counts as not ticked.
                If (CBool(Row.Cells("DGV_Dok_wyslij").Value) = True) Then
                    ile += 1
                End If
            Next
            ' Example: with three rows ticked, the button reads "(zaznaczonych dokumentów: 3)".
            ' This text replaces the total count set by Wczytaj_Dane.
            Button_Zapisz.Text = "Rozpocznij eksport do pliku EPP (zaznaczonych dokumentów: " & ile & ")"
            ' In "checked" mode saving is allowed only while at least one row is ticked and the list
            ' is not marked stale.
            Button_Zapisz.Enabled = (ile > 0) And GroupBox5.Text = "Dokumenty"
        End If
    End Sub

    Private Sub Button_Zapisz_Click(sender As Object, e As EventArgs) Handles Button_Zapisz.Click
        Call Zapisz_PLIK()
    End Sub

    ''' <summary>EPP text fields are quoted; a quote inside one is doubled.</summary>
    Private Function Tekst_EPP(Wartosc As Object) As String
        ' A DBNull column value turns into an empty string here. Example: the text A "B" becomes A
        ' ""B"", and the caller adds the outer quotes.
        Return Wartosc.ToString.Replace("""", """""")
    End Function
    '
    Private Sub Wczytaj_Dane()
        '
        Dim SQL_Fields As String = "TrN_PodID, TrN_ZwrId, TrN_Export, TrN_TrNID, TrN_TypDokumentu, TrN_NumerPelny, TrN_DataDok, TrN_DataWys, " &
        " TrN_DataOpe, TrN_NumerObcy, TrN_DataKur, TrN_Korekta, TrN_PodNazwa1, " &
        " TrN_PodNazwa2, TrN_PodNazwa3, TrN_PodKraj, TrN_PodWojewodztwo, TrN_PodPowiat, " &
        " TrN_PodGmina, TrN_PodUlica, TrN_PodNrDomu, TrN_PodNrLokalu, TrN_PodMiasto, " &
        " TrN_PodKodPocztowy, TrN_PodPoczta, TrN_PodAdres2, TrN_PodNipKraj, TrN_PodNipE, CDN.FormyPlatnosci.FPl_Nazwa, TrN_Termin, TrN_RazemNetto, TrN_RazemVAT, TrN_RazemBrutto, " &
        " TrN_RazemNettoWal, TrN_RazemVATWal, TrN_RazemBruttoWal, case when TrN_Waluta = '' then 'PLN' else TrN_Waluta end as TrN_Waluta, TrN_KursL, TrN_KursM, TrN_TypNB, Mag_Symbol"
        ' TrN_MagZrdId links each document to its warehouse. The same column is compared with the
        ' selected warehouse id below, so the joined Mag_Symbol always belongs to the filtered
        ' warehouse.
        Dim SQL_Join As String = " CDN.TraNag INNER JOIN CDN.FormyPlatnosci ON CDN.TraNag.TrN_FPlId = CDN.FormyPlatnosci.FPl_FPlId INNER JOIN CDN.Magazyny ON CDN.TraNag.TrN_MagZrdId = CDN.Magazyny.Mag_MagId " & IIf(CheckBox_rVAT.Checked = True, " INNER JOIN CDN.VatNag ON CDN.TraNag.TrN_TrNID = CDN.VatNag.VaN_TrnID ", "")
        ' Three conditions are always present: the configured start date, TrN_Bufor = 0, and the
        ' picker range. BETWEEN includes both ends, and both dates are sent as yyyy-MM-dd
        ' literals.
        Dim SQL_Where As String = "(TrN_DataDok >= '" & Data_Od_Dokumentow.Replace("'", "''") & "') and (CDN.TraNag.TrN_Bufor = 0) and (TrN_DataDok BETWEEN '" & Format(DateTimePicker1.Value, "yyyy-MM-dd") & "' and '" & Format(DateTimePicker2.Value, "yyyy-MM-dd") & "' )"
        Dim SQL_TypDok As String = ""
        ' Each ticked box adds one type-and-correction pair, joined with OR through JK_Czy_Puste.
        ' Example: with FS and PA ticked, the filter becomes (302 and Korekta = 0) or (305 and
        ' Korekta = 0). With no box ticked, no type condition is added and all types load.
        If CheckBox_FS.Checked = True Then SQL_TypDok = JK_Bibliotekax_4.Module_JK_Funkcje.JK_Czy_Puste(SQL_TypDok, " or ", True) & " ( (CDN.TraNag.TrN_TypDokumentu = 302) AND (TrN_Korekta = 0 ) ) "
        If CheckBox_FSkor.Checked = True Then SQL_TypDok = JK_Bibliotekax_4.Module_JK_Funkcje.JK_Czy_Puste(SQL_TypDok, " or ", True) & " ( (CDN.TraNag.TrN_TypDokumentu = 302) AND (TrN_Korekta <> 0 ) ) "
        '
        If CheckBox_PA.Checked = True Then SQL_TypDok = JK_Bibliotekax_4.Module_JK_Funkcje.JK_Czy_Puste(SQL_TypDok, " or ", True) & " ( (CDN.TraNag.TrN_TypDokumentu = 305) AND (TrN_Korekta = 0 ) ) "
        If CheckBox_PAkor.Checked = True Then SQL_TypDok = JK_Bibliotekax_4.Module_JK_Funkcje.JK_Czy_Puste(SQL_TypDok, " or ", True) & " ( (CDN.TraNag.TrN_TypDokumentu = 305) AND (TrN_Korekta <> 0 ) ) "
        '
        If CheckBox_FZ.Checked = True Then SQL_TypDok = JK_Bibliotekax_4.Module_JK_Funkcje.JK_Czy_Puste(SQL_TypDok, " or ", True) & " ( (CDN.TraNag.TrN_TypDokumentu = 301) AND (TrN_Korekta = 0 ) ) "
        If CheckBox_FZkor.Checked = True Then SQL_TypDok = JK_Bibliotekax_4.Module_JK_Funkcje.JK_Czy_Puste(SQL_TypDok, " or ", True) & " ( (CDN.TraNag.TrN_TypDokumentu = 301) AND (TrN_Korekta <> 0 ) ) "
        '
        If SQL_TypDok.Trim <> "" Then
            ' The OR group is wrapped in its own parentheses so that it binds as a whole to the
            ' AND conditions already in SQL_Where.
            SQL_Where = JK_Bibliotekax_4.Module_JK_Funkcje.JK_Czy_Puste(SQL_Where, " and ", True) & " ( " & SQL_TypDok & " ) "
        End If
        '
        Dim SQL_Magazyn As String = ""
        ' Only the radio button decides here. With all warehouses chosen, SQL_Magazyn stays empty
        ' and no warehouse condition is added.
        If RadioButton_Magazyn.Checked = True Then SQL_Magazyn = " ( TrN_MagZrdId = " & ComboBox_Magazyny.SelectedValue & " ) "
        If SQL_Magazyn.Trim <> "" Then
            SQL_Where = JK_Bibliotekax_4.Module_JK_Funkcje.JK_Czy_Puste(SQL_Where, " and ", True) & " ( " & SQL_Magazyn & " ) "
        End If
        '
        Dim SQL_Eksport As String = ""
        ' Exactly one mode applies. New-only adds a NOT EXISTS filter against JK_OPT2EPP. The
        ' checked and all modes load every matching document and add a computed Eksport column,
        ' which is 1 when a tracking row exists and 0 otherwise.
        If RadioButton_NEW.Checked = True Then SQL_Eksport = " ( not exists(SELECT JK_OPT2EPP_ID FROM JK_OPT2EPP WHERE (JK_OPT2EPP_TrNID = TrN_TrNID)) ) " Else If RadioButton_Check.Checked = True Then SQL_Fields &= " , " & "( case when exists(SELECT JK_OPT2EPP_ID FROM JK_OPT2EPP WHERE (JK_OPT2EPP_TrNID = TrN_TrNID)) then 1 else 0 end ) as  Eksport " Else If RadioButton_ALL.Checked = True Then SQL_Fields &= " , " & "( case when exists(SELECT JK_OPT2EPP_ID FROM JK_OPT2EPP WHERE (JK_OPT2EPP_TrNID = TrN_TrNID)) then 1 else 0 end ) as  Eksport "
        If SQL_Eksport.Trim <> "" Then
            SQL_Where = JK_Bibliotekax_4.Module_JK_Funkcje.JK_Czy_Puste(SQL_Where, " and ", True) & " ( " & SQL_Eksport & " ) "
        End If
        ' The filters are joined with AND, because JK_Czy_Puste adds " and " before each appended
        ' group.
        _Dokumenty = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select(SQL_Fields, SQL_Join, SQL_Where, "", False, 0)
        Button_Zapisz.Text = "Rozpocznij eksport do pliku EPP (dokumentów: " & _Dokumenty.Rows.Count & ")"
        '
        DGV_Dok.AutoGenerateColumns = False
        DGV_Dok.DataSource = _Dokumenty
    End Sub
    '
    Private Sub Zapisz_PLIK()
        '
        Dim Nazwa1101 As String = ""
        Dim FirIII As String = ""
        Dim AdresF1 As String = ""
        Dim AdresF2 As String = ""
        Dim AdresF3 As String = ""
        Dim AdresF4 As String = ""
        ' Ordering by Fir_Numer matters because some values are concatenated below. The parts of
        ' AdresF1 and AdresF4 are joined in ascending number order.
        Dim Firma_Dane As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("Fir_Numer, Fir_Wartosc", "CDN.Firma", "Fir_Numer in (1101,1119,1156, 1157,1152,1153,1149, 1150, 1151)", "Fir_Numer", False, 0)
        For Each Row As DataRow In Firma_Dane.Rows()
            Select Case Row("Fir_Numer")
                Case 1101
                    Nazwa1101 = Row("Fir_Wartosc")
                Case 1119
                    FirIII = Tekst_EPP(Row("Fir_Wartosc"))
                ' Each joined part is followed by a space, so these fields keep one trailing space
                ' in the file.
                Case 1156, 1157
                    AdresF1 &= Tekst_EPP(Row("Fir_Wartosc")) & " "
                Case 1152
                    AdresF2 = Tekst_EPP(Row("Fir_Wartosc"))
                Case 1153
                    AdresF3 = Tekst_EPP(Row("Fir_Wartosc"))
                Case 1149, 1150, 1151
                    AdresF4 &= Tekst_EPP(Row("Fir_Wartosc")) & " "
            End Select
        Next
        '
        Dim NazwaMagazynu As String = ComboBox_Magazyny.Text
        Dim MagRejestr As String = "All"
        Dim MagNazwa As String = "Wszystkie magazyny"
        '
        Dim DokumentyId As String = ""
        ' Builds a comma-separated list of the ticked document ids, for example "12,15". If
        ' nothing is ticked the list stays empty and no id filter is applied, but
        ' DGV_Dok_CellClick keeps saving disabled in that case.
        If RadioButton_Check.Checked = True Then
            For Each row As DataGridViewRow In DGV_Dok.Rows
                If row.Cells("DGV_Dok_wyslij").Value = True Then DokumentyId = JK_Bibliotekax_4.Module_JK_Funkcje.JK_Czy_Puste(DokumentyId, ",", True) & row.Cells("DGV_Dok_ID").Value
            Next
        End If
        '
        Dim Dane() As DataRow
        If RadioButton_Magazyn_ALL.Checked = True Then
            ' DataTable.Select filters the rows already in memory. Example: for ids "12,15" the
            ' expression is Mag_Symbol <> '' and Trn_TrnID in (12,15).
            Dane = _Dokumenty.Select("Mag_Symbol <> ''" & IIf(DokumentyId.Trim <> "", " and Trn_TrnID in (" & DokumentyId & ")", ""))
            NazwaMagazynu = "Wszystkie"
        Else
            ' A single warehouse is matched on the symbol shown in the combo, with quotes doubled
            ' for the filter expression. Its register and name are then read for the [INFO] line.
            Dane = _Dokumenty.Select("Mag_Symbol = '" & NazwaMagazynu.Replace("'", "''") & "'" & IIf(DokumentyId.Trim <> "", " and Trn_TrnID in (" & DokumentyId & ")", ""))
            Dim Magazyn As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("Mag_Rejestr, Mag_Nazwa", "cdn.Magazyny", "Mag_Symbol = '" & NazwaMagazynu.Replace("'", "''") & "'", "", False, 0)
            ' Rows(0) requires the chosen symbol to exist in cdn.Magazyny. MagRejestr and MagNazwa
            ' keep their "All" defaults only in the all-warehouses branch.
            MagRejestr = Magazyn.Rows(0).Item("Mag_Rejestr")
            MagNazwa = Magazyn.Rows(0).Item("Mag_Nazwa")
        End If
        '
        Dim DataOd As String = Format(DateTimePicker1.Value, "yyyyMMdd000000")
        Dim DataDo As String = Format(DateTimePicker2.Value, "yyyyMMdd000000")
        '
        Dim ApplicationName As String = My.Application.Info.AssemblyName
        Dim FolderDialog As New FolderBrowserDialog
        ' If the folder dialog is cancelled, nothing is written, no tracking rows are added and no
        ' message is shown.
        If FolderDialog.ShowDialog = DialogResult.OK Then
            Me.Enabled = False
            JK_Progres.Label.Text = "Eksport dokumentów..."
            JK_Bibliotekax_4.module_jk_progres.JK_Progres_Pokaz_Center_Form(Me, JK_Progres)
            ' The file is created fresh in the chosen folder with the windows-1250 code page. Its
            ' name carries the warehouse and the current time, so each run writes a separate file.
            Dim _TextWriter As TextWriter = New StreamWriter(JK_Bibliotekax_4.Module_JK_Funkcje.JK_LastChar(FolderDialog.SelectedPath, "\") & "Eksport z Optimy (" & NazwaMagazynu & ") dnia " & Format(Now, "yyy-MM-dd HH-mm-ss") & ".epp", False, System.Text.Encoding.GetEncoding("windows-1250"))
            Dim tempwr As String = ""
            ' Whatever stops the loop, the documents written so far reach the file and the window
            ' is given back; the end message is shown only after a complete export.
            Try

            _TextWriter.WriteLine("[INFO]")
            ' The third field, 1250, matches the writer's code page. The two date fields repeat
            ' the selected range, followed by the time the file was created.
            _TextWriter.WriteLine("""1.05"",0,1250,""" & ApplicationName & """,""GT"",""" & FirIII & """,""" & AdresF1 & """,""" & AdresF2 & """,""" & AdresF3 & """,""" & AdresF4 & """,""" & Nazwa1101 & """,""" & MagRejestr & """,""" & NazwaMagazynu & """,""" & MagNazwa & """,,1," & DataOd & "," & DataDo & ",""Szef""," & Format(Now, "yyyyMMddHHmmss") & ",""Polska"",""PL"",,0")
            _TextWriter.WriteLine("")
            '
            For Each row As DataRow In Dane
                ' DoEvents lets the progress label repaint while the form is disabled during the
                ' loop.
                JK_Progres.Label.Text = "Eksport dokumentu: " & row("TrN_NumerPelny")
                Application.DoEvents()
                '
                Dim ZnakZml As String = ""
                ' DataKor and ZnakZml are reset on every pass, so with no corrected document found
                ' both fields of the reference stay empty.
                Dim DataKor As Object = Nothing
                ' Looks up the document that this one points to through TrN_ZwrId. Only the
                ' correction branches use its number and date, as the reference to the corrected
                ' document.
                Dim DokumentyKorygowane As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("TrN_NumerPelny, TrN_DataDok", "CDN.TraNag", "(TrN_TrNID = " & JK_Bibliotekax_4.Module_JK_Funkcje.JK_Null(row("TrN_ZwrId"), -1) & ")", "", False, 0)
                If DokumentyKorygowane.Rows.Count > 0 Then
                    ZnakZml = DokumentyKorygowane.Rows(0).Item("TrN_NumerPelny")
                    DataKor = DokumentyKorygowane.Rows(0).Item("TrN_DataDok")
                End If
                '
                Dim TrN_PodIDSymbol As String = ""
                ' When no contractor row matches, the contractor code field in the header is left
                ' empty.
                Dim Kontrahenci As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("Knt_Kod", "cdn.Kontrahenci", "Knt_Kntid = " & row("TrN_PodID"), "", False, 0)
                If Kontrahenci.Rows.Count > 0 Then
                    TrN_PodIDSymbol = Kontrahenci.Rows(0).Item("Knt_Kod")
                End If
                '
                _TextWriter.WriteLine("[NAGLOWEK]")
                ' Maps TrN_Export to the change code written in the header. Example: 3 becomes 2
                ' and 5 becomes 6. Values 6 and anything not listed leave 0. A separate flag
                ' written next to it is 1 whenever TrN_Export is not 0.
                Dim Typ_Zmiany As Integer = 0
                Select Case row("TrN_Export")
                    Case 0
                        Typ_Zmiany = 0
                    Case 1
                        Typ_Zmiany = 1
                    Case 2
                        Typ_Zmiany = 1
                    Case 3
                        Typ_Zmiany = 2
                    Case 4
                        Typ_Zmiany = 3
                    Case 5
                        Typ_Zmiany = 6
                    Case 7
                        Typ_Zmiany = 12
                End Select
                '
                tempwr = ""
                '
                If row("TrN_TypDokumentu") = 301 And row("TrN_Korekta") = 0 Then 'FZ
                    ' Purchase header. The document number is followed by the foreign number in
                    ' brackets. Amounts change a comma decimal separator to a dot, and the rate is
                    ' KursL / KursM, so 4.2 over 1 gives 4.2. Street, house and flat number are
                    ' joined, so "A", "5" and "3" give "A 5 \ 3", while an empty flat number gives
                    ' "A 5". An empty NIP country becomes PL.
                    tempwr = """FZ"",0,0," & row("TrN_TrNID") & ",""" & row("TrN_NumerPelny") & " (" & row("TrN_NumerObcy") & ")"",""SF"",""" & row("TrN_NumerPelny") & """,,,,,""" & TrN_PodIDSymbol & """,""" & Tekst_EPP(row("TrN_PodNazwa1")) & """,""" & Tekst_EPP((row("TrN_PodNazwa1") & " " & row("TrN_PodNazwa2") & " " & row("TrN_PodNazwa3")).trim) & """,""" & Tekst_EPP(row("TrN_PodMiasto")) & """,""" & Tekst_EPP(row("TrN_PodKodPocztowy")) & """,""" & Tekst_EPP((row("TrN_PodUlica") & " " & row("TrN_PodNrDomu") & IIf(row("TrN_PodNrLokalu").ToString.Trim <> "", " \ " & row("TrN_PodNrLokalu"), "")).trim) & """,""" & row("TrN_PodNipE") & """,""Zakup"",""Zakup towarów lub usług"",""" & Tekst_EPP(row("TrN_PodMiasto")) & """," & Format(row("TrN_DataWys"), "yyyyMMdd000000") & "," & Format(row("TrN_DataOpe"), "yyyyMMdd000000") & "," & Format(row("TrN_DataDok"), "yyyyMMdd000000") & ",10," & IIf(row("TrN_TypNB") = 1, 1, 0) & ",""Cena ostatniej dost."" ," & row("TrN_RazemNetto").ToString.Replace(",", ".") & "," & row("TrN_RazemVAT").ToString.Replace(",", ".") & "," & row("TrN_RazemBrutto").ToString.Replace(",", ".") & "," & row("TrN_RazemNetto").ToString.Replace(",", ".") & ",,0.0000,""" & row("FPl_Nazwa") & """," & Format(row("TrN_Termin"), "yyyyMMdd000000") & ",0.0000," & row("TrN_RazemBrutto").ToString.Replace(",", ".") & ",0,0,1,0,"";Szef""         ,""Szef"",,  0.0000,0.0000,""" & row("TrN_Waluta") & """," & (row("TrN_KursL") / row("TrN_KursM")).ToString.Replace(",", ".") & ",,,,,0," & IIf(row("TrN_Export") <> 0, 1, 0) & "," & Typ_Zmiany & ",""MasterCard"",0.0000,,0.0000,""" & row("TrN_PodKraj") & """,""" & IIf(row("TrN_PodNipKraj").ToString.Trim = "", "PL", row("TrN_PodNipKraj")) & """,0"
                ElseIf row("TrN_TypDokumentu") = 301 And row("TrN_Korekta") <> 0 Then 'FZkor
                    ' Same layout as FZ, plus a reference of "FZ " followed by the corrected
                    ' document's number and date. When no corrected document was found, both
                    ' reference fields are empty.
                    tempwr = """KFZ"",0,0," & row("TrN_TrNID") & ",""" & row("TrN_NumerPelny") & " (" & row("TrN_NumerObcy") & ")"",""SF"",""" & row("TrN_NumerPelny") & """,""FZ " & ZnakZml & """," & Format(DataKor, "yyyyMMdd000000") & ",,,""" & TrN_PodIDSymbol & """,""" & Tekst_EPP(row("TrN_PodNazwa1")) & """,""" & Tekst_EPP((row("TrN_PodNazwa1") & " " & row("TrN_PodNazwa2") & " " & row("TrN_PodNazwa3")).trim) & """,""" & Tekst_EPP(row("TrN_PodMiasto")) & """,""" & Tekst_EPP(row("TrN_PodKodPocztowy")) & """,""" & Tekst_EPP((row("TrN_PodUlica") & " " & row("TrN_PodNrDomu") & IIf(row("TrN_PodNrLokalu").ToString.Trim <> "", " \ " & row("TrN_PodNrLokalu"), "")).trim) & """,""" & row("TrN_PodNipE") & """,""Zakup"",""Zakup towarów lub usług"",""" & Tekst_EPP(row("TrN_PodMiasto")) & """," & Format(row("TrN_DataWys"), "yyyyMMdd000000") & "," & Format(row("TrN_DataOpe"), "yyyyMMdd000000") & "," & Format(row("TrN_DataDok"), "yyyyMMdd000000") & ",10," & IIf(row("TrN_TypNB") = 1, 1, 0) & ",""Cena ostatniej dost."" ," & row("TrN_RazemNetto").ToString.Replace(",", ".") & "," & row("TrN_RazemVAT").ToString.Replace(",", ".") & "," & row("TrN_RazemBrutto").ToString.Replace(",", ".") & "," & row("TrN_RazemNetto").ToString.Replace(",", ".") & ",,0.0000,""" & row("FPl_Nazwa") & """," & Format(row("TrN_Termin"), "yyyyMMdd000000") & ",0.0000," & row("TrN_RazemBrutto").ToString.Replace(",", ".") & ",0,0,1,0,"";Szef""         ,""Szef"",,  0.0000,0.0000,""" & row("TrN_Waluta") & """," & (row("TrN_KursL") / row("TrN_KursM")).ToString.Replace(",", ".") & ",,,,,0," & IIf(row("TrN_Export") <> 0, 1, 0) & "," & Typ_Zmiany & ",""MasterCard"",0.0000,,0.0000,""" & row("TrN_PodKraj") & """,""" & IIf(row("TrN_PodNipKraj").ToString.Trim = "", "PL", row("TrN_PodNipKraj")) & """,0"
                ElseIf row("TrN_TypDokumentu") = 302 And row("TrN_Korekta") = 0 Then 'FS
                    ' Sale header. Unlike FZ, the number-with-foreign-number field is left empty,
                    ' the place of issue is AdresF2 from the company settings, and the price type
                    ' and one numeric flag differ.
                    tempwr = """FS"",0,0," & row("TrN_TrNID") & ",,""SF"",""" & row("TrN_NumerPelny") & """,,,,,""" & TrN_PodIDSymbol & """,""" & Tekst_EPP(row("TrN_PodNazwa1")) & """,""" & Tekst_EPP((row("TrN_PodNazwa1") & " " & row("TrN_PodNazwa2") & " " & row("TrN_PodNazwa3")).trim) & """,""" & Tekst_EPP(row("TrN_PodMiasto")) & """,""" & Tekst_EPP(row("TrN_PodKodPocztowy")) & """,""" & Tekst_EPP((row("TrN_PodUlica") & " " & row("TrN_PodNrDomu") & IIf(row("TrN_PodNrLokalu").ToString.Trim <> "", " \ " & row("TrN_PodNrLokalu"), "")).trim) & """,""" & row("TrN_PodNipE") & """,""Sprzedaż"",""Sprzedaż dla klienta"",""" & AdresF2 & """," & Format(row("TrN_DataWys"), "yyyyMMdd000000") & "," & Format(row("TrN_DataOpe"), "yyyyMMdd000000") & "," & Format(row("TrN_DataDok"), "yyyyMMdd000000") & ",1," & IIf(row("TrN_TypNB") = 1, 1, 0) & ",""Hurtowa""   ," & row("TrN_RazemNetto").ToString.Replace(",", ".") & "," & row("TrN_RazemVAT").ToString.Replace(",", ".") & "," & row("TrN_RazemBrutto").ToString.Replace(",", ".") & ",0.0000,,0.0000,""" & row("FPl_Nazwa") & """," & Format(row("TrN_Termin"), "yyyyMMdd000000") & ",0.0000," & row("TrN_RazemBrutto").ToString.Replace(",", ".") & ",0,0,1,0,""Szef"",,,0.0000,0.0000,""" & row("TrN_Waluta") & """," & (row("TrN_KursL") / row("TrN_KursM")).ToString.Replace(",", ".") & ",,,,,0," & IIf(row("TrN_Export") <> 0, 1, 0) & "," & Typ_Zmiany & ",,0.0000,,0.0000,""" & row("TrN_PodKraj") & """,""" & IIf(row("TrN_PodNipKraj").ToString.Trim = "", "PL", row("TrN_PodNipKraj")) & """,0"
                ElseIf row("TrN_TypDokumentu") = 302 And row("TrN_Korekta") <> 0 Then 'FSkor
                    tempwr = """KFS"",0,0," & row("TrN_TrNID") & ",,""SF"",""" & row("TrN_NumerPelny") & """,""FS " & ZnakZml & """      ," & Format(DataKor, "yyyyMMdd000000") & ",,,""" & TrN_PodIDSymbol & """,""" & Tekst_EPP(row("TrN_PodNazwa1")) & """,""" & Tekst_EPP((row("TrN_PodNazwa1") & " " & row("TrN_PodNazwa2") & " " & row("TrN_PodNazwa3")).trim) & """,""" & Tekst_EPP(row("TrN_PodMiasto")) & """,""" & Tekst_EPP(row("TrN_PodKodPocztowy")) & """,""" & Tekst_EPP((row("TrN_PodUlica") & " " & row("TrN_PodNrDomu") & IIf(row("TrN_PodNrLokalu").ToString.Trim <> "", " \ " & row("TrN_PodNrLokalu"), "")).trim) & """,""" & row("TrN_PodNipE") & """,""Sprzedaż"",""Sprzedaż dla klienta"",""" & AdresF2 & """," & Format(row("TrN_DataWys"), "yyyyMMdd000000") & "," & Format(row("TrN_DataOpe"), "yyyyMMdd000000") & "," & Format(row("TrN_DataDok"), "yyyyMMdd000000") & ",1," & IIf(row("TrN_TypNB") = 1, 1, 0) & ",""Hurtowa""," & row("TrN_RazemNetto").ToString.Replace(",", ".") & "," & row("TrN_RazemVAT").ToString.Replace(",", ".") & "," & row("TrN_RazemBrutto").ToString.Replace(",", ".") & ",0.0000,,0.0000,""" & row("FPl_Nazwa") & """," & Format(row("TrN_Termin"), "yyyyMMdd000000") & ",0.0000," & row("TrN_RazemBrutto").ToString.Replace(",", ".") & ",0,0,1,0,""Szef"",,,0.0000,0.0000,""" & row("TrN_Waluta") & """," & (row("TrN_KursL") / row("TrN_KursM")).ToString.Replace(",", ".") & ",,,,,0," & IIf(row("TrN_Export") <> 0, 1, 0) & "," & Typ_Zmiany & ",,0.0000,,0.0000,""" & row("TrN_PodKraj") & """,""" & IIf(row("TrN_PodNipKraj").ToString.Trim = "", "PL", row("TrN_PodNipKraj")) & """,0"
                ElseIf row("TrN_TypDokumentu") = 305 And row("TrN_Korekta") = 0 Then 'PA
                    ' Receipt header. It has no contractor code, and the third field is 1 here,
                    ' while the other types write 0.
                    tempwr = """PA"",0,1," & row("TrN_TrNID") & ",,""SF"",""" & row("TrN_NumerPelny") & """,,,,,,""" & Tekst_EPP(row("TrN_PodNazwa1")) & """,""" & Tekst_EPP((row("TrN_PodNazwa1") & " " & row("TrN_PodNazwa2") & " " & row("TrN_PodNazwa3")).trim) & """,""" & Tekst_EPP(row("TrN_PodMiasto")) & """,""" & Tekst_EPP(row("TrN_PodKodPocztowy")) & """,""" & Tekst_EPP((row("TrN_PodUlica") & " " & row("TrN_PodNrDomu") & IIf(row("TrN_PodNrLokalu").ToString.Trim <> "", " \ " & row("TrN_PodNrLokalu"), "")).trim) & """,""" & row("TrN_PodNipE") & """,""Detal"",""Sprzedaż detaliczna"",""" & AdresF2 & """," & Format(row("TrN_DataWys"), "yyyyMMdd000000") & "," & Format(row("TrN_DataOpe"), "yyyyMMdd000000") & "," & Format(row("TrN_DataDok"), "yyyyMMdd000000") & ",1," & IIf(row("TrN_TypNB") = 1, 1, 0) & ",""Detaliczna""," & row("TrN_RazemNetto").ToString.Replace(",", ".") & "," & row("TrN_RazemVAT").ToString.Replace(",", ".") & "," & row("TrN_RazemBrutto").ToString.Replace(",", ".") & ",0.0000,,0.0000,""" & row("FPl_Nazwa") & """," & Format(row("TrN_Termin"), "yyyyMMdd000000") & ",0.0000," & row("TrN_RazemBrutto").ToString.Replace(",", ".") & ",0,0,1,0,""Szef"",,,0.0000,0.0000,""" & row("TrN_Waluta") & """," & (row("TrN_KursL") / row("TrN_KursM")).ToString.Replace(",", ".") & ",,,,,0," & IIf(row("TrN_Export") <> 0, 1, 0) & "," & Typ_Zmiany & ",,0.0000,,0.0000,""" & row("TrN_PodKraj") & """,""" & IIf(row("TrN_PodNipKraj").ToString.Trim = "", "PL", row("TrN_PodNipKraj")) & """,0"
                ElseIf row("TrN_TypDokumentu") = 305 And row("TrN_Korekta") <> 0 Then 'PAkor
                    ' The receipt correction is written as ZW. It carries the "PA " reference and
                    ' no contractor fields, writes 0 where the others use TrN_TypNB, and leaves
                    ' both country fields at the end empty.
                    tempwr = """ZW"",0,0," & row("TrN_TrNID") & ",,""SF"",""" & row("TrN_NumerPelny") & """,""PA " & ZnakZml & """," & Format(DataKor, "yyyyMMdd000000") & ",,,,,,,,,,""Detal"",""Sprzedaż detaliczna"",""" & AdresF2 & """," & Format(row("TrN_DataWys"), "yyyyMMdd000000") & "," & Format(row("TrN_DataOpe"), "yyyyMMdd000000") & "," & Format(row("TrN_DataDok"), "yyyyMMdd000000") & ",1,0,""Detaliczna""," & row("TrN_RazemNetto").ToString.Replace(",", ".") & "," & row("TrN_RazemVAT").ToString.Replace(",", ".") & "," & row("TrN_RazemBrutto").ToString.Replace(",", ".") & ",0.0000,,0.0000,""" & row("FPl_Nazwa") & """," & Format(row("TrN_Termin"), "yyyyMMdd000000") & ",0.0000," & row("TrN_RazemBrutto").ToString.Replace(",", ".") & ",0,0,1,0,""Szef"",,,0.0000,0.0000,""" & row("TrN_Waluta") & """," & (row("TrN_KursL") / row("TrN_KursM")).ToString.Replace(",", ".") & ",,,,,0," & IIf(row("TrN_Export") <> 0, 1, 0) & "," & Typ_Zmiany & ",,0.0000,,0.0000,,,0"
                End If
                '
                _TextWriter.WriteLine(tempwr)
                _TextWriter.WriteLine("")
                _TextWriter.WriteLine("[ZAWARTOSC]")
                '
                Dim VatElem As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("TrE_Stawka, SUM(TrE_WartoscNetto) AS TrE_WartoscNetto, SUM(TrE_WartoscBrutto) AS TrE_WartoscBrutto", "CDN.TraElem", "(TrE_TrNId = " & row("TrN_TrNID") & ") GROUP BY TrE_Stawka", "", False, 0)

                For Each VatRow As DataRow In VatElem.Rows()
                    ' The rate is written twice: as a quoted whole number from CInt and as its
                    ' decimal value. VAT is taken as gross minus net, so net 100 and gross 123
                    ' give 23.
                    tempwr = """" & CInt(VatRow("TrE_Stawka")) & """," & VatRow("TrE_Stawka").ToString.Replace(",", ".") & ","
                    tempwr &= VatRow("TrE_WartoscNetto").ToString.Replace(",", ".") & ","
                    tempwr &= (VatRow("TrE_WartoscBrutto") - VatRow("TrE_WartoscNetto")).ToString.Replace(",", ".") & ","
                    tempwr &= VatRow("TrE_WartoscBrutto").ToString.Replace(",", ".")
                    _TextWriter.WriteLine(tempwr)
                Next
                _TextWriter.WriteLine("")
                ' The tracking row is inserted only after the document's sections are written. A
                ' later reload in new-only mode skips it, and the other modes show it with Eksport
                ' = 1.
                JK_Bibliotekax_4.Module_JK_Tabele.Tabela_WykonajPolecenie("INSERT INTO JK_OPT2EPP (JK_OPT2EPP_TrNID, JK_OPT2EPP_Eksport, JK_OPT2EPP_Data) VALUES (" & row("TrN_TrNID") & ",1,getdate())", False, 0)
                '
            Next
            Finally
            _TextWriter.Flush()
            _TextWriter.Close()
            JK_Bibliotekax_4.module_jk_progres.JK_Progres_Ukryj(JK_Progres)
            ' The list is marked stale after every export, because the new tracking rows change
            ' what each mode would load.
            GroupBox5.ForeColor = Color.Red
            GroupBox5.Text = "! Odśwież dokumenty !"
            Button_Wczytaj.Image = My.Resources.POPRUN_WYKRZYKNIK
            Button_Zapisz.Enabled = False
            Me.Enabled = True
            End Try
            '
            JK_Bibliotekax_4.Module_Komunikat.JK_Komunikat(JK_Bibliotekax_4.JK_Funkcje_Graficzne._Tlo.ttlo_Zielony, JK_Bibliotekax_4.JK_Funkcje_Graficzne._Ikona.ii_OstrzezenieBEZTLA, "", "||Zakończono eksport dokumentów.||Dokumenty zapisano w " & JK_Bibliotekax_4.Module_JK_Funkcje.JK_LastChar(FolderDialog.SelectedPath, "\"))


        End If

    End Sub
    '
End Class
