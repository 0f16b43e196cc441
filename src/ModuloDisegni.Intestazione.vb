' Draws a two-tier report header in millimetre units on the given Graphics. The upper tier is a 30
' mm logo box beside a framed panel of project fields with dotted rule lines. The lower tier is a
' third as tall, with a small logo beside a two-line software credit. All field text and the logo
' path come from module-level values that must be set before the call.
Imports System.Drawing.Drawing2D

Public Module ModuloDisegni

    Public Sub DisegnaIntestazione(ByVal g As Graphics, Optional ByVal pag_lar As Single = 171)

        ' These settings stay on the caller's Graphics after return, so every coordinate below,
        ' and any drawing the caller does afterwards, is in millimetres.
        g.PageUnit = GraphicsUnit.Millimeter
        g.PageScale = 1.0F

        Dim rct_log = New RectangleF(0, 0, 30, 30)
        ' With the default pag_lar 171, the panel starts at x 32 and is 171-30-4 = 137 mm wide,
        ' ending at 169.
        Dim rct_int = New RectangleF(rct_log.Right + 2, rct_log.Top, pag_lar - rct_log.Width - 4, rct_log.Height)

        ' The lower boxes sit 2 mm below and are 30/3 = 10 mm tall.
        Dim rct_logp = New RectangleF(rct_log.Left, rct_log.Bottom + 2, rct_log.Width, rct_log.Height / 3)
        Dim rct_intp = New RectangleF(rct_int.Left, rct_int.Bottom + 2, rct_int.Width, rct_int.Height / 3)

        ' The white fill gives the logo a white backdrop whatever was drawn there before.
        g.FillRectangle(Brushes.White, rct_log)


        ' A missing file or one that Image.FromFile cannot load both fall back to the same
        ' built-in image.
        If System.IO.File.Exists(gp_filogo) Then
            Try
                Dim logo = Image.FromFile(gp_filogo)
                DisegnaImmagineCentrata(g, logo, rct_log)
                ' Disposing releases the file lock that Image.FromFile holds until the image is
                ' freed.
                logo.Dispose()
            Catch ex As Exception
                Dim logo = LogoCalrara()
                DisegnaImmagineCentrata(g, logo, rct_log)
                logo.Dispose()
            End Try
        Else
            Dim logo = LogoCalrara()
            DisegnaImmagineCentrata(g, logo, rct_log)
            logo.Dispose()
        End If


        Dim pen As New Pen(Color.Black, 0.2)
        g.DrawRectangle(pen, rct_log.Left, rct_log.Top, rct_log.Width, rct_log.Height)
        pen.Dispose()
        pen = New Pen(Color.Black, 0.2)

        g.DrawRectangle(pen, rct_int.Left, rct_int.Top, rct_int.Width, rct_int.Height)
        pen.Dispose()
        ' Text height is 30/8 = 3.75 mm at the default size.
        Dim fnt As New Font("Arial", rct_int.Height / 8, FontStyle.Regular, GraphicsUnit.Millimeter)

        pen = New Pen(Color.Black, 0.1)
        ' GDI+ scales dash lengths by the pen width, giving 0.01 mm dashes and 0.02 mm gaps.
        pen.DashPattern = New Single() {0.1, 0.2}
        pen.DashStyle = DashStyle.Custom

        Dim sf = New StringFormat
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Near
        sf.FormatFlags = StringFormatFlags.LineLimit
        sf.Trimming = StringTrimming.EllipsisCharacter

        ' The first row is 30/6 = 5 mm tall; the rows below start at quarter heights (7.5, 15,
        ' 22.5 mm) and are 7.5 mm tall.
        Dim rct_txt = New RectangleF(rct_int.Left, rct_int.Top, rct_int.Width, rct_int.Height / 6)
        g.DrawString("Impresa: " + gp_nomimp, fnt, Brushes.Black, rct_txt, sf)
        If g_dp.DemoAttiva Then
            sf.Dispose()
            sf = New StringFormat
            ' Far alignment right-aligns the demo notice within the same row as the company name.
            sf.Alignment = StringAlignment.Far
            sf.LineAlignment = StringAlignment.Near
            sf.FormatFlags = StringFormatFlags.LineLimit
            sf.Trimming = StringTrimming.EllipsisCharacter
            g.DrawString("Versione DEMO", fnt, Brushes.Red, rct_txt, sf)
        End If

        g.DrawLine(pen, rct_txt.Left, rct_txt.Bottom, rct_txt.Left + rct_txt.Width, rct_txt.Bottom)
        ' The StringFormat is rebuilt with Near alignment in both the demo and non-demo cases, so
        ' later rows are left-aligned.
        sf.Dispose()
        sf = New StringFormat
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Near
        sf.FormatFlags = StringFormatFlags.LineLimit
        sf.Trimming = StringTrimming.EllipsisCharacter

        rct_txt = New RectangleF(rct_int.Left, rct_int.Top + rct_int.Height / 4, rct_int.Width, rct_int.Height / 4)
        g.DrawString("Committente: " + gp_nomcom, fnt, Brushes.Black, rct_txt, sf)
        g.DrawLine(pen, rct_txt.Left, rct_txt.Bottom, rct_txt.Left + rct_txt.Width, rct_txt.Bottom)

        rct_txt = New RectangleF(rct_int.Left, rct_int.Top + rct_int.Height * 2 / 4, rct_int.Width / 2, rct_int.Height / 4)
        g.DrawString("Località: " + gp_luoges, fnt, Brushes.Black, rct_txt, sf)
        g.DrawLine(pen, rct_txt.Left, rct_txt.Bottom, rct_txt.Left + rct_txt.Width, rct_txt.Bottom)
        rct_txt.Offset(rct_int.Width / 2, 0)
        g.DrawString("Posizione pendio: " + gp_posizi, fnt, Brushes.Black, rct_txt, sf)
        g.DrawLine(pen, rct_txt.Left, rct_txt.Bottom, rct_txt.Left + rct_txt.Width, rct_txt.Bottom)
        ' The divider is pulled left by a fortieth of the half's x. With the defaults, 100.5 -
        ' 100.5/40 ≈ 97.99 mm.
        g.DrawLine(pen, rct_txt.Left - rct_txt.Left / 40, rct_txt.Top, rct_txt.Left - rct_txt.Left / 40, rct_txt.Bottom)

        rct_txt = New RectangleF(rct_int.Left, rct_int.Top + rct_int.Height * 3 / 4, rct_int.Width / 2, rct_int.Height / 4)
        g.DrawString("Progetto: " + gp_proget, fnt, Brushes.Black, rct_txt, sf)
        g.DrawLine(pen, rct_txt.Left, rct_txt.Bottom, rct_txt.Left + rct_txt.Width, rct_txt.Bottom)
        rct_txt.Offset(rct_int.Width / 2, 0)
        g.DrawString("Progettista: " + gp_nompro, fnt, Brushes.Black, rct_txt, sf)
        g.DrawLine(pen, rct_txt.Left, rct_txt.Bottom, rct_txt.Left + rct_txt.Width, rct_txt.Bottom)
        g.DrawLine(pen, rct_txt.Left - rct_txt.Left / 40, rct_txt.Top, rct_txt.Left - rct_txt.Left / 40, rct_txt.Bottom)


        fnt.Dispose()
        pen.Dispose()


        g.FillRectangle(Brushes.White, rct_logp)

        Dim logop = ModuloRelazione.LogoCalraraPiccolo()
        DisegnaImmagineCentrata(g, logop, rct_logp)
        logop.Dispose()

        pen = New Pen(Color.Black, 0.2)
        g.DrawRectangle(pen, rct_logp.Left, rct_logp.Top, rct_logp.Width, rct_logp.Height)
        pen.Dispose()
        pen = New Pen(Color.Black, 0.2)

        g.DrawRectangle(pen, rct_intp.Left, rct_intp.Top, rct_intp.Width, rct_intp.Height)
        pen.Dispose()
        ' A third of the 10 mm box fits both credit lines, and centring places them vertically in
        ' the box.
        fnt = New Font("Arial", rct_intp.Height / 3, FontStyle.Regular, GraphicsUnit.Millimeter)

        sf.Dispose()
        sf = New StringFormat
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Center
        sf.Trimming = StringTrimming.None

        g.DrawString("  Software: IS GeoPendii" & ControlChars.CrLf + _
                     "  di Studio Esempio srl, Via Roma 1, 00100 Città - 000 0000000 - www.studioesempio.example", fnt, Brushes.DarkGreen, rct_intp, sf)
        fnt.Dispose()
        sf.Dispose()
    End Sub

End Module
