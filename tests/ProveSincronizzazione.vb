' Prove dei lavori di Sincronizzazione Cartelle sulle form vere, unite come nel programma.
' Le finestre modali si chiudono da un Timer avviato prima del clic (vedi Rispondi).
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test gets a fresh instance, so every test starts with its own shown frmPrincipale and an
''' empty temporary folder. Tests run one at a time because Application.OpenForms and the shared
''' frmPrincipale.lettainformativa are common to all of them.
''' </summary>
Public Class ProveSincronizzazione
    Implements IDisposable

    ''' <summary>
    ''' A unique temporary root for each test instance. Every path the tests use is built under it
    ''' by Percorso, and Dispose deletes the whole tree.
    ''' </summary>
    Private ReadOnly radice As String = Path.Combine(Path.GetTempPath(), "sincro" & Guid.NewGuid().ToString("N"))
    Private ReadOnly f As New frmPrincipale
    ''' <summary>
    ''' Holds every timer created by the guard, by Rispondi or by a test, so that Dispose can stop
    ''' them all, including ones that never found a window.
    ''' </summary>
    Private ReadOnly timers As New List(Of Timer)
    ''' <summary>
    ''' Titles of the windows that Rispondi handled, in order, plus "rimasta aperta" when the guard
    ''' had to close one. Tests compare this list to the dialogs they expected.
    ''' </summary>
    Private ReadOnly titoli As New List(Of String)

    Public Sub New()
        Directory.CreateDirectory(radice)
        f.Show()
        ' Guardia: chiude una finestra rimasta aperta per due scatti, perché una prova rotta non si blocchi
        Dim guardia As New Timer With {.Interval = 2000}
        Dim vista As Form = Nothing
        timers.Add(guardia)
        AddHandler guardia.Tick, Sub()
                                     ' A window is closed only if it is still the topmost one two
                                     ' ticks in a row, about four seconds. The added title makes
                                     ' any title assertion fail instead of letting the test hang.
                                     If vista IsNot Nothing AndAlso vista Is Sopra() Then titoli.Add("rimasta aperta") : vista.Close()
                                     vista = Sopra()
                                 End Sub
        guardia.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Timers are stopped before the form is disposed, so no pending tick touches a disposed
        ' form or a deleted folder.
        timers.ForEach(Sub(t) t.Stop())
        f.Dispose()
        ' The recursive delete removes everything that Scrivi and the synchronisation created
        ' under the root.
        Directory.Delete(radice, True)
    End Sub

    Private Function Percorso(ByVal relativo As String) As String
        Return Path.Combine(radice, relativo)
    End Function

    Private Sub Scrivi(ByVal relativo As String, ByVal contenuto As String, Optional ByVal giorniFa As Integer = 0)
        Directory.CreateDirectory(Path.GetDirectoryName(Percorso(relativo)))
        File.WriteAllText(Percorso(relativo), contenuto)
        ' giorniFa moves the last-write time back by that many days. For example, 5 gives a file
        ' older than one written with 1, which is how the tests decide which side is newer.
        File.SetLastWriteTime(Percorso(relativo), Now.AddDays(-giorniFa))
    End Sub

    Private Sub Premi(ByVal finestra As Form, ByVal pulsante As String)
        ' Controls are looked up by name, so a rename in the form breaks the test with a cast or
        ' null error rather than a silent pass.
        CType(finestra.Controls(pulsante), Button).PerformClick()
    End Sub

    Private Sub Avvia(ByVal sorgente As String, ByVal destinazione As String)
        f.Controls("txtSorgente").Text = sorgente
        f.Controls("txtDestinazione").Text = destinazione
        Premi(f, "btnAvvia")
    End Sub

    Private ReadOnly Property Log As RichTextBox
        Get
            Return f.Controls("txtOutput")
        End Get
    End Property

    Private Function Colore(ByVal testo As String) As Drawing.Color
        ' Selects the first occurrence of the text in the log and reads its colour. Callers must
        ' pass text that appears there, with its first occurrence being the one they mean.
        Log.Select(Log.Find(testo), testo.Length)
        Return Log.SelectionColor
    End Function

    Private Function Sopra() As Form
        ' Returns the most recently opened visible form other than frmPrincipale, or Nothing when
        ' only the main form is up.
        Return Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x IsNot f AndAlso x.Visible)
    End Function

    ' Al primo scatto con una finestra visibile sopra frmPrincipale ne annota il titolo e la passa ad
    ' azione; se azione manca, la chiude.
    Private Sub Rispondi(Optional ByVal azione As Action(Of Form) = Nothing)
        ' The timer must be started before the click that opens the modal window. PerformClick
        ' does not return until that window closes, and the ticks still arrive while it is open.
        Dim t As New Timer With {.Interval = 20}
        timers.Add(t)
        AddHandler t.Tick, Sub()
                               Dim finestra = Sopra()
                               If finestra Is Nothing Then Return
                               ' Stopping before acting means each call handles exactly one
                               ' window. Later windows need another Rispondi.
                               t.Stop()
                               titoli.Add(finestra.Text)
                               If azione Is Nothing Then finestra.Close() Else azione(finestra)
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub AvvioSuFrmPrincipale()
        ' Checks that the program starts from frmPrincipale by reading the entry point's declaring
        ' type.
        Assert.Equal(GetType(frmPrincipale), GetType(frmPrincipale).Assembly.EntryPoint.DeclaringType)
        Assert.Equal("Sincronizzazione Cartelle", f.Text)
        Assert.NotNull(f.Icon)
        Assert.Equal("Log operazioni:", f.Controls("lblOutput").Text)
        For Each nome In {"txtSorgente", "txtDestinazione", "btnAvvia", "btnPulisci", "btnInfo", "txtOutput"}
            Assert.True(f.Controls.ContainsKey(nome), nome)
        Next
    End Sub

    <Fact>
    Public Sub PulsantiSfogliaRiempionoSorgenteEDestinazione()
        ' Reads the non-public FolderBrowserDialog property by reflection. Setting its
        ' SelectedPath before each click lets the accept button return a known folder.
        Dim dialogo As FolderBrowserDialog = f.GetType().GetProperty("FolderBrowserDialog", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
        dialogo.SelectedPath = Percorso("")
        Rispondi(Sub(d) CType(d.AcceptButton, Button).PerformClick())
        Premi(f, "btnDestinazione")
        Assert.Equal(dialogo.SelectedPath, f.Controls("txtSorgente").Text)
        dialogo.SelectedPath = Path.GetTempPath()
        Rispondi(Sub(d) CType(d.AcceptButton, Button).PerformClick())
        Premi(f, "btnSorgente")
        Assert.Equal(dialogo.SelectedPath, f.Controls("txtDestinazione").Text)
    End Sub

    <Theory>
    <InlineData("", "destinazione", "Parametri mancanti")>
    <InlineData("sorgente", "", "Parametri mancanti")>
    <InlineData("manca", "destinazione", "Parametri non validi")>
    <InlineData("sorgente", "manca", "Parametri non validi")>
    <InlineData("sorgente/", "sorgente/sub", "Parametri non validi")>
    <InlineData("sorgente/sub", "sorgente", "Parametri non validi")>
    Public Sub ControlliPrimaDellaSincronizzazione(ByVal sorgente As String, ByVal destinazione As String, ByVal titolo As String)
        Scrivi("sorgente/sub/a.txt", "a")
        Directory.CreateDirectory(Percorso("destinazione"))
        ' "1" keeps the information notice from appearing, so the only window expected is the
        ' validation message.
        frmPrincipale.lettainformativa = "1"
        Rispondi()
        Avvia(If(sorgente = "", "", Percorso(sorgente)), If(destinazione = "", "", Percorso(destinazione)))
        ' Exactly one dialog per case. Empty fields give "Parametri mancanti"; a missing folder or
        ' one folder nested inside the other, even written with a trailing separator, gives
        ' "Parametri non validi".
        Assert.Equal({titolo}, titoli)
        Assert.Equal("", Log.Text)
        ' Rejected input must copy nothing and write nothing to the log.
        Assert.Empty(Directory.GetFileSystemEntries(Percorso("destinazione")))
    End Sub

    <Fact>
    Public Sub SincronizzaInUnaSolaDirezione()
        ' foto e foto2 hanno un prefisso comune ma sono indipendenti
        Scrivi("foto/nuovo.txt", "nuovo")
        Scrivi("foto/nuova/dentro.txt", "dentro")
        ' Here the source file is 1 day old and the destination copy 5 days old, so the source is
        ' newer and the file is overwritten. The recente pair has the reverse ages, so it is left
        ' alone and never logged.
        Scrivi("foto/vecchio.txt", "sorgente", 1)
        Scrivi("foto2/vecchio.txt", "destinazione", 5)
        Scrivi("foto/recente.txt", "sorgente", 5)
        Scrivi("foto2/recente.txt", "destinazione", 1)
        Scrivi("foto/comune/x.txt", "x")
        ' Files and folders present only in the destination are removed, at any depth.
        Scrivi("foto2/comune/extra.txt", "extra")
        Scrivi("foto2/superfluo.txt", "superfluo")
        Scrivi("foto2/superflua/y.txt", "y")
        frmPrincipale.lettainformativa = "1"
        Avvia(Percorso("foto"), Percorso("foto2"))

        Assert.Equal("nuovo", File.ReadAllText(Percorso("foto2/nuovo.txt")))
        Assert.Equal("dentro", File.ReadAllText(Percorso("foto2/nuova/dentro.txt")))
        Assert.Equal("sorgente", File.ReadAllText(Percorso("foto2/vecchio.txt")))
        Assert.Equal("destinazione", File.ReadAllText(Percorso("foto2/recente.txt")))
        Assert.True(File.Exists(Percorso("foto2/comune/x.txt")))
        Assert.False(File.Exists(Percorso("foto2/comune/extra.txt")))
        Assert.False(File.Exists(Percorso("foto2/superfluo.txt")))
        Assert.False(Directory.Exists(Percorso("foto2/superflua")))

        For Each voce In {"Avvio processo", "Copiato il file " & Percorso("foto/nuovo.txt"), "Copiata la cartella " & Percorso("foto/nuova"),
                          "Sovrascritto il file " & Percorso("foto2/vecchio.txt"), "RIMOSSO il file " & Percorso("foto2/superfluo.txt"),
                          "RIMOSSO il file " & Percorso("foto2/comune/extra.txt"), "RIMOSSA la cartella " & Percorso("foto2/superflua"), "Termine processo"}
            Assert.Contains(voce, Log.Text)
        Next
        Assert.DoesNotContain("recente.txt", Log.Text)
        ' The first word of the first log line is green, the start message is MediumPurple, copied
        ' paths are blue and removals red.
        Assert.Equal(Drawing.Color.Green, Colore(Log.Lines(0).Split(" "c)(0)))
        Assert.Equal(Drawing.Color.MediumPurple, Colore("Avvio processo"))
        Assert.Equal(Drawing.Color.Blue, Colore(Percorso("foto/nuovo.txt")))
        Assert.Equal(Drawing.Color.Red, Colore("RIMOSSA"))
    End Sub

    <Fact>
    Public Sub InformativaAnnullaEFermaOkConSpuntaNonLaMostraPiu()
        Scrivi("sorgente/a.txt", "a")
        Directory.CreateDirectory(Percorso("destinazione"))
        ' "0" makes the information notice appear before synchronisation. Cancelling it must stop
        ' the run with nothing copied.
        frmPrincipale.lettainformativa = "0"
        Rispondi(Sub(n) Premi(n, "btnAnnulla"))
        Avvia(Percorso("sorgente"), Percorso("destinazione"))
        Assert.Equal({"Leggere attentamente!!"}, titoli)
        Assert.False(File.Exists(Percorso("destinazione/a.txt")))

        Dim annullaAttivo As Boolean = True
        Rispondi(Sub(n)
                     CType(n.Controls("chkRipeti"), CheckBox).Checked = True
                     ' The enabled state of btnAnnulla is read after ticking chkRipeti, and the
                     ' test expects the tick to disable it. OK then stores "1" and lets the copy
                     ' happen.
                     annullaAttivo = n.Controls("btnAnnulla").Enabled
                     Premi(n, "btnOk")
                 End Sub)
        Premi(f, "btnAvvia")
        Assert.False(annullaAttivo)
        Assert.Equal("1", frmPrincipale.lettainformativa)
        Assert.True(File.Exists(Percorso("destinazione/a.txt")))

        ' With the flag now "1" no notice should appear, so this Rispondi finds nothing and the
        ' title count stays at 2.
        Rispondi()
        Premi(f, "btnAvvia")
        Assert.Equal(2, titoli.Count)
    End Sub

    <Fact>
    Public Sub NonSiChiudeDuranteLaSincronizzazione()
        ' A hundred files make the run long enough for the 1 ms timer to tick while it is still in
        ' progress.
        For i = 1 To 100
            Scrivi("sorgente/" & i & ".txt", "x")
        Next
        Directory.CreateDirectory(Percorso("destinazione"))
        frmPrincipale.lettainformativa = "1"
        Dim statoDurante As String = ""
        Dim t As New Timer With {.Interval = 1}
        timers.Add(t)
        AddHandler t.Tick, Sub()
                               t.Stop()
                               ' The three Boolean values are concatenated, so "FalseFalseTrue"
                               ' means Avvia and the source box are disabled and the wait label is
                               ' shown.
                               statoDurante = f.Controls("btnAvvia").Enabled & f.Controls("txtSorgente").Enabled & f.Controls("lblMessaggioAttesa").Visible
                               ' The dismisser is armed before Close, because the refusal message
                               ' is modal and would otherwise block the tick.
                               Rispondi()
                               f.Close()
                           End Sub
        t.Start()
        Avvia(Percorso("sorgente"), Percorso("destinazione"))
        Assert.Equal("FalseFalseTrue", statoDurante)
        Assert.Equal({"Uscita annullata"}, titoli)
        Assert.False(f.IsDisposed)
        Assert.Equal(100, Directory.GetFiles(Percorso("destinazione")).Length)
        Assert.True(f.Controls("btnAvvia").Enabled)
        Assert.False(f.Controls("lblMessaggioAttesa").Visible)

        ' Un file bloccato interrompe la sincronizzazione con un messaggio; la form torna usabile e chiudibile
        Scrivi("sorgente/bloccato.txt", "x")
        ' FileShare.None keeps the synchronisation from opening the file. The "Errore" message
        ' must appear, and afterwards inesecuzione and btnAvvia are restored.
        Using blocco As New FileStream(Percorso("sorgente/bloccato.txt"), FileMode.Open, FileAccess.Read, FileShare.None)
            Rispondi()
            Premi(f, "btnAvvia")
        End Using
        Assert.Equal({"Uscita annullata", "Errore"}, titoli)
        Assert.False(f.inesecuzione)
        Assert.True(f.Controls("btnAvvia").Enabled)
    End Sub

    <Fact>
    Public Sub PulisciSvuotaIlLog()
        Log.Text = "riga"
        Premi(f, "btnPulisci")
        Assert.Equal("", Log.Text)
    End Sub

    <Fact>
    Public Sub InfoApreEChiudiChiude()
        Dim testi As String = ""
        Rispondi(Sub(i)
                     testi = String.Join("|", i.Controls.Cast(Of Control).Select(Function(c) c.Text))
                     Premi(i, "btnChiudi")
                 End Sub)
        Premi(f, "btnInfo")
        Assert.Equal({"Informazioni su.."}, titoli)
        Assert.Equal("Mario Bianchi|Realizzato da|Chiudi|Sincronizzazione Cartelle", testi)
    End Sub

    <Fact>
    Public Sub DataDatRicordaLeCartelleEIlFlag()
        f.Controls("txtSorgente").Text = Percorso("a")
        f.Controls("txtDestinazione").Text = Percorso("b")
        frmPrincipale.lettainformativa = "1"
        ' Closing the form saves the folders and the flag to the file at percorsofile. The file
        ' holds five lines: source, destination, flag, an empty line and a fixed marker.
        f.Close()
        Dim g As New frmPrincipale
        Try
            Assert.Equal({Percorso("a"), Percorso("b"), "1", "", "#Do not change this file!!!!"}, File.ReadAllLines(f.percorsofile))
            ' The flag is reset to "0" so that the assertion after Show proves g reloaded "1" from
            ' the file.
            frmPrincipale.lettainformativa = "0"
            g.Show()
            Assert.Equal(Percorso("a"), g.Controls("txtSorgente").Text)
            Assert.Equal(Percorso("b"), g.Controls("txtDestinazione").Text)
            Assert.Equal("1", frmPrincipale.lettainformativa)
        Finally
            g.Dispose()
            ' The saved file is deleted here because it lives outside the temporary root that
            ' Dispose removes.
            File.Delete(f.percorsofile)
        End Try
    End Sub
End Class
