<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CoordinateStrato
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CoordinateStrato))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.bt_elipunto = New System.Windows.Forms.Button()
        Me.bt_aggpunto = New System.Windows.Forms.Button()
        Me.gri_strati = New OmniaIS.CtrGriStringhe()
        Me.Annulla = New System.Windows.Forms.Button()
        Me.Conferma = New System.Windows.Forms.Button()
        Me.Incolla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'bt_elipunto
        '
        Me.bt_elipunto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bt_elipunto.BackColor = System.Drawing.Color.Salmon
        Me.bt_elipunto.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_elipunto.Location = New System.Drawing.Point(42, 348)
        Me.bt_elipunto.Name = "bt_elipunto"
        Me.bt_elipunto.Size = New System.Drawing.Size(30, 24)
        Me.bt_elipunto.TabIndex = 102
        Me.bt_elipunto.Text = "E"
        Me.ToolTip1.SetToolTip(Me.bt_elipunto, "Elimina un punto dallo strato.")
        Me.bt_elipunto.UseVisualStyleBackColor = False
        '
        'bt_aggpunto
        '
        Me.bt_aggpunto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bt_aggpunto.BackColor = System.Drawing.Color.PaleGreen
        Me.bt_aggpunto.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_aggpunto.Location = New System.Drawing.Point(12, 348)
        Me.bt_aggpunto.Name = "bt_aggpunto"
        Me.bt_aggpunto.Size = New System.Drawing.Size(30, 24)
        Me.bt_aggpunto.TabIndex = 101
        Me.bt_aggpunto.Text = "A"
        Me.ToolTip1.SetToolTip(Me.bt_aggpunto, "Aggiunge un punto allo strato.")
        Me.bt_aggpunto.UseVisualStyleBackColor = False
        '
        'gri_strati
        '
        Me.gri_strati.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gri_strati.AutoScroll = True
        Me.gri_strati.AutoScrollMinSize = New System.Drawing.Size(41, 21)
        Me.gri_strati.BackColor = System.Drawing.SystemColors.Window
        Me.gri_strati.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.gri_strati.ForeColor = System.Drawing.SystemColors.WindowText
        Me.gri_strati.GriBloccaIntestazione = True
        Me.gri_strati.Location = New System.Drawing.Point(12, 12)
        Me.gri_strati.Name = "gri_strati"
        Me.gri_strati.Size = New System.Drawing.Size(260, 329)
        Me.gri_strati.TabIndex = 100
        '
        'Annulla
        '
        Me.Annulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Annulla.Image = CType(resources.GetObject("Annulla.Image"), System.Drawing.Image)
        Me.Annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Annulla.Location = New System.Drawing.Point(182, 379)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(90, 26)
        Me.Annulla.TabIndex = 104
        Me.Annulla.Text = "    Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Conferma.Image = CType(resources.GetObject("Conferma.Image"), System.Drawing.Image)
        Me.Conferma.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Conferma.Location = New System.Drawing.Point(86, 379)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(90, 26)
        Me.Conferma.TabIndex = 103
        Me.Conferma.Text = "    Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Incolla
        '
        Me.Incolla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Incolla.BackColor = System.Drawing.SystemColors.Control
        Me.Incolla.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Incolla.Image = CType(resources.GetObject("Incolla.Image"), System.Drawing.Image)
        Me.Incolla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Incolla.Location = New System.Drawing.Point(142, 347)
        Me.Incolla.Name = "Incolla"
        Me.Incolla.Size = New System.Drawing.Size(130, 26)
        Me.Incolla.TabIndex = 105
        Me.Incolla.Text = "    Incolla da Excel"
        Me.Incolla.UseVisualStyleBackColor = False
        '
        'CoordinateStrato
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 417)
        Me.Controls.Add(Me.Incolla)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.bt_elipunto)
        Me.Controls.Add(Me.bt_aggpunto)
        Me.Controls.Add(Me.gri_strati)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CoordinateStrato"
        Me.ShowInTaskbar = False
        Me.Text = "Coordinate strato"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents bt_elipunto As System.Windows.Forms.Button
    Friend WithEvents bt_aggpunto As System.Windows.Forms.Button
    Friend WithEvents gri_strati As OmniaIS.CtrGriStringhe
    Friend WithEvents Annulla As System.Windows.Forms.Button
    Friend WithEvents Conferma As System.Windows.Forms.Button
    Friend WithEvents Incolla As System.Windows.Forms.Button
End Class
