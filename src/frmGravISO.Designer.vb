Partial Public Class frmGravISO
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents gbPoliceCaracteres As System.Windows.Forms.GroupBox
    Friend WithEvents btnChoisirPolice As System.Windows.Forms.Button
    Friend WithEvents lblListeCaracteresDisponibles As System.Windows.Forms.Label
    Friend WithEvents lblCaracteresDisponibles As System.Windows.Forms.Label
    Friend WithEvents lblEchelle1unite As System.Windows.Forms.Label
    Friend WithEvents lblmm4 As System.Windows.Forms.Label
    Friend WithEvents lblmm3 As System.Windows.Forms.Label
    Friend WithEvents lblmm2 As System.Windows.Forms.Label
    Friend WithEvents lblmm1 As System.Windows.Forms.Label
    Friend WithEvents lblUnites3 As System.Windows.Forms.Label
    Friend WithEvents lblUnites2 As System.Windows.Forms.Label
    Friend WithEvents lblUnites1 As System.Windows.Forms.Label
    Friend WithEvents lblIntervalle As System.Windows.Forms.Label
    Friend WithEvents lblHauteur As System.Windows.Forms.Label
    Friend WithEvents lblLargeur As System.Windows.Forms.Label
    Friend WithEvents lblEchelle As System.Windows.Forms.Label
    Friend WithEvents lblDimensionsCaracteres As System.Windows.Forms.Label
    Friend WithEvents lblPoliceChargee As System.Windows.Forms.Label
    Friend WithEvents gbTexteAGraver As System.Windows.Forms.GroupBox
    Friend WithEvents txtTexteAGraver As System.Windows.Forms.TextBox
    Friend WithEvents gbParametres As System.Windows.Forms.GroupBox
    Friend WithEvents txtSyntaxeDecalage As System.Windows.Forms.TextBox
    Friend WithEvents rbDecalageNon As System.Windows.Forms.RadioButton
    Friend WithEvents lblDecalageProgramme As System.Windows.Forms.Label
    Friend WithEvents rbDecalageTexte As System.Windows.Forms.RadioButton
    Friend WithEvents rbDecalageLettre As System.Windows.Forms.RadioButton
    Friend WithEvents lblProfondeur As System.Windows.Forms.Label
    Friend WithEvents txtZ As System.Windows.Forms.TextBox
    Friend WithEvents lblZ As System.Windows.Forms.Label
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents lblCoordonnees As System.Windows.Forms.Label
    Friend WithEvents txtProgrammeGravure As System.Windows.Forms.TextBox
    Friend WithEvents btnCollerDansFastISO As System.Windows.Forms.Button
    Friend WithEvents btnQuitter As System.Windows.Forms.Button
    Friend WithEvents lblCommentaire As System.Windows.Forms.Label
    Friend WithEvents btnGraver As System.Windows.Forms.Button
    Friend WithEvents dlgFichierOuvrir As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblNomFichierPolice As System.Windows.Forms.Label
    Friend WithEvents lblIntervalleCaractere_mm As System.Windows.Forms.Label
    Friend WithEvents lblHauteurCaractere_mm As System.Windows.Forms.Label
    Friend WithEvents lblLargeurCaractere_mm As System.Windows.Forms.Label
    Friend WithEvents lblIntervalleCaractereUnites As System.Windows.Forms.Label
    Friend WithEvents lblHauteurCaractereUnites As System.Windows.Forms.Label
    Friend WithEvents lblLargeurCaractereUnites As System.Windows.Forms.Label
    Friend WithEvents lblEchelle_mm As System.Windows.Forms.Label
    Friend WithEvents btnChangerEchelle As System.Windows.Forms.Button
    Friend WithEvents txtZPlanRemontee As System.Windows.Forms.TextBox
    Friend WithEvents lblPlanRemontee As System.Windows.Forms.Label
    Friend WithEvents txtProfondeurGravure As System.Windows.Forms.TextBox
    Friend WithEvents cbPointApproche As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.gbPoliceCaracteres = New System.Windows.Forms.GroupBox
        Me.btnChangerEchelle = New System.Windows.Forms.Button
        Me.lblEchelle_mm = New System.Windows.Forms.Label
        Me.lblListeCaracteresDisponibles = New System.Windows.Forms.Label
        Me.lblCaracteresDisponibles = New System.Windows.Forms.Label
        Me.lblEchelle1unite = New System.Windows.Forms.Label
        Me.lblmm4 = New System.Windows.Forms.Label
        Me.lblmm3 = New System.Windows.Forms.Label
        Me.lblmm2 = New System.Windows.Forms.Label
        Me.lblmm1 = New System.Windows.Forms.Label
        Me.lblIntervalleCaractere_mm = New System.Windows.Forms.Label
        Me.lblHauteurCaractere_mm = New System.Windows.Forms.Label
        Me.lblLargeurCaractere_mm = New System.Windows.Forms.Label
        Me.lblUnites3 = New System.Windows.Forms.Label
        Me.lblUnites2 = New System.Windows.Forms.Label
        Me.lblUnites1 = New System.Windows.Forms.Label
        Me.lblIntervalleCaractereUnites = New System.Windows.Forms.Label
        Me.lblHauteurCaractereUnites = New System.Windows.Forms.Label
        Me.lblLargeurCaractereUnites = New System.Windows.Forms.Label
        Me.lblIntervalle = New System.Windows.Forms.Label
        Me.lblHauteur = New System.Windows.Forms.Label
        Me.lblLargeur = New System.Windows.Forms.Label
        Me.lblEchelle = New System.Windows.Forms.Label
        Me.lblDimensionsCaracteres = New System.Windows.Forms.Label
        Me.lblNomFichierPolice = New System.Windows.Forms.Label
        Me.btnChoisirPolice = New System.Windows.Forms.Button
        Me.lblPoliceChargee = New System.Windows.Forms.Label
        Me.gbTexteAGraver = New System.Windows.Forms.GroupBox
        Me.txtTexteAGraver = New System.Windows.Forms.TextBox
        Me.gbParametres = New System.Windows.Forms.GroupBox
        Me.cbPointApproche = New System.Windows.Forms.CheckBox
        Me.txtZPlanRemontee = New System.Windows.Forms.TextBox
        Me.lblPlanRemontee = New System.Windows.Forms.Label
        Me.txtSyntaxeDecalage = New System.Windows.Forms.TextBox
        Me.rbDecalageNon = New System.Windows.Forms.RadioButton
        Me.lblDecalageProgramme = New System.Windows.Forms.Label
        Me.rbDecalageTexte = New System.Windows.Forms.RadioButton
        Me.rbDecalageLettre = New System.Windows.Forms.RadioButton
        Me.txtProfondeurGravure = New System.Windows.Forms.TextBox
        Me.lblProfondeur = New System.Windows.Forms.Label
        Me.txtZ = New System.Windows.Forms.TextBox
        Me.lblZ = New System.Windows.Forms.Label
        Me.txtY = New System.Windows.Forms.TextBox
        Me.lblY = New System.Windows.Forms.Label
        Me.txtX = New System.Windows.Forms.TextBox
        Me.lblX = New System.Windows.Forms.Label
        Me.lblCoordonnees = New System.Windows.Forms.Label
        Me.txtProgrammeGravure = New System.Windows.Forms.TextBox
        Me.btnGraver = New System.Windows.Forms.Button
        Me.btnCollerDansFastISO = New System.Windows.Forms.Button
        Me.btnQuitter = New System.Windows.Forms.Button
        Me.lblCommentaire = New System.Windows.Forms.Label
        Me.dlgFichierOuvrir = New System.Windows.Forms.OpenFileDialog
        Me.gbPoliceCaracteres.SuspendLayout()
        Me.gbTexteAGraver.SuspendLayout()
        Me.gbParametres.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbPoliceCaracteres
        '
        Me.gbPoliceCaracteres.Controls.Add(Me.btnChangerEchelle)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblEchelle_mm)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblListeCaracteresDisponibles)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblCaracteresDisponibles)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblEchelle1unite)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblmm4)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblmm3)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblmm2)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblmm1)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblIntervalleCaractere_mm)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblHauteurCaractere_mm)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblLargeurCaractere_mm)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblUnites3)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblUnites2)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblUnites1)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblIntervalleCaractereUnites)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblHauteurCaractereUnites)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblLargeurCaractereUnites)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblIntervalle)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblHauteur)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblLargeur)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblEchelle)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblDimensionsCaracteres)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblNomFichierPolice)
        Me.gbPoliceCaracteres.Controls.Add(Me.btnChoisirPolice)
        Me.gbPoliceCaracteres.Controls.Add(Me.lblPoliceChargee)
        Me.gbPoliceCaracteres.Location = New System.Drawing.Point(8, 8)
        Me.gbPoliceCaracteres.Name = "gbPoliceCaracteres"
        Me.gbPoliceCaracteres.Size = New System.Drawing.Size(568, 160)
        Me.gbPoliceCaracteres.TabIndex = 0
        Me.gbPoliceCaracteres.TabStop = False
        Me.gbPoliceCaracteres.Text = "Police des caractères à graver"
        '
        'btnChangerEchelle
        '
        Me.btnChangerEchelle.Location = New System.Drawing.Point(128, 128)
        Me.btnChangerEchelle.Name = "btnChangerEchelle"
        Me.btnChangerEchelle.Size = New System.Drawing.Size(112, 24)
        Me.btnChangerEchelle.TabIndex = 2
        Me.btnChangerEchelle.Text = "Changer l'échelle"
        '
        'lblEchelle_mm
        '
        Me.lblEchelle_mm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEchelle_mm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEchelle_mm.ForeColor = System.Drawing.Color.Blue
        Me.lblEchelle_mm.Location = New System.Drawing.Point(176, 104)
        Me.lblEchelle_mm.Name = "lblEchelle_mm"
        Me.lblEchelle_mm.Size = New System.Drawing.Size(40, 20)
        Me.lblEchelle_mm.TabIndex = 28
        Me.lblEchelle_mm.Text = "1"
        Me.lblEchelle_mm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListeCaracteresDisponibles
        '
        Me.lblListeCaracteresDisponibles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListeCaracteresDisponibles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListeCaracteresDisponibles.ForeColor = System.Drawing.Color.Blue
        Me.lblListeCaracteresDisponibles.Location = New System.Drawing.Point(128, 48)
        Me.lblListeCaracteresDisponibles.Name = "lblListeCaracteresDisponibles"
        Me.lblListeCaracteresDisponibles.Size = New System.Drawing.Size(432, 32)
        Me.lblListeCaracteresDisponibles.TabIndex = 26
        '
        'lblCaracteresDisponibles
        '
        Me.lblCaracteresDisponibles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaracteresDisponibles.Location = New System.Drawing.Point(8, 48)
        Me.lblCaracteresDisponibles.Name = "lblCaracteresDisponibles"
        Me.lblCaracteresDisponibles.Size = New System.Drawing.Size(128, 16)
        Me.lblCaracteresDisponibles.TabIndex = 25
        Me.lblCaracteresDisponibles.Text = "Caractères disponibles :"
        '
        'lblEchelle1unite
        '
        Me.lblEchelle1unite.Location = New System.Drawing.Point(128, 104)
        Me.lblEchelle1unite.Name = "lblEchelle1unite"
        Me.lblEchelle1unite.Size = New System.Drawing.Size(56, 20)
        Me.lblEchelle1unite.TabIndex = 23
        Me.lblEchelle1unite.Text = "1 unité ="
        Me.lblEchelle1unite.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblmm4
        '
        Me.lblmm4.Location = New System.Drawing.Point(528, 136)
        Me.lblmm4.Name = "lblmm4"
        Me.lblmm4.Size = New System.Drawing.Size(24, 16)
        Me.lblmm4.TabIndex = 22
        Me.lblmm4.Text = "mm."
        '
        'lblmm3
        '
        Me.lblmm3.Location = New System.Drawing.Point(528, 112)
        Me.lblmm3.Name = "lblmm3"
        Me.lblmm3.Size = New System.Drawing.Size(24, 16)
        Me.lblmm3.TabIndex = 21
        Me.lblmm3.Text = "mm."
        '
        'lblmm2
        '
        Me.lblmm2.Location = New System.Drawing.Point(528, 88)
        Me.lblmm2.Name = "lblmm2"
        Me.lblmm2.Size = New System.Drawing.Size(24, 16)
        Me.lblmm2.TabIndex = 20
        Me.lblmm2.Text = "mm."
        '
        'lblmm1
        '
        Me.lblmm1.Location = New System.Drawing.Point(224, 104)
        Me.lblmm1.Name = "lblmm1"
        Me.lblmm1.Size = New System.Drawing.Size(32, 20)
        Me.lblmm1.TabIndex = 19
        Me.lblmm1.Text = "mm."
        Me.lblmm1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIntervalleCaractere_mm
        '
        Me.lblIntervalleCaractere_mm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIntervalleCaractere_mm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntervalleCaractere_mm.ForeColor = System.Drawing.Color.Blue
        Me.lblIntervalleCaractere_mm.Location = New System.Drawing.Point(480, 136)
        Me.lblIntervalleCaractere_mm.Name = "lblIntervalleCaractere_mm"
        Me.lblIntervalleCaractere_mm.Size = New System.Drawing.Size(40, 16)
        Me.lblIntervalleCaractere_mm.TabIndex = 18
        '
        'lblHauteurCaractere_mm
        '
        Me.lblHauteurCaractere_mm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHauteurCaractere_mm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHauteurCaractere_mm.ForeColor = System.Drawing.Color.Blue
        Me.lblHauteurCaractere_mm.Location = New System.Drawing.Point(480, 112)
        Me.lblHauteurCaractere_mm.Name = "lblHauteurCaractere_mm"
        Me.lblHauteurCaractere_mm.Size = New System.Drawing.Size(40, 16)
        Me.lblHauteurCaractere_mm.TabIndex = 17
        '
        'lblLargeurCaractere_mm
        '
        Me.lblLargeurCaractere_mm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLargeurCaractere_mm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLargeurCaractere_mm.ForeColor = System.Drawing.Color.Blue
        Me.lblLargeurCaractere_mm.Location = New System.Drawing.Point(480, 88)
        Me.lblLargeurCaractere_mm.Name = "lblLargeurCaractere_mm"
        Me.lblLargeurCaractere_mm.Size = New System.Drawing.Size(40, 16)
        Me.lblLargeurCaractere_mm.TabIndex = 16
        '
        'lblUnites3
        '
        Me.lblUnites3.Location = New System.Drawing.Point(432, 136)
        Me.lblUnites3.Name = "lblUnites3"
        Me.lblUnites3.Size = New System.Drawing.Size(48, 16)
        Me.lblUnites3.TabIndex = 15
        Me.lblUnites3.Text = "unités = "
        Me.lblUnites3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUnites2
        '
        Me.lblUnites2.Location = New System.Drawing.Point(432, 112)
        Me.lblUnites2.Name = "lblUnites2"
        Me.lblUnites2.Size = New System.Drawing.Size(48, 16)
        Me.lblUnites2.TabIndex = 14
        Me.lblUnites2.Text = "unités = "
        Me.lblUnites2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUnites1
        '
        Me.lblUnites1.Location = New System.Drawing.Point(432, 88)
        Me.lblUnites1.Name = "lblUnites1"
        Me.lblUnites1.Size = New System.Drawing.Size(48, 16)
        Me.lblUnites1.TabIndex = 13
        Me.lblUnites1.Text = "unités = "
        Me.lblUnites1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIntervalleCaractereUnites
        '
        Me.lblIntervalleCaractereUnites.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIntervalleCaractereUnites.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntervalleCaractereUnites.ForeColor = System.Drawing.Color.Blue
        Me.lblIntervalleCaractereUnites.Location = New System.Drawing.Point(392, 136)
        Me.lblIntervalleCaractereUnites.Name = "lblIntervalleCaractereUnites"
        Me.lblIntervalleCaractereUnites.Size = New System.Drawing.Size(40, 16)
        Me.lblIntervalleCaractereUnites.TabIndex = 12
        '
        'lblHauteurCaractereUnites
        '
        Me.lblHauteurCaractereUnites.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHauteurCaractereUnites.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHauteurCaractereUnites.ForeColor = System.Drawing.Color.Blue
        Me.lblHauteurCaractereUnites.Location = New System.Drawing.Point(392, 112)
        Me.lblHauteurCaractereUnites.Name = "lblHauteurCaractereUnites"
        Me.lblHauteurCaractereUnites.Size = New System.Drawing.Size(40, 16)
        Me.lblHauteurCaractereUnites.TabIndex = 11
        '
        'lblLargeurCaractereUnites
        '
        Me.lblLargeurCaractereUnites.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLargeurCaractereUnites.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLargeurCaractereUnites.ForeColor = System.Drawing.Color.Blue
        Me.lblLargeurCaractereUnites.Location = New System.Drawing.Point(392, 88)
        Me.lblLargeurCaractereUnites.Name = "lblLargeurCaractereUnites"
        Me.lblLargeurCaractereUnites.Size = New System.Drawing.Size(40, 16)
        Me.lblLargeurCaractereUnites.TabIndex = 10
        '
        'lblIntervalle
        '
        Me.lblIntervalle.Location = New System.Drawing.Point(256, 136)
        Me.lblIntervalle.Name = "lblIntervalle"
        Me.lblIntervalle.Size = New System.Drawing.Size(144, 16)
        Me.lblIntervalle.TabIndex = 8
        Me.lblIntervalle.Text = "Intervalle entre les lettres ="
        Me.lblIntervalle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHauteur
        '
        Me.lblHauteur.Location = New System.Drawing.Point(312, 112)
        Me.lblHauteur.Name = "lblHauteur"
        Me.lblHauteur.Size = New System.Drawing.Size(80, 16)
        Me.lblHauteur.TabIndex = 7
        Me.lblHauteur.Text = "Hauteur ="
        Me.lblHauteur.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLargeur
        '
        Me.lblLargeur.Location = New System.Drawing.Point(312, 88)
        Me.lblLargeur.Name = "lblLargeur"
        Me.lblLargeur.Size = New System.Drawing.Size(80, 16)
        Me.lblLargeur.TabIndex = 6
        Me.lblLargeur.Text = "Largeur ="
        Me.lblLargeur.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEchelle
        '
        Me.lblEchelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEchelle.Location = New System.Drawing.Point(72, 104)
        Me.lblEchelle.Name = "lblEchelle"
        Me.lblEchelle.Size = New System.Drawing.Size(56, 20)
        Me.lblEchelle.TabIndex = 5
        Me.lblEchelle.Text = "Echelle :"
        Me.lblEchelle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDimensionsCaracteres
        '
        Me.lblDimensionsCaracteres.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDimensionsCaracteres.Location = New System.Drawing.Point(8, 88)
        Me.lblDimensionsCaracteres.Name = "lblDimensionsCaracteres"
        Me.lblDimensionsCaracteres.Size = New System.Drawing.Size(152, 16)
        Me.lblDimensionsCaracteres.TabIndex = 4
        Me.lblDimensionsCaracteres.Text = "Dimensions des caractères :"
        '
        'lblNomFichierPolice
        '
        Me.lblNomFichierPolice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNomFichierPolice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomFichierPolice.ForeColor = System.Drawing.Color.Blue
        Me.lblNomFichierPolice.Location = New System.Drawing.Point(96, 24)
        Me.lblNomFichierPolice.Name = "lblNomFichierPolice"
        Me.lblNomFichierPolice.Size = New System.Drawing.Size(336, 16)
        Me.lblNomFichierPolice.TabIndex = 3
        '
        'btnChoisirPolice
        '
        Me.btnChoisirPolice.Location = New System.Drawing.Point(440, 16)
        Me.btnChoisirPolice.Name = "btnChoisirPolice"
        Me.btnChoisirPolice.Size = New System.Drawing.Size(120, 24)
        Me.btnChoisirPolice.TabIndex = 1
        Me.btnChoisirPolice.Text = "Choisir la police"
        '
        'lblPoliceChargee
        '
        Me.lblPoliceChargee.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPoliceChargee.Location = New System.Drawing.Point(8, 24)
        Me.lblPoliceChargee.Name = "lblPoliceChargee"
        Me.lblPoliceChargee.Size = New System.Drawing.Size(88, 16)
        Me.lblPoliceChargee.TabIndex = 0
        Me.lblPoliceChargee.Text = "Police chargée :"
        '
        'gbTexteAGraver
        '
        Me.gbTexteAGraver.Controls.Add(Me.txtTexteAGraver)
        Me.gbTexteAGraver.Location = New System.Drawing.Point(8, 176)
        Me.gbTexteAGraver.Name = "gbTexteAGraver"
        Me.gbTexteAGraver.Size = New System.Drawing.Size(568, 56)
        Me.gbTexteAGraver.TabIndex = 1
        Me.gbTexteAGraver.TabStop = False
        Me.gbTexteAGraver.Text = "Texte à graver"
        '
        'txtTexteAGraver
        '
        Me.txtTexteAGraver.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTexteAGraver.Location = New System.Drawing.Point(16, 24)
        Me.txtTexteAGraver.Name = "txtTexteAGraver"
        Me.txtTexteAGraver.Size = New System.Drawing.Size(536, 20)
        Me.txtTexteAGraver.TabIndex = 3
        '
        'gbParametres
        '
        Me.gbParametres.Controls.Add(Me.cbPointApproche)
        Me.gbParametres.Controls.Add(Me.txtZPlanRemontee)
        Me.gbParametres.Controls.Add(Me.lblPlanRemontee)
        Me.gbParametres.Controls.Add(Me.txtSyntaxeDecalage)
        Me.gbParametres.Controls.Add(Me.rbDecalageNon)
        Me.gbParametres.Controls.Add(Me.lblDecalageProgramme)
        Me.gbParametres.Controls.Add(Me.rbDecalageTexte)
        Me.gbParametres.Controls.Add(Me.rbDecalageLettre)
        Me.gbParametres.Controls.Add(Me.txtProfondeurGravure)
        Me.gbParametres.Controls.Add(Me.lblProfondeur)
        Me.gbParametres.Controls.Add(Me.txtZ)
        Me.gbParametres.Controls.Add(Me.lblZ)
        Me.gbParametres.Controls.Add(Me.txtY)
        Me.gbParametres.Controls.Add(Me.lblY)
        Me.gbParametres.Controls.Add(Me.txtX)
        Me.gbParametres.Controls.Add(Me.lblX)
        Me.gbParametres.Controls.Add(Me.lblCoordonnees)
        Me.gbParametres.Location = New System.Drawing.Point(8, 240)
        Me.gbParametres.Name = "gbParametres"
        Me.gbParametres.Size = New System.Drawing.Size(280, 280)
        Me.gbParametres.TabIndex = 2
        Me.gbParametres.TabStop = False
        Me.gbParametres.Text = "Paramètres :"
        '
        'cbPointApproche
        '
        Me.cbPointApproche.Checked = True
        Me.cbPointApproche.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbPointApproche.Location = New System.Drawing.Point(32, 80)
        Me.cbPointApproche.Name = "cbPointApproche"
        Me.cbPointApproche.Size = New System.Drawing.Size(208, 16)
        Me.cbPointApproche.TabIndex = 16
        Me.cbPointApproche.Text = "Programmer un point d'approche"
        '
        'txtZPlanRemontee
        '
        Me.txtZPlanRemontee.Location = New System.Drawing.Point(184, 152)
        Me.txtZPlanRemontee.Name = "txtZPlanRemontee"
        Me.txtZPlanRemontee.Size = New System.Drawing.Size(48, 20)
        Me.txtZPlanRemontee.TabIndex = 8
        Me.txtZPlanRemontee.Text = "1"
        '
        'lblPlanRemontee
        '
        Me.lblPlanRemontee.Location = New System.Drawing.Point(16, 152)
        Me.lblPlanRemontee.Name = "lblPlanRemontee"
        Me.lblPlanRemontee.Size = New System.Drawing.Size(176, 20)
        Me.lblPlanRemontee.TabIndex = 15
        Me.lblPlanRemontee.Text = "Altitude du plan de remontée ="
        Me.lblPlanRemontee.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSyntaxeDecalage
        '
        Me.txtSyntaxeDecalage.Location = New System.Drawing.Point(184, 176)
        Me.txtSyntaxeDecalage.Name = "txtSyntaxeDecalage"
        Me.txtSyntaxeDecalage.Size = New System.Drawing.Size(72, 20)
        Me.txtSyntaxeDecalage.TabIndex = 9
        Me.txtSyntaxeDecalage.Text = "G59"
        '
        'rbDecalageNon
        '
        Me.rbDecalageNon.Location = New System.Drawing.Point(8, 248)
        Me.rbDecalageNon.Name = "rbDecalageNon"
        Me.rbDecalageNon.Size = New System.Drawing.Size(270, 16)
        Me.rbDecalageNon.TabIndex = 12
        Me.rbDecalageNon.Text = "Ne pas utiliser de décalage d'origine programmé"
        '
        'lblDecalageProgramme
        '
        Me.lblDecalageProgramme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDecalageProgramme.Location = New System.Drawing.Point(8, 176)
        Me.lblDecalageProgramme.Name = "lblDecalageProgramme"
        Me.lblDecalageProgramme.Size = New System.Drawing.Size(184, 16)
        Me.lblDecalageProgramme.TabIndex = 12
        Me.lblDecalageProgramme.Text = "Décalage d'origine programmé :"
        Me.lblDecalageProgramme.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbDecalageTexte
        '
        Me.rbDecalageTexte.Location = New System.Drawing.Point(8, 224)
        Me.rbDecalageTexte.Name = "rbDecalageTexte"
        Me.rbDecalageTexte.Size = New System.Drawing.Size(256, 16)
        Me.rbDecalageTexte.TabIndex = 11
        Me.rbDecalageTexte.Text = "Effectuer un unique décalage pour tout le texte"
        '
        'rbDecalageLettre
        '
        Me.rbDecalageLettre.Checked = True
        Me.rbDecalageLettre.Location = New System.Drawing.Point(8, 200)
        Me.rbDecalageLettre.Name = "rbDecalageLettre"
        Me.rbDecalageLettre.Size = New System.Drawing.Size(232, 18)
        Me.rbDecalageLettre.TabIndex = 10
        Me.rbDecalageLettre.TabStop = True
        Me.rbDecalageLettre.Text = "Effectuer un décalage pour chaque lettre"
        '
        'txtProfondeurGravure
        '
        Me.txtProfondeurGravure.Location = New System.Drawing.Point(184, 128)
        Me.txtProfondeurGravure.Name = "txtProfondeurGravure"
        Me.txtProfondeurGravure.Size = New System.Drawing.Size(48, 20)
        Me.txtProfondeurGravure.TabIndex = 7
        Me.txtProfondeurGravure.Text = "0.5"
        '
        'lblProfondeur
        '
        Me.lblProfondeur.Location = New System.Drawing.Point(16, 128)
        Me.lblProfondeur.Name = "lblProfondeur"
        Me.lblProfondeur.Size = New System.Drawing.Size(176, 20)
        Me.lblProfondeur.TabIndex = 8
        Me.lblProfondeur.Text = "Profondeur de la gravure ="
        Me.lblProfondeur.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtZ
        '
        Me.txtZ.Location = New System.Drawing.Point(184, 104)
        Me.txtZ.Name = "txtZ"
        Me.txtZ.Size = New System.Drawing.Size(48, 20)
        Me.txtZ.TabIndex = 6
        Me.txtZ.Text = "0"
        '
        'lblZ
        '
        Me.lblZ.Location = New System.Drawing.Point(16, 104)
        Me.lblZ.Name = "lblZ"
        Me.lblZ.Size = New System.Drawing.Size(176, 20)
        Me.lblZ.TabIndex = 6
        Me.lblZ.Text = "Altitude de la surface à graver Z ="
        Me.lblZ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(160, 56)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(48, 20)
        Me.txtY.TabIndex = 5
        Me.txtY.Text = "0"
        '
        'lblY
        '
        Me.lblY.Location = New System.Drawing.Point(136, 56)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(24, 20)
        Me.lblY.TabIndex = 4
        Me.lblY.Text = "Y = "
        Me.lblY.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(56, 56)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(48, 20)
        Me.txtX.TabIndex = 4
        Me.txtX.Text = "0"
        '
        'lblX
        '
        Me.lblX.Location = New System.Drawing.Point(32, 56)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(24, 20)
        Me.lblX.TabIndex = 1
        Me.lblX.Text = "X = "
        Me.lblX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCoordonnees
        '
        Me.lblCoordonnees.Location = New System.Drawing.Point(16, 24)
        Me.lblCoordonnees.Name = "lblCoordonnees"
        Me.lblCoordonnees.Size = New System.Drawing.Size(208, 32)
        Me.lblCoordonnees.TabIndex = 0
        Me.lblCoordonnees.Text = "Coordonnées du coin inférieur gauche de la première lettre du texte à graver :"
        '
        'txtProgrammeGravure
        '
        Me.txtProgrammeGravure.Location = New System.Drawing.Point(304, 248)
        Me.txtProgrammeGravure.Multiline = True
        Me.txtProgrammeGravure.Name = "txtProgrammeGravure"
        Me.txtProgrammeGravure.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProgrammeGravure.Size = New System.Drawing.Size(184, 272)
        Me.txtProgrammeGravure.TabIndex = 13
        '
        'btnGraver
        '
        Me.btnGraver.Location = New System.Drawing.Point(496, 248)
        Me.btnGraver.Name = "btnGraver"
        Me.btnGraver.Size = New System.Drawing.Size(88, 24)
        Me.btnGraver.TabIndex = 14
        Me.btnGraver.Text = "Graver"
        '
        'btnCollerDansFastISO
        '
        Me.btnCollerDansFastISO.Location = New System.Drawing.Point(496, 280)
        Me.btnCollerDansFastISO.Name = "btnCollerDansFastISO"
        Me.btnCollerDansFastISO.Size = New System.Drawing.Size(88, 40)
        Me.btnCollerDansFastISO.TabIndex = 15
        Me.btnCollerDansFastISO.Text = "Coller dans FastISO"
        '
        'btnQuitter
        '
        Me.btnQuitter.Location = New System.Drawing.Point(496, 496)
        Me.btnQuitter.Name = "btnQuitter"
        Me.btnQuitter.Size = New System.Drawing.Size(88, 24)
        Me.btnQuitter.TabIndex = 16
        Me.btnQuitter.Text = "Quitter"
        '
        'lblCommentaire
        '
        Me.lblCommentaire.Location = New System.Drawing.Point(496, 336)
        Me.lblCommentaire.Name = "lblCommentaire"
        Me.lblCommentaire.Size = New System.Drawing.Size(88, 88)
        Me.lblCommentaire.TabIndex = 7
        Me.lblCommentaire.Text = "Vous pouvez modifier le programme iso ici avant de le coller dans FastISO"
        Me.lblCommentaire.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmGravISO
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Bisque
        Me.ClientSize = New System.Drawing.Size(592, 530)
        Me.Controls.Add(Me.lblCommentaire)
        Me.Controls.Add(Me.btnQuitter)
        Me.Controls.Add(Me.btnCollerDansFastISO)
        Me.Controls.Add(Me.btnGraver)
        Me.Controls.Add(Me.txtProgrammeGravure)
        Me.Controls.Add(Me.gbParametres)
        Me.Controls.Add(Me.gbTexteAGraver)
        Me.Controls.Add(Me.gbPoliceCaracteres)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmGravISO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GravISO"
        Me.gbPoliceCaracteres.ResumeLayout(False)
        Me.gbTexteAGraver.ResumeLayout(False)
        Me.gbTexteAGraver.PerformLayout()
        Me.gbParametres.ResumeLayout(False)
        Me.gbParametres.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
