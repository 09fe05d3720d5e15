<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGravIsoErreur
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblTitre As System.Windows.Forms.Label

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblNomFichierPolice As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDescriptionErreur As System.Windows.Forms.Label
    Friend WithEvents txtLocalisationErreur As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblTitre = New System.Windows.Forms.Label
        Me.lblNomFichierPolice = New System.Windows.Forms.Label
        Me.lblDescriptionErreur = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtLocalisationErreur = New System.Windows.Forms.TextBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.lblCommentaire = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblTitre
        '
        Me.lblTitre.Location = New System.Drawing.Point(8, 8)
        Me.lblTitre.Name = "lblTitre"
        Me.lblTitre.Size = New System.Drawing.Size(160, 16)
        Me.lblTitre.TabIndex = 0
        Me.lblTitre.Text = "Erreur sur le fichier de police :"
        '
        'lblNomFichierPolice
        '
        Me.lblNomFichierPolice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNomFichierPolice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomFichierPolice.ForeColor = System.Drawing.Color.Blue
        Me.lblNomFichierPolice.Location = New System.Drawing.Point(160, 8)
        Me.lblNomFichierPolice.Name = "lblNomFichierPolice"
        Me.lblNomFichierPolice.Size = New System.Drawing.Size(368, 16)
        Me.lblNomFichierPolice.TabIndex = 4
        '
        'lblDescriptionErreur
        '
        Me.lblDescriptionErreur.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDescriptionErreur.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescriptionErreur.ForeColor = System.Drawing.Color.Red
        Me.lblDescriptionErreur.Location = New System.Drawing.Point(8, 48)
        Me.lblDescriptionErreur.Name = "lblDescriptionErreur"
        Me.lblDescriptionErreur.Size = New System.Drawing.Size(520, 48)
        Me.lblDescriptionErreur.TabIndex = 27
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 16)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Description de l'erreur :"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 16)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Localisation de l'erreur :"
        '
        'txtLocalisationErreur
        '
        Me.txtLocalisationErreur.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLocalisationErreur.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocalisationErreur.ForeColor = System.Drawing.Color.Blue
        Me.txtLocalisationErreur.Location = New System.Drawing.Point(8, 120)
        Me.txtLocalisationErreur.Multiline = True
        Me.txtLocalisationErreur.Name = "txtLocalisationErreur"
        Me.txtLocalisationErreur.ReadOnly = True
        Me.txtLocalisationErreur.Size = New System.Drawing.Size(520, 152)
        Me.txtLocalisationErreur.TabIndex = 30
        Me.txtLocalisationErreur.Text = ""
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(432, 280)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(88, 24)
        Me.btnOk.TabIndex = 31
        Me.btnOk.Text = "Ok"
        '
        'lblCommentaire
        '
        Me.lblCommentaire.Location = New System.Drawing.Point(112, 280)
        Me.lblCommentaire.Name = "lblCommentaire"
        Me.lblCommentaire.Size = New System.Drawing.Size(264, 24)
        Me.lblCommentaire.TabIndex = 32
        Me.lblCommentaire.Text = "Ouvrez ce fichier avec le Bloc Note et corrigez le."
        Me.lblCommentaire.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmGravIsoErreur
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(538, 306)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblCommentaire, Me.btnOk, Me.txtLocalisationErreur, Me.Label2, Me.Label1, Me.lblDescriptionErreur, Me.lblNomFichierPolice, Me.lblTitre})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmGravIsoErreur"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GravISO : Erreur de syntaxe"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lblCommentaire As System.Windows.Forms.Label

End Class
