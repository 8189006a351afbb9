Partial Class frmInformativa
    Inherits System.Windows.Forms.Form

    'Esegue l'override del metodo Dispose del form per pulire l'elenco dei componenti.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    Friend WithEvents chkRipeti As System.Windows.Forms.CheckBox
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents txtMessaggio As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.chkRipeti = New System.Windows.Forms.CheckBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnAnnulla = New System.Windows.Forms.Button
        Me.txtMessaggio = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'chkRipeti
        '
        Me.chkRipeti.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRipeti.Location = New System.Drawing.Point(16, 120)
        Me.chkRipeti.Name = "chkRipeti"
        Me.chkRipeti.Size = New System.Drawing.Size(200, 24)
        Me.chkRipeti.TabIndex = 1
        Me.chkRipeti.Text = "Non mostrare più questo messaggio"
        '
        'btnOk
        '
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(320, 120)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "Ok"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnulla.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAnnulla.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnulla.Location = New System.Drawing.Point(232, 120)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.TabIndex = 0
        Me.btnAnnulla.Text = "Annulla"
        '
        'txtMessaggio
        '
        Me.txtMessaggio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMessaggio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessaggio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMessaggio.Location = New System.Drawing.Point(16, 16)
        Me.txtMessaggio.Multiline = True
        Me.txtMessaggio.Name = "txtMessaggio"
        Me.txtMessaggio.ReadOnly = True
        Me.txtMessaggio.Size = New System.Drawing.Size(376, 88)
        Me.txtMessaggio.TabIndex = 3
        Me.txtMessaggio.Text = "ATTENZIONE!! Tutti i file (o cartelle) presenti nella cartella selezionata come d" & _
            "estinazione e di cui non vi è il corrispettivo file (o cartella) nella cartella s" & _
            "elezionata come sorgente verranno eliminati in modo permanente." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "P" & _
            "remere Annulla per annullare l'operazione. Leggere il manuale del programma per " & _
            "maggiori informazioni."
        '
        'frmInformativa
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(408, 158)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtMessaggio)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.chkRipeti)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmInformativa"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Leggere attentamente!!"
        Me.ResumeLayout(False)

    End Sub

End Class
