<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VisualizzaStrisce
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

    Friend WithEvents Annulla As System.Windows.Forms.Button
    Friend WithEvents gb_centri As System.Windows.Forms.GroupBox
    Friend WithEvents ud_centri As System.Windows.Forms.NumericUpDown
    Friend WithEvents lb_centri As System.Windows.Forms.Label
    Friend WithEvents gb_superfici As System.Windows.Forms.GroupBox
    Friend WithEvents ud_superfici As System.Windows.Forms.NumericUpDown
    Friend WithEvents lb_superifici As System.Windows.Forms.Label
    Friend WithEvents cb_poligoni As System.Windows.Forms.CheckBox
    Friend WithEvents gb_fs As System.Windows.Forms.GroupBox
    Friend WithEvents EliminaSuperificie As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SalvaDxfSuperficie As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cb_fs_arrot As System.Windows.Forms.CheckBox
    Friend WithEvents lb_fs As System.Windows.Forms.Label

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VisualizzaStrisce))
        Me.gb_centri = New System.Windows.Forms.GroupBox()
        Me.ud_centri = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lb_centri = New System.Windows.Forms.Label()
        Me.gb_superfici = New System.Windows.Forms.GroupBox()
        Me.SalvaDxfSuperficie = New System.Windows.Forms.Button()
        Me.EliminaSuperificie = New System.Windows.Forms.Button()
        Me.ud_superfici = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lb_superifici = New System.Windows.Forms.Label()
        Me.Annulla = New System.Windows.Forms.Button()
        Me.cb_poligoni = New System.Windows.Forms.CheckBox()
        Me.gb_fs = New System.Windows.Forms.GroupBox()
        Me.cb_fs_arrot = New System.Windows.Forms.CheckBox()
        Me.lb_fs = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.gb_centri.SuspendLayout()
        CType(Me.ud_centri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_superfici.SuspendLayout()
        CType(Me.ud_superfici, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_fs.SuspendLayout()
        Me.SuspendLayout()
        '
        'gb_centri
        '
        Me.gb_centri.Controls.Add(Me.ud_centri)
        Me.gb_centri.Controls.Add(Me.Label1)
        Me.gb_centri.Controls.Add(Me.lb_centri)
        Me.gb_centri.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_centri.Location = New System.Drawing.Point(20, 15)
        Me.gb_centri.Name = "gb_centri"
        Me.gb_centri.Size = New System.Drawing.Size(337, 100)
        Me.gb_centri.TabIndex = 6
        Me.gb_centri.TabStop = False
        Me.gb_centri.Text = "Centri"
        '
        'ud_centri
        '
        Me.ud_centri.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ud_centri.Location = New System.Drawing.Point(220, 60)
        Me.ud_centri.Name = "ud_centri"
        Me.ud_centri.Size = New System.Drawing.Size(55, 25)
        Me.ud_centri.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(66, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 24)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Visualizzare il centro n°"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_centri
        '
        Me.lb_centri.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_centri.Location = New System.Drawing.Point(6, 24)
        Me.lb_centri.Name = "lb_centri"
        Me.lb_centri.Size = New System.Drawing.Size(327, 24)
        Me.lb_centri.TabIndex = 3
        Me.lb_centri.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gb_superfici
        '
        Me.gb_superfici.Controls.Add(Me.SalvaDxfSuperficie)
        Me.gb_superfici.Controls.Add(Me.EliminaSuperificie)
        Me.gb_superfici.Controls.Add(Me.ud_superfici)
        Me.gb_superfici.Controls.Add(Me.Label4)
        Me.gb_superfici.Controls.Add(Me.lb_superifici)
        Me.gb_superfici.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_superfici.Location = New System.Drawing.Point(20, 122)
        Me.gb_superfici.Name = "gb_superfici"
        Me.gb_superfici.Size = New System.Drawing.Size(337, 101)
        Me.gb_superfici.TabIndex = 7
        Me.gb_superfici.TabStop = False
        Me.gb_superfici.Text = "Superfici"
        '
        'SalvaDxfSuperficie
        '
        Me.SalvaDxfSuperficie.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SalvaDxfSuperficie.Image = CType(resources.GetObject("SalvaDxfSuperficie.Image"), System.Drawing.Image)
        Me.SalvaDxfSuperficie.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SalvaDxfSuperficie.Location = New System.Drawing.Point(281, 60)
        Me.SalvaDxfSuperficie.Name = "SalvaDxfSuperficie"
        Me.SalvaDxfSuperficie.Size = New System.Drawing.Size(25, 25)
        Me.SalvaDxfSuperficie.TabIndex = 7
        Me.SalvaDxfSuperficie.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.SalvaDxfSuperficie, "Elimina la superficie corrente")
        Me.SalvaDxfSuperficie.UseVisualStyleBackColor = True
        '
        'EliminaSuperificie
        '
        Me.EliminaSuperificie.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EliminaSuperificie.Image = CType(resources.GetObject("EliminaSuperificie.Image"), System.Drawing.Image)
        Me.EliminaSuperificie.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.EliminaSuperificie.Location = New System.Drawing.Point(249, 60)
        Me.EliminaSuperificie.Name = "EliminaSuperificie"
        Me.EliminaSuperificie.Size = New System.Drawing.Size(26, 25)
        Me.EliminaSuperificie.TabIndex = 6
        Me.EliminaSuperificie.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.EliminaSuperificie, "Elimina la superficie corrente")
        Me.EliminaSuperificie.UseVisualStyleBackColor = True
        '
        'ud_superfici
        '
        Me.ud_superfici.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ud_superfici.Location = New System.Drawing.Point(183, 60)
        Me.ud_superfici.Name = "ud_superfici"
        Me.ud_superfici.Size = New System.Drawing.Size(55, 25)
        Me.ud_superfici.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(171, 24)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Visualizzare la superficie n°"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_superifici
        '
        Me.lb_superifici.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_superifici.Location = New System.Drawing.Point(6, 24)
        Me.lb_superifici.Name = "lb_superifici"
        Me.lb_superifici.Size = New System.Drawing.Size(327, 24)
        Me.lb_superifici.TabIndex = 3
        Me.lb_superifici.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Annulla
        '
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Annulla.Image = CType(resources.GetObject("Annulla.Image"), System.Drawing.Image)
        Me.Annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Annulla.Location = New System.Drawing.Point(277, 279)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(80, 27)
        Me.Annulla.TabIndex = 51
        Me.Annulla.Text = "    Esci"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'cb_poligoni
        '
        Me.cb_poligoni.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_poligoni.Location = New System.Drawing.Point(21, 279)
        Me.cb_poligoni.Name = "cb_poligoni"
        Me.cb_poligoni.Size = New System.Drawing.Size(138, 27)
        Me.cb_poligoni.TabIndex = 52
        Me.cb_poligoni.Text = "Visualizza poligoni"
        '
        'gb_fs
        '
        Me.gb_fs.Controls.Add(Me.cb_fs_arrot)
        Me.gb_fs.Controls.Add(Me.lb_fs)
        Me.gb_fs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gb_fs.Location = New System.Drawing.Point(20, 229)
        Me.gb_fs.Name = "gb_fs"
        Me.gb_fs.Size = New System.Drawing.Size(337, 42)
        Me.gb_fs.TabIndex = 53
        Me.gb_fs.TabStop = False
        '
        'cb_fs_arrot
        '
        Me.cb_fs_arrot.AutoSize = True
        Me.cb_fs_arrot.Checked = True
        Me.cb_fs_arrot.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_fs_arrot.Location = New System.Drawing.Point(279, 16)
        Me.cb_fs_arrot.Name = "cb_fs_arrot"
        Me.cb_fs_arrot.Size = New System.Drawing.Size(52, 20)
        Me.cb_fs_arrot.TabIndex = 55
        Me.cb_fs_arrot.Text = ".000"
        Me.ToolTip1.SetToolTip(Me.cb_fs_arrot, "arrotonda fs?")
        Me.cb_fs_arrot.UseVisualStyleBackColor = True
        '
        'lb_fs
        '
        Me.lb_fs.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_fs.Location = New System.Drawing.Point(9, 12)
        Me.lb_fs.Name = "lb_fs"
        Me.lb_fs.Size = New System.Drawing.Size(264, 24)
        Me.lb_fs.TabIndex = 54
        Me.lb_fs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'VisualizzaStrisce
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(379, 317)
        Me.Controls.Add(Me.gb_fs)
        Me.Controls.Add(Me.cb_poligoni)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.gb_superfici)
        Me.Controls.Add(Me.gb_centri)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VisualizzaStrisce"
        Me.ShowInTaskbar = False
        Me.Text = "Visualizza strisce"
        Me.gb_centri.ResumeLayout(False)
        CType(Me.ud_centri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_superfici.ResumeLayout(False)
        CType(Me.ud_superfici, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_fs.ResumeLayout(False)
        Me.gb_fs.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
