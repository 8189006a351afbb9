Partial Class frmPrincipale
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblSorgente As System.Windows.Forms.Label
    Friend WithEvents lblDestinazione As System.Windows.Forms.Label
    Friend WithEvents lblOutput As System.Windows.Forms.Label
    Friend WithEvents txtSorgente As System.Windows.Forms.TextBox
    Friend WithEvents txtDestinazione As System.Windows.Forms.TextBox
    Friend WithEvents btnSorgente As System.Windows.Forms.Button
    Friend WithEvents btnDestinazione As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnAvvia As System.Windows.Forms.Button
    Friend WithEvents txtOutput As System.Windows.Forms.RichTextBox
    Friend WithEvents btnPulisci As System.Windows.Forms.Button
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents lblMessaggioAttesa As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPrincipale))
        Me.lblSorgente = New System.Windows.Forms.Label()
        Me.lblDestinazione = New System.Windows.Forms.Label()
        Me.lblOutput = New System.Windows.Forms.Label()
        Me.txtSorgente = New System.Windows.Forms.TextBox()
        Me.txtDestinazione = New System.Windows.Forms.TextBox()
        Me.btnSorgente = New System.Windows.Forms.Button()
        Me.btnDestinazione = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnAvvia = New System.Windows.Forms.Button()
        Me.txtOutput = New System.Windows.Forms.RichTextBox()
        Me.btnPulisci = New System.Windows.Forms.Button()
        Me.btnInfo = New System.Windows.Forms.Button()
        Me.lblMessaggioAttesa = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblSorgente
        '
        Me.lblSorgente.AutoSize = True
        Me.lblSorgente.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSorgente.Location = New System.Drawing.Point(16, 16)
        Me.lblSorgente.Name = "lblSorgente"
        Me.lblSorgente.Size = New System.Drawing.Size(53, 16)
        Me.lblSorgente.TabIndex = 0
        Me.lblSorgente.Text = "Sorgente:"
        '
        'lblDestinazione
        '
        Me.lblDestinazione.AutoSize = True
        Me.lblDestinazione.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDestinazione.Location = New System.Drawing.Point(16, 64)
        Me.lblDestinazione.Name = "lblDestinazione"
        Me.lblDestinazione.Size = New System.Drawing.Size(73, 16)
        Me.lblDestinazione.TabIndex = 1
        Me.lblDestinazione.Text = "Destinazione:"
        '
        'lblOutput
        '
        Me.lblOutput.AutoSize = True
        Me.lblOutput.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOutput.Location = New System.Drawing.Point(16, 144)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.Size = New System.Drawing.Size(82, 16)
        Me.lblOutput.TabIndex = 2
        Me.lblOutput.Text = "Log operazioni:"
        '
        'txtSorgente
        '
        Me.txtSorgente.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSorgente.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSorgente.Location = New System.Drawing.Point(16, 32)
        Me.txtSorgente.Name = "txtSorgente"
        Me.txtSorgente.Size = New System.Drawing.Size(464, 20)
        Me.txtSorgente.TabIndex = 2
        Me.txtSorgente.Text = ""
        '
        'txtDestinazione
        '
        Me.txtDestinazione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestinazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDestinazione.Location = New System.Drawing.Point(16, 80)
        Me.txtDestinazione.Name = "txtDestinazione"
        Me.txtDestinazione.Size = New System.Drawing.Size(464, 20)
        Me.txtDestinazione.TabIndex = 4
        Me.txtDestinazione.Text = ""
        '
        'btnSorgente
        '
        Me.btnSorgente.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSorgente.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSorgente.Location = New System.Drawing.Point(488, 80)
        Me.btnSorgente.Name = "btnSorgente"
        Me.btnSorgente.Size = New System.Drawing.Size(32, 23)
        Me.btnSorgente.TabIndex = 3
        Me.btnSorgente.Text = "..."
        '
        'btnDestinazione
        '
        Me.btnDestinazione.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDestinazione.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDestinazione.Location = New System.Drawing.Point(488, 32)
        Me.btnDestinazione.Name = "btnDestinazione"
        Me.btnDestinazione.Size = New System.Drawing.Size(32, 23)
        Me.btnDestinazione.TabIndex = 1
        Me.btnDestinazione.Text = "..."
        '
        'btnAvvia
        '
        Me.btnAvvia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAvvia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvvia.Location = New System.Drawing.Point(16, 112)
        Me.btnAvvia.Name = "btnAvvia"
        Me.btnAvvia.TabIndex = 0
        Me.btnAvvia.Text = "Avvia"
        '
        'txtOutput
        '
        Me.txtOutput.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOutput.DetectUrls = False
        Me.txtOutput.Location = New System.Drawing.Point(16, 160)
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.ReadOnly = True
        Me.txtOutput.Size = New System.Drawing.Size(504, 256)
        Me.txtOutput.TabIndex = 7
        Me.txtOutput.Text = ""
        Me.txtOutput.WordWrap = False
        '
        'btnPulisci
        '
        Me.btnPulisci.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPulisci.Location = New System.Drawing.Point(112, 112)
        Me.btnPulisci.Name = "btnPulisci"
        Me.btnPulisci.TabIndex = 5
        Me.btnPulisci.Text = "Pulisci"
        '
        'btnInfo
        '
        Me.btnInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnInfo.Location = New System.Drawing.Point(200, 112)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.TabIndex = 6
        Me.btnInfo.Text = "Info"
        '
        'lblMessaggioAttesa
        '
        Me.lblMessaggioAttesa.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessaggioAttesa.ForeColor = System.Drawing.Color.Red
        Me.lblMessaggioAttesa.Location = New System.Drawing.Point(304, 112)
        Me.lblMessaggioAttesa.Name = "lblMessaggioAttesa"
        Me.lblMessaggioAttesa.Size = New System.Drawing.Size(168, 32)
        Me.lblMessaggioAttesa.TabIndex = 8
        Me.lblMessaggioAttesa.Text = "Attendere il termine delle operazioni..."
        Me.lblMessaggioAttesa.Visible = False
        '
        'frmPrincipale
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(536, 432)
        Me.Controls.Add(Me.lblMessaggioAttesa)
        Me.Controls.Add(Me.btnInfo)
        Me.Controls.Add(Me.btnPulisci)
        Me.Controls.Add(Me.txtOutput)
        Me.Controls.Add(Me.btnAvvia)
        Me.Controls.Add(Me.btnDestinazione)
        Me.Controls.Add(Me.btnSorgente)
        Me.Controls.Add(Me.txtDestinazione)
        Me.Controls.Add(Me.txtSorgente)
        Me.Controls.Add(Me.lblOutput)
        Me.Controls.Add(Me.lblDestinazione)
        Me.Controls.Add(Me.lblSorgente)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(542, 464)
        Me.Name = "frmPrincipale"
        Me.Text = "Sincronizzazione Cartelle"
        Me.ResumeLayout(False)

    End Sub

End Class
