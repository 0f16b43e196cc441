' Replaces the framework's program-data object and application services (OmniaIS.EstDatiProgramma, OmniaIS.Est,
' OmniaIS.App, OmniaIS.PrmParametri / PrmParRamo / PrmParCartella, OmniaIS.AppColoriStandard,
' OmniaIS03.Chiave, Galvodor.Norme.DatiPersistenti): own code written from its callers.
' The members ApriInformazioni, ApriManualePDF, ApriInvioEMailPerAssistenza, CtlStratigrafiaScegliLocale and
' App.AvviaCalcolatrice are plain stand-ins (see the comment on each).
Imports System.Diagnostics
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text

Namespace Galvodor.Norme

    ''' <summary>Dati del programma che durano fra una sessione e l'altra (opzioni globali).</summary>
    Public Interface DatiPersistenti
        ReadOnly Property ParGlo(ByVal indice As Integer) As OmniaIS.PrmParametri
    End Interface

End Namespace

Namespace OmniaIS03

    ''' <summary>Chiave di protezione: elenco dei moduli che il programma chiede.</summary>
    Public Class Chiave
        Public Enum IndiceModulo
            GeoPendii = 1
        End Enum
    End Class

End Namespace

Namespace OmniaIS

    ''' <summary>Protezione del programma.</summary>
    Public Class Est
        Public Enum LivelloProtezione
            omniaIS = 1
        End Enum
    End Class

    ''' <summary>Servizi generali dell'applicazione.</summary>
    Partial Public Class App

        ''' <summary>Restituisce le opzioni predefinite della categoria nomcat (Nothing se non la conosce).</summary>
        Public Delegate Function GeneraParametriDefault(ByVal nomcat As String) As PrmParametri

        ''' <summary>
        ''' Plain stand-in: avvia la calcolatrice del sistema se ne è installata una; False se nessuna parte.
        ''' </summary>
        Public Shared Function AvviaCalcolatrice() As Boolean
            Dim programmi() As String = {"gnome-calculator", "galculator", "xcalc", "calc.exe"}
            For Each nome As String In programmi
                Try
                    Dim psi As New ProcessStartInfo(nome)
                    psi.UseShellExecute = False
                    Dim p As Process = Process.Start(psi)
                    If p IsNot Nothing Then Return True
                Catch ex As Exception
                    ' Programma non installato: si prova il successivo.
                End Try
            Next
            Return False
        End Function

    End Class

    ''' <summary>Colori standard per le classi di terreno.</summary>
    Public Class AppColoriStandard

        Public Shared ReadOnly Property ColoreTerrenoNonCoesivo As Color
            Get
                Return Color.FromArgb(255, 236, 214, 140)
            End Get
        End Property

        Public Shared ReadOnly Property ColoreTerrenoCoesivo As Color
            Get
                Return Color.FromArgb(255, 176, 128, 80)
            End Get
        End Property

        Public Shared ReadOnly Property ColoreRoccia As Color
            Get
                Return Color.FromArgb(255, 150, 150, 150)
            End Get
        End Property

    End Class

#Region "Opzioni globali"

    ''' <summary>Un'opzione booleana: indice, descrizione, valore predefinito e valore corrente.</summary>
    Public Class PrmParBoolean

        Private ReadOnly m_indice As Integer
        Private ReadOnly m_descrizione As String
        Private ReadOnly m_predefinito As Boolean
        Friend Valore As Boolean

        Friend Sub New(ByVal indice As Integer, ByVal descrizione As String, ByVal predefinito As Boolean)
            m_indice = indice
            m_descrizione = descrizione
            m_predefinito = predefinito
            Valore = predefinito
        End Sub

        Public ReadOnly Property Indice As Integer
            Get
                Return m_indice
            End Get
        End Property

        Public ReadOnly Property Descrizione As String
            Get
                Return m_descrizione
            End Get
        End Property

        Public ReadOnly Property Predefinito As Boolean
            Get
                Return m_predefinito
            End Get
        End Property

    End Class

    ''' <summary>Cartella di opzioni dentro un ramo.</summary>
    Public Class PrmParCartella

        Private ReadOnly m_nome As String
        Private ReadOnly m_radice As PrmParametri
        Friend ReadOnly Parametri As New List(Of PrmParBoolean)

        Friend Sub New(ByVal nome As String, ByVal radice As PrmParametri)
            m_nome = nome
            m_radice = radice
        End Sub

        Public ReadOnly Property Nome As String
            Get
                Return m_nome
            End Get
        End Property

        ''' <summary>Aggiunge l'opzione booleana di indice dato (l'indice è unico in tutto l'albero).</summary>
        Public Sub AggiungiParBoolean(ByVal indice As Integer, ByVal descrizione As String, ByVal predefinito As Boolean)
            Dim p As New PrmParBoolean(indice, descrizione, predefinito)
            m_radice.RegistraParBoolean(p)
            Parametri.Add(p)
        End Sub

    End Class

    ''' <summary>Ramo dell'albero delle opzioni.</summary>
    Public Class PrmParRamo

        Private ReadOnly m_nome As String
        Private ReadOnly m_radice As PrmParametri
        Friend ReadOnly Cartelle As New List(Of PrmParCartella)

        Friend Sub New(ByVal nome As String, ByVal radice As PrmParametri)
            m_nome = nome
            m_radice = radice
        End Sub

        Public ReadOnly Property Nome As String
            Get
                Return m_nome
            End Get
        End Property

        Public Function AggiungiCartella(ByVal nome As String) As PrmParCartella
            Dim c As New PrmParCartella(nome, m_radice)
            Cartelle.Add(c)
            Return c
        End Function

    End Class

    ''' <summary>Albero delle opzioni globali di una categoria: rami, cartelle, opzioni booleane.</summary>
    Public Class PrmParametri

        Private ReadOnly m_nome As String
        Friend ReadOnly Rami As New List(Of PrmParRamo)
        Private ReadOnly m_booleani As New Dictionary(Of Integer, PrmParBoolean)

        Public Sub New(ByVal nome As String)
            m_nome = nome
        End Sub

        Public ReadOnly Property Nome As String
            Get
                Return m_nome
            End Get
        End Property

        Public Function AggiungiRamo(ByVal nome As String) As PrmParRamo
            Dim r As New PrmParRamo(nome, Me)
            Rami.Add(r)
            Return r
        End Function

        ''' <summary>Valore corrente dell'opzione booleana di indice i.</summary>
        Public ReadOnly Property ParBoolean(ByVal i As Integer) As Boolean
            Get
                Dim p As PrmParBoolean = Nothing
                If Not m_booleani.TryGetValue(i, p) Then
                    Throw New ArgumentOutOfRangeException("i", "Opzione " & i.ToString() & " non definita in " & m_nome & ".")
                End If
                Return p.Valore
            End Get
        End Property

        Friend Sub RegistraParBoolean(ByVal p As PrmParBoolean)
            m_booleani(p.Indice) = p
        End Sub

        Friend Function TrovaParBoolean(ByVal i As Integer) As PrmParBoolean
            Dim p As PrmParBoolean = Nothing
            m_booleani.TryGetValue(i, p)
            Return p
        End Function

        Friend ReadOnly Property TuttiBooleani As IEnumerable(Of PrmParBoolean)
            Get
                Return m_booleani.Values
            End Get
        End Property

    End Class

#End Region

    ''' <summary>
    ''' Dati del programma (g_dp): titolo, release, file corrente, protezione, opzioni globali, unità di misura e
    ''' comandi sui file.
    ''' </summary>
    Partial Public Class EstDatiProgramma
        Implements Galvodor.Norme.DatiPersistenti

        Private ReadOnly m_titolo As String
        Private ReadOnly m_prefisso As String
        Private ReadOnly m_estensione As String
        Private ReadOnly m_release As String
        Private ReadOnly m_moduli() As OmniaIS03.Chiave.IndiceModulo
        Private ReadOnly m_protezione As Est.LivelloProtezione
        Private ReadOnly m_categorie() As String
        Private ReadOnly m_parglo() As PrmParametri
        Private ReadOnly m_unita As New UMisConvenzioni()

        Private m_nomefile As String
        Private m_datimodificati As Boolean
        Private m_dirlavoro As String

        Public Sub New(ByVal origine As String, ByVal protezione As Est.LivelloProtezione, ByVal titolo As String,
                       ByVal prefisso As String, ByVal estensione As String, ByVal release As String,
                       ByVal moduli() As OmniaIS03.Chiave.IndiceModulo, ByVal codice As String,
                       ByVal pdd As App.GeneraParametriDefault, ByVal categorie() As String,
                       ByVal x1 As Object, ByVal x2 As Object)
            m_protezione = protezione
            m_titolo = titolo
            m_prefisso = prefisso
            m_estensione = estensione
            m_release = release
            m_moduli = moduli
            If categorie Is Nothing Then categorie = New String() {}
            m_categorie = categorie

            ReDim m_parglo(categorie.Length - 1)
            For i As Integer = 0 To categorie.Length - 1
                Dim p As PrmParametri = Nothing
                If pdd IsNot Nothing Then p = pdd(categorie(i))
                If p Is Nothing Then p = New PrmParametri(categorie(i))
                m_parglo(i) = p
            Next
            LeggiParametriGlobali()

            m_dirlavoro = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            If String.IsNullOrEmpty(m_dirlavoro) Then m_dirlavoro = Environment.CurrentDirectory
            m_nomefile = NomeNuovoFile
            m_datimodificati = False
        End Sub

#Region "Protezione"

        ''' <summary>
        ''' Controllo della chiave per i moduli chiesti. Nessuna chiave è presente: il controllo risponde
        ''' sempre che la chiave manca.
        ''' </summary>
        Private Function ChiaveValida() As Boolean
            Return False
        End Function

        ''' <summary>Il programma parte sempre; senza chiave parte in modalità dimostrativa.</summary>
        Public ReadOnly Property AvvioProgramma As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>Vera quando la chiave è rifiutata, cioè sempre.</summary>
        Public ReadOnly Property DemoAttiva As Boolean
            Get
                Return Not ChiaveValida()
            End Get
        End Property

#End Region

#Region "Dati del programma"

        Public ReadOnly Property TitoloProg As String
            Get
                Return m_titolo
            End Get
        End Property

        Public ReadOnly Property Release As String
            Get
                Return m_release
            End Get
        End Property

        ''' <summary>Titolo della finestra principale: titolo del programma e nome del file corrente.</summary>
        Public Function IntestazioneProgramma() As String
            Return m_titolo & " - " & Path.GetFileName(m_nomefile)
        End Function

        Public Property NomeFile As String
            Get
                Return m_nomefile
            End Get
            Set(ByVal value As String)
                m_nomefile = value
            End Set
        End Property

        ''' <summary>Nome del progetto non ancora salvato.</summary>
        Public ReadOnly Property NomeNuovoFile As String
            Get
                Return m_prefisso & "_nuovo." & m_estensione
            End Get
        End Property

        Public Property DatiModificati As Boolean
            Get
                Return m_datimodificati
            End Get
            Set(ByVal value As Boolean)
                m_datimodificati = value
            End Set
        End Property

        ''' <summary>Cartella di lavoro (senza barra finale): Documenti, poi la cartella dell'ultimo file.</summary>
        Public ReadOnly Property DirLavoro As String
            Get
                Return m_dirlavoro
            End Get
        End Property

        Public ReadOnly Property UnitaMisura As UMisConvenzioni
            Get
                Return m_unita
            End Get
        End Property

        Private Sub AggiornaDirLavoro(ByVal nomefile As String)
            Dim cartella As String = Path.GetDirectoryName(Path.GetFullPath(nomefile))
            If Not String.IsNullOrEmpty(cartella) Then m_dirlavoro = cartella.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
        End Sub

#End Region

#Region "Opzioni globali"

        ''' <summary>Opzioni globali della categoria di indice dato (ordine delle categorie passate a New).</summary>
        Public ReadOnly Property ParGlo(ByVal indice As Integer) As PrmParametri Implements Galvodor.Norme.DatiPersistenti.ParGlo
            Get
                Return m_parglo(indice)
            End Get
        End Property

        Private ReadOnly Property FileParametriGlobali As String
            Get
                Dim cartella As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), m_titolo)
                Return Path.Combine(cartella, m_prefisso & "_opzioni.txt")
            End Get
        End Property

        ''' <summary>Riprende i valori salvati nell'ultima sessione (righe "categoria TAB indice TAB valore").</summary>
        Private Sub LeggiParametriGlobali()
            Try
                Dim nomefile As String = FileParametriGlobali
                If Not File.Exists(nomefile) Then Return
                For Each riga As String In File.ReadAllLines(nomefile, Encoding.UTF8)
                    Dim campi() As String = riga.Split(ControlChars.Tab)
                    If campi.Length <> 3 Then Continue For
                    Dim icat As Integer = Array.IndexOf(m_categorie, campi(0))
                    If icat < 0 Then Continue For
                    Dim indice As Integer, valore As Boolean
                    If Not Integer.TryParse(campi(1), indice) OrElse Not Boolean.TryParse(campi(2), valore) Then Continue For
                    Dim p As PrmParBoolean = m_parglo(icat).TrovaParBoolean(indice)
                    If p IsNot Nothing Then p.Valore = valore
                Next
            Catch ex As Exception
                ' File delle opzioni illeggibile: restano i valori predefiniti.
            End Try
        End Sub

        Private Sub SalvaParametriGlobali()
            Dim nomefile As String = FileParametriGlobali
            Directory.CreateDirectory(Path.GetDirectoryName(nomefile))
            Dim sb As New StringBuilder()
            For icat As Integer = 0 To m_categorie.Length - 1
                For Each p As PrmParBoolean In m_parglo(icat).TuttiBooleani
                    sb.Append(m_categorie(icat)).Append(ControlChars.Tab)
                    sb.Append(p.Indice.ToString(Globalization.CultureInfo.InvariantCulture)).Append(ControlChars.Tab)
                    sb.Append(If(p.Valore, "True", "False")).Append(ControlChars.Lf)
                Next
            Next
            File.WriteAllText(nomefile, sb.ToString(), New UTF8Encoding(False))
        End Sub

        ''' <summary>
        ''' Finestra delle opzioni globali della categoria nome: una casella per opzione, raggruppate per ramo e
        ''' cartella. Con OK i valori sono applicati e salvati per le prossime sessioni.
        ''' </summary>
        Public Sub ApriGestioneParametriGlobali(ByVal nome As String, ByVal owner As Form, ByVal msg As AppMsgMessageBox)
            Dim icat As Integer = Array.IndexOf(m_categorie, nome)
            If icat < 0 Then Throw New ArgumentException("Categoria di opzioni sconosciuta: " & nome)
            Dim prm As PrmParametri = m_parglo(icat)

            Using frm As New Form()
                frm.Text = prm.Nome
                frm.FormBorderStyle = FormBorderStyle.FixedDialog
                frm.MaximizeBox = False
                frm.MinimizeBox = False
                frm.ShowInTaskbar = False
                frm.StartPosition = FormStartPosition.CenterParent
                frm.AutoSize = True
                frm.AutoSizeMode = AutoSizeMode.GrowAndShrink

                Dim pannello As New FlowLayoutPanel()
                pannello.FlowDirection = FlowDirection.TopDown
                pannello.WrapContents = False
                pannello.AutoSize = True
                pannello.AutoSizeMode = AutoSizeMode.GrowAndShrink
                pannello.Padding = New Padding(10)

                Dim caselle As New List(Of KeyValuePair(Of CheckBox, PrmParBoolean))
                For Each r As PrmParRamo In prm.Rami
                    For Each c As PrmParCartella In r.Cartelle
                        Dim gruppo As New Label()
                        gruppo.Text = r.Nome & " - " & c.Nome
                        gruppo.AutoSize = True
                        gruppo.Font = New Font(frm.Font, FontStyle.Bold)
                        gruppo.Margin = New Padding(3, 8, 3, 3)
                        pannello.Controls.Add(gruppo)
                        For Each p As PrmParBoolean In c.Parametri
                            Dim cb As New CheckBox()
                            cb.Text = p.Descrizione
                            cb.Checked = p.Valore
                            cb.AutoSize = True
                            cb.Margin = New Padding(15, 3, 3, 3)
                            pannello.Controls.Add(cb)
                            caselle.Add(New KeyValuePair(Of CheckBox, PrmParBoolean)(cb, p))
                        Next
                    Next
                Next

                Dim pulsanti As New FlowLayoutPanel()
                pulsanti.FlowDirection = FlowDirection.RightToLeft
                pulsanti.AutoSize = True
                pulsanti.AutoSizeMode = AutoSizeMode.GrowAndShrink
                pulsanti.Margin = New Padding(3, 12, 3, 3)
                Dim annulla As New Button()
                annulla.Text = "Annulla"
                annulla.DialogResult = DialogResult.Cancel
                Dim ok As New Button()
                ok.Text = "OK"
                ok.DialogResult = DialogResult.OK
                pulsanti.Controls.Add(annulla)
                pulsanti.Controls.Add(ok)
                pannello.Controls.Add(pulsanti)

                frm.Controls.Add(pannello)
                frm.AcceptButton = ok
                frm.CancelButton = annulla

                If frm.ShowDialog(owner) = DialogResult.OK Then
                    For Each kv As KeyValuePair(Of CheckBox, PrmParBoolean) In caselle
                        kv.Value.Valore = kv.Key.Checked
                    Next
                    SalvaParametriGlobali()
                End If
            End Using
        End Sub

#End Region

#Region "Comandi sui file di progetto"

        Private ReadOnly Property FiltroProgetto As String
            Get
                Return "File di progetto (*." & m_estensione & ")|*." & m_estensione & "|Tutti i file (*.*)|*.*"
            End Get
        End Property

        Private Sub MostraErrore(ByVal testo As String, ByVal ex As Exception)
            MessageBox.Show(testo & vbCrLf & ex.Message, m_titolo, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        ''' <summary>Salva con il delegato nel file dato; False (con messaggio) se il salvataggio non riesce.</summary>
        Private Function SalvaSuFile(ByVal salva As MideVan.Deleg.SubStr, ByVal nomefile As String) As Boolean
            Try
                salva(nomefile)
            Catch ex As Exception
                MostraErrore("Errore nel salvataggio del file " & nomefile & ".", ex)
                Return False
            End Try
            m_nomefile = nomefile
            m_datimodificati = False
            AggiornaDirLavoro(nomefile)
            Return True
        End Function

        ''' <summary>
        ''' Se i dati sono modificati chiede se salvarli. True se si può proseguire (salvati o No), False se
        ''' l'utente annulla o il salvataggio non avviene.
        ''' </summary>
        Private Function ChiediSalvataggio(ByVal sfd As SaveFileDialog, ByVal salva As MideVan.Deleg.SubStr) As Boolean
            If Not m_datimodificati Then Return True
            Select Case MessageBox.Show("Salvare le modifiche a " & Path.GetFileName(m_nomefile) & "?", m_titolo,
                                        MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Case DialogResult.Yes
                    Return ProgSalvaFile(sfd, salva, True)
                Case DialogResult.No
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Apre un file di progetto: chiede se salvare le modifiche, mostra la finestra di apertura e legge il
        ''' file con il delegato apri. True quando il file è stato letto.
        ''' </summary>
        Public Function ProgApriFile(ByVal ofd As OpenFileDialog, ByVal sfd As SaveFileDialog,
                                     ByVal apri As MideVan.Deleg.SubStr, ByVal salva As MideVan.Deleg.SubStr,
                                     ByVal b1 As Boolean, ByVal b2 As Boolean) As Boolean
            If Not ChiediSalvataggio(sfd, salva) Then Return False
            ofd.Filter = FiltroProgetto
            ofd.FilterIndex = 1
            ofd.DefaultExt = m_estensione
            ofd.FileName = String.Empty
            ofd.InitialDirectory = m_dirlavoro
            If ofd.ShowDialog() <> DialogResult.OK Then Return False
            Dim nomefile As String = ofd.FileName
            Try
                apri(nomefile)
            Catch ex As Exception
                MostraErrore("Errore nell'apertura del file " & nomefile & ".", ex)
                Return False
            End Try
            m_nomefile = nomefile
            m_datimodificati = False
            AggiornaDirLavoro(nomefile)
            Return True
        End Function

        ''' <summary>Salva nel file corrente; un progetto nuovo passa per Salva con nome.</summary>
        Public Function ProgSalvaFile(ByVal sfd As SaveFileDialog, ByVal salva As MideVan.Deleg.SubStr, ByVal b As Boolean) As Boolean
            If m_nomefile = NomeNuovoFile Then Return ProgSalvaFileConNome(sfd, salva, b)
            Return SalvaSuFile(salva, m_nomefile)
        End Function

        ''' <summary>Chiede il nome del file e salva con il delegato. True quando il file è stato scritto.</summary>
        Public Function ProgSalvaFileConNome(ByVal sfd As SaveFileDialog, ByVal salva As MideVan.Deleg.SubStr, ByVal b As Boolean) As Boolean
            sfd.Filter = FiltroProgetto
            sfd.FilterIndex = 1
            sfd.DefaultExt = m_estensione
            sfd.AddExtension = True
            sfd.OverwritePrompt = True
            sfd.FileName = Path.GetFileName(m_nomefile)
            sfd.InitialDirectory = m_dirlavoro
            If sfd.ShowDialog() <> DialogResult.OK Then Return False
            Return SalvaSuFile(salva, sfd.FileName)
        End Function

        ''' <summary>Alla chiusura: True tiene aperta la finestra (annullato o salvataggio non avvenuto).</summary>
        Public Function ProgEsciFile(ByVal sfd As SaveFileDialog, ByVal salva As MideVan.Deleg.SubStr,
                                     ByVal b1 As Boolean, ByVal b2 As Boolean) As Boolean
            Return Not ChiediSalvataggio(sfd, salva)
        End Function

#End Region

#Region "DXF e stampa"

        ''' <summary>Chiede un file DXF e lo legge nel lettore dato. True se letto; un file che non si legge come DXF è segnalato.</summary>
        Public Function ProgApriDXF(ByVal ofd As OpenFileDialog, ByVal lettore As DXFLettoreGeometria, ByVal b As Boolean) As Boolean
            ofd.Filter = "File DXF (*.dxf)|*.dxf|Tutti i file (*.*)|*.*"
            ofd.FilterIndex = 1
            ofd.DefaultExt = "dxf"
            ofd.FileName = String.Empty
            ofd.InitialDirectory = m_dirlavoro
            If ofd.ShowDialog() <> DialogResult.OK Then Return False
            Try
                If lettore.Leggi(ofd.FileName) Then Return True
                Throw New InvalidDataException("Il file non è un disegno DXF leggibile.")
            Catch ex As Exception
                MostraErrore("Errore nella lettura del file " & ofd.FileName & ".", ex)
                Return False
            End Try
        End Function

        ''' <summary>Chiede il nome del file e scrive il disegno in formato DXF. True se scritto.</summary>
        Public Function ProgSalvaDXF(ByVal sfd As SaveFileDialog, ByVal dis As ICadDisegno, ByVal opz As Cad.OpzEsportaDxf) As Boolean
            sfd.Filter = "File DXF (*.dxf)|*.dxf|Tutti i file (*.*)|*.*"
            sfd.FilterIndex = 1
            sfd.DefaultExt = "dxf"
            sfd.AddExtension = True
            sfd.OverwritePrompt = True
            sfd.FileName = Path.GetFileNameWithoutExtension(m_nomefile) & ".dxf"
            sfd.InitialDirectory = m_dirlavoro
            If sfd.ShowDialog() <> DialogResult.OK Then Return False
            Try
                Cad.ScriviDxf(dis, sfd.FileName, opz)
            Catch ex As Exception
                MostraErrore("Errore nella scrittura del file " & sfd.FileName & ".", ex)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>Anteprima di stampa dell'immagine del disegno di un controllo CAD, adattata alla pagina.</summary>
        Public Sub ApriAnteprimaStampa(ByVal owner As Form, ByVal mnc As CtrMiniCad)
            Dim bmp As Bitmap = mnc.CadImmagineBitmap(2000)
            Dim pagina As PrintPageEventHandler =
                Sub(sender As Object, e As PrintPageEventArgs)
                    Dim area As Rectangle = e.MarginBounds
                    Dim scala As Double = Math.Min(area.Width / CDbl(bmp.Width), area.Height / CDbl(bmp.Height))
                    Dim w As Integer = CInt(bmp.Width * scala)
                    Dim h As Integer = CInt(bmp.Height * scala)
                    e.Graphics.DrawImage(bmp, area.Left + (area.Width - w) \ 2, area.Top + (area.Height - h) \ 2, w, h)
                    e.HasMorePages = False
                End Sub
            Using doc As New PrintDocument()
                doc.DocumentName = m_titolo
                AddHandler doc.PrintPage, pagina
                If doc.PrinterSettings.IsValid Then
                    Using dlg As New PrintPreviewDialog()
                        dlg.Document = doc
                        dlg.Text = m_titolo
                        dlg.ShowDialog(owner)
                    End Using
                Else
                    ' Senza stampanti installate Mono non prepara alcuna pagina (ne' la dimensione della carta):
                    ' la pagina A4 (centesimi di pollice, margini di un pollice) e' disegnata dallo stesso codice
                    ' di stampa e mostrata in una finestra di anteprima.
                    Using pag As New Bitmap(827, 1169)
                        Using g As Graphics = Graphics.FromImage(pag)
                            g.Clear(Color.White)
                            pagina(doc, New PrintPageEventArgs(g, New Rectangle(100, 100, 627, 969), New Rectangle(0, 0, 827, 1169), doc.DefaultPageSettings))
                        End Using
                        Using dlg As New Form()
                            dlg.Text = m_titolo & " - Anteprima di stampa"
                            dlg.ClientSize = New Size(600, 800)
                            dlg.StartPosition = FormStartPosition.CenterParent
                            dlg.ShowInTaskbar = False
                            Dim pb As New PictureBox()
                            pb.Dock = DockStyle.Fill
                            pb.BackColor = SystemColors.AppWorkspace
                            pb.SizeMode = PictureBoxSizeMode.Zoom
                            pb.Image = pag
                            dlg.Controls.Add(pb)
                            dlg.ShowDialog(owner)
                        End Using
                    End Using
                End If
            End Using
            bmp.Dispose()
        End Sub

#End Region

#Region "Informazioni, manuale, assistenza, stratigrafie"

        ''' <summary>Plain stand-in: titolo, release e descrizione in un messaggio.</summary>
        Public Sub ApriInformazioni(ByVal descrizione As String, ByVal owner As Form)
            MessageBox.Show(owner, m_titolo & vbCrLf & "Release " & m_release & vbCrLf & vbCrLf & descrizione,
                            m_titolo, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        ''' <summary>Plain stand-in: il manuale non è fornito, lo dice un messaggio.</summary>
        Public Sub ApriManualePDF()
            MessageBox.Show("Il manuale non è disponibile in questa installazione.", m_titolo,
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        ''' <summary>
        ''' Plain stand-in: salva il progetto con il delegato in un file scelto dall'utente e indica di allegarlo a
        ''' un messaggio per l'assistenza (nessun messaggio di posta è inviato).
        ''' </summary>
        Public Sub ApriInvioEMailPerAssistenza(ByVal owner As Form, ByVal sfd As SaveFileDialog, ByVal salva As MideVan.Deleg.SubStr)
            sfd.Filter = FiltroProgetto
            sfd.FilterIndex = 1
            sfd.DefaultExt = m_estensione
            sfd.AddExtension = True
            sfd.OverwritePrompt = True
            sfd.FileName = Path.GetFileName(m_nomefile)
            sfd.InitialDirectory = m_dirlavoro
            If sfd.ShowDialog(owner) <> DialogResult.OK Then Return
            Dim nomefile As String = sfd.FileName
            Try
                salva(nomefile)
            Catch ex As Exception
                MostraErrore("Errore nel salvataggio del file " & nomefile & ".", ex)
                Return
            End Try
            MessageBox.Show(owner, "Il progetto è stato salvato in:" & vbCrLf & nomefile & vbCrLf & vbCrLf &
                            "L'invio per posta elettronica non è disponibile: allegare il file a un messaggio per l'assistenza.",
                            m_titolo, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        ''' <summary>Plain stand-in: non c'è un archivio locale di stratigrafie, quindi nessuna è scelta.</summary>
        Public Function CtlStratigrafiaScegliLocale() As CtlStratigrafia
            Return Nothing
        End Function

#End Region

    End Class

End Namespace
