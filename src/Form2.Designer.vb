<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits JK_Bibliotekax_4.Form_Pusta

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DGV_Parametry = New System.Windows.Forms.DataGridView()
        Me.DGV_Parametry_Nazwa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Parametry_Wartosc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button_Zapisz = New System.Windows.Forms.Button()
        CType(Me.DGV_Parametry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV_Parametry
        '
        Me.DGV_Parametry.AllowUserToAddRows = False
        Me.DGV_Parametry.AllowUserToDeleteRows = False
        Me.DGV_Parametry.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Parametry.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Parametry_Nazwa, Me.DGV_Parametry_Wartosc})
        Me.DGV_Parametry.Location = New System.Drawing.Point(12, 30)
        Me.DGV_Parametry.Name = "DGV_Parametry"
        Me.DGV_Parametry.RowHeadersVisible = False
        Me.DGV_Parametry.Size = New System.Drawing.Size(460, 150)
        Me.DGV_Parametry.TabIndex = 1
        '
        'DGV_Parametry_Nazwa
        '
        Me.DGV_Parametry_Nazwa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_Parametry_Nazwa.HeaderText = "Parametr"
        Me.DGV_Parametry_Nazwa.Name = "DGV_Parametry_Nazwa"
        Me.DGV_Parametry_Nazwa.ReadOnly = True
        '
        'DGV_Parametry_Wartosc
        '
        Me.DGV_Parametry_Wartosc.HeaderText = "Wartość"
        Me.DGV_Parametry_Wartosc.Name = "DGV_Parametry_Wartosc"
        Me.DGV_Parametry_Wartosc.Width = 150
        '
        'Button_Zapisz
        '
        Me.Button_Zapisz.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Zapisz.Location = New System.Drawing.Point(12, 186)
        Me.Button_Zapisz.Name = "Button_Zapisz"
        Me.Button_Zapisz.Size = New System.Drawing.Size(460, 40)
        Me.Button_Zapisz.TabIndex = 2
        Me.Button_Zapisz.Text = "Zapisz konfigurację"
        Me.Button_Zapisz.UseVisualStyleBackColor = True
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 261)
        Me.Controls.Add(Me.DGV_Parametry)
        Me.Controls.Add(Me.Button_Zapisz)
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Konfiguracja"
        Me.Controls.SetChildIndex(Me.DGV_Parametry, 0)
        Me.Controls.SetChildIndex(Me.Button_Zapisz, 0)
        CType(Me.DGV_Parametry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGV_Parametry As System.Windows.Forms.DataGridView
    Friend WithEvents DGV_Parametry_Nazwa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Parametry_Wartosc As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents Button_Zapisz As System.Windows.Forms.Button

End Class
