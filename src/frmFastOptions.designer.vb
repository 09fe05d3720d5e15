Partial Class frmFastOptions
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
        Me.gbAffichage = New System.Windows.Forms.GroupBox()
        Me.cbForcerMajuscules = New System.Windows.Forms.CheckBox()
        Me.gbEcriture = New System.Windows.Forms.GroupBox()
        Me.cbDemandeNomPoint = New System.Windows.Forms.CheckBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnAnnuler = New System.Windows.Forms.Button()
        Me.gbRenumBlocs = New System.Windows.Forms.GroupBox()
        Me.tbPas = New System.Windows.Forms.TextBox()
        Me.lblPas = New System.Windows.Forms.Label()
        Me.gbXYdepart = New System.Windows.Forms.GroupBox()
        Me.txtXdepart = New System.Windows.Forms.TextBox()
        Me.lblXdepart = New System.Windows.Forms.Label()
        Me.lblPointDepartSimul = New System.Windows.Forms.Label()
        Me.txtYdepart = New System.Windows.Forms.TextBox()
        Me.lblYdepart = New System.Windows.Forms.Label()
        Me.gbAffichage.SuspendLayout()
        Me.gbEcriture.SuspendLayout()
        Me.gbRenumBlocs.SuspendLayout()
        Me.gbXYdepart.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbAffichage
        '
        Me.gbAffichage.Controls.AddRange(New System.Windows.Forms.Control() {Me.cbForcerMajuscules})
        Me.gbAffichage.Location = New System.Drawing.Point(8, 8)
        Me.gbAffichage.Name = "gbAffichage"
        Me.gbAffichage.Size = New System.Drawing.Size(232, 56)
        Me.gbAffichage.TabIndex = 0
        Me.gbAffichage.TabStop = False
        Me.gbAffichage.Text = "Affichage du code ISO"
        '
        'cbForcerMajuscules
        '
        Me.cbForcerMajuscules.Location = New System.Drawing.Point(16, 24)
        Me.cbForcerMajuscules.Name = "cbForcerMajuscules"
        Me.cbForcerMajuscules.Size = New System.Drawing.Size(192, 16)
        Me.cbForcerMajuscules.TabIndex = 0
        Me.cbForcerMajuscules.Text = "Forcer le code ISO en majuscules"
        '
        'gbEcriture
        '
        Me.gbEcriture.Controls.AddRange(New System.Windows.Forms.Control() {Me.cbDemandeNomPoint})
        Me.gbEcriture.Location = New System.Drawing.Point(248, 8)
        Me.gbEcriture.Name = "gbEcriture"
        Me.gbEcriture.Size = New System.Drawing.Size(240, 64)
        Me.gbEcriture.TabIndex = 1
        Me.gbEcriture.TabStop = False
        Me.gbEcriture.Text = "Ecriture du code ISO"
        '
        'cbDemandeNomPoint
        '
        Me.cbDemandeNomPoint.Location = New System.Drawing.Point(8, 24)
        Me.cbDemandeNomPoint.Name = "cbDemandeNomPoint"
        Me.cbDemandeNomPoint.Size = New System.Drawing.Size(224, 32)
        Me.cbDemandeNomPoint.TabIndex = 0
        Me.cbDemandeNomPoint.Text = "Demander le nom ou le numéro du point pour chaque G1, G2 ou G3"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(376, 288)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(104, 24)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "Ok"
        '
        'btnAnnuler
        '
        Me.btnAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuler.Location = New System.Drawing.Point(264, 288)
        Me.btnAnnuler.Name = "btnAnnuler"
        Me.btnAnnuler.Size = New System.Drawing.Size(96, 24)
        Me.btnAnnuler.TabIndex = 3
        Me.btnAnnuler.Text = "Annuler"
        '
        'gbRenumBlocs
        '
        Me.gbRenumBlocs.Controls.AddRange(New System.Windows.Forms.Control() {Me.tbPas, Me.lblPas})
        Me.gbRenumBlocs.Location = New System.Drawing.Point(8, 72)
        Me.gbRenumBlocs.Name = "gbRenumBlocs"
        Me.gbRenumBlocs.Size = New System.Drawing.Size(232, 56)
        Me.gbRenumBlocs.TabIndex = 4
        Me.gbRenumBlocs.TabStop = False
        Me.gbRenumBlocs.Text = "Renumérotation des blocs"
        '
        'tbPas
        '
        Me.tbPas.Location = New System.Drawing.Point(152, 22)
        Me.tbPas.Name = "tbPas"
        Me.tbPas.Size = New System.Drawing.Size(40, 20)
        Me.tbPas.TabIndex = 2
        Me.tbPas.Text = "10"
        '
        'lblPas
        '
        Me.lblPas.Location = New System.Drawing.Point(16, 24)
        Me.lblPas.Name = "lblPas"
        Me.lblPas.Size = New System.Drawing.Size(128, 16)
        Me.lblPas.TabIndex = 1
        Me.lblPas.Text = "Pas de renumérotation :"
        '
        'gbXYdepart
        '
        Me.gbXYdepart.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtYdepart, Me.lblYdepart, Me.lblPointDepartSimul, Me.txtXdepart, Me.lblXdepart})
        Me.gbXYdepart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbXYdepart.Location = New System.Drawing.Point(8, 136)
        Me.gbXYdepart.Name = "gbXYdepart"
        Me.gbXYdepart.Size = New System.Drawing.Size(232, 96)
        Me.gbXYdepart.TabIndex = 5
        Me.gbXYdepart.TabStop = False
        Me.gbXYdepart.Text = "Point de départ de la simulation"
        '
        'txtXdepart
        '
        Me.txtXdepart.Location = New System.Drawing.Point(56, 56)
        Me.txtXdepart.Name = "txtXdepart"
        Me.txtXdepart.Size = New System.Drawing.Size(40, 20)
        Me.txtXdepart.TabIndex = 2
        Me.txtXdepart.Text = "100"
        '
        'lblXdepart
        '
        Me.lblXdepart.Location = New System.Drawing.Point(32, 58)
        Me.lblXdepart.Name = "lblXdepart"
        Me.lblXdepart.Size = New System.Drawing.Size(24, 16)
        Me.lblXdepart.TabIndex = 1
        Me.lblXdepart.Text = "X = "
        '
        'lblPointDepartSimul
        '
        Me.lblPointDepartSimul.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPointDepartSimul.Location = New System.Drawing.Point(16, 16)
        Me.lblPointDepartSimul.Name = "lblPointDepartSimul"
        Me.lblPointDepartSimul.Size = New System.Drawing.Size(200, 32)
        Me.lblPointDepartSimul.TabIndex = 3
        Me.lblPointDepartSimul.Text = "Indiquer les coordonnées du point de départ de la simulation graphique :"
        '
        'txtYdepart
        '
        Me.txtYdepart.Location = New System.Drawing.Point(152, 56)
        Me.txtYdepart.Name = "txtYdepart"
        Me.txtYdepart.Size = New System.Drawing.Size(40, 20)
        Me.txtYdepart.TabIndex = 5
        Me.txtYdepart.Text = "100"
        '
        'lblYdepart
        '
        Me.lblYdepart.Location = New System.Drawing.Point(128, 58)
        Me.lblYdepart.Name = "lblYdepart"
        Me.lblYdepart.Size = New System.Drawing.Size(24, 16)
        Me.lblYdepart.TabIndex = 4
        Me.lblYdepart.Text = "Y = "
        '
        'frmFastOptions
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnAnnuler
        Me.ClientSize = New System.Drawing.Size(496, 317)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbXYdepart, Me.gbRenumBlocs, Me.btnAnnuler, Me.btnOk, Me.gbEcriture, Me.gbAffichage})
        Me.Name = "frmFastOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.gbAffichage.ResumeLayout(False)
        Me.gbEcriture.ResumeLayout(False)
        Me.gbRenumBlocs.ResumeLayout(False)
        Me.gbXYdepart.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbAffichage As System.Windows.Forms.GroupBox
    Friend WithEvents cbForcerMajuscules As System.Windows.Forms.CheckBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnAnnuler As System.Windows.Forms.Button
    Friend WithEvents gbEcriture As System.Windows.Forms.GroupBox
    Friend WithEvents cbDemandeNomPoint As System.Windows.Forms.CheckBox
    Friend WithEvents lblPas As System.Windows.Forms.Label
    Friend WithEvents tbPas As System.Windows.Forms.TextBox
    Friend WithEvents gbRenumBlocs As System.Windows.Forms.GroupBox
    Friend WithEvents gbXYdepart As System.Windows.Forms.GroupBox
    Friend WithEvents txtXdepart As System.Windows.Forms.TextBox
    Friend WithEvents lblXdepart As System.Windows.Forms.Label
    Friend WithEvents lblPointDepartSimul As System.Windows.Forms.Label
    Friend WithEvents txtYdepart As System.Windows.Forms.TextBox
    Friend WithEvents lblYdepart As System.Windows.Forms.Label
End Class
