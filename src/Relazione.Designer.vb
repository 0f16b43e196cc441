<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Relazione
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
    'Non modificarla mai con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Relazione))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.cb_strisce = New System.Windows.Forms.CheckBox()
        Me.cb_immagini = New System.Windows.Forms.CheckBox()
        Me.cb_normativa = New System.Windows.Forms.CheckBox()
        Me.cb_teoria = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pb_cen = New System.Windows.Forms.PictureBox()
        Me.pb_dx = New System.Windows.Forms.PictureBox()
        Me.pb_gius = New System.Windows.Forms.PictureBox()
        Me.pb_sx = New System.Windows.Forms.PictureBox()
        Me.txt_hcarattere = New System.Windows.Forms.TextBox()
        Me.cb_allineamento = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cb_font = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Annulla = New System.Windows.Forms.Button()
        Me.Genera = New System.Windows.Forms.Button()
        Me.Err = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.cb_fssuper = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pb_cen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_dx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_gius, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_sx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Err, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox5)
        Me.GroupBox1.Controls.Add(Me.cb_fssuper)
        Me.GroupBox1.Controls.Add(Me.PictureBox4)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.PictureBox3)
        Me.GroupBox1.Controls.Add(Me.cb_strisce)
        Me.GroupBox1.Controls.Add(Me.cb_immagini)
        Me.GroupBox1.Controls.Add(Me.cb_normativa)
        Me.GroupBox1.Controls.Add(Me.cb_teoria)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(27, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(375, 135)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Inserire in relazione"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImage = CType(resources.GetObject("PictureBox4.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Location = New System.Drawing.Point(159, 62)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox4.TabIndex = 68
        Me.PictureBox4.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(159, 29)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox2.TabIndex = 67
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(341, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox1.TabIndex = 67
        Me.PictureBox1.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = CType(resources.GetObject("PictureBox3.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(341, 62)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox3.TabIndex = 67
        Me.PictureBox3.TabStop = False
        '
        'cb_strisce
        '
        Me.cb_strisce.AutoSize = True
        Me.cb_strisce.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_strisce.Location = New System.Drawing.Point(210, 66)
        Me.cb_strisce.Name = "cb_strisce"
        Me.cb_strisce.Size = New System.Drawing.Size(126, 19)
        Me.cb_strisce.TabIndex = 3
        Me.cb_strisce.Text = "Strisce sup. critica"
        Me.cb_strisce.UseVisualStyleBackColor = True
        '
        'cb_immagini
        '
        Me.cb_immagini.AutoSize = True
        Me.cb_immagini.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_immagini.Location = New System.Drawing.Point(210, 29)
        Me.cb_immagini.Name = "cb_immagini"
        Me.cb_immagini.Size = New System.Drawing.Size(78, 19)
        Me.cb_immagini.TabIndex = 2
        Me.cb_immagini.Text = "Immagini"
        Me.cb_immagini.UseVisualStyleBackColor = True
        '
        'cb_normativa
        '
        Me.cb_normativa.AutoSize = True
        Me.cb_normativa.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_normativa.Location = New System.Drawing.Point(9, 66)
        Me.cb_normativa.Name = "cb_normativa"
        Me.cb_normativa.Size = New System.Drawing.Size(131, 19)
        Me.cb_normativa.TabIndex = 1
        Me.cb_normativa.Text = "Normativa utilizzata"
        Me.cb_normativa.UseVisualStyleBackColor = True
        '
        'cb_teoria
        '
        Me.cb_teoria.AutoSize = True
        Me.cb_teoria.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_teoria.Location = New System.Drawing.Point(9, 29)
        Me.cb_teoria.Name = "cb_teoria"
        Me.cb_teoria.Size = New System.Drawing.Size(143, 19)
        Me.cb_teoria.TabIndex = 0
        Me.cb_teoria.Text = "Teoria metodi calcolo"
        Me.cb_teoria.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pb_cen)
        Me.GroupBox2.Controls.Add(Me.pb_dx)
        Me.GroupBox2.Controls.Add(Me.pb_gius)
        Me.GroupBox2.Controls.Add(Me.pb_sx)
        Me.GroupBox2.Controls.Add(Me.txt_hcarattere)
        Me.GroupBox2.Controls.Add(Me.cb_allineamento)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cb_font)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.PictureBox7)
        Me.GroupBox2.Controls.Add(Me.PictureBox8)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(27, 175)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(375, 134)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Opzioni generali testo"
        '
        'pb_cen
        '
        Me.pb_cen.BackgroundImage = CType(resources.GetObject("pb_cen.BackgroundImage"), System.Drawing.Image)
        Me.pb_cen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pb_cen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_cen.Location = New System.Drawing.Point(341, 92)
        Me.pb_cen.Name = "pb_cen"
        Me.pb_cen.Size = New System.Drawing.Size(23, 23)
        Me.pb_cen.TabIndex = 77
        Me.pb_cen.TabStop = False
        '
        'pb_dx
        '
        Me.pb_dx.BackgroundImage = CType(resources.GetObject("pb_dx.BackgroundImage"), System.Drawing.Image)
        Me.pb_dx.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pb_dx.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_dx.Location = New System.Drawing.Point(341, 61)
        Me.pb_dx.Name = "pb_dx"
        Me.pb_dx.Size = New System.Drawing.Size(23, 23)
        Me.pb_dx.TabIndex = 76
        Me.pb_dx.TabStop = False
        '
        'pb_gius
        '
        Me.pb_gius.BackgroundImage = CType(resources.GetObject("pb_gius.BackgroundImage"), System.Drawing.Image)
        Me.pb_gius.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pb_gius.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_gius.Location = New System.Drawing.Point(341, 29)
        Me.pb_gius.Name = "pb_gius"
        Me.pb_gius.Size = New System.Drawing.Size(23, 23)
        Me.pb_gius.TabIndex = 75
        Me.pb_gius.TabStop = False
        '
        'pb_sx
        '
        Me.pb_sx.BackgroundImage = CType(resources.GetObject("pb_sx.BackgroundImage"), System.Drawing.Image)
        Me.pb_sx.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pb_sx.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_sx.Location = New System.Drawing.Point(316, 92)
        Me.pb_sx.Name = "pb_sx"
        Me.pb_sx.Size = New System.Drawing.Size(23, 23)
        Me.pb_sx.TabIndex = 74
        Me.pb_sx.TabStop = False
        '
        'txt_hcarattere
        '
        Me.txt_hcarattere.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_hcarattere.Location = New System.Drawing.Point(133, 61)
        Me.txt_hcarattere.Name = "txt_hcarattere"
        Me.txt_hcarattere.Size = New System.Drawing.Size(56, 21)
        Me.txt_hcarattere.TabIndex = 73
        '
        'cb_allineamento
        '
        Me.cb_allineamento.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_allineamento.FormattingEnabled = True
        Me.cb_allineamento.Location = New System.Drawing.Point(133, 91)
        Me.cb_allineamento.Name = "cb_allineamento"
        Me.cb_allineamento.Size = New System.Drawing.Size(177, 23)
        Me.cb_allineamento.TabIndex = 72
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(29, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 15)
        Me.Label3.TabIndex = 71
        Me.Label3.Text = "Allineamento"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(29, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 15)
        Me.Label2.TabIndex = 70
        Me.Label2.Text = "Altez. carattere"
        '
        'cb_font
        '
        Me.cb_font.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_font.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_font.FormattingEnabled = True
        Me.cb_font.Location = New System.Drawing.Point(133, 28)
        Me.cb_font.Name = "cb_font"
        Me.cb_font.Size = New System.Drawing.Size(177, 23)
        Me.cb_font.TabIndex = 69
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(29, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 15)
        Me.Label1.TabIndex = 68
        Me.Label1.Text = "Font carattere"
        '
        'PictureBox7
        '
        Me.PictureBox7.BackgroundImage = CType(resources.GetObject("PictureBox7.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox7.Location = New System.Drawing.Point(316, 28)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox7.TabIndex = 67
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.BackgroundImage = CType(resources.GetObject("PictureBox8.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox8.Location = New System.Drawing.Point(316, 61)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox8.TabIndex = 67
        Me.PictureBox8.TabStop = False
        '
        'Annulla
        '
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Annulla.Image = CType(resources.GetObject("Annulla.Image"), System.Drawing.Image)
        Me.Annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Annulla.Location = New System.Drawing.Point(266, 324)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(100, 26)
        Me.Annulla.TabIndex = 51
        Me.Annulla.Text = "    Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Genera
        '
        Me.Genera.BackColor = System.Drawing.SystemColors.Control
        Me.Genera.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Genera.Image = CType(resources.GetObject("Genera.Image"), System.Drawing.Image)
        Me.Genera.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Genera.Location = New System.Drawing.Point(59, 324)
        Me.Genera.Name = "Genera"
        Me.Genera.Size = New System.Drawing.Size(100, 26)
        Me.Genera.TabIndex = 50
        Me.Genera.Text = "   Genera"
        Me.Genera.UseVisualStyleBackColor = False
        '
        'Err
        '
        Me.Err.ContainerControl = Me
        '
        'PictureBox5
        '
        Me.PictureBox5.BackgroundImage = CType(resources.GetObject("PictureBox5.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox5.Location = New System.Drawing.Point(341, 99)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox5.TabIndex = 70
        Me.PictureBox5.TabStop = False
        '
        'cb_fssuper
        '
        Me.cb_fssuper.AutoSize = True
        Me.cb_fssuper.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_fssuper.Location = New System.Drawing.Point(210, 103)
        Me.cb_fssuper.Name = "cb_fssuper"
        Me.cb_fssuper.Size = New System.Drawing.Size(129, 19)
        Me.cb_fssuper.TabIndex = 69
        Me.cb_fssuper.Text = "Tabelle fs superfici"
        Me.cb_fssuper.UseVisualStyleBackColor = True
        '
        'Relazione
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(434, 365)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Genera)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Relazione"
        Me.ShowInTaskbar = False
        Me.Text = "Relazione"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.pb_cen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_dx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_gius, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_sx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Err, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_teoria As System.Windows.Forms.CheckBox
    Friend WithEvents cb_strisce As System.Windows.Forms.CheckBox
    Friend WithEvents cb_immagini As System.Windows.Forms.CheckBox
    Friend WithEvents cb_normativa As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents cb_font As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_hcarattere As System.Windows.Forms.TextBox
    Friend WithEvents cb_allineamento As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pb_sx As System.Windows.Forms.PictureBox
    Friend WithEvents Annulla As System.Windows.Forms.Button
    Friend WithEvents Genera As System.Windows.Forms.Button
    Friend WithEvents pb_cen As System.Windows.Forms.PictureBox
    Friend WithEvents pb_dx As System.Windows.Forms.PictureBox
    Friend WithEvents pb_gius As System.Windows.Forms.PictureBox
    Friend WithEvents Err As System.Windows.Forms.ErrorProvider
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents cb_fssuper As System.Windows.Forms.CheckBox
End Class
