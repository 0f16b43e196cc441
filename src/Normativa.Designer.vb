<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Normativa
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Normativa))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tb_ntc = New System.Windows.Forms.TextBox()
        Me.rb_ntc2008 = New System.Windows.Forms.RadioButton()
        Me.tb_dm = New System.Windows.Forms.TextBox()
        Me.rb_decrmin = New System.Windows.Forms.RadioButton()
        Me.tb_ec = New System.Windows.Forms.TextBox()
        Me.rb_eurocod = New System.Windows.Forms.RadioButton()
        Me.Annulla = New System.Windows.Forms.Button()
        Me.Conferma = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tb_ntc)
        Me.GroupBox1.Controls.Add(Me.rb_ntc2008)
        Me.GroupBox1.Controls.Add(Me.tb_dm)
        Me.GroupBox1.Controls.Add(Me.rb_decrmin)
        Me.GroupBox1.Controls.Add(Me.tb_ec)
        Me.GroupBox1.Controls.Add(Me.rb_eurocod)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(25, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(299, 382)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Scelta normativa"
        '
        'tb_ntc
        '
        Me.tb_ntc.BackColor = System.Drawing.Color.White
        Me.tb_ntc.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_ntc.Location = New System.Drawing.Point(26, 292)
        Me.tb_ntc.Multiline = True
        Me.tb_ntc.Name = "tb_ntc"
        Me.tb_ntc.ReadOnly = True
        Me.tb_ntc.Size = New System.Drawing.Size(247, 72)
        Me.tb_ntc.TabIndex = 7
        Me.tb_ntc.Text = "D.M. 14/01/2008: definiscono i principi per il progetto, l'esecuzione e il collaud" & _
    "o delle costruzioni. Esse forniscono i criteri generali di sicurezza."
        '
        'rb_ntc2008
        '
        Me.rb_ntc2008.AutoSize = True
        Me.rb_ntc2008.Location = New System.Drawing.Point(13, 271)
        Me.rb_ntc2008.Name = "rb_ntc2008"
        Me.rb_ntc2008.Size = New System.Drawing.Size(246, 20)
        Me.rb_ntc2008.TabIndex = 6
        Me.rb_ntc2008.TabStop = True
        Me.rb_ntc2008.Text = "Norme Tecniche per le Costruzioni"
        Me.rb_ntc2008.UseVisualStyleBackColor = True
        '
        'tb_dm
        '
        Me.tb_dm.BackColor = System.Drawing.Color.White
        Me.tb_dm.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_dm.Location = New System.Drawing.Point(26, 178)
        Me.tb_dm.Multiline = True
        Me.tb_dm.Name = "tb_dm"
        Me.tb_dm.ReadOnly = True
        Me.tb_dm.Size = New System.Drawing.Size(247, 72)
        Me.tb_dm.TabIndex = 5
        Me.tb_dm.Text = "D.M. 11 MARZO 1988: norme tecniche riguardanti le opere geotecniche." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "D.M. 16/01/1996: norme tecniche per le costruzio" & _
    "ni in zone sismiche."
        '
        'rb_decrmin
        '
        Me.rb_decrmin.AutoSize = True
        Me.rb_decrmin.Location = New System.Drawing.Point(13, 157)
        Me.rb_decrmin.Name = "rb_decrmin"
        Me.rb_decrmin.Size = New System.Drawing.Size(162, 20)
        Me.rb_decrmin.TabIndex = 4
        Me.rb_decrmin.TabStop = True
        Me.rb_decrmin.Text = "D.M. 1988 + D.M. 1996"
        Me.rb_decrmin.UseVisualStyleBackColor = True
        '
        'tb_ec
        '
        Me.tb_ec.BackColor = System.Drawing.Color.White
        Me.tb_ec.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_ec.Location = New System.Drawing.Point(26, 46)
        Me.tb_ec.Multiline = True
        Me.tb_ec.Name = "tb_ec"
        Me.tb_ec.ReadOnly = True
        Me.tb_ec.Size = New System.Drawing.Size(247, 87)
        Me.tb_ec.TabIndex = 3
        Me.tb_ec.Text = "EN 1997-1: la norma fornisce gli elementi fondamentali della progettazione di ope" & _
    "re civili." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ordinanza 3274 del 08/05/2003: normativ" & _
    "e tecniche per le costruzioni in zona sismica."
        '
        'rb_eurocod
        '
        Me.rb_eurocod.AutoSize = True
        Me.rb_eurocod.Location = New System.Drawing.Point(13, 24)
        Me.rb_eurocod.Name = "rb_eurocod"
        Me.rb_eurocod.Size = New System.Drawing.Size(222, 20)
        Me.rb_eurocod.TabIndex = 1
        Me.rb_eurocod.TabStop = True
        Me.rb_eurocod.Text = "Eurocodice 7 + Ordinanza 3274"
        Me.rb_eurocod.UseVisualStyleBackColor = True
        '
        'Annulla
        '
        Me.Annulla.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Annulla.Image = CType(resources.GetObject("Annulla.Image"), System.Drawing.Image)
        Me.Annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Annulla.Location = New System.Drawing.Point(198, 408)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(100, 26)
        Me.Annulla.TabIndex = 89
        Me.Annulla.Text = "    Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Conferma.Image = CType(resources.GetObject("Conferma.Image"), System.Drawing.Image)
        Me.Conferma.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Conferma.Location = New System.Drawing.Point(51, 408)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(100, 26)
        Me.Conferma.TabIndex = 88
        Me.Conferma.Text = "    Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Normativa
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(349, 451)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Normativa"
        Me.ShowInTaskbar = False
        Me.Text = "Normativa"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_eurocod As System.Windows.Forms.RadioButton
    Friend WithEvents tb_ec As System.Windows.Forms.TextBox
    Friend WithEvents Annulla As System.Windows.Forms.Button
    Friend WithEvents Conferma As System.Windows.Forms.Button
    Friend WithEvents tb_dm As System.Windows.Forms.TextBox
    Friend WithEvents rb_decrmin As System.Windows.Forms.RadioButton
    Friend WithEvents tb_ntc As System.Windows.Forms.TextBox
    Friend WithEvents rb_ntc2008 As System.Windows.Forms.RadioButton
End Class
