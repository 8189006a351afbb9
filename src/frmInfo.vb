Public Class frmInfo

    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere il codice del costruttore dopo la chiamata a InitializeComponent

    End Sub

    Private Sub lklLorbenex_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklLorbenex.LinkClicked
        ' Opens the URL in the default browser through shell execution; an exception escapes if no
        ' browser is registered.
        System.Diagnostics.Process.Start("http://www.sito-autore.example")
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub
End Class
