Partial Class frmInfo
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lklLorbenex As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmInfo))
        Me.Label1 = New System.Windows.Forms.Label
        Me.lklLorbenex = New System.Windows.Forms.LinkLabel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(90, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Realizzato da"
        '
        'lklLorbenex
        '
        Me.lklLorbenex.AutoSize = True
        Me.lklLorbenex.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklLorbenex.Location = New System.Drawing.Point(27, 64)
        Me.lklLorbenex.Name = "lklLorbenex"
        Me.lklLorbenex.Size = New System.Drawing.Size(212, 34)
        Me.lklLorbenex.TabIndex = 1
        Me.lklLorbenex.TabStop = True
        Me.lklLorbenex.Text = "Mario Bianchi"
        Me.ToolTip1.SetToolTip(Me.lklLorbenex, "Click per visitare il sito Internet dell'autore")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(7, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(252, 27)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Sincronizzazione Cartelle"
        '
        'btnChiudi
        '
        Me.btnChiudi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnChiudi.Location = New System.Drawing.Point(96, 112)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.TabIndex = 0
        Me.btnChiudi.Text = "Chiudi"
        '
        'frmInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(266, 152)
        Me.Controls.Add(Me.lklLorbenex)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Informazioni su.."
        Me.ResumeLayout(False)

    End Sub

End Class
