''' <summary>
''' Form that turns a typed text into an ISO engraving program from a stroke font. The result is
''' handed back through sProgrammeGravISO.
''' </summary>
Public Class frmGravISO

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public sNomFichierPolice As String
    Public iLargeurCaractereUnites As Integer
    Public iHauteurCaractereUnites As Integer
    Public iIntervalleCaractereUnites As Integer
    Public sngLargeurCaractere_mm As Single
    Public sngHauteurCaractere_mm As Single
    Public sngIntervalleCaractere_mm As Single
    Public sListeCaracteresDisponibles As String

    ''' <summary>
    ''' Millimetres per font unit, used to convert every glyph coordinate and size.
    ''' </summary>
    Public sngEchelle As Single

    ''' <summary>
    ''' The shared program starts empty, so leaving without pasting hands back nothing.
    ''' </summary>
    Private Sub GravISO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' INITIALISATION D'AUCUN COLLAGE DANS FASTISO
        sProgrammeGravISO = ""
    End Sub

    Private Sub btnChoisirPolice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChoisirPolice.Click
        ' ROUTINE DE LECTURE D'UN FICHIER POLICE
        Dim sLigneCaractere As String
        With dlgFichierOuvrir
            .CheckFileExists = True
            .InitialDirectory = sRepertoireInstallation & "\" & "Gravure"
            .Filter = "Fichiers Police de gravure (*.grv)|*.grv"
            .Multiselect = False
            .ShowReadOnly = False
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                If System.IO.File.Exists(.FileName) Then
                    ' LECTURE DU FICHIER SI IL EXISTE
                    Dim FichierLecture As New System.IO.StreamReader(.FileName)
                    ' LECTURE DES DIMENSIONS DES CARACTERES POUR UNE ECHELLE DE 1 MM
                    iLargeurCaractereUnites = Val(FichierLecture.ReadLine)
                    iHauteurCaractereUnites = Val(FichierLecture.ReadLine)
                    iIntervalleCaractereUnites = Val(FichierLecture.ReadLine)
                    ' LECTURE DES CARACTERES
                    sListeCaracteresDisponibles = ""
                    ' The list keeps the first character of every line in file order, duplicates
                    ' included. Empty lines and the end of file add nothing.
                    Do
                        sLigneCaractere = FichierLecture.ReadLine
                        sListeCaracteresDisponibles = sListeCaracteresDisponibles & Strings.Left(sLigneCaractere, 1)
                    Loop Until sLigneCaractere Is Nothing
                    FichierLecture.Close()
                    ' AFFICHAGE DE LA LISTE DES CARACTERES DISPONIBLES SUR L'INTERFACE
                    lblListeCaracteresDisponibles.Text = sListeCaracteresDisponibles
                    ' AFFICHAGE DU NOM DU FICHIER POLICE UTILISE SUR L'INTERFACE
                    sNomFichierPolice = .FileName
                    ' sNomFichierPolice stays Nothing until a font is chosen here. File.Exists
                    ' then returns False, and Graver asks for a font.
                    lblNomFichierPolice.Text = sNomFichierPolice
                    ' CONVERSION DE L'ECHELLE EN MILLIMETRES
                    sngEchelle = Val(lblEchelle_mm.Text)
                    ' CONVERSION DES DIMENSIONS DES CARACTERES EN MILLIMETRES
                    sngLargeurCaractere_mm = iLargeurCaractereUnites * sngEchelle
                    sngHauteurCaractere_mm = iHauteurCaractereUnites * sngEchelle
                    sngIntervalleCaractere_mm = iIntervalleCaractereUnites * sngEchelle
                    ' AFFICHAGE DES DIMENSIONS DES CARACTERES EN UNITES ET EN MILLIMETRES
                    lblLargeurCaractereUnites.Text = Str(iLargeurCaractereUnites)
                    lblHauteurCaractereUnites.Text = Str(iHauteurCaractereUnites)
                    lblIntervalleCaractereUnites.Text = Str(iIntervalleCaractereUnites)
                    lblLargeurCaractere_mm.Text = Str(sngLargeurCaractere_mm)
                    lblHauteurCaractere_mm.Text = Str(sngHauteurCaractere_mm)
                    lblIntervalleCaractere_mm.Text = Str(sngIntervalleCaractere_mm)
                Else
                    MessageBox.Show("Le fichier n'existe pas !", "Erreur sur fichier", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End With
    End Sub

    Private Sub btnChangerEchelle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangerEchelle.Click
        ' INITIALISATION DU TEST DE SAISIE POUR LA NOUVELLE ECHELLE
        Dim sngNouvelleEchelle As Single
        ' SAISIE DE L'ECHELLE
        sngNouvelleEchelle = Val(Replace(InputBox("Donner la nouvelle valeur de l'échelle (en millimètres) : ", "Echelle"), ",", "."))
        ' Val returns 0 for empty, cancelled or non-numeric input, so these are refused along with
        ' negative values.
        If sngNouvelleEchelle > 0 Then                          ' TEST DE VALEUR
            sngEchelle = sngNouvelleEchelle
            ' CONVERSION DES DIMENSIONS DES CARACTERES EN MILLIMETRES POUR LA NOUVELLE ECHELLE
            sngLargeurCaractere_mm = iLargeurCaractereUnites * sngEchelle
            sngHauteurCaractere_mm = iHauteurCaractereUnites * sngEchelle
            sngIntervalleCaractere_mm = iIntervalleCaractereUnites * sngEchelle
            ' AFFICHAGE DE LA NOUVELLE ECHELLE ET DES DIMENSIONS DES CARACTERES
            lblLargeurCaractereUnites.Text = Str(iLargeurCaractereUnites)
            lblHauteurCaractereUnites.Text = Str(iHauteurCaractereUnites)
            lblIntervalleCaractereUnites.Text = Str(iIntervalleCaractereUnites)
            ' Str puts a leading space before positive numbers, which Val ignores when the label
            ' is read again.
            lblEchelle_mm.Text = Str(sngEchelle)
            lblLargeurCaractere_mm.Text = Str(sngLargeurCaractere_mm)
            lblHauteurCaractere_mm.Text = Str(sngHauteurCaractere_mm)
            lblIntervalleCaractere_mm.Text = Str(sngIntervalleCaractere_mm)
        Else
            MessageBox.Show("La valeur saisie n'est pas correcte.", "Erreur de saisie pour l'échelle", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub btnGraver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraver.Click
        Graver()
    End Sub

    Private Sub btnCollerDansFastISO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCollerDansFastISO.Click
        ' The program is stored before Close. If the user then refuses to close, the stored text
        ' remains set.
        sProgrammeGravISO = txtProgrammeGravure.Text
        Close()
    End Sub

    Private Sub btnQuitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuitter.Click
        Close()
    End Sub

    Private Sub frmGravIso_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' TEST DE CONFIRMATION AVANT DE QUITTER
        ' This asks every time the form closes, including right after a paste. No is the default
        ' button.
        If MessageBox.Show("Vous allez quitter GravIso et retourner dans FastISO. Si" & _
        " vous n'avez pas collé le programme que vous venez éventuellement de faire dans" & _
        " GravIso, il sera perdu. Ok ?", "Sortie de GravIso", MessageBoxButtons.YesNo, _
        MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
            e.Cancel = True         ' NE PAS QUITTER
        End If
    End Sub

    ''' <summary>
    ''' Builds the ISO program from the font, the text and the parameters. It needs an existing font
    ''' file, a non-empty scale label and some text; otherwise it only shows a message. It stops at
    ''' the first character whose glyph line is faulty.
    ''' </summary>
    Private Sub Graver()
        ' DEFINITION DES VARIABLES
        Dim i As Integer                                            ' POINTEUR POUR LIRE LES CARACTERES A GRAVER
        Dim m As Integer                                            ' POINTEUR DE LECTURE DANS LA LIGNE DU CARACTERE
        Dim Compteur_Digit As Integer                               ' CODE ASCII DU CARACTERE DE LA POLICE
        Dim etat_postionnement As Integer                           ' ETAT DE POSITIONNEMENT
        Dim NbrLigne As Integer                                     ' NUMERO DE LIGNE ISO
        Dim sCaractereGravure As String                             ' LIGNE LUE DANS LE FICHIER POLICE
        Dim Chaine_Lettre As String                                 ' CARACTERE A GRAVER
        Dim sLigneCaractere As String                               ' ARGUMENT LU DANS LA LIGNE DU CARACTERE
        Dim LigneIso As String                                      ' LIGNE ISO EN COURS D'ECRITURE
        Dim ErreurMessage As String                                 ' DESCRIPTION DES ERREURS
        Dim sortie_boucle As Integer                                ' POUR SORTIE DE BOUCLE
        Dim LigneIsoLettre As String                                ' LIGNE DU CARACTERE DANS LA POLICE
        Dim iTaillePolice As Integer                                ' LONGUEUR DE LA LIGNE DU CARACTERE
        Dim sngEcartement As Single                                 ' ECARTEMENT LORS DU DECALAGE
        Dim Xdep As Single                                          ' COORDONNEES DE DEPART
        Dim Ydep As Single                                          ' COORDONNEES DE DEPART
        Dim sngProfondeurGravure As Single                          ' PROFONDEUR DE LA GRAVURE
        Dim sngZPlanRemontee As Single                              ' PLAN DE REMONTEE APRES GRAVURE
        Dim sngDecalage As Single                                   ' VALEUR DU DECALAGE EN MILLIMETRES
        Dim Z As Single                                             ' ALTITUDE DE LA SURFACE A GRAVER
        Dim sngZGravure As Single                                   ' ALTITUDE DE GRAVURE
        Dim sTexte As String                                        ' CHAINE DE CARACTERES A GRAVER
        Dim ArgR As String                                          ' VALEUR R POUR CONTOURS INT/EXT

        Dim ArgX As String = "", ArgY As String = ""                ' ARGUMENTS X ET Y
        ArgR = ""
        ' TABLEAU DES CARACTERES DE LA POLICE
        Dim LignesCaracteres(0 To 256) As String

        ' VERIFICATION QUE LE FICHIER POLICE EXISTE
        If System.IO.File.Exists(sNomFichierPolice) Then
            ' VERIFICATION ECHELLE CORRECTE DEFINIE
            If Not (lblEchelle_mm.Text = "") Then
                ' VERIFICATION QU'IL Y A UN TEXTE A GRAVER
                If Not (txtTexteAGraver.Text = "") Then
                    ' LECTURE DU FICHIER POUR PLACER LES CARACTERES DANS UN TABLEAU
                    Dim FichierLecture As New System.IO.StreamReader(sNomFichierPolice)
                    ' LECTURE DES DIMENSIONS DES CARACTERES POUR UNE ECHELLE DE 1 MM
                    iLargeurCaractereUnites = Val(FichierLecture.ReadLine)
                    iHauteurCaractereUnites = Val(FichierLecture.ReadLine)
                    iIntervalleCaractereUnites = Val(FichierLecture.ReadLine)
                    ' LECTURE DES CARACTERES
                    Do
                        sCaractereGravure = FichierLecture.ReadLine
                        If Not (sCaractereGravure Is Nothing) Then
                            ' An empty line is reported once for each occurrence and then skipped.
                            ' Reading goes on to the end of the file.
                            If Not (sCaractereGravure = "") Then
                                ' CALCUL DE LA POSITION DU CARACTERE DANS LE TABLEAU DE VALEURS ASCII
                                Compteur_Digit = Asc(Strings.Left(sCaractereGravure, 1))
                                LignesCaracteres(Compteur_Digit) = sCaractereGravure
                            Else
                                MessageBox.Show("Le fichier " & sNomFichierPolice & " contient une ligne vide. Supprimez la.", "GravIso : Erreur sur le fichier.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End If
                    Loop Until (sCaractereGravure Is Nothing)
                    FichierLecture.Close()
                    ' COPIE DE LA CHAINE DE CARACTERES A GRAVER
                    sTexte = txtTexteAGraver.Text
                    ' PARAMETRES DE LA GRAVURE
                    ' ----------------------------------------------------------------------
                    Xdep = Val(Replace(txtX.Text, ",", "."))
                    txtX.Text = Str(Xdep)
                    Ydep = Val(Replace(txtY.Text, ",", "."))
                    txtY.Text = Str(Ydep)
                    Z = Val(Replace(txtZ.Text, ",", "."))
                    txtZ.Text = Str(Z)
                    sngProfondeurGravure = Val(Replace(txtProfondeurGravure.Text, ",", "."))
                    txtProfondeurGravure.Text = Str(sngProfondeurGravure)
                    sngZPlanRemontee = Val(Replace(txtZPlanRemontee.Text, ",", "."))
                    txtZPlanRemontee.Text = Str(sngZPlanRemontee)
                    ' INITIALISATION DE L'ECARTEMENT ENTRE LES LETTRES
                    sngEcartement = sngLargeurCaractere_mm + sngIntervalleCaractere_mm
                    ' LES NUMEROS DE LIGNES ISO SE SUIVENT DE 10 EN 10
                    ' NUMERO DE LIGNE COMMENCANT PAR 10
                    NbrLigne = 10
                    sortie_boucle = 0
                    ErreurMessage = ""
                    'POSITION INITIALE POUR LECTURE CARACTERES A GRAVER
                    i = 1
                    ' Each run replaces the whole program. On error, the lines already written
                    ' stay in the box and can still be pasted.
                    txtProgrammeGravure.Text = ""
                    txtProgrammeGravure.Text += "( GRAVISO )" & sCRLF
                    txtProgrammeGravure.Text += "( TEXTE : " & sTexte & " )" & sCRLF
                    If Me.cbPointApproche.Checked = True Then
                        txtProgrammeGravure.Text += "( POINT D APPROCHE )" & sCRLF
                        ' ECRITURE DU POINT D APPROCHE
                        ' ------------------------------------------------------------------------------------
                        ' DEPLACEMENT EN RAPIDE AU POINT D APPROCHE
                        ' CONVERSION DES COORDONNEES EN CHAINES DE CARACTERES
                        LigneIso = "N" & LTrim(Str(NbrLigne))
                        LigneIso = LigneIso & " G0 X"
                        LigneIso = LigneIso & LTrim(Str(Xdep))
                        LigneIso = LigneIso & " Y" & LTrim(Str(Ydep))
                        ' The approach height of Z100 is fixed. It depends neither on the surface
                        ' Z nor on the retract plane.
                        LigneIso = LigneIso & " Z100"
                        ' ECRITURE DE LA LIGNE
                        txtProgrammeGravure.Text += LigneIso & sCRLF
                        'NUMERO DE LIGNE SUIVANT
                        NbrLigne = NbrLigne + 10
                        ' DESCENTE EN RAPIDE AU DESSUS DU PLAN DE REMONTEE
                        LigneIso = "N" & LTrim(Str(NbrLigne))
                        LigneIso = LigneIso & " G0 Z"
                        ' A rapid move down to 5 mm above the retract plane, then a feed move for
                        ' the last 5 mm. With the default plane of 1, this gives G0 Z6 and then G1
                        ' Z1.
                        LigneIso = LigneIso & LTrim(Str(sngZPlanRemontee + 5))
                        ' ECRITURE DE LA LIGNE
                        txtProgrammeGravure.Text += LigneIso & sCRLF
                        'NUMERO DE LIGNE SUIVANT
                        NbrLigne = NbrLigne + 10
                        ' DESCENTE AU PLAN REMONTEE
                        LigneIso = "N" & LTrim(Str(NbrLigne))
                        LigneIso = LigneIso & " G1 Z"
                        LigneIso = LigneIso & LTrim(Str(sngZPlanRemontee))
                        ' ECRITURE DE LA LIGNE
                        txtProgrammeGravure.Text += LigneIso & sCRLF
                        'NUMERO DE LIGNE SUIVANT
                        NbrLigne = NbrLigne + 10
                    End If
                    ' TEST DE DECALAGE D'ORIGINE PROGRAMME CHOISI ET ECRITURE DU DECALAGE
                    '--------------------------------------------------------------------
                    If rbDecalageTexte.Checked = True Then
                        txtProgrammeGravure.Text += "( DECALAGE D ORIGINE )" & sCRLF
                        LigneIso = "N" & LTrim(Str(NbrLigne))
                        ' The offset code is copied as typed (G59 by default), followed by the
                        ' start point.
                        LigneIso = LigneIso & " " & txtSyntaxeDecalage.Text & " X"
                        LigneIso = LigneIso & LTrim(Str(Xdep))
                        LigneIso = LigneIso & " Y" & LTrim(Str(Ydep))
                        ' ECRITURE DE LA LIGNE
                        txtProgrammeGravure.Text += LigneIso & sCRLF
                        'NUMERO DE LIGNE SUIVANT
                        NbrLigne = NbrLigne + 10
                    End If
                    txtProgrammeGravure.Text += "( GRAVURE )" & sCRLF
                    ' LECTURE DES CARACTERES UN PAR UN
                    ' -----------------------------------------------------------------
                    Do
                        ' Each character starts with the tool counted as raised, whatever the
                        ' previous glyph ended with.
                        etat_postionnement = 1
                        Chaine_Lettre = Mid(sTexte, i, 1)
                        ' Asc of each text character indexes the table, so it must fall in 0 to
                        ' 256. A character absent from the font gives Nothing and ends in error 1.
                        LigneIsoLettre = LignesCaracteres(Asc(Chaine_Lettre))
                        ' ECRITURE DES COMMENTAIRES DE POSITION DANS LE TEXTE
                        txtProgrammeGravure.Text += "( " & Chaine_Lettre & " )" & sCRLF
                        ' --------------------------------
                        ' SI DECALAGE A CHAQUE CARACTERE
                        ' --------------------------------
                        If rbDecalageLettre.Checked = True Then
                            ' ---------------------------------------------------------------
                            ' PRISE EN COMPTE DE LA POSITION DU CARACTERE DANS LA CHAINE POUR ECRITURE DECALAGE
                            LigneIso = "N" & LTrim(Str(NbrLigne))
                            LigneIso = LigneIso & " " & txtSyntaxeDecalage.Text & " X"
                            ' With an offset for each letter, the new origin steps along by the
                            ' pitch. With a 4 mm pitch and Xdep 10, the third letter (i = 3) gets
                            ' X18, and its glyph coordinates stay unshifted.
                            LigneIso = LigneIso & LTrim(Str(sngEcartement * (i - 1) + Xdep))
                            LigneIso = LigneIso & " Y" & LTrim(Str(Ydep))
                            ' ECRITURE DE LA LIGNE
                            txtProgrammeGravure.Text += LigneIso & sCRLF
                            'NUMERO DE LIGNE SUIVANT
                            NbrLigne = NbrLigne + 10
                        End If
                        ' VERIFICATION DE LA LIGNE DU CARACTERE
                        ' -------------------------------------------------------------
                        LigneIso = "N" & LTrim(Str(NbrLigne)) & " "

                        ' The shortest complete glyph line has 11 characters: "I X1Y0-X1Y6" is the
                        ' glyph, a space, and two X/Y points. A missing glyph arrives here with
                        ' length 0, because the table entry is Nothing.
                        If Len(LigneIsoLettre) < 11 Then
                            If Len(LigneIsoLettre) = 0 Then
                                ErreurMessage = ErreurMessage & "Erreur [1] Ligne < "
                                ErreurMessage = ErreurMessage & Strings.Left(LigneIsoLettre, 1)
                                ErreurMessage = ErreurMessage & " >  : Caractère inconnu ou ligne vide."
                                ErreurMessage = ErreurMessage & sCRLF
                                sortie_boucle = 1
                            Else
                                ' A line shorter than 11 that starts with a space is the space
                                ' glyph. It writes only an "(ESPACE)" comment, and the letter
                                ' pitch still advances through i.
                                If Strings.Left(LigneIsoLettre, 1) = " " Then   ' SI C'EST UN ESPACE
                                    LigneIso = LigneIso & "(ESPACE)"     ' CONVERTIR ESPACE EN COMMENTAIRE
                                    txtProgrammeGravure.Text += LigneIso & sCRLF
                                Else
                                    ErreurMessage = ErreurMessage & "Erreur [2] Ligne < "
                                    ErreurMessage = ErreurMessage & Strings.Left(LigneIsoLettre, 1)
                                    ErreurMessage = ErreurMessage & " >  : Manque de données."
                                    ErreurMessage = ErreurMessage & sCRLF
                                    ErreurMessage = ErreurMessage & "Il faut au minimum : "
                                    ErreurMessage = ErreurMessage & sCRLF
                                    ErreurMessage = ErreurMessage & "Le caractère concerné, un espace et deux couples de points."
                                    ErreurMessage = ErreurMessage & sCRLF
                                    ErreurMessage = ErreurMessage & "Exemple :        I X1Y0-X1Y6"
                                    ErreurMessage = ErreurMessage & sCRLF
                                    sortie_boucle = 1
                                End If
                            End If
                        Else
                            ' This check only runs for lines of 11 characters or more. Shorter
                            ' lines were handled above.
                            If Mid(LigneIsoLettre, 2, 1) <> " " Then
                                ErreurMessage = ErreurMessage & "Erreur [3] Ligne < "
                                ErreurMessage = ErreurMessage & Strings.Left(LigneIsoLettre, 1)
                                ErreurMessage = ErreurMessage & " >  : Espace manquant."
                                ErreurMessage = ErreurMessage & sCRLF
                                ErreurMessage = ErreurMessage & "Le deuxième caractère de la ligne doit être un espace."
                                ErreurMessage = ErreurMessage & sCRLF
                                sortie_boucle = 1
                            End If
                        End If
                        ' POSITION DE DEPART POUR LES DONNEES
                        If sortie_boucle = 0 Then
                            ' A line starting with a space produces no moves here, whatever its
                            ' length. Only a short one yields the "(ESPACE)" comment above.
                            If Not (Strings.Left(LigneIsoLettre, 1) = " ") Then
                                ' Data starts at column 3, after the glyph character and its
                                ' separating space.
                                m = 3
                                ' LONGUEUR DE LA LIGNE DU CARACTERE
                                iTaillePolice = Len(LigneIsoLettre)
                                ' DEBUT DE LECTURE DES ARGUMENTS ET CONVERSION EN MM
                                sLigneCaractere = Mid(LigneIsoLettre, m, 1)
                                ' MODIFICATION DU POINTEUR DE LECTURE
                                m = m + 1
                                ' LECTURE DES ARGUMENTS SUIVANTS
                                Do
                                    If (sLigneCaractere) = "X" Then     ' TEST VALEUR LUE
                                        ' SI ARGUMENT X
                                        ' TEST PREMIER CARACTERE TRAITE
                                        If Mid(LigneIsoLettre, m, 1) >= "0" And Mid(LigneIsoLettre, m, 1) <= "9" Then
                                            ' LECTURE DES CHIFFRES
                                            ' AJOUT DES CARACTERES TANT QUE CE SONT DES
                                            ' CHIFFRES OU UN POINT POUR AVOIR DES DECIMALES
                                            sLigneCaractere = ""
                                            Do
                                                ' LECTURE DU CARACTERE SUIVANT
                                                sLigneCaractere = sLigneCaractere & Mid(LigneIsoLettre, m, 1)
                                                ' MODIFICATION DU POINTEUR DE LECTURE
                                                m = m + 1
                                                ' TEST DE LIGNE NON VALIDE
                                                If m > iTaillePolice + 1 Then
                                                    ErreurMessage = ErreurMessage & "Erreur [4] Ligne < " & Strings.Left(LigneIsoLettre, 1) & " > "
                                                    ErreurMessage = ErreurMessage & "caractère <" & LTrim(Str(m - 1)) & "> : "
                                                    ErreurMessage = ErreurMessage & "Fin de ligne non valide." & sCRLF
                                                    sortie_boucle = 1
                                                End If
                                            Loop While (((Mid(LigneIsoLettre, m, 1) >= "0") And (Mid(LigneIsoLettre, m, 1) <= "9")) Or Mid(LigneIsoLettre, m, 1) = ".") And sortie_boucle = 0
                                            ' CALCUL DE LA VALEUR QUI EST EN UNITES
                                            sngDecalage = Val(sLigneCaractere) * sngEchelle
                                            ' AJOUT DU DECALAGE AVEC LES X SUIVANT L'OPTION CHOISIE
                                            If rbDecalageLettre.Checked = True Then
                                                ' DECALAGE A CHAQUE LETTRE : AUCUN DECALAGE A AJOUTER ICI
                                                ArgX = LTrim(Str(sngDecalage))
                                            ElseIf rbDecalageTexte.Checked = True Then
                                                ' DECALAGE UNIQUE POUR TOUT LE TEXTE
                                                ' AJOUT DE LA LONGUEUR DU TEXTE DEJA ECRIT
                                                sngDecalage = sngDecalage + ((i - 1) * sngEcartement)
                                                ArgX = LTrim(Str(sngDecalage))
                                            ElseIf rbDecalageNon.Checked = True Then
                                                ' SANS DECALAGE PROGRAMME
                                                ' AJOUT DE LA LONGUEUR DU TEXTE DEJA ECRIT ET DE LA POSITION DE DEPART EN X
                                                sngDecalage = sngDecalage + ((i - 1) * sngEcartement) + Xdep
                                                ArgX = LTrim(Str(sngDecalage))
                                            End If
                                            ' TEST POUR L'ARGUMENT SUIVANT
                                            sLigneCaractere = Mid(LigneIsoLettre, m, 1)
                                            ' MODIFICATION DU POINTEUR DE LECTURE
                                            m = m + 1
                                            ' TEST DE LIGNE NON VALIDE
                                            If m > iTaillePolice + 1 Then
                                                ErreurMessage = ErreurMessage & "Erreur [5] Ligne < " & Strings.Left(LigneIsoLettre, 1) & " > "
                                                ErreurMessage = ErreurMessage & "caractère <" & LTrim(Str(m - 1)) & "> : "
                                                ErreurMessage = ErreurMessage & "Fin de ligne non valide." & sCRLF
                                                sortie_boucle = 1
                                            End If
                                            If sLigneCaractere = "Y" Then
                                                ' TEST PREMIER CARACTERE TRAITE (CHIFFRES)
                                                If Mid(LigneIsoLettre, m, 1) >= "0" And Mid(LigneIsoLettre, m, 1) <= "9" Then
                                                    ' LECTURE DES CHIFFRES
                                                    ' AJOUT DES CARACTERES TANT QUE CE SONT DES
                                                    ' CHIFFRES OU UN POINT POUR AVOIR DES DECIMALES
                                                    sLigneCaractere = ""
                                                    Do
                                                        ' LECTURE DU CARACTERE SUIVANT
                                                        sLigneCaractere = sLigneCaractere & Mid(LigneIsoLettre, m, 1)
                                                        ' MODIFICATION DU POINTEUR DE LECTURE
                                                        m = m + 1
                                                        ' TEST DE LIGNE NON VALIDE
                                                        If m > iTaillePolice + 1 Then
                                                            ErreurMessage = ErreurMessage & "Erreur [6] Ligne < " & Strings.Left(LigneIsoLettre, 1) & " > "
                                                            ErreurMessage = ErreurMessage & "caractère <" & LTrim(Str(m - 1)) & "> : "
                                                            ErreurMessage = ErreurMessage & "Fin de ligne non valide." & sCRLF
                                                            sortie_boucle = 1
                                                        End If
                                                    Loop While (((Mid(LigneIsoLettre, m, 1) >= "0") And (Mid(LigneIsoLettre, m, 1) <= "9")) Or Mid(LigneIsoLettre, m, 1) = ".") And sortie_boucle = 0
                                                    ' CALCUL DE LA VALEUR QUI EST EN UNITES
                                                    sngDecalage = Val(sLigneCaractere) * sngEchelle
                                                    ' AJOUT DU DECALAGE AVEC LES Y SUIVANT L'OPTION CHOISIE
                                                    If rbDecalageLettre.Checked = True Then
                                                        ' DECALAGE A CHAQUE LETTRE : AUCUN DECALAGE A AJOUTER ICI
                                                        ArgY = LTrim(Str(sngDecalage))
                                                    ElseIf rbDecalageTexte.Checked = True Then
                                                        ' DECALAGE UNIQUE POUR TOUT LE TEXTE : AUCUN DECALAGE A AJOUTER EN Y
                                                        ArgY = LTrim(Str(sngDecalage))
                                                    ElseIf rbDecalageNon.Checked = True Then
                                                        ' SANS DECALAGE PROGRAMME : AJOUT DE LA POSITION DE DEPART EN Y
                                                        sngDecalage = sngDecalage + Ydep
                                                        ArgY = LTrim(Str(sngDecalage))
                                                    End If
                                                    ' TEST POUR L'ARGUMENT SUIVANT
                                                    sLigneCaractere = Mid(LigneIsoLettre, m, 1)
                                                    ' MODIFICATION DU POINTEUR DE LECTURE
                                                    m = m + 1
                                                    ' TEST DE LIGNE NON VALIDE
                                                    If m > iTaillePolice + 1 Then
                                                        ErreurMessage = ErreurMessage & "Erreur [7] Ligne < " & Strings.Left(LigneIsoLettre, 1) & " > "
                                                        ErreurMessage = ErreurMessage & "caractère <" & LTrim(Str(m - 1)) & "> : "
                                                        ErreurMessage = ErreurMessage & "Fin de ligne non valide." & sCRLF
                                                        sortie_boucle = 1
                                                    End If
                                                    If sLigneCaractere = "R" Then       ' si ARGUMENT R
                                                        ' POUR R : H POUR SENS HORAIRE (G2) OU T POUR SENS TRIGONOMETRIQUE (G3)
                                                        ' TEST PREMIER CARACTERE TRAITE (CHIFFRES)
                                                        If Mid(LigneIsoLettre, m, 1) >= "0" And Mid(LigneIsoLettre, m, 1) <= "9" Then
                                                            ' LECTURE DES CHIFFRES
                                                            ' AJOUT DES CARACTERES TANT QUE CE SONT DES
                                                            ' CHIFFRES OU UN POINT POUR AVOIR DES DECIMALES
                                                            sLigneCaractere = ""
                                                            Do
                                                                ' LECTURE DU CARACTERE SUIVANT
                                                                sLigneCaractere = sLigneCaractere & Mid(LigneIsoLettre, m, 1)
                                                                ' MODIFICATION DU POINTEUR DE LECTURE
                                                                m = m + 1
                                                                ' TEST DE LIGNE NON VALIDE
                                                                If m > iTaillePolice + 1 Then
                                                                    ErreurMessage = ErreurMessage & "Erreur [8] Ligne < " & Strings.Left(LigneIsoLettre, 1) & " > "
                                                                    ErreurMessage = ErreurMessage & "caractère <" & LTrim(Str(m - 1)) & "> : "
                                                                    ErreurMessage = ErreurMessage & "Fin de ligne non valide." & sCRLF
                                                                    sortie_boucle = 1
                                                                End If
                                                            Loop While (((Mid(LigneIsoLettre, m, 1) >= "0") And (Mid(LigneIsoLettre, m, 1) <= "9")) Or Mid(LigneIsoLettre, m, 1) = ".") And sortie_boucle = 0
                                                            ' CALCUL DE LA VALEUR QUI EST EN UNITES
                                                            ArgR = LTrim(Str(Val(sLigneCaractere) * sngEchelle))
                                                            sLigneCaractere = Mid(LigneIsoLettre, m, 1)
                                                            ' MODIFICATION DU POINTEUR DE LECTURE
                                                            m = m + 1
                                                            ' TEST DE LIGNE NON VALIDE
                                                            If m > iTaillePolice + 1 Then
                                                                ErreurMessage = ErreurMessage & "Erreur [9] Ligne < " & Strings.Left(LigneIsoLettre, 1) & " > "
                                                                ErreurMessage = ErreurMessage & "caractère <" & LTrim(Str(m - 1)) & "> : "
                                                                ErreurMessage = ErreurMessage & "Fin de ligne non valide." & sCRLF
                                                                sortie_boucle = 1
                                                            End If
                                                            ' After the radius, "H" gives a clockwise arc (G2)
                                                            ' and "T" a counter-clockwise arc (G3). The
                                                            ' separator must follow straight after.
                                                            If sLigneCaractere = "H" Then
                                                                sLigneCaractere = Mid(LigneIsoLettre, m, 1)
                                                                ' MODIFICATION DU POINTEUR DE LECTURE
                                                                m = m + 1
                                                                ' The separator decides what happens after this
                                                                ' move: "-" cuts on, a space lifts, "#" lifts and
                                                                ' ends the glyph.
                                                                If sLigneCaractere = "-" Or sLigneCaractere = " " Or sLigneCaractere = "#" Then
                                                                    LigneIso = LigneIso & "G2 X" & ArgX & " Y" & ArgY & " R" & ArgR
                                                                    txtProgrammeGravure.Text += LigneIso & sCRLF
                                                                    ' LECTURE DU DEUXIEME CARACTERE
                                                                    sLigneCaractere = Mid(LigneIsoLettre, m, 1)
                                                                    ' MODIFICATION DU POINTEUR DE LECTURE
                                                                    m = m + 1
                                                                Else
                                                                    ' LECTURE DU DEUXIEME CARACTERE NON TROUVE
                                                                    ErreurMessage = ErreurMessage & "Erreur [10] de syntaxe : ligne < " & Strings.Left(LigneIsoLettre, 1) & " > "
                                                                    ErreurMessage = ErreurMessage & "caractère <" & LTrim(Str(m - 1)) & ">." & sCRLF
                                                                    ErreurMessage = ErreurMessage & """R"" "
                                                                    ErreurMessage = ErreurMessage & """-"" "
                                                                    ErreurMessage = ErreurMessage & "espace ou ""#"" attendu."
                                                                    ErreurMessage = ErreurMessage & sCRLF
                                                                    sortie_boucle = 1
                                                                End If
                                                            ElseIf sLigneCaractere = "T" Then
                                                                sLigneCaractere = Mid(LigneIsoLettre, m, 1)
                                                                ' MODIFICATION DU POINTEUR DE LECTURE
                                                                m = m + 1
                                                                If sLigneCaractere = "-" Or sLigneCaractere = " " Or sLigneCaractere = "#" Then
                                                                    LigneIso = LigneIso & "G3 X" & ArgX & " Y" & ArgY & " R" & ArgR
                                                                    txtProgrammeGravure.Text += LigneIso & sCRLF
                                                                    ' LECTURE DU DEUXIEME CARACTERE
                                                                    sLigneCaractere = Mid(LigneIsoLettre, m, 1)
                                                                    ' MODIFICATION DU POINTEUR DE LECTURE
                                                                    m = m + 1
                                                                Else
                                                                    ' LECTURE DU DEUXIEME CARACTERE NON TROUVE
                                                                    ErreurMessage = ErreurMessage & "Erreur [11] de syntaxe : ligne < " & Strings.Left(LigneIsoLettre, 1) & " > "
                                                                    ErreurMessage = ErreurMessage & "caractère <" & LTrim(Str(m - 1)) & ">." & sCRLF
                                                                    ErreurMessage = ErreurMessage & """R"" "
                                                                    ErreurMessage = ErreurMessage & """-"" "
                                                                    ErreurMessage = ErreurMessage & "espace ou ""#"" attendu."
                                                                    ErreurMessage = ErreurMessage & sCRLF
                                                                    sortie_boucle = 1
                                                                End If
                                                            Else
                                                                ErreurMessage = ErreurMessage & "Erreur [12] Ligne < " & Strings.Left(LigneIsoLettre, 1) & " > "
                                                                ErreurMessage = ErreurMessage & "caractère <" & LTrim(Str(m - 1)) & "> : "
                                                                ErreurMessage = ErreurMessage & "Argument de R non valide. H ou T non spécifié." & sCRLF
                                                                sortie_boucle = 1
                                                            End If
                                                        Else
                                                            ErreurMessage = ErreurMessage & "Erreur [13] Ligne < " & Strings.Left(LigneIsoLettre, 1) & " > "
                                                            ErreurMessage = ErreurMessage & "caractère <" & LTrim(Str(m - 1)) & "> : "
                                                            ErreurMessage = ErreurMessage & "Argument de R non valide." & sCRLF
                                                            sortie_boucle = 1
                                                        End If
                                                    ElseIf sLigneCaractere = "-" Or sLigneCaractere = " " Or sLigneCaractere = "#" Then
                                                        LigneIso = LigneIso & "G1 X" & ArgX & " Y" & ArgY
                                                        txtProgrammeGravure.Text += LigneIso & sCRLF
                                                        ' LECTURE DU DEUXIEME CARACTERE
                                                        sLigneCaractere = Mid(LigneIsoLettre, m, 1)
                                                        ' MODIFICATION DU POINTEUR DE LECTURE
                                                        m = m + 1
                                                    Else
                                                        ' MESSAGE D'ERREUR POUR DEUXIEME CARACTERE
                                                        ErreurMessage = ErreurMessage & "Erreur [14] de syntaxe : ligne < " & Strings.Left(LigneIsoLettre, 1) & " > "
                                                        ErreurMessage = ErreurMessage & "caractère <" & LTrim(Str(m - 1)) & ">." & sCRLF
                                                        ErreurMessage = ErreurMessage & """R"" "
                                                        ErreurMessage = ErreurMessage & """-"" "
                                                        ErreurMessage = ErreurMessage & "espace ou ""#"" attendu."
                                                        ErreurMessage = ErreurMessage & sCRLF
                                                        sortie_boucle = 1
                                                    End If
                                                Else
                                                    ErreurMessage = ErreurMessage & "Erreur [15] Ligne < " & Strings.Left(LigneIsoLettre, 1) & " > "
                                                    ErreurMessage = ErreurMessage & "caractère <" & LTrim(Str(m - 1)) & "> : "
                                                    ErreurMessage = ErreurMessage & "Argument de Y non valide." & sCRLF
                                                    sortie_boucle = 1
                                                End If
                                            Else  ' Y ATTENDU APRES L'ARGUMENT X
                                                ErreurMessage = ErreurMessage & "Erreur [16] Ligne < " & Strings.Left(LigneIsoLettre, 1) & " > "
                                                ErreurMessage = ErreurMessage & "caractère <" & LTrim(Str(m - 1)) & "> : "
                                                ErreurMessage = ErreurMessage & "Y manquant." & sCRLF
                                                sortie_boucle = 1
                                            End If
                                        Else  ' ARGUMENT DE X NON NUMERIQUE
                                            ErreurMessage = ErreurMessage & "Erreur [17] Ligne < " & Strings.Left(LigneIsoLettre, 1) & " > "
                                            ErreurMessage = ErreurMessage & "caractère <" & LTrim(Str(m - 1)) & "> : "
                                            ErreurMessage = ErreurMessage & "Argument de X non valide." & sCRLF
                                            sortie_boucle = 1
                                        End If
                                    Else  ' X ATTENDU EN PREMIER
                                        ErreurMessage = ErreurMessage & "Erreur [18] Ligne < " & Strings.Left(LigneIsoLettre, 1) & " > "
                                        ErreurMessage = ErreurMessage & "caractère <" & LTrim(Str(m - 1)) & "> : "
                                        ErreurMessage = ErreurMessage & "X manquant." & sCRLF
                                        sortie_boucle = 1
                                    End If
                                    ' The line number moves on once per segment, including a
                                    ' segment that failed. On error no move line is written, so
                                    ' numbering may skip.
                                    NbrLigne = NbrLigne + 10
                                    ' GESTION DES POSITIONNEMENTS EN Z
                                    ' SI "-" : DESCENTE A LA PROFONDEUR DE GRAVURE
                                    ' -----------------------------------------------------------------------------------------------------
                                    If Mid(LigneIsoLettre, m - 2, 1) = "-" Then
                                        ' A "-" plunges to cutting depth only when the tool is
                                        ' raised, so the move written just before it (the first
                                        ' point of a stroke) is made at the retract plane. Later
                                        ' "-" segments cut at depth with no further Z line.
                                        If etat_postionnement = 1 Then ' SI POSITION REMONTEE
                                            ' The cutting height is measured from the surface.
                                            ' With the defaults, Z 0 and depth 0.5 give Z-0.5. The
                                            ' retract plane is an absolute height, not one above
                                            ' Z.
                                            sngZGravure = Z - sngProfondeurGravure
                                            LigneIso = "N" & LTrim(Str(NbrLigne)) & " G1 Z" & LTrim(Str(sngZGravure))
                                            txtProgrammeGravure.Text += LigneIso & sCRLF
                                            NbrLigne = NbrLigne + 10    ' INCREMENTATION LIGNE
                                            etat_postionnement = 0
                                        End If
                                        LigneIso = "N" & LTrim(Str(NbrLigne)) & " "
                                    Else
                                        ' A space raises the tool and sets the state back to 1, so
                                        ' the next "-" plunges again before cutting. This is how
                                        ' one glyph holds several separate strokes.
                                        If Mid(LigneIsoLettre, m - 2, 1) = " " Then
                                            ' SI ESPACE : REMONTEE AU PLAN DE REMONTEE
                                            etat_postionnement = 1
                                            LigneIso = "N" & LTrim(Str(NbrLigne)) & " G1 Z" & LTrim(Str(sngZPlanRemontee))
                                            txtProgrammeGravure.Text += LigneIso & sCRLF
                                            NbrLigne = NbrLigne + 10    ' INCREMENTATION LIGNE
                                            LigneIso = "N" & LTrim(Str(NbrLigne)) & " "
                                        ElseIf Mid(LigneIsoLettre, m - 2, 1) = "#" Then
                                            ' SI "#" : REMONTEE AU PLAN DE REMONTEE EN FIN DE CARACTERE
                                            LigneIso = "N" & LTrim(Str(NbrLigne)) & " G1 Z" & LTrim(Str(sngZPlanRemontee))
                                            txtProgrammeGravure.Text += LigneIso & sCRLF
                                            NbrLigne = NbrLigne + 10    ' INCREMENTATION LIGNE
                                        End If
                                    End If
                                ' FIN DE LA LECTURE DE LA LIGNE DU CARACTERE
                                Loop Until sortie_boucle = 1 Or m > iTaillePolice
                                ' VERIFICATION QUE LA LIGNE DU CARACTERE SE TERMINE PAR "#"
                                If Mid(LigneIsoLettre, m - 2, 1) <> "#" Then
                                    ErreurMessage = ErreurMessage & "Erreur [19] Ligne < " & Strings.Left(LigneIsoLettre, 1) & " > "
                                    ErreurMessage = ErreurMessage & "caractère <" & LTrim(Str(m - 1)) & "> : "
                                    ErreurMessage = ErreurMessage & "Fin de ligne non valide." & sCRLF
                                    ErreurMessage = ErreurMessage & """#"" attendu." & sCRLF
                                    sortie_boucle = 1
                                End If
                            End If
                        End If
                        i = i + 1
                    Loop While (i <= Len(sTexte)) And (sortie_boucle = 0)    ' FIN DU POSITIONNEMENT
                    ' The end comment and the confirmation appear only when every character went
                    ' through without error.
                    If sortie_boucle = 0 Then
                        txtProgrammeGravure.Text += "( FIN GRAVURE )" & sCRLF
                        MessageBox.Show("Gravure terminée.", "GravIso", MessageBoxButtons.OK, MessageBoxIcon.None)
                    End If
                    ' TEST FIN DE GRAVURE SUR ERREUR A L'INTERIEUR DE LA POLICE
                    If sortie_boucle = 1 Then
                        ' ------------------------------------------------------------
                        ' AFFICHAGE DE L'ERREUR ET DU POINT DE PLANTAGE
                        ' AFFICHAGE DU NOM DU FICHIER POLICE POUR REFERENCE
                        Dim fmError As New frmGravIsoErreur
                        fmError.lblNomFichierPolice.Text = sNomFichierPolice
                        fmError.lblDescriptionErreur.Text = ErreurMessage
                        ErreurMessage = "-------------------------------------------------------------------------"
                        ErreurMessage = ErreurMessage & sCRLF
                        ErreurMessage = ErreurMessage & LigneIsoLettre
                        ErreurMessage = ErreurMessage & sCRLF
                        ErreurMessage = ErreurMessage & "------------------------------------------------------------------------"
                        ErreurMessage = ErreurMessage & sCRLF
                        ' The ruler covers 50 columns. Positions past 50 have no mark.
                        ErreurMessage = ErreurMessage & "12345678901234567890123456789012345678901234567890"
                        ErreurMessage = ErreurMessage & sCRLF
                        ErreurMessage = ErreurMessage & "         1         2         3         4         5"
                        ErreurMessage = ErreurMessage & sCRLF
                        ErreurMessage = ErreurMessage & "------------------------------------------------------------------------"
                        fmError.txtLocalisationErreur.Text = ErreurMessage
                        fmError.txtLocalisationErreur.SelectionStart = 0
                        fmError.ShowDialog()
                        fmError.Close()
                    End If
                Else                                        ' MESSAGE SI AUCUN TEXTE A GRAVER
                    MessageBox.Show("Il faut saisir un texte à graver !", "Erreur sur GravIso", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else                                            ' MESSAGE SI AUCUNE ECHELLE DEFINIE
                MessageBox.Show("Il faut saisir une échelle !", "Erreur sur GravIso", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else                                                ' MESSAGE SI AUCUNE POLICE CHOISIE
            MessageBox.Show("Il faut choisir une police !", "Erreur sur GravIso", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class
