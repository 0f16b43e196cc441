<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfrontaFs
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents gb_fs As System.Windows.Forms.GroupBox
    Friend WithEvents Esci As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Copia As System.Windows.Forms.ToolStripButton
    Friend WithEvents SalvaImg As System.Windows.Forms.ToolStripButton
    Friend WithEvents Stampa As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnc_fs As OmniaIS.CtrMiniCad

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfrontaFs))
        Me.gb_fs = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.mnc_fs = New OmniaIS.CtrMiniCad()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.Copia = New System.Windows.Forms.ToolStripButton()
        Me.SalvaImg = New System.Windows.Forms.ToolStripButton()
        Me.Stampa = New System.Windows.Forms.ToolStripButton()
        Me.Esci = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.gb_fs.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.mnc_fs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gb_fs
        '
        Me.gb_fs.Controls.Add(Me.Panel1)
        Me.gb_fs.Location = New System.Drawing.Point(30, 20)
        Me.gb_fs.Name = "gb_fs"
        Me.gb_fs.Size = New System.Drawing.Size(534, 384)
        Me.gb_fs.TabIndex = 0
        Me.gb_fs.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.mnc_fs)
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Location = New System.Drawing.Point(10, 18)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(513, 355)
        Me.Panel1.TabIndex = 61
        '
        'mnc_fs
        '
        Me.mnc_fs.BackColor = System.Drawing.SystemColors.Window
        Me.mnc_fs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mnc_fs.Location = New System.Drawing.Point(0, 25)
        Me.mnc_fs.Name = "mnc_fs"
        Me.mnc_fs.Size = New System.Drawing.Size(511, 328)
        Me.mnc_fs.TabIndex = 64
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Copia, Me.SalvaImg, Me.Stampa})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(511, 25)
        Me.ToolStrip1.TabIndex = 65
        Me.ToolStrip1.Text = "Copia"
        '
        'Copia
        '
        Me.Copia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Copia.Image = CType(resources.GetObject("Copia.Image"), System.Drawing.Image)
        Me.Copia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Copia.Name = "Copia"
        Me.Copia.Size = New System.Drawing.Size(23, 22)
        Me.Copia.Text = "Copia"
        '
        'SalvaImg
        '
        Me.SalvaImg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SalvaImg.Image = CType(resources.GetObject("SalvaImg.Image"), System.Drawing.Image)
        Me.SalvaImg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SalvaImg.Name = "SalvaImg"
        Me.SalvaImg.Size = New System.Drawing.Size(23, 22)
        Me.SalvaImg.Text = "Salva immagine"
        '
        'Stampa
        '
        Me.Stampa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Stampa.Image = CType(resources.GetObject("Stampa.Image"), System.Drawing.Image)
        Me.Stampa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Stampa.Name = "Stampa"
        Me.Stampa.Size = New System.Drawing.Size(23, 22)
        Me.Stampa.Text = "Stampa"
        '
        'Esci
        '
        Me.Esci.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Esci.BackColor = System.Drawing.SystemColors.Control
        Me.Esci.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Esci.Image = CType(resources.GetObject("Esci.Image"), System.Drawing.Image)
        Me.Esci.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Esci.Location = New System.Drawing.Point(246, 420)
        Me.Esci.Name = "Esci"
        Me.Esci.Size = New System.Drawing.Size(80, 26)
        Me.Esci.TabIndex = 84
        Me.Esci.Text = "     Esci"
        Me.Esci.UseVisualStyleBackColor = False
        '
        'ConfrontaFs
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(594, 468)
        Me.Controls.Add(Me.Esci)
        Me.Controls.Add(Me.gb_fs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConfrontaFs"
        Me.ShowInTaskbar = False
        Me.Text = "Confronta Fattori di sicurezza"
        Me.gb_fs.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.mnc_fs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
