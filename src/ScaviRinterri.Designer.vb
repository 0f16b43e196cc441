Partial Class ScaviRinterri
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents bt_modifica As System.Windows.Forms.Button
    Friend WithEvents lb_scavirinterri As System.Windows.Forms.ListBox
    Friend WithEvents Esci As System.Windows.Forms.Button

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScaviRinterri))
        Me.bt_modifica = New System.Windows.Forms.Button
        Me.lb_scavirinterri = New System.Windows.Forms.ListBox
        Me.Esci = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'bt_modifica
        '
        Me.bt_modifica.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_modifica.Image = CType(resources.GetObject("bt_modifica.Image"), System.Drawing.Image)
        Me.bt_modifica.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_modifica.Location = New System.Drawing.Point(27, 143)
        Me.bt_modifica.Name = "bt_modifica"
        Me.bt_modifica.Size = New System.Drawing.Size(100, 24)
        Me.bt_modifica.TabIndex = 83
        Me.bt_modifica.Text = "    Modifica"
        '
        'lb_scavirinterri
        '
        Me.lb_scavirinterri.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lb_scavirinterri.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lb_scavirinterri.ItemHeight = 24
        Me.lb_scavirinterri.Location = New System.Drawing.Point(27, 28)
        Me.lb_scavirinterri.Name = "lb_scavirinterri"
        Me.lb_scavirinterri.Size = New System.Drawing.Size(333, 100)
        Me.lb_scavirinterri.TabIndex = 86
        '
        'Esci
        '
        Me.Esci.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Esci.BackColor = System.Drawing.SystemColors.Control
        Me.Esci.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Esci.Image = CType(resources.GetObject("Esci.Image"), System.Drawing.Image)
        Me.Esci.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Esci.Location = New System.Drawing.Point(280, 143)
        Me.Esci.Name = "Esci"
        Me.Esci.Size = New System.Drawing.Size(80, 26)
        Me.Esci.TabIndex = 87
        Me.Esci.Text = "    Esci"
        Me.Esci.UseVisualStyleBackColor = False
        '
        'ScaviRinterri
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(388, 191)
        Me.Controls.Add(Me.Esci)
        Me.Controls.Add(Me.lb_scavirinterri)
        Me.Controls.Add(Me.bt_modifica)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ScaviRinterri"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inserimento rinterri"
        Me.ResumeLayout(False)

    End Sub
End Class
