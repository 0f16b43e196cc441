<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CoordinateFalda
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents c_coor_fal As OmniaIS.CtrGriStringhe
    Friend WithEvents c_incolla As System.Windows.Forms.Button
    Friend WithEvents c_aggpunto As System.Windows.Forms.Button
    Friend WithEvents c_elipunto As System.Windows.Forms.Button
    Friend WithEvents c_annulla As System.Windows.Forms.Button
    Friend WithEvents c_conferma As System.Windows.Forms.Button

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CoordinateFalda))
        Me.c_coor_fal = New OmniaIS.CtrGriStringhe()
        Me.c_incolla = New System.Windows.Forms.Button()
        Me.c_aggpunto = New System.Windows.Forms.Button()
        Me.c_elipunto = New System.Windows.Forms.Button()
        Me.c_annulla = New System.Windows.Forms.Button()
        Me.c_conferma = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'c_coor_fal
        '
        Me.c_coor_fal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_coor_fal.AutoScroll = True
        Me.c_coor_fal.AutoScrollMinSize = New System.Drawing.Size(41, 21)
        Me.c_coor_fal.BackColor = System.Drawing.SystemColors.Window
        Me.c_coor_fal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c_coor_fal.GriAttivaCSV = True
        Me.c_coor_fal.GriBloccaIntestazione = True
        Me.c_coor_fal.GriStessaUnita = True
        Me.c_coor_fal.Location = New System.Drawing.Point(2, 2)
        Me.c_coor_fal.Name = "c_coor_fal"
        Me.c_coor_fal.Size = New System.Drawing.Size(360, 334)
        Me.c_coor_fal.TabIndex = 111
        '
        'c_incolla
        '
        Me.c_incolla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_incolla.BackColor = System.Drawing.SystemColors.Control
        Me.c_incolla.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c_incolla.Image = CType(resources.GetObject("c_incolla.Image"), System.Drawing.Image)
        Me.c_incolla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.c_incolla.Location = New System.Drawing.Point(222, 342)
        Me.c_incolla.Name = "c_incolla"
        Me.c_incolla.Size = New System.Drawing.Size(130, 26)
        Me.c_incolla.TabIndex = 114
        Me.c_incolla.Text = "    Incolla da Excel"
        Me.c_incolla.UseVisualStyleBackColor = False
        '
        'c_aggpunto
        '
        Me.c_aggpunto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_aggpunto.BackColor = System.Drawing.Color.PaleGreen
        Me.c_aggpunto.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c_aggpunto.Location = New System.Drawing.Point(12, 344)
        Me.c_aggpunto.Name = "c_aggpunto"
        Me.c_aggpunto.Size = New System.Drawing.Size(30, 24)
        Me.c_aggpunto.TabIndex = 112
        Me.c_aggpunto.Text = "A"
        Me.c_aggpunto.UseVisualStyleBackColor = False
        '
        'c_elipunto
        '
        Me.c_elipunto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_elipunto.BackColor = System.Drawing.Color.Salmon
        Me.c_elipunto.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c_elipunto.Location = New System.Drawing.Point(42, 344)
        Me.c_elipunto.Name = "c_elipunto"
        Me.c_elipunto.Size = New System.Drawing.Size(30, 24)
        Me.c_elipunto.TabIndex = 113
        Me.c_elipunto.Text = "E"
        Me.c_elipunto.UseVisualStyleBackColor = False
        '
        'c_annulla
        '
        Me.c_annulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_annulla.BackColor = System.Drawing.SystemColors.Control
        Me.c_annulla.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c_annulla.Image = CType(resources.GetObject("c_annulla.Image"), System.Drawing.Image)
        Me.c_annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.c_annulla.Location = New System.Drawing.Point(262, 374)
        Me.c_annulla.Name = "c_annulla"
        Me.c_annulla.Size = New System.Drawing.Size(90, 26)
        Me.c_annulla.TabIndex = 116
        Me.c_annulla.Text = "    Annulla"
        Me.c_annulla.UseVisualStyleBackColor = False
        '
        'c_conferma
        '
        Me.c_conferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_conferma.BackColor = System.Drawing.SystemColors.Control
        Me.c_conferma.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c_conferma.Image = CType(resources.GetObject("c_conferma.Image"), System.Drawing.Image)
        Me.c_conferma.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.c_conferma.Location = New System.Drawing.Point(166, 374)
        Me.c_conferma.Name = "c_conferma"
        Me.c_conferma.Size = New System.Drawing.Size(90, 26)
        Me.c_conferma.TabIndex = 115
        Me.c_conferma.Text = "    Conferma"
        Me.c_conferma.UseVisualStyleBackColor = False
        '
        'CoordinateFalda
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(364, 412)
        Me.Controls.Add(Me.c_annulla)
        Me.Controls.Add(Me.c_conferma)
        Me.Controls.Add(Me.c_incolla)
        Me.Controls.Add(Me.c_aggpunto)
        Me.Controls.Add(Me.c_elipunto)
        Me.Controls.Add(Me.c_coor_fal)
        Me.Name = "CoordinateFalda"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Coordinate Falda"
        Me.ResumeLayout(False)

    End Sub

End Class
