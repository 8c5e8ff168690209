' Helpers that drive the main window as a user would: find its controls, click, answer its dialogs.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Okno
    ''' <summary>Form1 as the program creates it, shown, with its exports record emptied.</summary>
    Function Otworz() As JK_OPT2EPP.Form1
        JK_Bibliotekax_4.Module_JK_Tabele.Tabela_WykonajPolecenie("DELETE FROM JK_OPT2EPP", False, 0)
        Dim f As New JK_OPT2EPP.Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Function K(f As Form, Nazwa As String) As Object
        Return f.Controls.Find(Nazwa, True)(0)
    End Function

    ''' <summary>The document numbers listed in DGV_Dok, in order.</summary>
    Function Lista(f As Form) As String()
        Return (From r As DataGridViewRow In CType(K(f, "DGV_Dok"), DataGridView).Rows Select CStr(r.Cells("DGV_Dok_NumerPelny").Value)).OrderBy(Function(n) n, StringComparer.Ordinal).ToArray
    End Function

    Function Wczytaj(f As JK_OPT2EPP.Form1) As String()
        f.Button_Wczytaj.PerformClick()
        Application.DoEvents()
        Return Lista(f)
    End Function

    ''' <summary>A click on a cell of DGV_Dok.</summary>
    Sub Kliknij(f As Form, Kolumna As Integer, Wiersz As Integer)
        Dim dgv As DataGridView = K(f, "DGV_Dok")
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dgv, {New DataGridViewCellEventArgs(Kolumna, Wiersz)})
    End Sub

    ''' <summary>Runs Akcja, answering the first modal window of the type named Typ with Odpowiedz.</summary>
    Sub Z_Odpowiedzia(Typ As String, Odpowiedz As Action(Of Form), Akcja As Action)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms
                                   If o.GetType.Name = Typ AndAlso o.Visible Then
                                       t.Stop()
                                       Odpowiedz(o)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Akcja()
        t.Dispose()
    End Sub

    ''' <summary>Runs Akcja, answering the folder dialog: OK with Folder, or Cancel where Folder is Nothing.</summary>
    Sub Z_Folderem(Folder As String, Akcja As Action)
        Z_Odpowiedzia("DialogForm", Sub(o)
                                        If Folder IsNot Nothing Then
                                            Dim Dialog As Object = o.GetType.GetField("owner", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(o)
                                            Dialog.SelectedPath = Folder
                                        End If
                                        o.DialogResult = If(Folder Is Nothing, DialogResult.Cancel, DialogResult.OK)
                                    End Sub, Akcja)
    End Sub

    ''' <summary>The rows of the program's export record, by document id.</summary>
    Function Wyslane() As Integer()
        Dim t As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("JK_OPT2EPP_TrNID", "JK_OPT2EPP", "", "JK_OPT2EPP_TrNID", False, 0)
        Return (From r As DataRow In t.Rows Select CInt(r(0))).ToArray
    End Function

    ''' <summary>Day N of the current month.</summary>
    Function Dzien(N As Integer) As Date
        Return New Date(Today.Year, Today.Month, N)
    End Function
End Module
