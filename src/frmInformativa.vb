Public Class frmInformativa

    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere il codice del costruttore dopo la chiamata a InitializeComponent

    End Sub

    Private Sub chkRipeti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRipeti.CheckedChanged
        ' Annulla is disabled while checked, so permanent dismissal can only be confirmed with Ok.
        btnAnnulla.Enabled = Not chkRipeti.Checked
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Ok's DialogResult closes the form after this handler runs.
        If chkRipeti.Checked Then frmPrincipale.lettainformativa = "1"
    End Sub

End Class
