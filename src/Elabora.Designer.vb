<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Elabora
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Elabora))
        Me.c_listamsg = New System.Windows.Forms.ListBox()
        Me.gb_calcoli = New System.Windows.Forms.GroupBox()
        Me.lb_sarma = New System.Windows.Forms.Label()
        Me.pb_sarma = New System.Windows.Forms.ProgressBar()
        Me.lb_spencer = New System.Windows.Forms.Label()
        Me.pb_spencer = New System.Windows.Forms.ProgressBar()
        Me.lb_gle = New System.Windows.Forms.Label()
        Me.pb_gle = New System.Windows.Forms.ProgressBar()
        Me.lb_janbuc = New System.Windows.Forms.Label()
        Me.pb_janbuc = New System.Windows.Forms.ProgressBar()
        Me.lb_janbus = New System.Windows.Forms.Label()
        Me.pb_janbus = New System.Windows.Forms.ProgressBar()
        Me.lb_bishop = New System.Windows.Forms.Label()
        Me.pb_bishop = New System.Windows.Forms.ProgressBar()
        Me.lb_fellenius = New System.Windows.Forms.Label()
        Me.pb_fellenius = New System.Windows.Forms.ProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Esci = New System.Windows.Forms.Button()
        Me.Interrompi = New System.Windows.Forms.Button()
        Me.gb_calcoli.SuspendLayout()
        Me.SuspendLayout()
        '
        'c_listamsg
        '
        Me.c_listamsg.ItemHeight = 15
        Me.c_listamsg.Location = New System.Drawing.Point(31, 33)
        Me.c_listamsg.Name = "c_listamsg"
        Me.c_listamsg.Size = New System.Drawing.Size(522, 154)
        Me.c_listamsg.TabIndex = 5
        '
        'gb_calcoli
        '
        Me.gb_calcoli.Controls.Add(Me.lb_sarma)
        Me.gb_calcoli.Controls.Add(Me.pb_sarma)
        Me.gb_calcoli.Controls.Add(Me.lb_spencer)
        Me.gb_calcoli.Controls.Add(Me.pb_spencer)
        Me.gb_calcoli.Controls.Add(Me.lb_gle)
        Me.gb_calcoli.Controls.Add(Me.pb_gle)
        Me.gb_calcoli.Controls.Add(Me.lb_janbuc)
        Me.gb_calcoli.Controls.Add(Me.pb_janbuc)
        Me.gb_calcoli.Controls.Add(Me.lb_janbus)
        Me.gb_calcoli.Controls.Add(Me.pb_janbus)
        Me.gb_calcoli.Controls.Add(Me.lb_bishop)
        Me.gb_calcoli.Controls.Add(Me.pb_bishop)
        Me.gb_calcoli.Controls.Add(Me.lb_fellenius)
        Me.gb_calcoli.Controls.Add(Me.pb_fellenius)
        Me.gb_calcoli.Location = New System.Drawing.Point(31, 208)
        Me.gb_calcoli.Name = "gb_calcoli"
        Me.gb_calcoli.Size = New System.Drawing.Size(522, 160)
        Me.gb_calcoli.TabIndex = 85
        Me.gb_calcoli.TabStop = False
        '
        'lb_sarma
        '
        Me.lb_sarma.AutoSize = True
        Me.lb_sarma.Location = New System.Drawing.Point(271, 94)
        Me.lb_sarma.Name = "lb_sarma"
        Me.lb_sarma.Size = New System.Drawing.Size(47, 15)
        Me.lb_sarma.TabIndex = 32
        Me.lb_sarma.Text = "SARMA"
        '
        'pb_sarma
        '
        Me.pb_sarma.Location = New System.Drawing.Point(391, 89)
        Me.pb_sarma.Name = "pb_sarma"
        Me.pb_sarma.Size = New System.Drawing.Size(115, 20)
        Me.pb_sarma.TabIndex = 31
        '
        'lb_spencer
        '
        Me.lb_spencer.AutoSize = True
        Me.lb_spencer.Location = New System.Drawing.Point(271, 60)
        Me.lb_spencer.Name = "lb_spencer"
        Me.lb_spencer.Size = New System.Drawing.Size(66, 15)
        Me.lb_spencer.TabIndex = 30
        Me.lb_spencer.Text = "SPENCER"
        '
        'pb_spencer
        '
        Me.pb_spencer.Location = New System.Drawing.Point(391, 55)
        Me.pb_spencer.Name = "pb_spencer"
        Me.pb_spencer.Size = New System.Drawing.Size(115, 20)
        Me.pb_spencer.TabIndex = 29
        '
        'lb_gle
        '
        Me.lb_gle.AutoSize = True
        Me.lb_gle.Location = New System.Drawing.Point(271, 26)
        Me.lb_gle.Name = "lb_gle"
        Me.lb_gle.Size = New System.Drawing.Size(107, 15)
        Me.lb_gle.TabIndex = 28
        Me.lb_gle.Text = "GLE/Morges-Price"
        '
        'pb_gle
        '
        Me.pb_gle.Location = New System.Drawing.Point(391, 21)
        Me.pb_gle.Name = "pb_gle"
        Me.pb_gle.Size = New System.Drawing.Size(115, 20)
        Me.pb_gle.TabIndex = 27
        '
        'lb_janbuc
        '
        Me.lb_janbuc.AutoSize = True
        Me.lb_janbuc.Location = New System.Drawing.Point(8, 128)
        Me.lb_janbuc.Name = "lb_janbuc"
        Me.lb_janbuc.Size = New System.Drawing.Size(115, 15)
        Me.lb_janbuc.TabIndex = 26
        Me.lb_janbuc.Text = "JANBU COMPLETO"
        '
        'pb_janbuc
        '
        Me.pb_janbuc.Location = New System.Drawing.Point(128, 125)
        Me.pb_janbuc.Name = "pb_janbuc"
        Me.pb_janbuc.Size = New System.Drawing.Size(115, 20)
        Me.pb_janbuc.TabIndex = 25
        '
        'lb_janbus
        '
        Me.lb_janbus.AutoSize = True
        Me.lb_janbus.Location = New System.Drawing.Point(8, 94)
        Me.lb_janbus.Name = "lb_janbus"
        Me.lb_janbus.Size = New System.Drawing.Size(102, 15)
        Me.lb_janbus.TabIndex = 24
        Me.lb_janbus.Text = "JANBU SEMPLIF."
        '
        'pb_janbus
        '
        Me.pb_janbus.Location = New System.Drawing.Point(128, 91)
        Me.pb_janbus.Name = "pb_janbus"
        Me.pb_janbus.Size = New System.Drawing.Size(115, 20)
        Me.pb_janbus.TabIndex = 23
        '
        'lb_bishop
        '
        Me.lb_bishop.AutoSize = True
        Me.lb_bishop.Location = New System.Drawing.Point(8, 60)
        Me.lb_bishop.Name = "lb_bishop"
        Me.lb_bishop.Size = New System.Drawing.Size(108, 15)
        Me.lb_bishop.TabIndex = 22
        Me.lb_bishop.Text = "BISHOP SEMPLIF."
        '
        'pb_bishop
        '
        Me.pb_bishop.Location = New System.Drawing.Point(128, 57)
        Me.pb_bishop.Name = "pb_bishop"
        Me.pb_bishop.Size = New System.Drawing.Size(115, 20)
        Me.pb_bishop.TabIndex = 21
        '
        'lb_fellenius
        '
        Me.lb_fellenius.AutoSize = True
        Me.lb_fellenius.Location = New System.Drawing.Point(8, 26)
        Me.lb_fellenius.Name = "lb_fellenius"
        Me.lb_fellenius.Size = New System.Drawing.Size(73, 15)
        Me.lb_fellenius.TabIndex = 20
        Me.lb_fellenius.Text = "FELLENIUS"
        '
        'pb_fellenius
        '
        Me.pb_fellenius.Location = New System.Drawing.Point(128, 23)
        Me.pb_fellenius.Name = "pb_fellenius"
        Me.pb_fellenius.Size = New System.Drawing.Size(115, 20)
        Me.pb_fellenius.TabIndex = 19
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Esci
        '
        Me.Esci.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Esci.BackColor = System.Drawing.SystemColors.Control
        Me.Esci.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Esci.Image = CType(resources.GetObject("Esci.Image"), System.Drawing.Image)
        Me.Esci.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Esci.Location = New System.Drawing.Point(330, 384)
        Me.Esci.Name = "Esci"
        Me.Esci.Size = New System.Drawing.Size(95, 26)
        Me.Esci.TabIndex = 86
        Me.Esci.Text = "    Conferma"
        Me.Esci.UseVisualStyleBackColor = False
        '
        'Interrompi
        '
        Me.Interrompi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Interrompi.BackColor = System.Drawing.SystemColors.Control
        Me.Interrompi.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Interrompi.Image = CType(resources.GetObject("Interrompi.Image"), System.Drawing.Image)
        Me.Interrompi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Interrompi.Location = New System.Drawing.Point(160, 384)
        Me.Interrompi.Name = "Interrompi"
        Me.Interrompi.Size = New System.Drawing.Size(95, 26)
        Me.Interrompi.TabIndex = 87
        Me.Interrompi.Text = "    Interrompi"
        Me.Interrompi.UseVisualStyleBackColor = False
        '
        'Elabora
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(586, 437)
        Me.ControlBox = False
        Me.Controls.Add(Me.Interrompi)
        Me.Controls.Add(Me.Esci)
        Me.Controls.Add(Me.gb_calcoli)
        Me.Controls.Add(Me.c_listamsg)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Elabora"
        Me.ShowInTaskbar = False
        Me.Text = "Elabora"
        Me.gb_calcoli.ResumeLayout(False)
        Me.gb_calcoli.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents c_listamsg As System.Windows.Forms.ListBox
    Friend WithEvents gb_calcoli As System.Windows.Forms.GroupBox
    Friend WithEvents lb_sarma As System.Windows.Forms.Label
    Friend WithEvents pb_sarma As System.Windows.Forms.ProgressBar
    Friend WithEvents lb_spencer As System.Windows.Forms.Label
    Friend WithEvents pb_spencer As System.Windows.Forms.ProgressBar
    Friend WithEvents lb_gle As System.Windows.Forms.Label
    Friend WithEvents pb_gle As System.Windows.Forms.ProgressBar
    Friend WithEvents lb_janbuc As System.Windows.Forms.Label
    Friend WithEvents pb_janbuc As System.Windows.Forms.ProgressBar
    Friend WithEvents lb_janbus As System.Windows.Forms.Label
    Friend WithEvents pb_janbus As System.Windows.Forms.ProgressBar
    Friend WithEvents lb_bishop As System.Windows.Forms.Label
    Friend WithEvents pb_bishop As System.Windows.Forms.ProgressBar
    Friend WithEvents lb_fellenius As System.Windows.Forms.Label
    Friend WithEvents pb_fellenius As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Esci As System.Windows.Forms.Button
    Friend WithEvents Interrompi As System.Windows.Forms.Button
End Class
