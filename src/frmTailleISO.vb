' Generates a gear-cutting program for a spur gear with a 20° pressure angle, from a tooth count
' and a module, and draws the same outline in pbGraphique. The Tailler button checks both inputs
' and calls Tailler. Tailler first uses CalculRayonRaccordement to choose the root fillet, then
' handles each tooth in turn: up the right involute flank, along the tip arc, down the mirrored
' left flank, then through the fillets and root arc across the gap. Each step appends G1/G2/G3
' blocks to one string while TracerSegment and the two arc tracers draw the same pieces through
' the shared Graphics g and scale sngEchelle. The paste button copies the text into the shared
' sProgrammeTailleISO and closes the form; closing any other way after generating asks for
' confirmation.
Option Strict On
Option Explicit On 

Imports System.Math

''' <summary>
''' Dialog that turns a tooth count and a module into cutting blocks shown in rtxtProgrammeTaillage;
''' its public fields keep the inputs and drawing scale of the last run of Tailler.
''' </summary>
Public Class frmTailleISO
    Public iNbDents As Integer          'Nombre de dents.
    ''' <summary>
    ''' Read from cmbModule by the Tailler button; only values found in its table of accepted
    ''' modules ever reach Tailler.
    ''' </summary>
    Public sngModule As Single         'Module.
    ''' <summary>
    ''' Size in mm that must fit the drawing; Tailler sets it to the tip diameter, module × (teeth +
    ''' 2).
    ''' </summary>
    Public sngDimensionTraceMM As Single
    ''' <summary>
    ''' Pixels given to that size: the larger side of pbGraphique minus 20.
    ''' </summary>
    Public sngDimensionTracePixels As Single
    ''' <summary>
    ''' Pixels per millimetre, every drawing helper multiplies model coordinates by it. Example: a
    ''' 400 × 300 box and a 22 mm tip diameter give 380 / 22 ≈ 17.27.
    ''' </summary>
    Public sngEchelle As Single
    ''' <summary>
    ''' Created once on Load over the box's bitmap and reused by every Tailler call, which clears it
    ''' first.
    ''' </summary>
    Public g As Graphics 'Graphique utilisé pour dessiner .
    ''' <summary>
    ''' Stays True unless the paste button runs; the Closing handler asks for confirmation only
    ''' while it is True.
    ''' </summary>
    Public blnSortieSansColler As Boolean = True 'Variable indiquant si la sortie se fait avec ou sans collage du programme de taillage généré.

#Region "FONCTIONS ET PROCEDURES DUES A cette interface graphique"

    ''' <summary>
    ''' Empties the shared program text so nothing from an earlier session remains in it until the
    ''' paste button fills it, then prepares the inputs and the drawing surface.
    ''' </summary>
    Private Sub TailleISO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sProgrammeTailleISO = "" 'Déclaration d'une string qui accueillera la string servant à coller le programme de taillage dans FastISO.
        ' Default module 1, which is in the accepted table, so a first click only needs a tooth
        ' count.
        cmbModule.Text = "1"
        ' This object draws into the PictureBox's Image, a bitmap of the box's own size, so the box
        ' keeps the figure through its repaints.
        Me.pbGraphique.Image = New Bitmap(Me.pbGraphique.Width, Me.pbGraphique.Height)
        g = Graphics.FromImage(Me.pbGraphique.Image)
    End Sub

    ''' <summary>
    ''' Runs Tailler only when the tooth count is at least 8 and the module exactly matches an entry
    ''' of StockModules; otherwise an error box is shown and neither the text nor the drawing
    ''' changes.
    ''' </summary>
    Private Sub btnTailler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTailler.Click
        ' Table of the 45 accepted modules, from 50 down to 0.1, rebuilt on every click.
        Dim StockModules(44) As Single, ModuleNormalise As Boolean, i As Integer
        StockModules(0) = 50
        StockModules(1) = 45
        StockModules(2) = 40
        StockModules(3) = 36
        StockModules(4) = 32
        StockModules(5) = 28
        StockModules(6) = 25
        StockModules(7) = 22
        StockModules(8) = 20
        StockModules(9) = 18
        StockModules(10) = 16
        StockModules(11) = 14
        StockModules(12) = 12
        StockModules(13) = 11
        StockModules(14) = 10
        StockModules(15) = 9
        StockModules(16) = 8
        StockModules(17) = 7
        StockModules(18) = 6
        StockModules(19) = 5.5
        StockModules(20) = 5
        StockModules(21) = 4.5
        StockModules(22) = 4
        StockModules(23) = 3.5
        StockModules(24) = 3
        StockModules(25) = 2.75
        StockModules(26) = 2.5
        StockModules(27) = 2.25
        StockModules(28) = 2
        StockModules(29) = 1.75
        StockModules(30) = 1.5
        StockModules(31) = 1.375
        StockModules(32) = 1.25
        StockModules(33) = 1.125
        StockModules(34) = 1
        StockModules(35) = 0.9
        StockModules(36) = 0.8
        StockModules(37) = 0.7
        StockModules(38) = 0.6
        StockModules(39) = 0.55
        StockModules(40) = 0.5
        StockModules(41) = 0.4
        StockModules(42) = 0.3
        StockModules(43) = 0.2
        StockModules(44) = 0.1


        ' Val reads only a dot as the decimal separator, so a decimal comma is turned into a dot
        ' first: "5,5" gives 5.5. Both sides of the comparison below are Singles rounded the same
        ' way, so exact equality matches values such as 0.9.
        sngModule = CType(Val(Replace(cmbModule.Text, ",", ".")), Single)     'Caractérise le pas de la vis de tailleISO.
        ' Val reads the leading number and ignores the rest, so "12a" gives 12 and a non-numeric
        ' entry gives 0, which the test below rejects.
        iNbDents = CType(Val(tbZ.Text), Integer)
        'Vérification que le nombre de dents est supérieur à 8 pour que le programme puisse tourner.
        If iNbDents >= 8 Then
            'Vérification de la valeur du module.
            ModuleNormalise = False
            ' Linear scan with no early exit; any single match sets the flag.
            For i = 0 To StockModules.Length - 1
                If sngModule = StockModules(i) Then
                    ModuleNormalise = True
                End If
            Next i
            'sngModule contient la valeur du module contenue dans la combobox.
            If ModuleNormalise Then
                Tailler()
            Else
                MessageBox.Show("Le module n'est pas normalisé. Saisissez une autre valeur.", "Erreur sur le module", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("Le nombre de dents doit être supérieur ou égal à 8...Saisissez une autre valeur.", "Erreur sur le nombre de dents", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Hands the generated text over through the shared sProgrammeTailleISO; clearing
    ''' blnSortieSansColler before Close is what lets the Closing handler skip its confirmation.
    ''' </summary>
    Private Sub btnCollerDansFastISO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCollerDansFastISO.Click
        'Cette procédure colle le programme de taillage issu de TailleISO dans FastISO.
        sProgrammeTailleISO = rtxtProgrammeTaillage.Text
        blnSortieSansColler = False
        Close()
    End Sub

    Private Sub btnQuitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuitter.Click
        ' Goes through the same Closing handler, so a generated program still triggers the
        ' confirmation.
        Close()
    End Sub

    ''' <summary>
    ''' Runs for every way of closing, including the window's close box; it cancels only when a
    ''' program was generated, not pasted, and the user answers No.
    ''' </summary>
    Private Sub frmTailleISO_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        'Si le cadre tableau est vide, cela ne sert à rien de demander une confirmation.
        If blnSortieSansColler And rtxtProgrammeTaillage.Text <> "" Then
            ' Non, le bouton par défaut, annule la sortie.
            If MessageBox.Show("Vous allez quitter TailleIso et retourner dans FastISO" & sCRLF & "sans y avoir collé le programme généré." & sCRLF & "Le programme que vous venez de faire dans TailleISO sera perdu. Ok ?", "Sortie de TailleIso", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                ' Cancelling keeps the form open with its program and drawing intact.
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub grenier()
        'PARTIE POUBELLE

    End Sub

    ''' <summary>
    ''' Builds the whole program in one string while drawing the gear. Every point is first computed
    ''' for the reference tooth and then turned by the rotation matrix with fAngleResultat, which is
    ''' (i − 1) × 2π/Z for tooth i. Mirrored points use polar angle 2 × axis − angle with the radius
    ''' kept, either about the tooth axis (angleLimite) or about the gap axis (angleLimite + π/Z).
    ''' </summary>
    Private Sub Tailler()
        Dim fAngleResultat, angleTailleISO, sngAngle As Single
        Dim blnFlag, blnFlagPremierPointADroite As Boolean
        Dim i, iIncrement, iNumBloc, iQU As Integer
        Dim snga, sngb, sngc, sngd, snge, sngf, sngDeterminantGlobal, sngDeterminantX, sngDeterminantY As Single
        Dim sngOmegaA, sngRayonCRRot, sngXADroit, sngYADroit, sngXBDroit, sngYBDroit, _
        sngXAGauche, sngYAGauche, sngXBGauche, sngYBGauche As Single
        Dim sngXTete, sngYTete, sngXPrimitif, sngYPrimitif, sngXBase, sngYBase, _
        sngXCentre, sngYCentre, sngRayonProfil As Single
        Dim sngRCarre, sngV, sngDelta, sngXSol1, sngYSol1, sngXSol2, sngYSol2, sngDist1, sngDist2 As Single
        Dim sngXRaccordProfil, sngYRaccordProfil, sngXRaccordPied, sngYRaccordPied, sngAngleAxe As Single
        Dim sngAlphaPied, sngXPiedSym, sngYPiedSym, sngAlphaRaccordProfil, sngXRaccordProfilSym, sngYRaccordProfilSym As Single
        Dim sngAlphaCR, sngAlphaBase, sngXBaseSym, sngYBaseSym, sngAlphaCentre, sngXCentreSym, sngYCentreSym As Single

        ' Block number for the optional N words; it advances on every emitted motion block whether
        ' or not the numbers are shown.
        iNumBloc = 1 'Compteur de blocs (numérotés par adresse N).
        iIncrement = 1

        Dim sngAngleEnRad As Single
        ' Pressure angle of the standard rack, 20° ≈ 0.349 rad.
        sngAngleEnRad = CType(20 * PI / 180, Single) 'Vaut 20°.

        '=================================================PRELIMINAIRES================================================================
        'Préliminaires : calculs des dimensions du crayon équivalent, du crayon pour détourage effectif, du
        'point d'approche et de la course verticale du taillage.

        Dim sngDiamCrayonInitial, sngDiamCrayon, sngDiamPied, sngI As Single
        ' Pitch diameter d = m × Z. Running example below: m = 1, Z = 20 gives d = 20.
        sngDiamCrayonInitial = sngModule * iNbDents 'Diamètre du crayon fictif.
        ' Base diameter d × cos 20°, from which the involute flanks unroll: 18.794 in the example.
        sngDiamCrayon = CType(sngDiamCrayonInitial * Cos(sngAngleEnRad), Single)
        ' Root diameter d − 2.5m, 17.5 in the example; the fillets and the root arc lie on it.
        sngDiamPied = CType(sngDiamCrayonInitial - 2.5 * sngModule, Single)
        Dim sngHautEnventail As Single
        ' Tip diameter d + 2m, 22 in the example; flank generation stops when a point passes its
        ' radius.
        sngHautEnventail = sngDiamCrayonInitial + 2 * sngModule
        ' Half the circular pitch, πm/2, the tooth thickness on the pitch circle: 1.5708 in the
        ' example.
        sngI = CType(PI * sngModule / 2, Single)
        Dim sngAngleUnitaireEnRadians As Single
        ' Angle that this thickness spans on the pitch circle, π/Z: 0.15708 rad for Z = 20. Half
        ' of it is the half-tooth angle; all of it separates the tooth axis from the gap axis.
        sngAngleUnitaireEnRadians = sngI / (sngDiamCrayonInitial / 2)
        Dim SngAngleLimiteSurDiamPrimitif, SngAngleLimiteEnventailEnRad, angleLimite As Single
        ' Involute function tan α − α on the pitch circle, where cos α = db/d gives α = 20°:
        ' 0.36397 − 0.34907 ≈ 0.0149 rad, the polar angle of the flank there.
        SngAngleLimiteSurDiamPrimitif = CType(Tan(Acos(sngDiamCrayon / sngDiamCrayonInitial)) - Acos(sngDiamCrayon / sngDiamCrayonInitial), Single)
        ' Angle of the tooth axis: flank angle on the pitch circle plus the half-tooth angle,
        ' 0.0149 + 0.0785 ≈ 0.0934 rad in the example. Every left-flank point is a right-flank
        ' point mirrored about this angle.
        angleLimite = SngAngleLimiteSurDiamPrimitif + sngAngleUnitaireEnRadians / 2
        ' Same involute function on the tip circle, giving the exact polar angle where the right
        ' flank meets the tip.
        SngAngleLimiteEnventailEnRad = CType(Tan(Acos(sngDiamCrayon / sngHautEnventail)) - Acos(sngDiamCrayon / sngHautEnventail), Single)

        Dim sngRmin, sngApas, sngApas2 As Single
        sngRmin = CType(0.2 * sngModule, Single)            'Le rayon de raccordement minimum est de 0,2 fois le module.
        ' Angular pitch 2π/Z, added to fAngleResultat after each tooth: 0.31416 rad for Z = 20.
        sngApas = CType(2 * PI / iNbDents, Single)
        ' Step of the involute parameter, used both to walk the flanks and to search for the
        ' fillet start; a smaller step gives more and shorter G1 blocks.
        sngApas2 = 0.01F

        '===============================================FIN DES PRELIMINAIRES==========================================================

        '=============================================TACHE 1 : ON CHERCHE UN CR =====================================================
        'Recherche d'un rayon de raccordement au moins égal au rayon minimum.

        Dim sngRadiusCRR As Single
        ' Fillet centre from CalculRayonRaccordement in the reference frame; in case 1 it is later
        ' overwritten per tooth with rotated coordinates.
        Dim sngXCR As Single, sngYCR As Single
        ' Copy of the reference-frame centre kept for cases 2 and 3, which rebuild each tooth's
        ' fillet from it.
        Dim sngXCRa, sngYCRa As Single

        ' Picks how the flank joins the root and records it in iQU. Case 3 happens when the base
        ' circle is not outside the root circle. Because d − db = 0.0603 d must reach 2.5m, this
        ' holds from Z = 42 on, whatever the module. Otherwise the fillet starting at the base
        ' point is tried first.
        If sngDiamCrayon > sngDiamPied Then
            angleTailleISO = 0
            CalculRayonRaccordement(sngRadiusCRR, sngXCR, sngYCR, sngDiamCrayon, sngDiamPied, angleTailleISO, sngApas2)
            If sngRadiusCRR > sngRmin Then
                ' Case 1: that fillet already exceeds 0.2m, so flanks start on the base circle and
                ' a separate fillet of exactly the minimum radius is built per tooth.
                iQU = 1
                angleTailleISO = 0
            Else
                iQU = 2
                ' Raises the start parameter by 0.01 at a time until the fillet tangent to the
                ' flank there reaches the minimum; the flank then begins where this fillet begins.
                Do
                    angleTailleISO += sngApas2
                    CalculRayonRaccordement(sngRadiusCRR, sngXCR, sngYCR, sngDiamCrayon, sngDiamPied, angleTailleISO, sngApas2)
                Loop Until sngRadiusCRR >= sngRmin
                ' From here sngRmin holds the fillet radius actually found, which the root-contact
                ' formulas use.
                sngRmin = sngRadiusCRR
                sngXCRa = sngXCR
                sngYCRa = sngYCR
            End If
        Else
            iQU = 3
            Do
                angleTailleISO += sngApas2
                CalculRayonRaccordement(sngRadiusCRR, sngXCR, sngYCR, sngDiamCrayon, sngDiamPied, angleTailleISO, sngApas2)
            Loop Until sngRadiusCRR >= sngRmin
            sngRmin = sngRadiusCRR
            sngXCRa = sngXCR
            sngYCRa = sngYCR
        End If

        Dim Sngx0, Sngy0 As Single, strChaineCodeSortie As String

        ' Header line; Str puts a leading space before positive numbers, e.g. "( 20 dents, module
        ' 1.)".
        Me.rtxtProgrammeTaillage.Text = "(" & Str(iNbDents) & " dents, module " & Str(sngModule) & ".)" & sCRLF
        ' Wipes the previous gear so the axes, circles and teeth below are drawn afresh on each
        ' run.
        g.Clear(Color.White)

        ' The model origin, the gear centre, goes at the middle of the box. Y is not inverted, so
        ' positive model Y is drawn downward.
        Sngx0 = CType(Me.pbGraphique.Width / 2, Single)
        Sngy0 = CType(Me.pbGraphique.Height / 2, Single)
        sngDimensionTraceMM = sngHautEnventail
        sngDimensionTracePixels = Math.Max(Me.pbGraphique.Width, Me.pbGraphique.Height) - 20
        sngEchelle = sngDimensionTracePixels / sngDimensionTraceMM 'On trace sur 20 pixels de large de moins que la plus grande dimension de la picture Box
        g.DrawLine(Pens.Black, 5, Sngy0, Me.pbGraphique.Width - 5, Sngy0) 'Axe horizontal
        g.DrawLine(Pens.Black, Sngx0, 5, Sngx0, Me.pbGraphique.Height + 5) 'Axe vertical
        ' Blue base circle and green pitch circle around the origin; DrawEllipse takes a bounding
        ' box, hence centre minus radius for its corner.
        g.DrawEllipse(Pens.Blue, Sngx0 - sngDiamCrayon / 2 * sngEchelle, Sngy0 - sngDiamCrayon / 2 * sngEchelle, sngDiamCrayon * sngEchelle, sngDiamCrayon * sngEchelle) 'Cercle de base.
        g.DrawEllipse(Pens.Green, Sngx0 - sngDiamCrayonInitial / 2 * sngEchelle, Sngy0 - sngDiamCrayonInitial / 2 * sngEchelle, sngDiamCrayonInitial * sngEchelle, sngDiamCrayonInitial * sngEchelle) 'Cercle primitif.
        fAngleResultat = 0 'Cette constante servira à la construction de la première dent.

        strChaineCodeSortie = "(Point d'approche)" & sCRLF

        If cbNumBlocs.Checked Then
            ' N word only when the box is ticked; iNumBloc advances either way.
            strChaineCodeSortie &= ("N" & LTrim(Str(iNumBloc)) & " ")
        End If
        ' Approach point beside the first tooth, at radius d/2 + 0.25m on X and half the pitch
        ' thickness below the axis. With m = 1 and Z = 20 it gives "G1 X10.250 Y-0.785". Format
        ' keeps three decimals and Replace turns a locale comma into a dot.
        strChaineCodeSortie &= ("G1 X" & LTrim(Replace(Format((sngDiamCrayonInitial / 2 + 0.25 * sngModule), "##0.000"), ",", ".")) & " Y" & LTrim(Replace(Format(-sngI / 2, "##0.000"), ",", ".")) & sCRLF)
        iNumBloc += iIncrement



        ' One pass per tooth; every coordinate inside is the reference tooth rotated by
        ' fAngleResultat.
        For i = 1 To iNbDents
            strChaineCodeSortie &= ("(DENT " & LTrim(Str(i)) & ")" & sCRLF)

            ' The right flank starts at the parameter chosen in task 1, which is 0 in case 1,
            ' meaning on the base circle.
            sngAngle = angleTailleISO
            blnFlagPremierPointADroite = True
            blnFlag = False

            ' Walks the involute of the base circle. For parameter t the point lies at radius rb /
            ' cos(atan t) = rb × √(1 + t²) and polar angle t − atan t. The first point beyond the
            ' tip radius ends the loop without being emitted.
            Do Until (blnFlag)
                sngOmegaA = CType(sngAngle - Atan(sngAngle), Single)
                sngRayonCRRot = CType((sngDiamCrayon / (2 * Cos(Atan(sngAngle)))), Single)
                If sngRayonCRRot > sngHautEnventail / 2 Then
                    blnFlag = True
                Else
                    sngXADroit = CType(sngRayonCRRot * Cos(sngOmegaA), Single)

                    sngYADroit = CType(sngRayonCRRot * Sin(sngOmegaA), Single)
                    ' Rotation by fAngleResultat moves the reference point to tooth i.
                    sngXBDroit = CType(sngXADroit * Cos(fAngleResultat) - sngYADroit * Sin(fAngleResultat), Single)
                    sngYBDroit = CType(sngXADroit * Sin(fAngleResultat) + sngYADroit * Cos(fAngleResultat), Single)
                    ' The first point has no predecessor, so its drawn segment has zero length and
                    ' its block gets the right-flank label.
                    If blnFlagPremierPointADroite Then
                        sngXAGauche = sngXBDroit : sngYAGauche = sngYBDroit
                    End If


                    TracerSegment(g, Sngx0, Sngy0, sngXAGauche, sngYAGauche, sngXBDroit, sngYBDroit)


                    If cbNumBlocs.Checked Then
                        strChaineCodeSortie &= ("N" & LTrim(Str(iNumBloc)) & " ")
                    End If
                    strChaineCodeSortie &= ("G1 X" & LTrim(Replace(Format(sngXBDroit, "##0.000"), ",", ".")) & " Y" & LTrim(Replace(Format(sngYBDroit, "##0.000"), ",", ".")))
                    If blnFlagPremierPointADroite Then strChaineCodeSortie &= " (Flan droit)"
                    strChaineCodeSortie &= (sCRLF)
                    iNumBloc += iIncrement

                    ' The current point becomes the start of the next drawn segment.
                    sngXAGauche = sngXBDroit : sngYAGauche = sngYBDroit
                    blnFlagPremierPointADroite = False
                End If
                ' Incremented even on the exiting pass, so after the loop sngAngle is one step
                ' past the first rejected value; the decrement after the tip block takes that step
                ' back.
                sngAngle += sngApas2

            Loop
            'On est arrivé au diamètre de tête.


            sngOmegaA = SngAngleLimiteEnventailEnRad
            ' Exact tip point of the right flank: tip radius at the involute angle computed for
            ' the tip circle, rather than the last walked point.
            sngRayonCRRot = sngHautEnventail / 2
            sngXADroit = CType(sngRayonCRRot * Cos(sngOmegaA), Single)
            sngYADroit = CType(sngRayonCRRot * Sin(sngOmegaA), Single)

            sngXBDroit = CType(sngXADroit * Cos(fAngleResultat) - sngYADroit * Sin(fAngleResultat), Single)
            sngYBDroit = CType(sngXADroit * Sin(fAngleResultat) + sngYADroit * Cos(fAngleResultat), Single)
            ' Mirrors that angle about the tooth axis to get the left end of the tip.
            sngOmegaA = angleLimite + (angleLimite - sngOmegaA)


            sngXADroit = CType(sngRayonCRRot * Cos(sngOmegaA), Single)
            sngYADroit = CType(sngRayonCRRot * Sin(sngOmegaA), Single)


            sngXBGauche = CType(sngXADroit * Cos(fAngleResultat) - sngYADroit * Sin(fAngleResultat), Single)
            sngYBGauche = CType(sngXADroit * Sin(fAngleResultat) + sngYADroit * Cos(fAngleResultat), Single)

            ' Tip arc around the origin; the G1 reaches the right tip point and the G3 with I0 J0
            ' follows the tip circle to the left tip point.
            TracerArcCercleSensHoraire(g, Sngx0, Sngy0, sngXBDroit, sngYBDroit, sngXBGauche, sngYBGauche, 0, 0)
            If cbNumBlocs.Checked Then
                strChaineCodeSortie &= ("N" & LTrim(Str(iNumBloc)) & " ")
            End If
            strChaineCodeSortie &= ("G1 X" & LTrim(Replace(Format(sngXBDroit, "##0.000"), ",", ".")) & " Y" & LTrim(Replace(Format(sngYBDroit, "##0.000"), ",", ".")) & sCRLF)
            iNumBloc += iIncrement


            'Déplacement sur la tête de la dent.
            If cbNumBlocs.Checked Then
                strChaineCodeSortie &= ("N" & LTrim(Str(iNumBloc)) & " ")
            End If
            strChaineCodeSortie &= ("G3 X" & LTrim(Replace(Format(sngXBGauche, "##0.000"), ",", ".")) & " Y" & LTrim(Replace(Format(sngYBGauche, "##0.000"), ",", ".")) & " I0 J0 (TETE)" & sCRLF)
            iNumBloc += iIncrement

            sngAngle -= sngApas2

            'ENSUITE ON CHANGE DE SENS DE COURSE ET ON DESCEND LE FLANC GAUCHE VERS LE DIAM. DE PIED.
            blnFlagPremierPointADroite = True

            ' Walks the parameter back down, mirroring each involute point about the tooth axis,
            ' so the left flank runs from tip toward root. The test is at the bottom, so at least
            ' one point is emitted, and the last emitted parameter is the last one still above
            ' angleTailleISO.
            Do
                sngOmegaA = CType(sngAngle - Atan(sngAngle), Single)
                sngRayonCRRot = CType((sngDiamCrayon / (2 * Cos(Atan(sngAngle)))), Single)
                'Symétrique de sngOmegaA par rapport à l'axe de la dent.
                sngOmegaA = angleLimite + (angleLimite - sngOmegaA)

                sngXADroit = CType(sngRayonCRRot * Cos(sngOmegaA), Single)

                sngYADroit = CType(sngRayonCRRot * Sin(sngOmegaA), Single)
                sngXBDroit = CType(sngXADroit * Cos(fAngleResultat) - sngYADroit * Sin(fAngleResultat), Single)
                sngYBDroit = CType(sngXADroit * Sin(fAngleResultat) + sngYADroit * Cos(fAngleResultat), Single)
                ' The first left point is joined from the left tip point and labelled; later
                ' points chain from the previous one through sngXAGauche.
                If blnFlagPremierPointADroite Then
                    TracerSegment(g, Sngx0, Sngy0, sngXBGauche, sngYBGauche, sngXBDroit, sngYBDroit)

                    If cbNumBlocs.Checked Then
                        strChaineCodeSortie &= ("N" & LTrim(Str(iNumBloc)) & " ")
                    End If
                    strChaineCodeSortie &= ("G1 X" & LTrim(Replace(Format(sngXBDroit, "##0.000"), ",", ".")) & " Y" & LTrim(Replace(Format(sngYBDroit, "##0.000"), ",", ".")) & " (Flan gauche)" & sCRLF)
                    iNumBloc += iIncrement

                    sngXAGauche = sngXBDroit : sngYAGauche = sngYBDroit
                    blnFlagPremierPointADroite = False
                Else

                    TracerSegment(g, Sngx0, Sngy0, sngXAGauche, sngYAGauche, sngXBDroit, sngYBDroit)
                    If cbNumBlocs.Checked Then
                        strChaineCodeSortie &= ("N" & LTrim(Str(iNumBloc)) & " ")
                    End If
                    strChaineCodeSortie &= ("G1 X" & LTrim(Replace(Format(sngXBDroit, "##0.000"), ",", ".")) & " Y" & LTrim(Replace(Format(sngYBDroit, "##0.000"), ",", ".")) & sCRLF)

                    iNumBloc += iIncrement
                    sngXAGauche = sngXBDroit : sngYAGauche = sngYBDroit

                End If


                sngAngle -= sngApas2
            Loop While sngAngle > angleTailleISO

            ' Case 1: the lower left flank is approximated by a circle through its tip, pitch and
            ' base points. A fillet of radius sngRmin tangent to that circle and to the root
            ' circle closes the gap.
            If iQU = 1 Then
                '*************************************************CONSTRUCTION DES RAYONS DE RACCORDEMENT*******************************************
                'Point sur le diamètre de tête.
                sngOmegaA = SngAngleLimiteEnventailEnRad
                sngOmegaA = angleLimite + (angleLimite - sngOmegaA)
                sngRayonCRRot = sngHautEnventail / 2
                sngXADroit = CType(sngRayonCRRot * Cos(sngOmegaA), Single)
                sngYADroit = CType(sngRayonCRRot * Sin(sngOmegaA), Single)
                sngXTete = CType(sngXADroit * Cos(fAngleResultat) - sngYADroit * Sin(fAngleResultat), Single)
                sngYTete = CType(sngXADroit * Sin(fAngleResultat) + sngYADroit * Cos(fAngleResultat), Single)

                'Point sur le diamètre primitif.
                sngOmegaA = SngAngleLimiteSurDiamPrimitif
                sngOmegaA = angleLimite + (angleLimite - sngOmegaA)
                sngRayonCRRot = sngDiamCrayonInitial / 2
                sngXADroit = CType(sngRayonCRRot * Cos(sngOmegaA), Single)
                sngYADroit = CType(sngRayonCRRot * Sin(sngOmegaA), Single)
                sngXPrimitif = CType(sngXADroit * Cos(fAngleResultat) - sngYADroit * Sin(fAngleResultat), Single)
                sngYPrimitif = CType(sngXADroit * Sin(fAngleResultat) + sngYADroit * Cos(fAngleResultat), Single)

                'Point sur le diamètre de base.
                sngOmegaA = 0
                sngOmegaA = angleLimite + (angleLimite - sngOmegaA)
                sngRayonCRRot = sngDiamCrayon / 2
                sngXADroit = CType(sngRayonCRRot * Cos(sngOmegaA), Single)
                sngYADroit = CType(sngRayonCRRot * Sin(sngOmegaA), Single)
                sngXBase = CType(sngXADroit * Cos(fAngleResultat) - sngYADroit * Sin(fAngleResultat), Single)
                sngYBase = CType(sngXADroit * Sin(fAngleResultat) + sngYADroit * Cos(fAngleResultat), Single)

                'Centre du cercle passant par les trois points.
                snga = sngXTete - sngXPrimitif
                sngb = sngYTete - sngYPrimitif
                sngc = CType((sngXTete ^ 2 - sngXPrimitif ^ 2 + sngYTete ^ 2 - sngYPrimitif ^ 2) / 2, Single)
                sngd = sngXTete - sngXBase
                snge = sngYTete - sngYBase
                sngf = CType((sngXTete ^ 2 - sngXBase ^ 2 + sngYTete ^ 2 - sngYBase ^ 2) / 2, Single)
                ' Equal distance from the tip point to each other point gives two linear
                ' equations, a·x + b·y = c and d·x + e·y = f, solved by Cramer's rule. The global
                ' determinant is zero only when the three points are collinear.
                sngDeterminantGlobal = snga * snge - sngb * sngd
                sngDeterminantX = sngc * snge - sngb * sngf
                sngDeterminantY = snga * sngf - sngc * sngd
                sngXCentre = sngDeterminantX / sngDeterminantGlobal
                sngYCentre = sngDeterminantY / sngDeterminantGlobal
                ' Radius of the circle through the three points, used to approximate the flank
                ' near the base.
                sngRayonProfil = CType(Sqrt((sngXTete - sngXCentre) ^ 2 + (sngYTete - sngYCentre) ^ 2), Single)

                'Centre du CR tangent au profil et au cercle de pied.
                sngRCarre = CType((sngDiamPied / 2 + sngRmin) ^ 2, Single)
                ' The fillet centre is at rf + r from the origin, tangent to the root circle, and
                ' at Rp + r from the profile centre. Subtracting the two circle equations gives
                ' x·xc + y·yc = V. Substituting y = (V − x·xc)/yc gives (xc² + yc²)x² − 2V·xc·x +
                ' V² − R²·yc² = 0, whose discriminant is sngDelta.
                sngV = CType(0.5 * (-(sngRayonProfil + sngRmin) ^ 2 + sngRCarre + sngXCentre ^ 2 + sngYCentre ^ 2), Single)
                sngDelta = CType((2 * sngV * sngXCentre) ^ 2 - 4 * (sngXCentre ^ 2 + sngYCentre ^ 2) * (sngV ^ 2 - sngRCarre * sngYCentre ^ 2), Single)
                ' With Delta ≤ 0 no such circle touches both; a message is shown and this tooth
                ' keeps the previous values of sngXCR/sngYCR.
                If sngDelta > 0 Then
                    sngXSol1 = CType(2 * sngV * sngXCentre + Sqrt(sngDelta), Single)
                    sngXSol1 = CType(sngXSol1 / (2 * (sngXCentre ^ 2 + sngYCentre ^ 2)), Single)
                    ' Dividing by yc expects the profile centre to lie off the X axis.
                    sngYSol1 = (sngV - sngXSol1 * sngXCentre) / sngYCentre
                    sngXSol2 = CType(2 * sngV * sngXCentre - Sqrt(sngDelta), Single)
                    sngXSol2 = CType(sngXSol2 / (2 * (sngXCentre ^ 2 + sngYCentre ^ 2)), Single)
                    sngYSol2 = (sngV - sngXSol2 * sngXCentre) / sngYCentre
                    sngDist1 = CType(Sqrt((sngXBase - sngXSol1) ^ 2 + (sngYBase - sngYSol1) ^ 2), Single)
                    sngDist2 = CType(Sqrt((sngXBase - sngXSol2) ^ 2 + (sngYBase - sngYSol2) ^ 2), Single)
                    ' Of the two solutions, the one nearer the base point is the fillet in the gap
                    ' beside this flank.
                    If sngDist1 < sngDist2 Then
                        sngXCR = sngXSol1
                        sngYCR = sngYSol1
                    Else
                        sngXCR = sngXSol2
                        sngYCR = sngYSol2
                    End If
                Else
                    MsgBox("Erreur : Delta négatif ou nul. Contactez le concepteur de FastISO.", MsgBoxStyle.Exclamation, "Erreur inattendue")
                End If

                'Points de raccordement du CR avec le profil et avec le pied.
                sngXRaccordProfil = sngXCR + sngRmin * (sngXCentre - sngXCR) / (sngRayonProfil + sngRmin)
                ' The contact with the profile circle lies on the line of centres, r from the
                ' fillet centre. The contact with the root circle scales the fillet centre by
                ' rf/(rf + r), written 1 − r/(r + rf).
                sngYRaccordProfil = sngYCR + sngRmin * (sngYCentre - sngYCR) / (sngRayonProfil + sngRmin)
                sngXRaccordPied = sngXCR * (1 - sngRmin / (sngRmin + sngDiamPied / 2))
                sngYRaccordPied = sngYCR * (1 - sngRmin / (sngRmin + sngDiamPied / 2))

                'Symétriques par rapport à l'axe du creux.
                sngAngleAxe = fAngleResultat + angleLimite + sngAngleUnitaireEnRadians
                ' Arctan from (0,0) gives the point's polar angle in [0, 2π) for points off the
                ' axes.
                sngAlphaPied = 2 * sngAngleAxe - Arctan(0, 0, sngXRaccordPied, sngYRaccordPied)
                sngXPiedSym = CType(sngDiamPied / 2 * Cos(sngAlphaPied), Single)
                sngYPiedSym = CType(sngDiamPied / 2 * Sin(sngAlphaPied), Single)
                sngAlphaRaccordProfil = 2 * sngAngleAxe - Arctan(0, 0, sngXRaccordProfil, sngYRaccordProfil)
                sngXRaccordProfilSym = CType(Sqrt(sngXRaccordProfil ^ 2 + sngYRaccordProfil ^ 2) * Cos(sngAlphaRaccordProfil), Single)
                sngYRaccordProfilSym = CType(Sqrt(sngXRaccordProfil ^ 2 + sngYRaccordProfil ^ 2) * Sin(sngAlphaRaccordProfil), Single)
                ' The mirrored fillet centre is stored in sngXSol2/sngYSol2, reusing the
                ' second-solution variables.
                sngAlphaCR = 2 * sngAngleAxe - Arctan(0, 0, sngXCR, sngYCR)
                'Centre du CR gauche.
                sngXSol2 = CType(Sqrt(sngXCR ^ 2 + sngYCR ^ 2) * Cos(sngAlphaCR), Single)
                sngYSol2 = CType(Sqrt(sngXCR ^ 2 + sngYCR ^ 2) * Sin(sngAlphaCR), Single)
                sngAlphaBase = 2 * sngAngleAxe - Arctan(0, 0, sngXBase, sngYBase)
                sngXBaseSym = CType(sngDiamCrayon / 2 * Cos(sngAlphaBase), Single)
                sngYBaseSym = CType(sngDiamCrayon / 2 * Sin(sngAlphaBase), Single)
                sngAlphaCentre = 2 * sngAngleAxe - Arctan(0, 0, sngXCentre, sngYCentre)
                sngXCentreSym = CType(Sqrt(sngXCentre ^ 2 + sngYCentre ^ 2) * Cos(sngAlphaCentre), Single)
                sngYCentreSym = CType(Sqrt(sngXCentre ^ 2 + sngYCentre ^ 2) * Sin(sngAlphaCentre), Single)

                'Profil droit.
                TracerArcCercleSensHoraire(g, Sngx0, Sngy0, sngXBase, sngYBase, sngXRaccordProfil, sngYRaccordProfil, sngXCentre, sngYCentre)
                ' Path across the gap: a line to the left base point, G3 down the profile circle
                ' to the fillet, and G2 around the fillet to the root. Then G3 along the root
                ' circle, and the mirrored fillet and profile arc, ending at the next tooth's
                ' first flank point.
                If cbNumBlocs.Checked Then
                    strChaineCodeSortie &= ("N" & LTrim(Str(iNumBloc)) & " ")
                End If
                strChaineCodeSortie &= ("G1 X" & LTrim(Replace(Format(sngXBase, "##0.000"), ",", ".")) & " Y" & LTrim(Replace(Format(sngYBase, "##0.000"), ",", ".")) & "(Profil aux droit)" & sCRLF)
                iNumBloc += iIncrement

                If cbNumBlocs.Checked Then
                    strChaineCodeSortie &= ("N" & LTrim(Str(iNumBloc)) & " ")
                End If
                strChaineCodeSortie &= ("G3 X" & LTrim(Replace(Format(sngXRaccordProfil, "##0.000"), ",", ".")) & " Y" & LTrim(Replace(Format(sngYRaccordProfil, "##0.000"), ",", ".")) & " I" & LTrim(Replace(Format(sngXCentre, "##0.000"), ",", ".")) & " J" & LTrim(Replace(Format(sngYCentre, "##0.000"), ",", ".")) & sCRLF)
                iNumBloc += iIncrement

                'DÉPLACEMENT SUR LE RAYON DE RACCORDEMENT EN ALLANT VERS LE PIED DE LA DENT
                TracerArcCercleSensTrigo(g, Sngx0, Sngy0, sngXRaccordProfil, sngYRaccordProfil, sngXRaccordPied, sngYRaccordPied, sngXCR, sngYCR)
                If cbNumBlocs.Checked Then
                    strChaineCodeSortie &= ("N" & LTrim(Str(iNumBloc)) & " ")
                End If
                strChaineCodeSortie &= ("G2 X" & LTrim(Replace(Format(sngXRaccordPied, "##0.000"), ",", ".")) & " Y" & LTrim(Replace(Format(sngYRaccordPied, "##0.000"), ",", ".")) & " I" & LTrim(Replace(Format(sngXCR, "##0.000"), ",", ".")) & " J" & LTrim(Replace(Format(sngYCR, "##0.000"), ",", ".")) & " (CR droit)" & sCRLF)
                iNumBloc += iIncrement

                'DÉPLACEMENT LE LONG DU PIED DU PIGNON.
                TracerArcCercleSensHoraire(g, Sngx0, Sngy0, sngXRaccordPied, sngYRaccordPied, sngXPiedSym, sngYPiedSym, 0, 0)
                If cbNumBlocs.Checked Then
                    strChaineCodeSortie &= ("N" & LTrim(Str(iNumBloc)) & " ")
                End If
                strChaineCodeSortie &= ("G3 X" & LTrim(Replace(Format(sngXPiedSym, "##0.000"), ",", ".")) & " Y" & LTrim(Replace(Format(sngYPiedSym, "##0.000"), ",", ".")) & " I0 J0 (PIED)" & sCRLF)
                iNumBloc += iIncrement

                'DÉPLACEMENT SUR LE RAYON DE RACCORDEMENT EN ALLANT VERS LE DIAMETRE DE LA TETE DE LA DENT.
                TracerArcCercleSensTrigo(g, Sngx0, Sngy0, sngXPiedSym, sngYPiedSym, sngXRaccordProfilSym, sngYRaccordProfilSym, sngXSol2, sngYSol2)
                If cbNumBlocs.Checked Then
                    strChaineCodeSortie &= ("N" & LTrim(Str(iNumBloc)) & " ")
                End If
                strChaineCodeSortie &= ("G2 X" & LTrim(Replace(Format(sngXRaccordProfilSym, "##0.000"), ",", ".")) & " Y" & LTrim(Replace(Format(sngYRaccordProfilSym, "##0.000"), ",", ".")) & " I" & LTrim(Replace(Format(sngXSol2, "##0.000"), ",", ".")) & " J" & LTrim(Replace(Format(sngYSol2, "##0.000"), ",", ".")) & " (CR gauche)" & sCRLF)
                iNumBloc += iIncrement

                'Profil gauche.
                TracerArcCercleSensHoraire(g, Sngx0, Sngy0, sngXRaccordProfilSym, sngYRaccordProfilSym, sngXBaseSym, sngYBaseSym, sngXCentreSym, sngYCentreSym)
                If cbNumBlocs.Checked Then
                    strChaineCodeSortie &= ("N" & LTrim(Str(iNumBloc)) & " ")
                End If
                strChaineCodeSortie &= ("G3 X" & LTrim(Replace(Format(sngXBaseSym, "##0.000"), ",", ".")) & " Y" & LTrim(Replace(Format(sngYBaseSym, "##0.000"), ",", ".")) & " I" & LTrim(Replace(Format(sngXCentreSym, "##0.000"), ",", ".")) & " J" & LTrim(Replace(Format(sngYCentreSym, "##0.000"), ",", ".")) & "(Profil aux gauche)" & sCRLF)
                iNumBloc += iIncrement

            ElseIf (iQU = 2) Or (iQU = 3) Then

                'Point de départ du profil.
                sngOmegaA = CType(angleTailleISO - Atan(angleTailleISO), Single)
                ' Cases 2 and 3: the flank runs straight into the fillet found in task 1. Its
                ' start point is the involute point at angleTailleISO mirrored to the left flank,
                ' and the stored fillet centre is mirrored and rotated the same way.
                sngOmegaA = angleLimite + (angleLimite - sngOmegaA)
                sngRayonCRRot = CType((sngDiamCrayon / (2 * Cos(Atan(angleTailleISO)))), Single)
                sngXADroit = CType(sngRayonCRRot * Cos(sngOmegaA), Single)
                sngYADroit = CType(sngRayonCRRot * Sin(sngOmegaA), Single)
                sngXBase = CType(sngXADroit * Cos(fAngleResultat) - sngYADroit * Sin(fAngleResultat), Single)
                sngYBase = CType(sngXADroit * Sin(fAngleResultat) + sngYADroit * Cos(fAngleResultat), Single)

                'Centre du CR.
                sngOmegaA = CType(Atan(sngYCRa / sngXCRa), Single)
                ' Atan(y/x) returns angles in (−π/2, π/2), so this recovers the stored centre's
                ' polar angle for a centre with positive X.
                sngOmegaA = angleLimite + (angleLimite - sngOmegaA)
                sngRayonCRRot = CType(Sqrt(sngXCRa ^ 2 + sngYCRa ^ 2), Single)
                sngXADroit = CType(sngRayonCRRot * Cos(sngOmegaA), Single)
                sngYADroit = CType(sngRayonCRRot * Sin(sngOmegaA), Single)
                sngXCR = CType(sngXADroit * Cos(fAngleResultat) - sngYADroit * Sin(fAngleResultat), Single)
                sngYCR = CType(sngXADroit * Sin(fAngleResultat) + sngYADroit * Cos(fAngleResultat), Single)

                'Point de raccordement du CR avec le pied.
                sngXADroit *= 1 - sngRmin / (sngRmin + sngDiamPied / 2)
                sngYADroit *= 1 - sngRmin / (sngRmin + sngDiamPied / 2)
                ' The mirrored centre, still unrotated in sngXADroit/sngYADroit, is scaled by
                ' rf/(rf + r) to the root contact and only then rotated.
                sngXRaccordPied = CType(sngXADroit * Cos(fAngleResultat) - sngYADroit * Sin(fAngleResultat), Single)
                sngYRaccordPied = CType(sngXADroit * Sin(fAngleResultat) + sngYADroit * Cos(fAngleResultat), Single)

                'Symétriques par rapport à l'axe du creux.
                sngAngleAxe = fAngleResultat + angleLimite + sngAngleUnitaireEnRadians
                sngAlphaPied = 2 * sngAngleAxe - Arctan(0, 0, sngXRaccordPied, sngYRaccordPied)
                sngXPiedSym = CType(sngDiamPied / 2 * Cos(sngAlphaPied), Single)
                sngYPiedSym = CType(sngDiamPied / 2 * Sin(sngAlphaPied), Single)
                sngAlphaCR = 2 * sngAngleAxe - Arctan(0, 0, sngXCR, sngYCR)
                sngXSol2 = CType(Sqrt(sngXCR ^ 2 + sngYCR ^ 2) * Cos(sngAlphaCR), Single)
                sngYSol2 = CType(Sqrt(sngXCR ^ 2 + sngYCR ^ 2) * Sin(sngAlphaCR), Single)
                sngAlphaBase = 2 * sngAngleAxe - Arctan(0, 0, sngXBase, sngYBase)
                ' The base point keeps its own radius when mirrored; here it lies above the base
                ' circle because angleTailleISO is greater than 0.
                sngXBaseSym = CType(Sqrt(sngXBase ^ 2 + sngYBase ^ 2) * Cos(sngAlphaBase), Single)
                sngYBaseSym = CType(Sqrt(sngXBase ^ 2 + sngYBase ^ 2) * Sin(sngAlphaBase), Single)

                ' The left flank stops one step above the fillet's start point, so the tool goes
                ' there before the fillet arc.
                If cbNumBlocs.Checked Then
                    strChaineCodeSortie &= ("N" & LTrim(Str(iNumBloc)) & " ")
                End If
                strChaineCodeSortie &= ("G1 X" & LTrim(Replace(Format(sngXBase, "##0.000"), ",", ".")) & " Y" & LTrim(Replace(Format(sngYBase, "##0.000"), ",", ".")) & sCRLF)
                iNumBloc += iIncrement

                'DÉPLACEMENT SUR LE RAYON DE RACCORDEMENT EN ALLANT VERS LE PIED DE LA DENT
                TracerArcCercleSensTrigo(g, Sngx0, Sngy0, sngXBase, sngYBase, sngXRaccordPied, sngYRaccordPied, sngXCR, sngYCR)
                If cbNumBlocs.Checked Then
                    strChaineCodeSortie &= ("N" & LTrim(Str(iNumBloc)) & " ")
                End If
                strChaineCodeSortie &= ("G2 X" & LTrim(Replace(Format(sngXRaccordPied, "##0.000"), ",", ".")) & " Y" & LTrim(Replace(Format(sngYRaccordPied, "##0.000"), ",", ".")) & " I" & LTrim(Replace(Format(sngXCR, "##0.000"), ",", ".")) & " J" & LTrim(Replace(Format(sngYCR, "##0.000"), ",", ".")) & "(CR droit)" & sCRLF)
                iNumBloc += iIncrement

                'DÉPLACEMENT LE LONG DU PIED DU PIGNON.
                TracerArcCercleSensHoraire(g, Sngx0, Sngy0, sngXRaccordPied, sngYRaccordPied, sngXPiedSym, sngYPiedSym, 0, 0)
                If cbNumBlocs.Checked Then
                    strChaineCodeSortie &= ("N" & LTrim(Str(iNumBloc)) & " ")
                End If
                strChaineCodeSortie &= ("G3 X" & LTrim(Replace(Format(sngXPiedSym, "##0.000"), ",", ".")) & " Y" & LTrim(Replace(Format(sngYPiedSym, "##0.000"), ",", ".")) & " I0 J0 (PIED)" & sCRLF)
                iNumBloc += iIncrement

                'DÉPLACEMENT SUR LE RAYON DE RACCORDEMENT EN ALLANT VERS LE DIAMETRE DE LA TETE DE LA DENT.
                TracerArcCercleSensTrigo(g, Sngx0, Sngy0, sngXPiedSym, sngYPiedSym, sngXBaseSym, sngYBaseSym, sngXSol2, sngYSol2)
                If cbNumBlocs.Checked Then
                    strChaineCodeSortie &= ("N" & LTrim(Str(iNumBloc)) & " ")
                End If
                ' Ends on the next tooth's first right-flank point, where the next pass of the
                ' loop starts.
                strChaineCodeSortie &= ("G2 X" & LTrim(Replace(Format(sngXBaseSym, "##0.000"), ",", ".")) & " Y" & LTrim(Replace(Format(sngYBaseSym, "##0.000"), ",", ".")) & " I" & LTrim(Replace(Format(sngXSol2, "##0.000"), ",", ".")) & " J" & LTrim(Replace(Format(sngYSol2, "##0.000"), ",", ".")) & "(CR gauche)" & sCRLF)
                iNumBloc += iIncrement

            End If
            ' Next tooth: 2π/Z further, 0.31416 rad for Z = 20.
            fAngleResultat += sngApas


        Next i


        'AFFICHAGE DANS RICHTEXTBOX
        strChaineCodeSortie &= ("(Fin de la denture)" & sCRLF)

        With Me.rtxtProgrammeTaillage
            ' Appended after the header written at the start, so the box ends up holding the
            ' header, the approach and all tooth blocks.
            .Text = .Text & strChaineCodeSortie 'On affiche la chaine de caractère dans le designer.
        End With
        ' Repaints the box so the bitmap drawn through g becomes visible.
        Me.pbGraphique.Refresh()
    End Sub
    ''' <summary>
    ''' Finds the fillet that starts on the involute at parameter sngHdepart. Point B at sngHdepart
    ''' and point A one step further give the chord BA. The centre lies on the line through B
    ''' perpendicular to that chord, at distance r from B and rf + r from the origin, so the fillet
    ''' touches the root circle from outside. It returns r in sngRCR2 and the centre in
    ''' sngXCR/sngYCR, in the reference frame.
    ''' </summary>
    Private Sub CalculRayonRaccordement(ByRef sngRCR2 As Single, ByRef sngXCR As Single, ByRef sngYCR As Single, ByVal sngDiamBase As Single, ByVal sngDiamPied As Single, ByVal sngHdepart As Single, ByVal sngIncrementH As Single)
        'Cette sub permet de calculer le rayon du raccordement au niveau du pied de la dent.
        'sngIncrementH est donné par : sngApas2.
        'sngDiamBase est équivalent au sngDiamCrayon.
        'sngDiamPied correspond au diamètre du cercle de diamètre D2.


        Dim sngA, sngB, sngC, sngD, sngE, sngF, sngH As Single
        Dim sngI, sngJ, sngK, sngL, sngM As Single
        Dim sngParam, sngRayon, sngAngle, sngXB, sngYB, sngXA, sngYA As Single

        'Obtention de valeurs initiales de sngXB;sngYB et sngXA;sngYA.
        sngParam = sngHdepart
        sngAngle = CType(sngParam - Atan(sngParam), Single)

        sngRayon = CType(sngDiamBase / (2 * Cos(Atan(sngParam))), Single)

        sngXB = CType(sngRayon * Cos(sngAngle), Single)

        'COORDONNEES DU POINT DE DEPART B DE L'ANGLE BP.
        sngYB = CType(sngRayon * Sin(sngAngle), Single)
        sngParam += sngIncrementH
        sngAngle = CType(sngParam - Atan(sngParam), Single)

        sngRayon = CType(sngDiamBase / (2 * Cos(Atan(sngParam))), Single)

        sngXA = CType(sngRayon * Cos(sngAngle), Single)

        'COORD DU POINT D'ARRIVEE A+BP
        sngYA = CType(sngRayon * Sin(sngAngle), Single)

        ' A·(x − xB) + C·(y − yB) = 0 is written as A·x + C·y = E: the centre lies on the normal
        ' to the chord at B.
        sngA = sngXA - sngXB
        sngC = sngYA - sngYB
        sngE = sngYB * (sngYA - sngYB) + sngXB * (sngXA - sngXB)

        'attention au sens des coefficients.
        sngH = -2 * sngXB

        ' Subtracting the conditions |C − B|² = r² and |C|² = (rf + r)² leaves H·x + I·y = J,
        ' where J holds −df·r − rf² − |B|².
        sngI = -2 * sngYB
        ' Determinant of the two linear equations; it is zero when the chord BA points along OB,
        ' which makes the two lines parallel.
        sngK = sngA * sngI - sngC * sngH
        ' Putting the centre, which is linear in r through J, into |C − B|² = r² gives B·r² + D·r
        ' + F = 0; sngB, sngD and sngF build its coefficients step by step.
        sngB = CType((sngA ^ 2 + sngC ^ 2) * sngDiamPied ^ 2 - sngK ^ 2, Single)

        sngD = CType(2 * sngDiamPied * (sngDiamPied ^ 2 / 4 + sngXB ^ 2 + sngYB ^ 2), Single)

        sngD = CType(sngD * (sngA ^ 2 + sngC ^ 2), Single)

        sngD = CType(sngD + (2 * sngE * (sngI * sngC + sngA * sngH) - sngK ^ 2) * sngDiamPied, Single)


        sngF = CType((sngDiamPied ^ 2 / 4 + sngXB ^ 2 + sngYB ^ 2) ^ 2 * (sngA ^ 2 + sngC ^ 2), Single)

        sngF = CType(sngF + 2 * sngE * (sngI * sngC + sngA * sngH) * (sngDiamPied ^ 2 / 4 + sngXB ^ 2 + sngYB ^ 2), Single)

        sngF = CType(sngF + ((sngI ^ 2 + sngH ^ 2) * sngE ^ 2 - sngK ^ 2 * sngDiamPied ^ 2 / 4), Single)


        If sngB <> 0 Then
            ' Takes the root with +√ of the discriminant.
            sngRCR2 = CType((-sngD + Sqrt(sngD ^ 2 - 4 * sngB * sngF)) / (2 * sngB), Single)

            'On trouve les coordonnées du centre du CR : CR(sngXCR;sngYCR).
            If sngK <> 0 Then
                ' With r known, J is fixed and Cramer's rule gives the centre: x = L/K, y = M/K.
                sngJ = CType(-sngDiamPied * sngRCR2 - sngDiamPied ^ 2 / 4 - sngXB ^ 2 - sngYB ^ 2, Single)
                sngL = sngE * sngI - sngC * sngJ
                sngM = sngA * sngJ - sngE * sngH
                sngXCR = sngL / sngK
                sngYCR = sngM / sngK

            Else
                'sngK=0 l'erreur a été commise qqpart dans le programme
                MsgBox("Erreur dans la Sub CalculRayonRaccordement ! N=0. Contacter Paul Martin.", MsgBoxStyle.Critical, "Erreur dans le programme")
                ' On this path the radius is already set but the centre keeps its values from
                ' entry.
                Exit Sub
            End If
        Else
            'sngB=0 l'erreur a été commise qqpart dans le programme
            MsgBox("Erreur dans la Sub CalculRayonRaccordement ! aa=0. Contacter Paul Martin.", MsgBoxStyle.Critical, "Erreur dans le programme")
            ' Returns without changing any of the ByRef outputs.
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Draws the arc of centre (sngI, sngJ) between two model points, sweeping from the end point's
    ''' angle up to the start point's angle. Angles come from Arctan in degrees; since model Y is
    ''' drawn downward, the screen-clockwise angles of DrawArc equal them directly.
    ''' </summary>
    Private Sub TracerArcCercleSensTrigo(ByVal g As Graphics, ByVal sngX0 As Single, ByVal sngY0 As Single, ByVal sngX1 As Single, ByVal sngY1 As Single, ByVal sngX2 As Single, ByVal sngY2 As Single, ByVal sngI As Single, ByVal sngJ As Single)
        Dim pnArc As Pen
        Dim sngRayon, sngAlpha1, sngAlpha2, sngAngleBalayage As Single
        ' Holds twice the distance from the centre to the start point, the diameter; the bounding
        ' box below offsets by half of it.
        sngRayon = CType(2 * Sqrt((sngX1 - sngI) ^ 2 + (sngY1 - sngJ) ^ 2), Single)
        sngAlpha1 = CType(Arctan(sngI, sngJ, sngX1, sngY1) * (180 / Math.PI), Single)
        sngAlpha2 = CType(Arctan(sngI, sngJ, sngX2, sngY2) * (180 / Math.PI), Single)

        ' Wraps the start angle so the sweep from the end angle is positive: start 10° and end
        ' 350° give start 370° and a 20° sweep beginning at 350°.
        If sngAlpha2 > sngAlpha1 Then sngAlpha1 = sngAlpha1 + 360
        sngAngleBalayage = Math.Abs(sngAlpha2 - sngAlpha1)


        pnArc = New Pen(Color.Red, 2)

        g.DrawArc(pnArc, sngX0 + (sngI - sngRayon / 2) * sngEchelle, sngY0 + (sngJ - sngRayon / 2) * sngEchelle, sngRayon * sngEchelle, sngRayon * sngEchelle, sngAlpha2, sngAngleBalayage)
        pnArc.Dispose()


    End Sub
    ''' <summary>
    ''' Same drawing, but sweeping from the start point's angle up to the end point's angle.
    ''' </summary>
    Private Sub TracerArcCercleSensHoraire(ByVal g As Graphics, ByVal sngX0 As Single, ByVal sngY0 As Single, ByVal sngX1 As Single, ByVal sngY1 As Single, ByVal sngX2 As Single, ByVal sngY2 As Single, ByVal sngI As Single, ByVal sngJ As Single)
        Dim pnArc As Pen
        Dim sngRayon, sngAlpha1, sngAlpha2, sngAngleBalayage As Single
        sngRayon = CType(2 * Sqrt((sngX1 - sngI) ^ 2 + (sngY1 - sngJ) ^ 2), Single)

        sngAlpha1 = CType(Arctan(sngI, sngJ, sngX1, sngY1) * (180 / Math.PI), Single)

        sngAlpha2 = CType(Arctan(sngI, sngJ, sngX2, sngY2) * (180 / Math.PI), Single)

        ' Example: start 350° and end 10° give end 370° and a 20° sweep beginning at 350°.
        If (sngAlpha2 < sngAlpha1) Then sngAlpha2 = sngAlpha2 + 360
        sngAngleBalayage = Math.Abs(sngAlpha1 - sngAlpha2)

        pnArc = New Pen(Color.Red, 2)
        g.DrawArc(pnArc, sngX0 + (sngI - sngRayon / 2) * sngEchelle, sngY0 + (sngJ - sngRayon / 2) * sngEchelle, sngRayon * sngEchelle, sngRayon * sngEchelle, sngAlpha1, sngAngleBalayage)
        pnArc.Dispose()

    End Sub
    ''' <summary>
    ''' Line between two model points, each scaled by sngEchelle and offset by the box centre passed
    ''' as sngX0, sngY0.
    ''' </summary>
    Private Sub TracerSegment(ByVal g As Graphics, ByVal sngX0 As Single, ByVal sngY0 As Single, ByVal sngX1 As Single, ByVal sngY1 As Single, ByVal sngX2 As Single, ByVal sngY2 As Single)
        Dim pnSegment As Pen
        pnSegment = New Pen(Color.Red, 2)

        g.DrawLine(pnSegment, sngX0 + sngX1 * sngEchelle, sngY0 + sngY1 * sngEchelle, sngX0 + sngX2 * sngEchelle, sngY0 + sngY2 * sngEchelle)
        pnSegment.Dispose()
    End Sub


    ''' <summary>
    ''' Polar angle of point 2 seen from point 1, built quadrant by quadrant from Atan of a positive
    ''' ratio, so points off the axes give a value in [0, 2π). Example: from (0,0) to (−1,−1) gives
    ''' π + atan(1) = 5π/4.
    ''' </summary>
    Private Function Arctan(ByVal sngX1 As Single, ByVal sngY1 As Single, ByVal sngX2 As Single, ByVal sngY2 As Single) As Single
        'Cette fct retourne une valeur allant de 2pi à 0 en radians.
        'Attention cette fonction n'est pas une fonction inverse de tan.
        If sngX2 = sngX1 And sngY2 = sngY1 Then
            Arctan = 0
        ElseIf sngX2 = sngX1 Then
            Arctan = CType((Math.PI / 2), Single)
        ElseIf sngY2 = sngY1 Then
            Arctan = 0
        ElseIf sngX2 > sngX1 And sngY2 > sngY1 Then
            Arctan = CType(Atan((sngY2 - sngY1) / (sngX2 - sngX1)), Single)
        ElseIf sngX2 < sngX1 And sngY2 > sngY1 Then
            ' Second quadrant, measured from the +Y direction: π/2 plus the angle past it.
            Arctan = CType(Math.PI / 2 + Atan((sngX1 - sngX2) / (sngY2 - sngY1)), Single)
        ElseIf sngX2 < sngX1 And sngY2 < sngY1 Then
            Arctan = CType(Math.PI + Atan((sngY1 - sngY2) / (sngX1 - sngX2)), Single)
        ElseIf sngX2 > sngX1 And sngY2 < sngY1 Then
            ' Fourth quadrant, measured from the −Y direction: 3π/2 plus the angle past it.
            Arctan = CType(3 * Math.PI / 2 + Atan((sngX2 - sngX1) / (sngY1 - sngY2)), Single)
        End If
    End Function

#End Region
End Class
