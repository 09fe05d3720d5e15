<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTailleISO
    Inherits System.Windows.Forms.Form

#Region " Code généré par le Concepteur Windows Form "

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents gbDenture As System.Windows.Forms.GroupBox
    Friend WithEvents gbParametres As System.Windows.Forms.GroupBox
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents lblCoordonnees As System.Windows.Forms.Label
    Friend WithEvents btnCollerDansFastISO As System.Windows.Forms.Button
    Friend WithEvents btnQuitter As System.Windows.Forms.Button
    Friend WithEvents lblNombreDents As System.Windows.Forms.Label
    Friend WithEvents lblModule As System.Windows.Forms.Label
    Friend WithEvents tbZ As System.Windows.Forms.TextBox
    Friend WithEvents btnTailler As System.Windows.Forms.Button
    Friend WithEvents pbGraphique As System.Windows.Forms.PictureBox
    Friend WithEvents cmbModule As System.Windows.Forms.ComboBox
    Friend WithEvents cbNumBlocs As System.Windows.Forms.CheckBox
    Friend WithEvents rtxtProgrammeTaillage As System.Windows.Forms.RichTextBox

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbDenture = New System.Windows.Forms.GroupBox
        Me.cmbModule = New System.Windows.Forms.ComboBox
        Me.tbZ = New System.Windows.Forms.TextBox
        Me.lblNombreDents = New System.Windows.Forms.Label
        Me.lblModule = New System.Windows.Forms.Label
        Me.gbParametres = New System.Windows.Forms.GroupBox
        Me.txtY = New System.Windows.Forms.TextBox
        Me.lblY = New System.Windows.Forms.Label
        Me.txtX = New System.Windows.Forms.TextBox
        Me.lblX = New System.Windows.Forms.Label
        Me.lblCoordonnees = New System.Windows.Forms.Label
        Me.btnTailler = New System.Windows.Forms.Button
        Me.btnCollerDansFastISO = New System.Windows.Forms.Button
        Me.btnQuitter = New System.Windows.Forms.Button
        Me.pbGraphique = New System.Windows.Forms.PictureBox
        Me.rtxtProgrammeTaillage = New System.Windows.Forms.RichTextBox
        Me.cbNumBlocs = New System.Windows.Forms.CheckBox
        Me.gbDenture.SuspendLayout()
        Me.gbParametres.SuspendLayout()
        CType(Me.pbGraphique, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbDenture
        '
        Me.gbDenture.Controls.Add(Me.cmbModule)
        Me.gbDenture.Controls.Add(Me.tbZ)
        Me.gbDenture.Controls.Add(Me.lblNombreDents)
        Me.gbDenture.Controls.Add(Me.lblModule)
        Me.gbDenture.Location = New System.Drawing.Point(8, 8)
        Me.gbDenture.Name = "gbDenture"
        Me.gbDenture.Size = New System.Drawing.Size(200, 80)
        Me.gbDenture.TabIndex = 0
        Me.gbDenture.TabStop = False
        Me.gbDenture.Text = "Définition de la denture à réaliser"
        '
        'cmbModule
        '
        Me.cmbModule.Items.AddRange(New Object() {"50", "45", "40", "36", "32", "28", "25", "22", "20", "18", "16", "14", "12", "11", "10", "9", "8", "7", "6", "5.5", "5", "4.5", "4", "3.5", "3", "2.75", "2.5", "2.25", "2", "1.75", "1.5", "1.375", "1.25", "1.125", "1", "0.9", "0.8", "0.7", "0.6", "0.55", "0.5", "0.4", "0.3", "0.2", "0.1"})
        Me.cmbModule.Location = New System.Drawing.Point(128, 24)
        Me.cmbModule.Name = "cmbModule"
        Me.cmbModule.Size = New System.Drawing.Size(64, 21)
        Me.cmbModule.TabIndex = 1
        '
        'tbZ
        '
        Me.tbZ.Location = New System.Drawing.Point(128, 48)
        Me.tbZ.Name = "tbZ"
        Me.tbZ.Size = New System.Drawing.Size(48, 20)
        Me.tbZ.TabIndex = 2
        '
        'lblNombreDents
        '
        Me.lblNombreDents.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreDents.Location = New System.Drawing.Point(8, 50)
        Me.lblNombreDents.Name = "lblNombreDents"
        Me.lblNombreDents.Size = New System.Drawing.Size(128, 16)
        Me.lblNombreDents.TabIndex = 0
        Me.lblNombreDents.Text = "Nombre de dents : Z ="
        '
        'lblModule
        '
        Me.lblModule.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblModule.Location = New System.Drawing.Point(8, 24)
        Me.lblModule.Name = "lblModule"
        Me.lblModule.Size = New System.Drawing.Size(88, 16)
        Me.lblModule.TabIndex = 0
        Me.lblModule.Text = "Module :"
        '
        'gbParametres
        '
        Me.gbParametres.Controls.Add(Me.txtY)
        Me.gbParametres.Controls.Add(Me.lblY)
        Me.gbParametres.Controls.Add(Me.txtX)
        Me.gbParametres.Controls.Add(Me.lblX)
        Me.gbParametres.Controls.Add(Me.lblCoordonnees)
        Me.gbParametres.Location = New System.Drawing.Point(224, 8)
        Me.gbParametres.Name = "gbParametres"
        Me.gbParametres.Size = New System.Drawing.Size(240, 80)
        Me.gbParametres.TabIndex = 0
        Me.gbParametres.TabStop = False
        Me.gbParametres.Text = "Paramètres :"
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(160, 48)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(48, 20)
        Me.txtY.TabIndex = 4
        Me.txtY.Text = "0"
        '
        'lblY
        '
        Me.lblY.Location = New System.Drawing.Point(136, 48)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(24, 20)
        Me.lblY.TabIndex = 0
        Me.lblY.Text = "Y = "
        Me.lblY.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(56, 48)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(48, 20)
        Me.txtX.TabIndex = 3
        Me.txtX.Text = "0"
        '
        'lblX
        '
        Me.lblX.Location = New System.Drawing.Point(32, 48)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(24, 20)
        Me.lblX.TabIndex = 0
        Me.lblX.Text = "X = "
        Me.lblX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCoordonnees
        '
        Me.lblCoordonnees.Location = New System.Drawing.Point(8, 24)
        Me.lblCoordonnees.Name = "lblCoordonnees"
        Me.lblCoordonnees.Size = New System.Drawing.Size(224, 16)
        Me.lblCoordonnees.TabIndex = 0
        Me.lblCoordonnees.Text = "Coordonnées du centre du pignon à tailler :"
        '
        'btnTailler
        '
        Me.btnTailler.Location = New System.Drawing.Point(480, 16)
        Me.btnTailler.Name = "btnTailler"
        Me.btnTailler.Size = New System.Drawing.Size(88, 72)
        Me.btnTailler.TabIndex = 5
        Me.btnTailler.Text = "Tailler"
        '
        'btnCollerDansFastISO
        '
        Me.btnCollerDansFastISO.Location = New System.Drawing.Point(376, 473)
        Me.btnCollerDansFastISO.Name = "btnCollerDansFastISO"
        Me.btnCollerDansFastISO.Size = New System.Drawing.Size(88, 47)
        Me.btnCollerDansFastISO.TabIndex = 6
        Me.btnCollerDansFastISO.Text = "Coller dans FastISO et Quitter"
        '
        'btnQuitter
        '
        Me.btnQuitter.Location = New System.Drawing.Point(480, 473)
        Me.btnQuitter.Name = "btnQuitter"
        Me.btnQuitter.Size = New System.Drawing.Size(88, 47)
        Me.btnQuitter.TabIndex = 7
        Me.btnQuitter.Text = "Quitter sans coller dans FastISO"
        '
        'pbGraphique
        '
        Me.pbGraphique.BackColor = System.Drawing.Color.White
        Me.pbGraphique.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbGraphique.Location = New System.Drawing.Point(216, 96)
        Me.pbGraphique.Name = "pbGraphique"
        Me.pbGraphique.Size = New System.Drawing.Size(368, 368)
        Me.pbGraphique.TabIndex = 17
        Me.pbGraphique.TabStop = False
        '
        'rtxtProgrammeTaillage
        '
        Me.rtxtProgrammeTaillage.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtxtProgrammeTaillage.Location = New System.Drawing.Point(8, 96)
        Me.rtxtProgrammeTaillage.Name = "rtxtProgrammeTaillage"
        Me.rtxtProgrammeTaillage.ReadOnly = True
        Me.rtxtProgrammeTaillage.Size = New System.Drawing.Size(200, 424)
        Me.rtxtProgrammeTaillage.TabIndex = 0
        Me.rtxtProgrammeTaillage.TabStop = False
        Me.rtxtProgrammeTaillage.Text = ""
        '
        'cbNumBlocs
        '
        Me.cbNumBlocs.AutoSize = True
        Me.cbNumBlocs.Checked = True
        Me.cbNumBlocs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbNumBlocs.Location = New System.Drawing.Point(224, 473)
        Me.cbNumBlocs.Name = "cbNumBlocs"
        Me.cbNumBlocs.Size = New System.Drawing.Size(119, 17)
        Me.cbNumBlocs.TabIndex = 18
        Me.cbNumBlocs.Text = "Numéroter les blocs"
        Me.cbNumBlocs.UseVisualStyleBackColor = True
        '
        'frmTailleISO
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Bisque
        Me.ClientSize = New System.Drawing.Size(592, 530)
        Me.Controls.Add(Me.cbNumBlocs)
        Me.Controls.Add(Me.rtxtProgrammeTaillage)
        Me.Controls.Add(Me.pbGraphique)
        Me.Controls.Add(Me.btnQuitter)
        Me.Controls.Add(Me.btnCollerDansFastISO)
        Me.Controls.Add(Me.btnTailler)
        Me.Controls.Add(Me.gbParametres)
        Me.Controls.Add(Me.gbDenture)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTailleISO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TailleISO"
        Me.gbDenture.ResumeLayout(False)
        Me.gbDenture.PerformLayout()
        Me.gbParametres.ResumeLayout(False)
        Me.gbParametres.PerformLayout()
        CType(Me.pbGraphique, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
End Class
