<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Suggerimenti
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
        Me.lb_approccio = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txt_f = New System.Windows.Forms.TextBox()
        Me.lb_f = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txt_s = New System.Windows.Forms.TextBox()
        Me.lb_s = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lb_approccio
        '
        Me.lb_approccio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_approccio.Location = New System.Drawing.Point(24, 17)
        Me.lb_approccio.Name = "lb_approccio"
        Me.lb_approccio.Size = New System.Drawing.Size(204, 16)
        Me.lb_approccio.TabIndex = 0
        Me.lb_approccio.Text = "Approccio"
        Me.lb_approccio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txt_f)
        Me.GroupBox1.Controls.Add(Me.lb_f)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(212, 64)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Azioni favorevoli"
        '
        'txt_f
        '
        Me.txt_f.Location = New System.Drawing.Point(126, 26)
        Me.txt_f.Name = "txt_f"
        Me.txt_f.ReadOnly = True
        Me.txt_f.Size = New System.Drawing.Size(51, 22)
        Me.txt_f.TabIndex = 24
        Me.txt_f.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lb_f
        '
        Me.lb_f.AutoSize = True
        Me.lb_f.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_f.Location = New System.Drawing.Point(106, 36)
        Me.lb_f.Name = "lb_f"
        Me.lb_f.Size = New System.Drawing.Size(16, 10)
        Me.lb_f.TabIndex = 23
        Me.lb_f.Text = "GF"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Symbol", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label4.Location = New System.Drawing.Point(97, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 19)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "g"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Coefficiente"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txt_s)
        Me.GroupBox2.Controls.Add(Me.lb_s)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(18, 113)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(212, 64)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Azioni sfavorevoli"
        '
        'txt_s
        '
        Me.txt_s.Location = New System.Drawing.Point(125, 25)
        Me.txt_s.Name = "txt_s"
        Me.txt_s.ReadOnly = True
        Me.txt_s.Size = New System.Drawing.Size(51, 22)
        Me.txt_s.TabIndex = 28
        Me.txt_s.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lb_s
        '
        Me.lb_s.AutoSize = True
        Me.lb_s.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_s.Location = New System.Drawing.Point(105, 35)
        Me.lb_s.Name = "lb_s"
        Me.lb_s.Size = New System.Drawing.Size(16, 10)
        Me.lb_s.TabIndex = 27
        Me.lb_s.Text = "GS"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Symbol", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label6.Location = New System.Drawing.Point(96, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(15, 19)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "g"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(26, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 16)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Coefficiente"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label8.Location = New System.Drawing.Point(21, 188)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(207, 16)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Rif.: UNI EN 1997-1 Febbraio 2005"
        '
        'Suggerimenti
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(251, 222)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lb_approccio)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Suggerimenti"
        Me.ShowInTaskbar = False
        Me.Text = "Suggerimenti"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lb_approccio As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_f As System.Windows.Forms.TextBox
    Friend WithEvents lb_f As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_s As System.Windows.Forms.TextBox
    Friend WithEvents lb_s As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
