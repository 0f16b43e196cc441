' Replaces the framework's input controls and small GUI helpers (OmniaIS.CtrNumero, OmniaIS.AppMsgMessageBox,
' OmniaIS.WGui): own code written from its callers. The string grid is in CtrGriStringhe.vb.
Imports System.ComponentModel
Imports System.Globalization

Namespace OmniaIS

    ''' <summary>
    ''' Casella di testo numerica. Mostra NumValore secondo NumGrandezza/NumIndiceUnita/NumOpzioni;
    ''' quando l'utente conferma (Invio o uscita dalla casella) legge il testo, chiede il consenso
    ''' con ISNumTextChanging e, se concesso, prende il valore e segnala ISNumTextChanged.
    ''' Un valore impostato da codice non genera eventi.
    ''' </summary>
    Public Class CtrNumero
        Inherits TextBox

        ''' <summary>Come la casella mostra un valore rifiutato (il testo torna sempre al valore precedente).</summary>
        Public Enum NumTipoSegnalazione
            ''' <summary>Nessun segno: solo il ripristino del testo (i form segnalano da se').</summary>
            NonSegnalare = 0
            ''' <summary>Sfondo colorato fino al prossimo valore accettato.</summary>
            Colore = 1
            ''' <summary>Icona di errore accanto alla casella, con il messaggio.</summary>
            Errore = 2
            ''' <summary>Messaggio in un suggerimento sotto la casella.</summary>
            Tooltip = 3
            ''' <summary>Doppia linea rossa sotto il testo fino al prossimo valore accettato.</summary>
            DoppiaSottolineatura = 4
        End Enum

        ''' <summary>Argomenti di ISNumTextChanging: il valore letto e il consenso (False se il gestore non lo da').</summary>
        Public Class ISNumTextChangingEventArgs
            Inherits EventArgs

            Private ReadOnly m_valoreNuovo As Double
            Private m_consenti As Boolean = False

            Public Sub New(ByVal valoreNuovo As Double)
                m_valoreNuovo = valoreNuovo
            End Sub

            Public ReadOnly Property ValoreNuovo As Double
                Get
                    Return m_valoreNuovo
                End Get
            End Property

            Public Property ConsentiModifica As Boolean
                Get
                    Return m_consenti
                End Get
                Set(ByVal value As Boolean)
                    m_consenti = value
                End Set
            End Property
        End Class

        Public Event ISNumTextChanging(ByVal sender As Object, ByVal e As ISNumTextChangingEventArgs)
        Public Event ISNumTextChanged(ByVal sender As Object, ByVal e As EventArgs)

        Private Const MSG_RIFIUTATO As String = "Valore non accettato"
        Private Shared ReadOnly COLORE_ERRORE As Color = Color.FromArgb(255, 204, 128)

        Private m_valore As Double = 0.0
        Private m_grandezza As UMisGrandezza
        Private m_indiceUnita As Integer = 0
        Private m_opzioni As UMis.OpzTestoNumero = New UMis.OpzTestoNumero()
        Private m_segnala As NumTipoSegnalazione = NumTipoSegnalazione.NonSegnalare
        Private m_testoMostrato As String = ""
        Private m_inConferma As Boolean = False

        ' segnalazione in corso
        Private m_segnalato As Boolean = False
        Private m_fondoNormale As Color
        Private m_errProvider As ErrorProvider
        Private m_tip As ToolTip
        Private m_sottolineatura As Panel

        Public Sub New()
            MyBase.New()
            MostraValore()
        End Sub

        ''' <summary>Il numero mostrato. Impostarlo da codice non genera eventi.</summary>
        Public Property NumValore As Double
            Get
                Return m_valore
            End Get
            Set(ByVal value As Double)
                m_valore = value
                TogliSegnalazione()
                MostraValore()
            End Set
        End Property

        Public Property NumGrandezza As UMisGrandezza
            Get
                Return m_grandezza
            End Get
            Set(ByVal value As UMisGrandezza)
                m_grandezza = value
                MostraValore()
            End Set
        End Property

        Public Property NumIndiceUnita As Integer
            Get
                Return m_indiceUnita
            End Get
            Set(ByVal value As Integer)
                m_indiceUnita = value
                MostraValore()
            End Set
        End Property

        ''' <summary>Opzioni di formato; mai Nothing (i form ne modificano i campi direttamente).</summary>
        Public Property NumOpzioni As UMis.OpzTestoNumero
            Get
                Return m_opzioni
            End Get
            Set(ByVal value As UMis.OpzTestoNumero)
                If value Is Nothing Then value = New UMis.OpzTestoNumero()
                m_opzioni = value
                MostraValore()
            End Set
        End Property

        Public Property NumReadOnly As Boolean
            Get
                Return MyBase.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                MyBase.ReadOnly = value
            End Set
        End Property

        Public Property NumSegnala As NumTipoSegnalazione
            Get
                Return m_segnala
            End Get
            Set(ByVal value As NumTipoSegnalazione)
                TogliSegnalazione()
                m_segnala = value
            End Set
        End Property

#Region "Conversione testo/numero"

        ''' <summary>Testo del valore interno nell'unita' scelta, secondo le opzioni.</summary>
        Private Sub MostraValore()
            Dim v As Double = m_valore
            If m_grandezza IsNot Nothing Then v = m_grandezza.DaInterna(v, m_indiceUnita)
            m_testoMostrato = m_opzioni.Formatta(v)
            MyBase.Text = m_testoMostrato
        End Sub

        ''' <summary>
        ''' Legge un numero scritto dall'utente: prima con la cultura corrente, poi col punto
        ''' decimale, poi scambiando virgola e punto, infine ammettendo i separatori delle migliaia.
        ''' </summary>
        Friend Shared Function LeggiNumero(ByVal testo As String, ByRef valore As Double) As Boolean
            If testo Is Nothing Then Return False
            Dim t As String = testo.Trim().Replace(" ", "").Replace(ChrW(160), "")
            If t.Length = 0 Then Return False
            If Double.TryParse(t, NumberStyles.Float, CultureInfo.CurrentCulture, valore) Then Return True
            If Double.TryParse(t, NumberStyles.Float, CultureInfo.InvariantCulture, valore) Then Return True
            Dim scambiato As String = t.Replace(",", ChrW(1)).Replace(".", ",").Replace(ChrW(1), ".")
            If Double.TryParse(scambiato, NumberStyles.Float, CultureInfo.InvariantCulture, valore) Then Return True
            If Double.TryParse(t, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, valore) Then Return True
            Return False
        End Function

#End Region

#Region "Conferma della modifica"

        Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
            ' Invio conferma il valore, poi il form gestisce il tasto come al solito
            If keyData = Keys.Enter OrElse keyData = Keys.Return Then Conferma()
            Return MyBase.ProcessDialogKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter AndAlso Not e.Alt AndAlso Not e.Control Then
                Conferma()
                e.SuppressKeyPress = True
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            Conferma()
            MyBase.OnLeave(e)
        End Sub

        ''' <summary>Applica il testo scritto dall'utente, se cambiato.</summary>
        Private Sub Conferma()
            If m_inConferma Then Exit Sub
            If MyBase.ReadOnly Then Exit Sub
            If String.Equals(MyBase.Text, m_testoMostrato, StringComparison.Ordinal) Then Exit Sub

            m_inConferma = True
            Try
                Dim letto As Double
                If Not LeggiNumero(MyBase.Text, letto) Then
                    MostraValore()
                    Segnala(MSG_RIFIUTATO)
                    Exit Sub
                End If
                If m_grandezza IsNot Nothing Then letto = m_grandezza.AInterna(letto, m_indiceUnita)

                Dim arg As New ISNumTextChangingEventArgs(letto)
                RaiseEvent ISNumTextChanging(Me, arg)
                If arg.ConsentiModifica Then
                    m_valore = letto
                    TogliSegnalazione()
                    MostraValore()
                    RaiseEvent ISNumTextChanged(Me, EventArgs.Empty)
                Else
                    MostraValore()
                    If Not SegnalatoDalForm() Then Segnala(MSG_RIFIUTATO)
                End If
            Finally
                m_inConferma = False
            End Try
        End Sub

#End Region

#Region "Segnalazione del rifiuto"

        ''' <summary>True se il gestore del form ha segnalato il rifiuto da sé, con un proprio ErrorProvider sulla casella.</summary>
        Private Function SegnalatoDalForm() As Boolean
            Dim f As Form = FindForm()
            If f Is Nothing Then Return False
            For Each fi As Reflection.FieldInfo In f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                Dim ep As ErrorProvider = TryCast(fi.GetValue(f), ErrorProvider)
                If ep IsNot Nothing AndAlso ep.GetError(Me) <> "" Then Return True
            Next
            Return False
        End Function

        Private Sub Segnala(ByVal messaggio As String)
            Select Case m_segnala
                Case NumTipoSegnalazione.Colore
                    If Not m_segnalato Then m_fondoNormale = MyBase.BackColor
                    MyBase.BackColor = COLORE_ERRORE
                Case NumTipoSegnalazione.Errore
                    If m_errProvider Is Nothing Then
                        m_errProvider = New ErrorProvider()
                        m_errProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
                    End If
                    m_errProvider.SetError(Me, messaggio)
                Case NumTipoSegnalazione.Tooltip
                    If m_tip Is Nothing Then m_tip = New ToolTip()
                    If IsHandleCreated AndAlso Visible Then m_tip.Show(messaggio, Me, 0, Height, 3000)
                Case NumTipoSegnalazione.DoppiaSottolineatura
                    If m_sottolineatura Is Nothing Then
                        m_sottolineatura = New Panel()
                        m_sottolineatura.Height = 3
                        m_sottolineatura.Dock = DockStyle.Bottom
                        m_sottolineatura.BackColor = MyBase.BackColor
                        AddHandler m_sottolineatura.Paint, AddressOf DisegnaSottolineatura
                        Controls.Add(m_sottolineatura)
                    End If
                    m_sottolineatura.BackColor = MyBase.BackColor
                    m_sottolineatura.Visible = True
                    m_sottolineatura.Invalidate()
                Case Else
                    Exit Sub
            End Select
            m_segnalato = True
        End Sub

        Private Sub DisegnaSottolineatura(ByVal sender As Object, ByVal e As PaintEventArgs)
            Dim p As Panel = DirectCast(sender, Panel)
            e.Graphics.DrawLine(Pens.Red, 0, 0, p.Width, 0)
            e.Graphics.DrawLine(Pens.Red, 0, 2, p.Width, 2)
        End Sub

        Private Sub TogliSegnalazione()
            If Not m_segnalato Then Exit Sub
            m_segnalato = False
            Select Case m_segnala
                Case NumTipoSegnalazione.Colore
                    MyBase.BackColor = m_fondoNormale
                Case NumTipoSegnalazione.Errore
                    If m_errProvider IsNot Nothing Then m_errProvider.SetError(Me, "")
                Case NumTipoSegnalazione.Tooltip
                    If m_tip IsNot Nothing AndAlso IsHandleCreated Then m_tip.Hide(Me)
                Case NumTipoSegnalazione.DoppiaSottolineatura
                    If m_sottolineatura IsNot Nothing Then m_sottolineatura.Visible = False
            End Select
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If m_errProvider IsNot Nothing Then m_errProvider.Dispose()
                If m_tip IsNot Nothing Then m_tip.Dispose()
                m_errProvider = Nothing
                m_tip = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Componente dei messaggi dell'applicazione: il form principale lo crea nel proprio contenitore
    ''' e lo passa alla gestione dei parametri globali.
    ''' </summary>
    Public Class AppMsgMessageBox
        Inherits Component

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            MyBase.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

    End Class

    ''' <summary>Funzioni di interfaccia grafica.</summary>
    Public Module WGui

        ''' <summary>Risoluzione per cui sono disegnati i form.</summary>
        Public Const DPIStandard As Integer = 96

        ''' <summary>
        ''' Adatta i caratteri del controllo e di tutti i suoi figli alla risoluzione dello schermo
        ''' rispetto a quella di progetto (dpiBase). I form hanno dimensioni fisse in pixel
        ''' (AutoScaleMode None), mentre i caratteri in punti crescono coi DPI: la dimensione in
        ''' punti si moltiplica per dpiBase/dpi, cosi' il testo occupa gli stessi pixel del progetto.
        ''' A 96 DPI non cambia nulla.
        ''' </summary>
        Public Sub ScalaFontDpi(ByVal ctl As Control, Optional ByVal dpiBase As Integer = DPIStandard)
            If ctl Is Nothing OrElse dpiBase <= 0 Then Exit Sub
            Dim dpi As Single = DpiSchermo()
            If dpi <= 0 Then Exit Sub
            Dim fattore As Single = CSng(dpiBase) / dpi
            If Math.Abs(fattore - 1.0F) < 0.001F Then Exit Sub

            ' Raccoglie prima i caratteri propri (non ereditati dal genitore), poi li sostituisce:
            ' un carattere ereditato segue da solo quello del genitore.
            Dim elenco As New List(Of KeyValuePair(Of Control, Font))
            RaccogliFont(ctl, True, elenco)
            For Each kv As KeyValuePair(Of Control, Font) In elenco
                Dim f As Font = kv.Value
                kv.Key.Font = New Font(f.FontFamily, f.SizeInPoints * fattore, f.Style, GraphicsUnit.Point, f.GdiCharSet, f.GdiVerticalFont)
            Next
        End Sub

        Private Sub RaccogliFont(ByVal c As Control, ByVal radice As Boolean, ByVal elenco As List(Of KeyValuePair(Of Control, Font)))
            If radice OrElse c.Parent Is Nothing OrElse Not Object.ReferenceEquals(c.Font, c.Parent.Font) Then
                elenco.Add(New KeyValuePair(Of Control, Font)(c, c.Font))
            End If
            For Each figlio As Control In c.Controls
                RaccogliFont(figlio, False, elenco)
            Next
        End Sub

        Private Function DpiSchermo() As Single
            Try
                Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                    Return g.DpiX
                End Using
            Catch ex As Exception
                Return DPIStandard
            End Try
        End Function

    End Module

End Namespace
