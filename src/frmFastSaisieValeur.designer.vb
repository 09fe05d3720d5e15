Partial Class frmFastSaisieValeur
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSaisie = New System.Windows.Forms.Button()
        Me.lblSaisie = New System.Windows.Forms.Label()
        Me.tbSaisie = New System.Windows.Forms.TextBox()
        Me.llLienAide = New System.Windows.Forms.LinkLabel()
        Me.btnAnnuler = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnSaisie
        '
        Me.btnSaisie.Location = New System.Drawing.Point(264, 112)
        Me.btnSaisie.Name = "btnSaisie"
        Me.btnSaisie.Size = New System.Drawing.Size(96, 24)
        Me.btnSaisie.TabIndex = 1
        Me.btnSaisie.Text = "Saisie"
        '
        'lblSaisie
        '
        Me.lblSaisie.Location = New System.Drawing.Point(8, 8)
        Me.lblSaisie.Name = "lblSaisie"
        Me.lblSaisie.Size = New System.Drawing.Size(352, 88)
        Me.lblSaisie.TabIndex = 3
        '
        'tbSaisie
        '
        Me.tbSaisie.Location = New System.Drawing.Point(72, 120)
        Me.tbSaisie.Name = "tbSaisie"
        Me.tbSaisie.Size = New System.Drawing.Size(112, 20)
        Me.tbSaisie.TabIndex = 0
        Me.tbSaisie.Text = ""
        '
        'llLienAide
        '
        Me.llLienAide.Location = New System.Drawing.Point(8, 152)
        Me.llLienAide.Name = "llLienAide"
        Me.llLienAide.Size = New System.Drawing.Size(240, 16)
        Me.llLienAide.TabIndex = 4
        Me.llLienAide.TabStop = True
        Me.llLienAide.Text = "Aide"
        '
        'btnAnnuler
        '
        Me.btnAnnuler.Location = New System.Drawing.Point(264, 144)
        Me.btnAnnuler.Name = "btnAnnuler"
        Me.btnAnnuler.Size = New System.Drawing.Size(96, 24)
        Me.btnAnnuler.TabIndex = 2
        Me.btnAnnuler.Text = "Annuler"
        '
        'frmFastSaisieValeur
        '
        Me.AcceptButton = Me.btnSaisie
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        ' 20 de plus en hauteur : sous Mono, une fiche sans ControlBox en perd 20 et cachait le lien d'aide
        Me.ClientSize = New System.Drawing.Size(368, 190)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnAnnuler, Me.llLienAide, Me.tbSaisie, Me.lblSaisie, Me.btnSaisie})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmFastSaisieValeur"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FastISO : saisie d'une valeur"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSaisie As System.Windows.Forms.Button
    Friend WithEvents lblSaisie As System.Windows.Forms.Label
    Friend WithEvents tbSaisie As System.Windows.Forms.TextBox
    Friend WithEvents llLienAide As System.Windows.Forms.LinkLabel
    Friend WithEvents btnAnnuler As System.Windows.Forms.Button
End Class
