' Stand-in for JK_Bibliotekax_4.Form_Pusta, the maker's base form, written from what JK_OPT2EPP calls.
''' <summary>
''' The base form: SS_Gorny at the top holds the options menu _Form_Opcje, SS_Dolny at the bottom
''' holds the status label TSL_Status. Both stay hidden until the form shows them.
''' </summary>
Public Class Form_Pusta
    Inherits Form

    Public SS_Gorny As New StatusStrip
    Public SS_Dolny As New StatusStrip
    Public TSL_Status As New ToolStripStatusLabel
    Public _Form_Opcje As New ContextMenuStrip
    Private TSB_Opcje As New ToolStripDropDownButton("Opcje")

    Public Sub New()
        SS_Gorny.Dock = DockStyle.Top
        SS_Gorny.Visible = False
        SS_Gorny.Items.Add(TSB_Opcje)
        TSB_Opcje.DropDown = _Form_Opcje
        SS_Dolny.Dock = DockStyle.Bottom
        SS_Dolny.Visible = False
        SS_Dolny.Items.Add(TSL_Status)
        Controls.Add(SS_Gorny)
        Controls.Add(SS_Dolny)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        ' The base form knows no derived form: "Konfiguracja" is offered only where the form has a
        ' public Konfiguracja_Call, and it is called late bound.
        If Me.GetType().GetMethod("Konfiguracja_Call", Type.EmptyTypes) IsNot Nothing Then
            _Form_Opcje.Items.Add("Konfiguracja", Nothing, Sub() CallByName(Me, "Konfiguracja_Call", CallType.Method))
        End If
        TSB_Opcje.Visible = _Form_Opcje.Items.Count > 0
        MyBase.OnLoad(e)
    End Sub
End Class
