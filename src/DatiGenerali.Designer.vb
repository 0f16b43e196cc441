<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatiGenerali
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatiGenerali))
        Me.Annulla = New System.Windows.Forms.Button()
        Me.Conferma = New System.Windows.Forms.Button()
        Me.Err_prov = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ApriFile = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txt_posizione = New System.Windows.Forms.TextBox()
        Me.txt_localita = New System.Windows.Forms.TextBox()
        Me.txt_direttore = New System.Windows.Forms.TextBox()
        Me.txt_progettista = New System.Windows.Forms.TextBox()
        Me.txt_progetto = New System.Windows.Forms.TextBox()
        Me.txt_committente = New System.Windows.Forms.TextBox()
        Me.txt_impresa = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lst_foto = New System.Windows.Forms.ListBox()
        Me.ImgFoto = New System.Windows.Forms.Panel()
        Me.ImgLogo = New System.Windows.Forms.Panel()
        Me.CercaFoto = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CercaLogo = New System.Windows.Forms.Button()
        Me.lab_err = New System.Windows.Forms.Label()
        CType(Me.Err_prov, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Annulla
        '
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Annulla.Image = CType(resources.GetObject("Annulla.Image"), System.Drawing.Image)
        Me.Annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Annulla.Location = New System.Drawing.Point(429, 294)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(100, 26)
        Me.Annulla.TabIndex = 39
        Me.Annulla.Text = "    Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Conferma.Image = CType(resources.GetObject("Conferma.Image"), System.Drawing.Image)
        Me.Conferma.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Conferma.Location = New System.Drawing.Point(195, 294)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(100, 26)
        Me.Conferma.TabIndex = 38
        Me.Conferma.Text = "    Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Err_prov
        '
        Me.Err_prov.ContainerControl = Me
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.txt_posizione)
        Me.GroupBox1.Controls.Add(Me.txt_localita)
        Me.GroupBox1.Controls.Add(Me.txt_direttore)
        Me.GroupBox1.Controls.Add(Me.txt_progettista)
        Me.GroupBox1.Controls.Add(Me.txt_progetto)
        Me.GroupBox1.Controls.Add(Me.txt_committente)
        Me.GroupBox1.Controls.Add(Me.txt_impresa)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(18, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(335, 260)
        Me.GroupBox1.TabIndex = 53
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Dati generali"
        '
        'txt_posizione
        '
        Me.txt_posizione.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_posizione.Location = New System.Drawing.Point(110, 217)
        Me.txt_posizione.Name = "txt_posizione"
        Me.txt_posizione.Size = New System.Drawing.Size(200, 23)
        Me.txt_posizione.TabIndex = 57
        '
        'txt_localita
        '
        Me.txt_localita.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_localita.Location = New System.Drawing.Point(110, 185)
        Me.txt_localita.Name = "txt_localita"
        Me.txt_localita.Size = New System.Drawing.Size(200, 23)
        Me.txt_localita.TabIndex = 55
        '
        'txt_direttore
        '
        Me.txt_direttore.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_direttore.Location = New System.Drawing.Point(110, 153)
        Me.txt_direttore.Name = "txt_direttore"
        Me.txt_direttore.Size = New System.Drawing.Size(200, 23)
        Me.txt_direttore.TabIndex = 54
        '
        'txt_progettista
        '
        Me.txt_progettista.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_progettista.Location = New System.Drawing.Point(110, 121)
        Me.txt_progettista.Name = "txt_progettista"
        Me.txt_progettista.Size = New System.Drawing.Size(200, 23)
        Me.txt_progettista.TabIndex = 53
        '
        'txt_progetto
        '
        Me.txt_progetto.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_progetto.Location = New System.Drawing.Point(110, 89)
        Me.txt_progetto.Name = "txt_progetto"
        Me.txt_progetto.Size = New System.Drawing.Size(200, 23)
        Me.txt_progetto.TabIndex = 52
        '
        'txt_committente
        '
        Me.txt_committente.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_committente.Location = New System.Drawing.Point(110, 57)
        Me.txt_committente.Name = "txt_committente"
        Me.txt_committente.Size = New System.Drawing.Size(200, 23)
        Me.txt_committente.TabIndex = 46
        '
        'txt_impresa
        '
        Me.txt_impresa.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_impresa.Location = New System.Drawing.Point(110, 25)
        Me.txt_impresa.Name = "txt_impresa"
        Me.txt_impresa.Size = New System.Drawing.Size(200, 23)
        Me.txt_impresa.TabIndex = 44
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(18, 221)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 20)
        Me.Label9.TabIndex = 56
        Me.Label9.Text = "Posizione"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(18, 189)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 20)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "Località"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(18, 157)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 20)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "Direttore lavori"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(18, 125)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 20)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "Progettista"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(18, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 20)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "Progetto"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 20)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "Committente"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 20)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Impresa"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.lst_foto)
        Me.GroupBox2.Controls.Add(Me.ImgFoto)
        Me.GroupBox2.Controls.Add(Me.ImgLogo)
        Me.GroupBox2.Controls.Add(Me.CercaFoto)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.CercaLogo)
        Me.GroupBox2.Controls.Add(Me.lab_err)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(377, 18)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(345, 260)
        Me.GroupBox2.TabIndex = 54
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Immagini"
        '
        'lst_foto
        '
        Me.lst_foto.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_foto.HorizontalScrollbar = True
        Me.lst_foto.ItemHeight = 16
        Me.lst_foto.Location = New System.Drawing.Point(152, 139)
        Me.lst_foto.Name = "lst_foto"
        Me.lst_foto.ScrollAlwaysVisible = True
        Me.lst_foto.Size = New System.Drawing.Size(173, 100)
        Me.lst_foto.TabIndex = 59
        '
        'ImgFoto
        '
        Me.ImgFoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ImgFoto.Location = New System.Drawing.Point(20, 139)
        Me.ImgFoto.Name = "ImgFoto"
        Me.ImgFoto.Size = New System.Drawing.Size(132, 100)
        Me.ImgFoto.TabIndex = 58
        '
        'ImgLogo
        '
        Me.ImgLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ImgLogo.Location = New System.Drawing.Point(39, 25)
        Me.ImgLogo.Name = "ImgLogo"
        Me.ImgLogo.Size = New System.Drawing.Size(81, 81)
        Me.ImgLogo.TabIndex = 57
        '
        'CercaFoto
        '
        Me.CercaFoto.BackColor = System.Drawing.SystemColors.Control
        Me.CercaFoto.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CercaFoto.Image = CType(resources.GetObject("CercaFoto.Image"), System.Drawing.Image)
        Me.CercaFoto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CercaFoto.Location = New System.Drawing.Point(235, 115)
        Me.CercaFoto.Name = "CercaFoto"
        Me.CercaFoto.Size = New System.Drawing.Size(90, 24)
        Me.CercaFoto.TabIndex = 56
        Me.CercaFoto.Text = "    Aggiungi"
        Me.CercaFoto.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(145, 117)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 20)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "Foto caricate"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CercaLogo
        '
        Me.CercaLogo.BackColor = System.Drawing.SystemColors.Control
        Me.CercaLogo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CercaLogo.Image = CType(resources.GetObject("CercaLogo.Image"), System.Drawing.Image)
        Me.CercaLogo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CercaLogo.Location = New System.Drawing.Point(236, 24)
        Me.CercaLogo.Name = "CercaLogo"
        Me.CercaLogo.Size = New System.Drawing.Size(90, 24)
        Me.CercaLogo.TabIndex = 54
        Me.CercaLogo.Text = "   Cerca"
        Me.CercaLogo.UseVisualStyleBackColor = False
        '
        'lab_err
        '
        Me.lab_err.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_err.Location = New System.Drawing.Point(146, 26)
        Me.lab_err.Name = "lab_err"
        Me.lab_err.Size = New System.Drawing.Size(96, 20)
        Me.lab_err.TabIndex = 53
        Me.lab_err.Text = "Logo impresa"
        Me.lab_err.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DatiGenerali
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(744, 333)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DatiGenerali"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inserimento dati generali"
        CType(Me.Err_prov, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Err_prov As System.Windows.Forms.ErrorProvider
    Friend WithEvents Annulla As System.Windows.Forms.Button
    Friend WithEvents Conferma As System.Windows.Forms.Button
    Friend WithEvents ApriFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_posizione As System.Windows.Forms.TextBox
    Friend WithEvents txt_localita As System.Windows.Forms.TextBox
    Friend WithEvents txt_direttore As System.Windows.Forms.TextBox
    Friend WithEvents txt_progettista As System.Windows.Forms.TextBox
    Friend WithEvents txt_progetto As System.Windows.Forms.TextBox
    Friend WithEvents txt_committente As System.Windows.Forms.TextBox
    Friend WithEvents txt_impresa As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lst_foto As System.Windows.Forms.ListBox
    Friend WithEvents ImgFoto As System.Windows.Forms.Panel
    Friend WithEvents ImgLogo As System.Windows.Forms.Panel
    Friend WithEvents CercaFoto As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CercaLogo As System.Windows.Forms.Button
    Friend WithEvents lab_err As System.Windows.Forms.Label
End Class
