<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Interventi
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents bt_modifica As System.Windows.Forms.Button
    Friend WithEvents TipoInt As System.Windows.Forms.ComboBox
    Friend WithEvents lb_interventi As System.Windows.Forms.ListBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Esci As System.Windows.Forms.Button
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Interventi))
        Me.bt_modifica = New System.Windows.Forms.Button
        Me.TipoInt = New System.Windows.Forms.ComboBox
        Me.lb_interventi = New System.Windows.Forms.ListBox
        Me.Esci = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'bt_modifica
        '
        Me.bt_modifica.BackColor = System.Drawing.SystemColors.ControlLight
        Me.bt_modifica.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_modifica.Image = CType(resources.GetObject("bt_modifica.Image"), System.Drawing.Image)
        Me.bt_modifica.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_modifica.Location = New System.Drawing.Point(236, 17)
        Me.bt_modifica.Name = "bt_modifica"
        Me.bt_modifica.Size = New System.Drawing.Size(100, 24)
        Me.bt_modifica.TabIndex = 44
        Me.bt_modifica.Text = "    Modifica"
        Me.bt_modifica.UseVisualStyleBackColor = False
        '
        'TipoInt
        '
        Me.TipoInt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipoInt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TipoInt.Location = New System.Drawing.Point(52, 18)
        Me.TipoInt.Name = "TipoInt"
        Me.TipoInt.Size = New System.Drawing.Size(164, 24)
        Me.TipoInt.TabIndex = 43
        '
        'lb_interventi
        '
        Me.lb_interventi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lb_interventi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lb_interventi.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_interventi.HorizontalScrollbar = True
        Me.lb_interventi.ItemHeight = 24
        Me.lb_interventi.Location = New System.Drawing.Point(27, 57)
        Me.lb_interventi.Name = "lb_interventi"
        Me.lb_interventi.Size = New System.Drawing.Size(333, 196)
        Me.lb_interventi.TabIndex = 82
        Me.ToolTip1.SetToolTip(Me.lb_interventi, "Cliccare la riga contenente l'intervento da inserire" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e trascinarla nel punto del pendio in c" & _
                "ui lo si vuole" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "immettere.")
        '
        'Esci
        '
        Me.Esci.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Esci.BackColor = System.Drawing.SystemColors.Control
        Me.Esci.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Esci.Image = CType(resources.GetObject("Esci.Image"), System.Drawing.Image)
        Me.Esci.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Esci.Location = New System.Drawing.Point(162, 259)
        Me.Esci.Name = "Esci"
        Me.Esci.Size = New System.Drawing.Size(80, 26)
        Me.Esci.TabIndex = 83
        Me.Esci.Text = "     Esci"
        Me.Esci.UseVisualStyleBackColor = False
        '
        'Interventi
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(393, 314)
        Me.Controls.Add(Me.Esci)
        Me.Controls.Add(Me.lb_interventi)
        Me.Controls.Add(Me.bt_modifica)
        Me.Controls.Add(Me.TipoInt)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Interventi"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Interventi"
        Me.ResumeLayout(False)

    End Sub
End Class
