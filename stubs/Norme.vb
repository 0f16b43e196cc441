' Replaces the framework's norm library (OmniaIS.NorNTC14gen08, OmniaIS.NorNTC17gen18, OmniaIS.SpeDatiSLU):
' own code written from its callers (NormeNTC2008.vb, NormeNTC2018.Controlli.vb, ModuloCalcoli.vb CalcolaCoeffSismico).
' The two site-hazard dialogs (EstFrmDolmenNTC08ParSpeRet, EstFrmDolmenNTC18ParSpeRet) are a plain stand-in:
' the national hazard grid by coordinates is not available, so the user types ag [g] and F0 and the dialog
' hands them back as the callers read them.

Namespace OmniaIS

    ''' <summary>
    ''' D.M. 14/01/2008 (NTC 2008): site categories and the pseudo-static seismic coefficient for slopes.
    ''' </summary>
    Public Class NorNTC14gen08

        ''' <summary>
        ''' Categoria di sottosuolo (Tab. 3.2.II). The numbers follow the combo of the NTC 2008 dialog:
        ''' index 0 is the empty entry, then A..E; they are also written to the project file as integers.
        ''' </summary>
        Public Enum CategoriaSottosuolo As Integer
            non_definita = 0
            A = 1
            B = 2
            C = 3
            D = 4
            E = 5
        End Enum

        ''' <summary>
        ''' Categoria topografica (Tab. 3.2.IV). Index 0 is the empty entry, then T1..T4.
        ''' </summary>
        Public Enum CategoriaTopografica As Integer
            non_definita = 0
            T1 = 1
            T2 = 2
            T3 = 3
            T4 = 4
        End Enum

        ''' <summary>
        ''' Coefficiente sismico orizzontale per la stabilità dei pendii (§7.11.3.5.2):
        ''' kh = βs · amax / g, con amax = SS · ST · ag.
        ''' ag is in g, fo is F0 of the site. Returns 0 when a category is not defined.
        ''' </summary>
        Public Shared Function CoeffKhPendiiCap7p11p3p5p2(ByVal cattop As CategoriaTopografica, ByVal catsot As CategoriaSottosuolo, ByVal fo As Double, ByVal ag As Double) As Double
            If cattop = CategoriaTopografica.non_definita Or catsot = CategoriaSottosuolo.non_definita Then Return 0.0#
            Dim amax As Double = CoeffSS(catsot, fo, ag) * CoeffST(cattop) * ag
            Return CoeffBetaS(catsot, ag) * amax
        End Function

        ' Coefficiente di amplificazione stratigrafica SS (Tab. 3.2.V), ag in g.
        Private Shared Function CoeffSS(ByVal catsot As CategoriaSottosuolo, ByVal fo As Double, ByVal ag As Double) As Double
            Select Case catsot
                Case CategoriaSottosuolo.A : Return 1.0#
                Case CategoriaSottosuolo.B : Return Limita(1.4 - 0.4 * fo * ag, 1.0, 1.2)
                Case CategoriaSottosuolo.C : Return Limita(1.7 - 0.6 * fo * ag, 1.0, 1.5)
                Case CategoriaSottosuolo.D : Return Limita(2.4 - 1.5 * fo * ag, 0.9, 1.8)
                Case CategoriaSottosuolo.E : Return Limita(2.0 - 1.1 * fo * ag, 1.0, 1.6)
            End Select
            Return 0.0#
        End Function

        ' Coefficiente di amplificazione topografica ST (Tab. 3.2.VI).
        Private Shared Function CoeffST(ByVal cattop As CategoriaTopografica) As Double
            Select Case cattop
                Case CategoriaTopografica.T1 : Return 1.0#
                Case CategoriaTopografica.T2 : Return 1.2
                Case CategoriaTopografica.T3 : Return 1.2
                Case CategoriaTopografica.T4 : Return 1.4
            End Select
            Return 0.0#
        End Function

        ' Coefficiente di riduzione βs (Tab. 7.11.I): a column for soil A and one for B, C, D, E.
        ' ag above 0.4 g keeps the top row.
        Private Shared Function CoeffBetaS(ByVal catsot As CategoriaSottosuolo, ByVal ag As Double) As Double
            If catsot = CategoriaSottosuolo.A Then
                If ag > 0.2 Then Return 0.3
                If ag > 0.1 Then Return 0.27
                Return 0.2
            Else
                If ag > 0.2 Then Return 0.28
                If ag > 0.1 Then Return 0.24
                Return 0.2
            End If
        End Function

        Private Shared Function Limita(ByVal v As Double, ByVal vmin As Double, ByVal vmax As Double) As Double
            Return Math.Min(Math.Max(v, vmin), vmax)
        End Function

    End Class

    ''' <summary>
    ''' D.M. 17/01/2018 (NTC 2018): site categories, limit states and the reduction coefficients of the
    ''' maximum expected acceleration used by the NTC 2018 dialog.
    ''' </summary>
    Public Class NorNTC17gen18

        ''' <summary>
        ''' Categoria di sottosuolo (Tab. 3.2.II). Index 0 of the dialog's combo is the empty entry.
        ''' </summary>
        Public Enum CategoriaSottosuolo As Integer
            Undefined = 0
            A = 1
            B = 2
            C = 3
            D = 4
            E = 5
        End Enum

        ''' <summary>
        ''' Categoria topografica (Tab. 3.2.III). Index 0 of the dialog's combo is the empty entry.
        ''' </summary>
        Public Enum CategoriaTopografica As Integer
            Undefined = 0
            T1 = 1
            T2 = 2
            T3 = 3
            T4 = 4
        End Enum

        ''' <summary>
        ''' Stati limite for which §7.11.4 gives a coefficient: SLD (esercizio) and SLV (ultimo).
        ''' </summary>
        Public Enum TipoSL As Integer
            SLD = 1
            SLV = 2
        End Enum

        ''' <summary>
        ''' Coefficiente di riduzione per fronti di scavo e rilevati (§7.11.4): 0.38 allo SLV, 0.47 allo SLD.
        ''' </summary>
        Public Shared Function CoefBetaEmmeCap7p11p4(ByVal sl As TipoSL) As Double
            Select Case sl
                Case TipoSL.SLV : Return 0.38
                Case TipoSL.SLD : Return 0.47
            End Select
            Throw New ArgumentOutOfRangeException("sl", "Stato limite non previsto al §7.11.4.")
        End Function

        ''' <summary>
        ''' Coefficiente di riduzione βs per i pendii (Tab. 7.11.I), ag in g. In NTC 2018 the table has a
        ''' single column for every subsoil category (0.28 / 0.24 / 0.20); ag above 0.4 g keeps the top row.
        ''' </summary>
        Public Shared Function CoefBetaEsseCap7p11pI(ByVal ag As Double, ByVal catsot As CategoriaSottosuolo) As Double
            If ag > 0.2 Then Return 0.28
            If ag > 0.1 Then Return 0.24
            Return 0.2
        End Function

    End Class

    ''' <summary>
    ''' Site parameters for the ultimate limit state, as handed back by the hazard dialogs: ag in g and F0.
    ''' </summary>
    Public Class SpeDatiSLU
        Public Property Ag As Double
        Public Property F0 As Double
    End Class

    ''' <summary>
    ''' Plain stand-in for the dialog that suggests ag and F0 of a site (NTC 2008). The user types them.
    ''' OK with two valid non-negative numbers gives SpeErroreCalcolo = False and the values in SpeSLUDati;
    ''' OK with text that is not a valid number gives SpeErroreCalcolo = True.
    ''' </summary>
    Public Class EstFrmDolmenNTC08ParSpeRet
        Inherits Form

        Private ReadOnly m_dati As New SpeDatiSLU
        Private m_errore As Boolean
        Private ReadOnly txt_ag As New TextBox
        Private ReadOnly txt_f0 As New TextBox

        Public Sub New()
            Me.New("Parametri sismici del sito (NTC 2008)")
        End Sub

        Protected Sub New(ByVal titolo As String)
            Text = titolo
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(340, 150)

            Dim lbl_info As New Label With {.Text = "Inserire i parametri del sito per lo SLV:", .Location = New Point(12, 12), .AutoSize = True}
            Dim lbl_ag As New Label With {.Text = "ag [g]", .Location = New Point(12, 44), .AutoSize = True}
            Dim lbl_f0 As New Label With {.Text = "F0", .Location = New Point(12, 76), .AutoSize = True}
            txt_ag.Location = New Point(120, 40) : txt_ag.Width = 200
            txt_f0.Location = New Point(120, 72) : txt_f0.Width = 200

            Dim bt_ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(164, 112), .Width = 75}
            Dim bt_annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel, .Location = New Point(245, 112), .Width = 75}
            AcceptButton = bt_ok
            CancelButton = bt_annulla
            Controls.AddRange(New Control() {lbl_info, lbl_ag, txt_ag, lbl_f0, txt_f0, bt_ok, bt_annulla})
        End Sub

        ''' <summary>True when OK was pressed with a value that is not a valid non-negative number.</summary>
        Public ReadOnly Property SpeErroreCalcolo As Boolean
            Get
                Return m_errore
            End Get
        End Property

        ''' <summary>The typed ag [g] and F0.</summary>
        Public ReadOnly Property SpeSLUDati As SpeDatiSLU
            Get
                Return m_dati
            End Get
        End Property

        Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
            If DialogResult = DialogResult.OK Then
                Dim ag, f0 As Double
                m_errore = Not (Double.TryParse(txt_ag.Text, ag) AndAlso Double.TryParse(txt_f0.Text, f0) AndAlso ag >= 0 AndAlso f0 >= 0)
                If Not m_errore Then
                    m_dati.Ag = ag
                    m_dati.F0 = f0
                End If
            End If
            MyBase.OnFormClosing(e)
        End Sub

    End Class

    ''' <summary>
    ''' Plain stand-in for the dialog that suggests ag and F0 of a site (NTC 2018); same behaviour as the
    ''' NTC 2008 one.
    ''' </summary>
    Public Class EstFrmDolmenNTC18ParSpeRet
        Inherits EstFrmDolmenNTC08ParSpeRet

        Public Sub New()
            MyBase.New("Parametri sismici del sito (NTC 2018)")
        End Sub

    End Class

End Namespace
