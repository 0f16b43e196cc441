<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CoordinateStrati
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CoordinateStrati))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.c_stra = New OmniaIS.CtrGriStringhe()
        Me.c_annulla = New System.Windows.Forms.Button()
        Me.c_conferma = New System.Windows.Forms.Button()
        Me.c_coor_stra = New OmniaIS.CtrGriStringhe()
        Me.c_incolla = New System.Windows.Forms.Button()
        Me.c_aggpunto = New System.Windows.Forms.Button()
        Me.c_elipunto = New System.Windows.Forms.Button()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.c_stra)
        Me.SplitContainer1.Panel1.Controls.Add(Me.c_annulla)
        Me.SplitContainer1.Panel1.Controls.Add(Me.c_conferma)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.c_coor_stra)
        Me.SplitContainer1.Panel2.Controls.Add(Me.c_incolla)
        Me.SplitContainer1.Panel2.Controls.Add(Me.c_aggpunto)
        Me.SplitContainer1.Panel2.Controls.Add(Me.c_elipunto)
        Me.SplitContainer1.Size = New System.Drawing.Size(784, 412)
        Me.SplitContainer1.SplitterDistance = 389
        Me.SplitContainer1.TabIndex = 0
        '
        'c_stra
        '
        Me.c_stra.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.c_stra.AutoScroll = True
        Me.c_stra.AutoScrollMinSize = New System.Drawing.Size(41, 21)
        Me.c_stra.BackColor = System.Drawing.SystemColors.Window
        Me.c_stra.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c_stra.GriBloccaIntestazione = True
        Me.c_stra.GriStessaUnita = True
        Me.c_stra.Location = New System.Drawing.Point(3, 3)
        Me.c_stra.Name = "c_stra"
        Me.c_stra.Size = New System.Drawing.Size(383, 365)
        Me.c_stra.TabIndex = 15
        '
        'c_annulla
        '
        Me.c_annulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_annulla.BackColor = System.Drawing.SystemColors.Control
        Me.c_annulla.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c_annulla.Image = CType(resources.GetObject("c_annulla.Image"), System.Drawing.Image)
        Me.c_annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.c_annulla.Location = New System.Drawing.Point(296, 374)
        Me.c_annulla.Name = "c_annulla"
        Me.c_annulla.Size = New System.Drawing.Size(90, 26)
        Me.c_annulla.TabIndex = 106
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
        Me.c_conferma.Location = New System.Drawing.Point(200, 374)
        Me.c_conferma.Name = "c_conferma"
        Me.c_conferma.Size = New System.Drawing.Size(90, 26)
        Me.c_conferma.TabIndex = 105
        Me.c_conferma.Text = "    Conferma"
        Me.c_conferma.UseVisualStyleBackColor = False
        '
        'c_coor_stra
        '
        Me.c_coor_stra.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.c_coor_stra.AutoScroll = True
        Me.c_coor_stra.AutoScrollMinSize = New System.Drawing.Size(41, 21)
        Me.c_coor_stra.BackColor = System.Drawing.SystemColors.Window
        Me.c_coor_stra.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c_coor_stra.GriAttivaCSV = True
        Me.c_coor_stra.GriBloccaIntestazione = True
        Me.c_coor_stra.GriStessaUnita = True
        Me.c_coor_stra.Location = New System.Drawing.Point(3, 3)
        Me.c_coor_stra.Name = "c_coor_stra"
        Me.c_coor_stra.Size = New System.Drawing.Size(385, 365)
        Me.c_coor_stra.TabIndex = 110
        '
        'c_incolla
        '
        Me.c_incolla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_incolla.BackColor = System.Drawing.SystemColors.Control
        Me.c_incolla.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c_incolla.Image = CType(resources.GetObject("c_incolla.Image"), System.Drawing.Image)
        Me.c_incolla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.c_incolla.Location = New System.Drawing.Point(249, 374)
        Me.c_incolla.Name = "c_incolla"
        Me.c_incolla.Size = New System.Drawing.Size(130, 26)
        Me.c_incolla.TabIndex = 109
        Me.c_incolla.Text = "    Incolla da Excel"
        Me.c_incolla.UseVisualStyleBackColor = False
        '
        'c_aggpunto
        '
        Me.c_aggpunto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_aggpunto.BackColor = System.Drawing.Color.PaleGreen
        Me.c_aggpunto.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c_aggpunto.Location = New System.Drawing.Point(3, 374)
        Me.c_aggpunto.Name = "c_aggpunto"
        Me.c_aggpunto.Size = New System.Drawing.Size(30, 24)
        Me.c_aggpunto.TabIndex = 107
        Me.c_aggpunto.Text = "A"
        Me.c_aggpunto.UseVisualStyleBackColor = False
        '
        'c_elipunto
        '
        Me.c_elipunto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_elipunto.BackColor = System.Drawing.Color.Salmon
        Me.c_elipunto.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c_elipunto.Location = New System.Drawing.Point(33, 374)
        Me.c_elipunto.Name = "c_elipunto"
        Me.c_elipunto.Size = New System.Drawing.Size(30, 24)
        Me.c_elipunto.TabIndex = 108
        Me.c_elipunto.Text = "E"
        Me.c_elipunto.UseVisualStyleBackColor = False
        '
        'CoordinateStrati
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(784, 412)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "CoordinateStrati"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Coordinate Strati"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents c_stra As OmniaIS.CtrGriStringhe
    Friend WithEvents c_annulla As System.Windows.Forms.Button
    Friend WithEvents c_conferma As System.Windows.Forms.Button
    Friend WithEvents c_coor_stra As OmniaIS.CtrGriStringhe
    Friend WithEvents c_incolla As System.Windows.Forms.Button
    Friend WithEvents c_aggpunto As System.Windows.Forms.Button
    Friend WithEvents c_elipunto As System.Windows.Forms.Button
End Class
