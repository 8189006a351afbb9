' Mirrors a source folder into a destination folder one way and logs each action in colour in a
' rich text box. The start button checks the two paths, may show a consent dialog, then calls
' Sincronizza. Sincronizza copies new or newer items, using CopyDirectory for whole new subtrees,
' then calls RimuoviSuperflui to delete destination items missing from the source. The work runs
' on the UI thread with Application.DoEvents, so the inesecuzione flag and disabled controls stop
' a second run or a close during a sync. The last folders and the consent flag are kept in
' data.dat between runs.
Imports System.IO
Imports System.ComponentModel

Public Class frmPrincipale
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Line three of data.dat. Only the exact value "1" skips the consent dialog; "0", an empty
    ''' string or Nothing from a short file all show it. It is Shared and Public, so code can read
    ''' or write it without an instance of this form.
    ''' </summary>
    Public Shared lettainformativa As String
    ''' <summary>
    ''' Holds the last source and destination folders: read from data.dat on load and refreshed from
    ''' the text boxes on close.
    ''' </summary>
    Public lastsrc As String
    Public lastdest As String

    ''' <summary>
    ''' Full path of data.dat in the application's startup folder, set on load and reused on close
    ''' to rewrite the file.
    ''' </summary>
    Public percorsofile As String

    ''' <summary>
    ''' Stays True for the whole Sincronizza call. DoEvents lets a close request arrive mid-sync,
    ''' and the Closing handler cancels it while this is set.
    ''' </summary>
    Public inesecuzione As Boolean

    Private Sub btnDestinazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDestinazione.Click
        If FolderBrowserDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtSorgente.Text = FolderBrowserDialog.SelectedPath
        End If
    End Sub

    Private Sub btnSorgente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSorgente.Click
        If FolderBrowserDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtDestinazione.Text = FolderBrowserDialog.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order and each failure exits early: empty paths, then missing folders, then
    ''' equal or nested folders, then the consent dialog. Only after all pass are the controls
    ''' locked and the sync run.
    ''' </summary>
    Private Sub btnAvvia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvvia.Click
        'Controllo parametri obbligatori 
        If txtSorgente.Text = "" Then
            MsgBox("Specificare una cartella sorgente.", MsgBoxStyle.Information, "Parametri mancanti")
            Exit Sub
        End If
        If txtDestinazione.Text = "" Then
            MsgBox("Specificare una cartella di destinazione.", MsgBoxStyle.Information, "Parametri mancanti")
            Exit Sub
        End If

        'Controllo validità parametri 
        If Directory.Exists(txtSorgente.Text) = False Then
            MsgBox("La cartella selezionata come sorgente non esiste.", MsgBoxStyle.Information, "Parametri non validi")
            Exit Sub
        End If
        If Directory.Exists(txtDestinazione.Text) = False Then
            MsgBox("La cartella selezionata come destinazione non esiste.", MsgBoxStyle.Information, "Parametri non validi")
            Exit Sub
        End If
        ' Rejects equal or nested folders: syncing one folder into the other would copy into itself
        ' or delete the source's own contents. Both paths end in one separator before the prefix
        ' test, so /tmp/foto and /tmp/foto2 stay independent and a typed trailing separator is ignored.
        Dim sorgenteSep As String = txtSorgente.Text.TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar
        Dim destinazioneSep As String = txtDestinazione.Text.TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar
        If sorgenteSep.StartsWith(destinazioneSep) Or destinazioneSep.StartsWith(sorgenteSep) Then
            MsgBox("La cartella di destinazione e quella di origine sono contenute una dentro l'altra oppure coincidono." + vbCrLf + "Specificare due cartelle indipendenti." _
                   , MsgBoxStyle.Information, "Parametri non validi")
            Exit Sub
        End If

        'Lettura informativa 
        If lettainformativa <> "1" Then
            Dim fi As New frmInformativa
            If fi.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        End If

        'Blocco pulsanti
        txtSorgente.Enabled = False
        txtDestinazione.Enabled = False
        btnSorgente.Enabled = False
        btnDestinazione.Enabled = False
        btnAvvia.Enabled = False
        btnPulisci.Enabled = False
        btnInfo.Enabled = False


        'Avvio sincronizzazione cartelle 
        If txtOutput.Text <> "" Then txtOutput.AppendText(vbCrLf)
        ' The "T" format gives the current time in the long-time pattern, used as the timestamp on
        ' every log line.
        AppendiOutput(Format(Now, "T"), Drawing.Color.Green)
        AppendiOutput(" Avvio processo" + vbCrLf, Drawing.Color.MediumPurple)

        lblMessaggioAttesa.Visible = True

        inesecuzione = True
        ' Any exception stops the whole remaining sync. Items already copied or deleted stay that
        ' way, and because the error is caught, the controls below are still re-enabled.
        Try
            Sincronizza(txtSorgente.Text, txtDestinazione.Text)
        Catch ex As Exception
            MsgBox("Sincronizzazione interrotta:" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "Errore")
        End Try
        inesecuzione = False

        lblMessaggioAttesa.Visible = False

        AppendiOutput(Format(Now, "T"), Drawing.Color.Green)
        AppendiOutput(" Termine processo" + vbCrLf, Drawing.Color.MediumPurple)

        'Riattivazione pulsanti
        txtSorgente.Enabled = True
        txtDestinazione.Enabled = True
        btnSorgente.Enabled = True
        btnDestinazione.Enabled = True
        btnAvvia.Enabled = True
        btnPulisci.Enabled = True
        btnInfo.Enabled = True
    End Sub

    ''' <summary>
    ''' Recursive one-way step for a single folder level. A subfolder present on both sides is
    ''' recursed into. A subfolder new to the destination is copied whole, after any file with its
    ''' name is deleted. A new file is copied, after any folder with its name is deleted. An
    ''' existing file is overwritten only when the source is newer. Deletion of extras follows at
    ''' the end.
    ''' </summary>
    Private Sub Sincronizza(ByVal sorgente As String, ByVal destinazione As String)
        'Verifica se il path passato finisce con il separatore di directory
        If sorgente.Substring(sorgente.Length - 1, 1) <> Path.DirectorySeparatorChar Then
            sorgente = sorgente + Path.DirectorySeparatorChar
        End If
        If destinazione.Substring(destinazione.Length - 1, 1) <> Path.DirectorySeparatorChar Then
            destinazione = destinazione + Path.DirectorySeparatorChar
        End If

        'Copia i file e directory di origine
        Dim entry As String
        Dim sorgenteFileDateTime As Date
        Dim destinazioneFileDateTime As Date
        ' Entries come back as full paths. Path.GetFileName takes the last part, and destinazione
        ' plus that name gives the matching destination path.
        For Each entry In Directory.GetFileSystemEntries(sorgente)
            Application.DoEvents()
            If Directory.Exists(entry) Then
                If Directory.Exists(destinazione + Path.GetFileName(entry)) Then
                    Sincronizza(entry, destinazione + Path.GetFileName(entry))
                Else
                    If File.Exists(destinazione + Path.GetFileName(entry)) Then File.Delete(destinazione + Path.GetFileName(entry))
                    Directory.CreateDirectory(destinazione + Path.GetFileName(entry))
                    CopyDirectory(entry, destinazione + Path.GetFileName(entry))
                    AppendiOutput(Format(Now, "T"), Drawing.Color.Green)
                    txtOutput.AppendText(" Copiata la cartella ")
                    AppendiOutput(entry, Drawing.Color.Blue)
                    txtOutput.AppendText(" in ")
                    AppendiOutput(destinazione + Path.GetFileName(entry) + vbCrLf, Drawing.Color.Blue)
                End If
            Else
                If File.Exists(destinazione + Path.GetFileName(entry)) Then
                    sorgenteFileDateTime = FileDateTime(entry)
                    destinazioneFileDateTime = FileDateTime(destinazione + Path.GetFileName(entry))

                    ' Comparison is strictly greater. With source 10:05 and destination 10:00 the
                    ' file is overwritten; with destination at 10:05 or 10:10 it is left alone, so
                    ' equal or newer destination copies are kept.
                    If sorgenteFileDateTime > destinazioneFileDateTime Then
                        File.Copy(entry, destinazione + Path.GetFileName(entry), True)
                        AppendiOutput(Format(Now, "T"), Drawing.Color.Green)
                        txtOutput.AppendText(" Sovrascritto il file ")
                        AppendiOutput(destinazione + Path.GetFileName(entry), Drawing.Color.Blue)
                        txtOutput.AppendText(" perchè meno recente di quello originale" + vbCrLf)
                    End If
                Else
                    If Directory.Exists(destinazione + Path.GetFileName(entry)) Then Directory.Delete(destinazione + Path.GetFileName(entry), True)
                    File.Copy(entry, destinazione + Path.GetFileName(entry), True)
                    AppendiOutput(Format(Now, "T"), Drawing.Color.Green)
                    txtOutput.AppendText(" Copiato il file ")
                    AppendiOutput(entry, Drawing.Color.Blue)
                    txtOutput.AppendText(" in ")
                    AppendiOutput(destinazione + Path.GetFileName(entry) + vbCrLf, Drawing.Color.Blue)
                End If
            End If
        Next
        Application.DoEvents()

        'Richiama la funzione di eliminazione dei file e directory superflui
        RimuoviSuperflui(destinazione, sorgente)

    End Sub

    ''' <summary>
    ''' Walks the destination and deletes each entry that has no counterpart of the same kind and
    ''' name in the source. A destination folder whose source counterpart is a file is deleted with
    ''' its contents. A destination file whose source counterpart is a folder is deleted too.
    ''' Folders matched on both sides are recursed into.
    ''' </summary>
    Private Sub RimuoviSuperflui(ByVal destinazione As String, ByVal sorgente As String)
        'Verifica se il path passato finisce con il separatore di directory
        If sorgente.Substring(sorgente.Length - 1, 1) <> Path.DirectorySeparatorChar Then
            sorgente = sorgente + Path.DirectorySeparatorChar
        End If
        If destinazione.Substring(destinazione.Length - 1, 1) <> Path.DirectorySeparatorChar Then
            destinazione = destinazione + Path.DirectorySeparatorChar
        End If

        'Rimozioni file e directory superflui
        Dim entry As String
        For Each entry In Directory.GetFileSystemEntries(destinazione)
            If Directory.Exists(entry) Then
                If Directory.Exists(sorgente + Path.GetFileName(entry)) Then
                    RimuoviSuperflui(entry, sorgente + Path.GetFileName(entry))
                Else
                    ' Recursive delete: the whole subtree goes, with one log line for the folder
                    ' only.
                    Directory.Delete(entry, True)
                    AppendiOutput(Format(Now, "T"), Drawing.Color.Green)
                    AppendiOutput(" RIMOSSA ", Drawing.Color.Red)
                    txtOutput.AppendText("la cartella ")
                    AppendiOutput(entry, Drawing.Color.Blue)
                    txtOutput.AppendText(" perchè non presente nell'origine" + vbCrLf)
                End If
            Else
                If Not File.Exists(sorgente + Path.GetFileName(entry)) Then
                    File.Delete(entry)
                    AppendiOutput(Format(Now, "T"), Drawing.Color.Green)
                    AppendiOutput(" RIMOSSO ", Drawing.Color.Red)
                    txtOutput.AppendText("il file ")
                    AppendiOutput(entry, Drawing.Color.Blue)
                    txtOutput.AppendText(" perchè non presente nell'origine" + vbCrLf)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies a whole tree from Src into Dest, creating Dest when needed and overwriting same-named
    ''' files. It recurses once per subfolder and returns True once every entry is copied; an
    ''' exception from any copy propagates to the caller.
    ''' </summary>
    Function CopyDirectory(ByVal Src As String, ByVal Dest As String, Optional ByVal bQuiet As Boolean = True) As Boolean

        'Verifica se il path passato finisce con il separatore di directory
        If Dest.Substring(Dest.Length - 1, 1) <> Path.DirectorySeparatorChar Then
            Dest = Dest + Path.DirectorySeparatorChar
        End If
        If Src.Substring(Src.Length - 1, 1) <> Path.DirectorySeparatorChar Then
            Src = Src + Path.DirectorySeparatorChar
        End If

        'Crea la directory di destinazione nel caso non esista 
        If Not Directory.Exists(Dest) Then Directory.CreateDirectory(Dest)

        'Crea tutte le sottodirectory e copia tutti i file all'interno della directory specificata 
        Dim entry As String
        For Each entry In Directory.GetFileSystemEntries(Src)
            Application.DoEvents()
            If Directory.Exists(entry) Then
                ' The nested call creates this subfolder itself, through the Directory.Exists
                ' check at its start.
                CopyDirectory(entry, Dest & Path.GetFileName(entry))
            Else
                File.Copy(entry, Dest & Path.GetFileName(entry), True)
            End If
        Next entry
        Application.DoEvents()

        Return True
    End Function

    Private Sub btnPulisci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPulisci.Click
        txtOutput.Clear()
    End Sub

    Private Sub btnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.Click
        Dim fi As New frmInfo
        fi.ShowDialog()
    End Sub

    ''' <summary>
    ''' Sets the selection colour before appending so the inserted text takes it, then resets to
    ''' Color.Empty. The plain AppendText calls that follow therefore write in the box's default
    ''' colour.
    ''' </summary>
    Private Sub AppendiOutput(ByVal messaggio As String, ByVal colore As Drawing.Color)
        txtOutput.SelectionColor = colore
        txtOutput.AppendText(messaggio)
        txtOutput.SelectionColor = Drawing.Color.Empty
    End Sub

    ''' <summary>
    ''' Reads three lines in a fixed order: source, destination, consent flag. Lines missing from a
    ''' short file come back as Nothing, which gives empty text boxes and a shown consent dialog.
    ''' </summary>
    Private Sub frmPrincipale_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        percorsofile = Application.StartupPath + Path.DirectorySeparatorChar + "data.dat"
        If File.Exists(percorsofile) Then
            Dim sr As StreamReader
            sr = File.OpenText(percorsofile)
            lastsrc = sr.ReadLine
            lastdest = sr.ReadLine
            lettainformativa = sr.ReadLine
            sr.Close()
        Else
            lastsrc = ""
            lastdest = ""
            lettainformativa = "0"
        End If
        txtSorgente.Text = lastsrc
        txtDestinazione.Text = lastdest
    End Sub

    ''' <summary>
    ''' While a sync runs, closing is cancelled. Otherwise data.dat is overwritten with the three
    ''' lines in the order the Load handler reads them, followed by a blank line and a warning line
    ''' that Load never reads.
    ''' </summary>
    Private Sub frmPrincipale_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If inesecuzione Then
            MsgBox("Impossibile uscire durante l'operazione di sincronizzazione." + vbCrLf + "Attendere il termine delle operazioni.", MsgBoxStyle.Exclamation, "Uscita annullata")
            e.Cancel = True
        Else
            lastsrc = txtSorgente.Text
            lastdest = txtDestinazione.Text
            Dim sw As StreamWriter
            sw = File.CreateText(percorsofile)
            sw.WriteLine(lastsrc)
            sw.WriteLine(lastdest)
            sw.WriteLine(lettainformativa)
            sw.WriteLine()
            sw.WriteLine("#Do not change this file!!!!")
            sw.Flush()
            sw.Close()
        End If
    End Sub
End Class
