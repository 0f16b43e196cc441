<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Riassunto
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Riassunto))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lb_centri = New System.Windows.Forms.Label()
        Me.lb_ncentri = New System.Windows.Forms.Label()
        Me.lb_superfici = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lb_numsup = New System.Windows.Forms.Label()
        Me.lb_metodo = New System.Windows.Forms.Label()
        Me.Esci = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lb_supmax = New System.Windows.Forms.Label()
        Me.lb_fsmax = New System.Windows.Forms.Label()
        Me.lb_supmin = New System.Windows.Forms.Label()
        Me.lb_fsmin = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lb_centri)
        Me.GroupBox1.Controls.Add(Me.lb_ncentri)
        Me.GroupBox1.Controls.Add(Me.lb_superfici)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lb_numsup)
        Me.GroupBox1.Controls.Add(Me.lb_metodo)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(28, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(335, 105)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'lb_centri
        '
        Me.lb_centri.Location = New System.Drawing.Point(9, 75)
        Me.lb_centri.Name = "lb_centri"
        Me.lb_centri.Size = New System.Drawing.Size(108, 24)
        Me.lb_centri.TabIndex = 17
        Me.lb_centri.Text = "Numero di centri:"
        Me.lb_centri.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb_ncentri
        '
        Me.lb_ncentri.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_ncentri.Location = New System.Drawing.Point(117, 75)
        Me.lb_ncentri.Name = "lb_ncentri"
        Me.lb_ncentri.Size = New System.Drawing.Size(42, 24)
        Me.lb_ncentri.TabIndex = 16
        Me.lb_ncentri.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb_superfici
        '
        Me.lb_superfici.Location = New System.Drawing.Point(159, 75)
        Me.lb_superfici.Name = "lb_superfici"
        Me.lb_superfici.Size = New System.Drawing.Size(126, 24)
        Me.lb_superfici.TabIndex = 8
        Me.lb_superfici.Text = "Numero di superfici:"
        Me.lb_superfici.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(9, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(321, 24)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Metodo di calcolo utilizzato:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_numsup
        '
        Me.lb_numsup.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_numsup.Location = New System.Drawing.Point(285, 75)
        Me.lb_numsup.Name = "lb_numsup"
        Me.lb_numsup.Size = New System.Drawing.Size(44, 24)
        Me.lb_numsup.TabIndex = 1
        Me.lb_numsup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb_metodo
        '
        Me.lb_metodo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_metodo.Location = New System.Drawing.Point(9, 40)
        Me.lb_metodo.Name = "lb_metodo"
        Me.lb_metodo.Size = New System.Drawing.Size(321, 24)
        Me.lb_metodo.TabIndex = 0
        Me.lb_metodo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Esci
        '
        Me.Esci.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Esci.BackColor = System.Drawing.SystemColors.Control
        Me.Esci.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Esci.Image = CType(resources.GetObject("Esci.Image"), System.Drawing.Image)
        Me.Esci.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Esci.Location = New System.Drawing.Point(156, 300)
        Me.Esci.Name = "Esci"
        Me.Esci.Size = New System.Drawing.Size(80, 26)
        Me.Esci.TabIndex = 84
        Me.Esci.Text = "     Esci"
        Me.Esci.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.lb_supmax)
        Me.GroupBox2.Controls.Add(Me.lb_fsmax)
        Me.GroupBox2.Controls.Add(Me.lb_supmin)
        Me.GroupBox2.Controls.Add(Me.lb_fsmin)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(28, 140)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(335, 142)
        Me.GroupBox2.TabIndex = 85
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(0, 86, 0)
        Me.Label2.Location = New System.Drawing.Point(50, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 24)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Superficie: "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(0, 86, 0)
        Me.Label3.Location = New System.Drawing.Point(9, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(213, 24)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Coefficiente di sicurezza massimo:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(50, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 24)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Superficie: "
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(9, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(201, 24)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Coefficiente di sicurezza minimo:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb_supmax
        '
        Me.lb_supmax.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_supmax.ForeColor = System.Drawing.Color.FromArgb(0, 86, 0)
        Me.lb_supmax.Location = New System.Drawing.Point(122, 110)
        Me.lb_supmax.Name = "lb_supmax"
        Me.lb_supmax.Size = New System.Drawing.Size(200, 24)
        Me.lb_supmax.TabIndex = 16
        Me.lb_supmax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb_fsmax
        '
        Me.lb_fsmax.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_fsmax.ForeColor = System.Drawing.Color.FromArgb(0, 86, 0)
        Me.lb_fsmax.Location = New System.Drawing.Point(220, 82)
        Me.lb_fsmax.Name = "lb_fsmax"
        Me.lb_fsmax.Size = New System.Drawing.Size(63, 24)
        Me.lb_fsmax.TabIndex = 15
        Me.lb_fsmax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb_supmin
        '
        Me.lb_supmin.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_supmin.ForeColor = System.Drawing.Color.Red
        Me.lb_supmin.Location = New System.Drawing.Point(122, 42)
        Me.lb_supmin.Name = "lb_supmin"
        Me.lb_supmin.Size = New System.Drawing.Size(200, 24)
        Me.lb_supmin.TabIndex = 14
        Me.lb_supmin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb_fsmin
        '
        Me.lb_fsmin.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_fsmin.ForeColor = System.Drawing.Color.Red
        Me.lb_fsmin.Location = New System.Drawing.Point(220, 15)
        Me.lb_fsmin.Name = "lb_fsmin"
        Me.lb_fsmin.Size = New System.Drawing.Size(63, 24)
        Me.lb_fsmin.TabIndex = 13
        Me.lb_fsmin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Riassunto
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(390, 340)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Esci)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Riassunto"
        Me.ShowInTaskbar = False
        Me.Text = "Riassunto risultati calcolo"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lb_metodo As System.Windows.Forms.Label
    Friend WithEvents lb_numsup As System.Windows.Forms.Label
    Friend WithEvents Esci As System.Windows.Forms.Button
    Friend WithEvents lb_superfici As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lb_centri As System.Windows.Forms.Label
    Friend WithEvents lb_ncentri As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lb_supmax As System.Windows.Forms.Label
    Friend WithEvents lb_fsmax As System.Windows.Forms.Label
    Friend WithEvents lb_supmin As System.Windows.Forms.Label
    Friend WithEvents lb_fsmin As System.Windows.Forms.Label
End Class
