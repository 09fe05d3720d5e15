Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Drawing.Printing
Imports System
Imports System.Drawing
''' <summary>
''' Checks the loaded ISO program against the rules of the machine's .fvr file and lists each
''' violation in txtResultatVerif, which can be printed.
''' </summary>
Public Class frmFastVerif
    Inherits System.Windows.Forms.Form
    Dim sNomFichierVerif As String
    Dim iNumeroPage As Integer
    Dim sTexte As String
    Dim iNbLignesTexte As Integer
    Dim sLignesTexte(10000) As String
    Dim PoliceAimprimer As New Font("Arial", 11)

    Sub frmFastVerif_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Affichage dans les labels le nom du fichier de vérification
        lblNomFichier.Text = ""
        lblAction.Text = ""
        txtResultatVerif.Text = ""
        lblNombreRegles.Text = ""

        ' The rule file has the machine file's name with its last three characters replaced by
        ' fvr, e.g. machine1.cfg gives machine1.fvr.
        sNomFichierVerif = Strings.Left(sFichierMachine, Len(sFichierMachine) - 3) & "fvr"
        If IO.File.Exists(sNomFichierVerif) = True Then
            lblNomFichier.Text = sNomFichierVerif
        Else
            sNomFichierVerif = ""
            MessageBox.Show("Pas de fichier de vérification disponible pour cette machine !", "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Hide()
        End If
    End Sub

    Private Sub btnLancerVerif_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLancerVerif.Click
        VerifierProgramme()
    End Sub

    Private Sub BtnMontrerRegles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMontrerRegles.Click
        MontrerRegles()
    End Sub

    Public Sub btnImprimerResultat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimerResultat.Click
        'Imprimer le contenu de la zone de texte où sont affichées les règles
        Dim iNumeroCarriageReturnTemp As Integer
        Dim PositionCarriageReturnTemp As Integer
        Dim PositionDebut As Integer
        Dim PositionFin As Integer
        If txtResultatVerif.Text <> "" Then
            If MessageBox.Show("Imprimer le contenu de la zone de texte ?", "FastISO Imprimer", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                dlgImprimeDocument.Document = pdImprimeDocument
                dlgImprimeDocument.PrinterSettings = pdImprimeDocument.PrinterSettings
                dlgImprimeDocument.AllowSomePages = True

                If dlgImprimeDocument.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    'Remplissage de la variable sTexte avec le texte à imprimer et distribution
                    'des différentes lignes du texte dans le tableau sLignesTexte
                    sTexte = txtResultatVerif.Text
                    iNbLignesTexte = 0
                    PositionDebut = 1
                    Do
                        ' Counts the CRLF-separated lines. Jumping 3 past PositionFin skips CR and
                        ' LF: in "ab"+CRLF+"cd" the CR is at 3, PositionFin is 2 and the next line
                        ' starts at 5.
                        PositionCarriageReturnTemp = InStr(PositionDebut, sTexte, sCRLF)
                        If PositionCarriageReturnTemp <> 0 Then PositionFin = PositionCarriageReturnTemp - 1
                        iNbLignesTexte = iNbLignesTexte + 1
                        PositionDebut = PositionFin + 3
                    Loop Until PositionCarriageReturnTemp = 0
                    'Décompte des différentes lignes de texte et répartition de ces lignes dans le
                    'tableau sLignesTexte
                    Array.Clear(sLignesTexte, 0, sLignesTexte.Length)
                    ' sLignesTexte was cleared above so that the first Nothing after the text ends
                    ' printing. Otherwise, lines from an earlier, longer text would print again.
                    PositionDebut = 1
                    ' Lines go to indices 1..n and index 0 stays unused, so the array takes at
                    ' most 10000 lines.
                    iNumeroCarriageReturnTemp = 1
                    Do
                        PositionCarriageReturnTemp = InStr(PositionDebut, sTexte, sCRLF)
                        'Si CRLF est trouvé, extraction de la ligne de caractères située entre
                        'la position de début PositionDebut et Carriage Return
                        If PositionCarriageReturnTemp <> 0 Then
                            PositionFin = PositionCarriageReturnTemp - 1
                            sLignesTexte(iNumeroCarriageReturnTemp) = Mid(sTexte, PositionDebut, PositionFin - PositionDebut + 1)
                        Else
                            ' The last line has no CRLF and runs to the end of the text.
                            sLignesTexte(iNumeroCarriageReturnTemp) = Mid(sTexte, PositionDebut)
                        End If
                        iNumeroCarriageReturnTemp = iNumeroCarriageReturnTemp + 1
                        PositionDebut = PositionFin + 3
                    Loop Until PositionCarriageReturnTemp = 0
                    'LANCEMENT DE L'IMPRESSION EN APPELANT L'EVENEMENT PRINTPAGE
                    pdImprimeDocument.Print()
                End If
            End If
        Else
            MessageBox.Show("Il n'y a rien à imprimer !", "FastISO Imprimer", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' PrintPage derives the array index from iNumeroPage, so without this reset a second print
    ''' would start past the text.
    ''' </summary>
    Private Sub pdImprimeDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdImprimeDocument.BeginPrint
        'Remise à zéro indispensable du compteur iNumeroPage
        iNumeroPage = 0
    End Sub

    Private Sub pdImprimeDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdImprimeDocument.PrintPage
        Dim iNumeroLigne As Integer
        Dim sTexteLigne As String
        Dim fPositionLigneImprime As Single = 0
        Dim nLeftMargin As Single, nTopMargin As Single
        Dim nLignesMaxParPage As Single
        iNumeroLigne = 0
        sTexteLigne = Nothing
        nLeftMargin = e.MarginBounds.Left
        nTopMargin = e.MarginBounds.Top
        ' Lines per page is the margin height divided by the font's line height, rounded down. For
        ' example, 900 / 18 = 50, so page 2 (iNumeroPage 1) starts at sLignesTexte(51).
        nLignesMaxParPage = 0
        'Calcul du nombre de lignes maximal affichable sur une page
        nLignesMaxParPage = Int(e.MarginBounds.Height / PoliceAimprimer.GetHeight(e.Graphics))
        'Imprimer une seule page au cours de l'événement PrintPage
        While iNumeroLigne < nLignesMaxParPage
            'Charger une ligne du texte sTexte à partir du tableau sLignesTexte
            sTexteLigne = sLignesTexte(CInt(nLignesMaxParPage * iNumeroPage + iNumeroLigne + 1))
            ' Nothing marks the end of the text. Blank lines are "" and still print.
            If sTexteLigne Is Nothing Then Exit While
            'Calcul de la position de la ligne à imprimer en coordonnées
            fPositionLigneImprime = nTopMargin + (iNumeroLigne * PoliceAimprimer.GetHeight(e.Graphics))
            'Afficher la ligne de texte à imprimer dans la marge spécifiée
            e.Graphics.DrawString(sTexteLigne, PoliceAimprimer, Brushes.Black, nLeftMargin, fPositionLigneImprime, New StringFormat())
            iNumeroLigne = iNumeroLigne + 1
        End While
        ' Another page is requested only when this page was filled, since sTexteLigne is then the
        ' last line printed rather than Nothing.
        iNumeroPage = iNumeroPage + 1
        'SI LE TEXTE NE TIENT PAS SUR UNE SEULE PAGE ON APPELLE A NOUVEAU
        'L'EVENEMENT PRINTPAGE AUTOMATIQUEMENT
        If Not sTexteLigne Is Nothing Then e.HasMorePages = True Else e.HasMorePages = False
    End Sub
    
    'Sortie de la fenêtre de vérification
	Private Sub btnSortir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSortir.Click
        Me.Hide()
	End Sub
	
	Private Sub MontrerRegles()
        Dim StreamLecture As IO.StreamReader
		If sNomFichierVerif <> "" Then
            StreamLecture = New IO.StreamReader(sNomFichierVerif)
			txtResultatVerif.Text = ""
            lblAction.Text = "Affichage des règles contenues dans le fichier " & sNomFichierVerif
			txtResultatVerif.Text = StreamLecture.ReadToEnd()
			StreamLecture.Close()
		Else
            MessageBox.Show("Impossible d'afficher les règles." & sCRLF & "Il n'y a pas de fichier de vérification" & sCRLF & "associé à cette machine !", "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		End If
	End Sub

	''' <summary>
	''' Runs in three stages. First it counts the rules and checks the closing -. Then it parses
	''' every rule into tab_regles. Last, it strips comments from the program and tests each
	''' occurrence of each SI. It stops at the first fault in the rule file or at an unclosed
	''' comment.
	''' </summary>
	Private Sub VerifierProgramme()
        Dim ChaineTemp, ChainePreviousTemp As String
        Dim i, j, k As Integer
        Dim l As Integer
        Dim StreamLecture As IO.StreamReader
        Dim erreur, num_erreur As Integer
        Dim total_regles As Integer
        Dim tab_regles(,) As String
        Dim tab_si(20), tab_chercher(20) As String
        Dim cmnt_si As String
        Dim positionfin, position As Integer
        Dim position_to_check As Integer
        Dim indicegauche As Integer
        Dim indicedroit, indice, indice_si As Integer
        Dim nb_chercher, nb_trouver As Integer
        Dim tab_trouver2(20) As String
        '*****************************************************
        ' CONTROLES PRELIMINAIRES DE FORME DU FICHIER
        ' REGLES DE VERIFICATION
        '*****************************************************
        If sNomFichierVerif <> "" Then
            total_regles = 0
            lblAction.Text = "Chargement du fichier " & sNomFichierVerif & " ..."
            StreamLecture = New IO.StreamReader(sNomFichierVerif)
            '------------------------------------------------------------------
            'PASSE 1 : chargement du fichier de vérification des programmes
            '------------------------------------------------------------------
            'Lecture zigzag du fichier pour dénombrer le nombre de règles
            ChaineTemp = ""
            ' ChainePreviousTemp ends as the file's last line, or "" on an empty file. The count
            ' sizes tab_regles and bounds the parse loop of pass 2.
            Do
                ChainePreviousTemp = ChaineTemp
                ChaineTemp = StreamLecture.ReadLine()
                If UCase(Strings.Left(ChaineTemp, 2)) = "SI" Then
                    total_regles = total_regles + 1
                End If
            Loop Until ChaineTemp Is Nothing
            StreamLecture.Close()
            lblNombreRegles.Text = Str(total_regles)
            '------------------------------------------------------------------
            'PASSE 2 : vérifier la syntaxe du fichier de règles
            '------------------------------------------------------------------
            If ChainePreviousTemp <> "-" Then
                ChaineTemp = "Le fichier " & sNomFichierVerif & " doit se terminer par" & sCRLF
                ChaineTemp = ChaineTemp & "une ligne contenant le caractère """ & "-" & """," & sCRLF
                ChaineTemp = ChaineTemp & "or la dernière ligne est "
                If ChainePreviousTemp = "" Then
                    ChaineTemp = ChaineTemp & "une ligne vide."
                Else
                    ChaineTemp = ChaineTemp & ":" & sCRLF & """" & ChainePreviousTemp & """"
                End If
                ChaineTemp = ChaineTemp & sCRLF & sCRLF & "Vérification annulée"
                MessageBox.Show(ChaineTemp, "Erreur sur le fichier de vérification", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else 'Vérification du fichier fvr ligne par ligne
                lblAction.Text = "Vérification de la syntaxe du fichier " & sNomFichierVerif & " ..."
                ' Rows run 1..total_regles and columns 1..7. Column 1 is the SI text and 2 its
                ' comment, 3 the CHERCHER direction AV/AP, 4 the TROUVER list and 5 its comment, 6
                ' the optional second direction and 7 its list. Row 0 and column 0 are unused.
                ReDim tab_regles(total_regles, 7)
                StreamLecture = IO.File.OpenText(sNomFichierVerif)
                erreur = 0
                k = 0
                ' Each rule reads SI, CHERCHER AVANT|APRES, TROUVER, an optional AVANT|APRES line,
                ' then -. Lines starting with ' are skipped before each of these, except the
                ' closing - that follows the optional line. Parsing stops at the first syntax
                ' error.
                Do
                    k = k + 1
                    ChaineTemp = StreamLecture.ReadLine()
                    While Strings.Left(ChaineTemp, 1) = "'"
                        ChaineTemp = StreamLecture.ReadLine()
                    End While
                    If UCase(Strings.Left(ChaineTemp, 2)) = "SI" Then
                        ' The instruction starts at column 4, after "SI ". Everything from the
                        ' first space on, space included, is the comment used in messages.
                        If InStr(4, ChaineTemp, " ") = 0 Then
                            tab_regles(k, 1) = Mid(ChaineTemp, 4)
                            tab_regles(k, 2) = ""
                        Else
                            tab_regles(k, 1) = Mid(ChaineTemp, 4, InStr(4, ChaineTemp, " ") - 4)
                            tab_regles(k, 2) = Mid(ChaineTemp, InStr(4, ChaineTemp, " "))
                        End If
                        ChaineTemp = StreamLecture.ReadLine()
                        While Strings.Left(ChaineTemp, 1) = "'"
                            ChaineTemp = StreamLecture.ReadLine()
                        End While
                        If UCase(Strings.Left(ChaineTemp, 8)) = "CHERCHER" Then
                            ' The direction word may appear anywhere from column 10, after
                            ' "CHERCHER ". AVANT is tested first.
                            If InStr(10, UCase(ChaineTemp), "AVANT") <> 0 Then
                                tab_regles(k, 3) = "AV"
                            ElseIf InStr(10, UCase(ChaineTemp), "APRES") <> 0 Then
                                tab_regles(k, 3) = "AP"
                            Else
                                Call AfficheErreur("ne comporte pas d'argument valable après l'instruction CHERCHER à la deuxième ligne. Il doit y avoir AVANT ou APRES", k)
                                erreur = 1
                            End If
                            ChaineTemp = StreamLecture.ReadLine()
                            While Strings.Left(ChaineTemp, 1) = "'"
                                ChaineTemp = StreamLecture.ReadLine()
                            End While
                            If UCase(Strings.Left(ChaineTemp, 7)) = "TROUVER" Then
                                ' The list starts at column 9, after "TROUVER ". Everything from
                                ' the first space on, space included, is its comment.
                                If InStr(9, ChaineTemp, " ") = 0 Then
                                    tab_regles(k, 4) = Mid(ChaineTemp, 9)
                                    tab_regles(k, 5) = ""
                                Else
                                    tab_regles(k, 4) = Mid(ChaineTemp, 9, InStr(9, ChaineTemp, " ") - 9)
                                    tab_regles(k, 5) = Mid(ChaineTemp, InStr(9, ChaineTemp, " "))
                                End If
                                ChaineTemp = StreamLecture.ReadLine()
                                While Strings.Left(ChaineTemp, 1) = "'"
                                    ChaineTemp = StreamLecture.ReadLine()
                                End While
                                If ChaineTemp <> "-" Then
                                    ' AVANT or APRES plus a space take 6 characters, so at least
                                    ' one more is needed for the list at column 7.
                                    If Len(ChaineTemp) >= 7 Then
                                        If UCase(Strings.Left(ChaineTemp, 5)) = "AVANT" Then
                                            tab_regles(k, 6) = "AV"
                                            tab_regles(k, 7) = Mid(ChaineTemp, 7)
                                        ElseIf UCase(Strings.Left(ChaineTemp, 5)) = "APRES" Then
                                            tab_regles(k, 6) = "AP"
                                            tab_regles(k, 7) = Mid(ChaineTemp, 7)
                                        Else
                                            Call AfficheErreur("comporte une quatrième ligne qui ne commence pas par l'instruction AVANT ou APRES", k)
                                            erreur = 1
                                        End If
                                    Else
                                        Call AfficheErreur("comporte une quatrième ligne contenant une instruction AVANT ou APRES suivie d'un paramètre non valide", k)
                                        erreur = 1
                                    End If
                                    If erreur = 0 Then
                                        ChaineTemp = StreamLecture.ReadLine()
                                        If ChaineTemp <> "-" Then
                                            Call AfficheErreur("doit se terminer par un -", k)
                                            erreur = 1
                                        End If
                                    End If
                                Else
                                    tab_regles(k, 6) = ""
                                    tab_regles(k, 7) = ""
                                End If
                            Else
                                Call AfficheErreur("ne comporte pas d'instruction TROUVER à la troisième ligne", k)
                                erreur = 1
                            End If
                        Else
                            Call AfficheErreur("ne comporte pas d'instruction CHERCHER à la deuxième ligne", k)
                            erreur = 1
                        End If
                    Else
                        Call AfficheErreur("ne commence pas par l'instruction SI", k)
                        erreur = 1
                    End If
                Loop Until k = total_regles Or erreur = 1
                StreamLecture.Close()
                '************************************
                ' DEBUT DE LA VERIFICATION DU PROGRAMME
                '************************************
                If erreur = 0 Then
                    ' Work on a copy so the loaded program text keeps its comments.
                    ChaineTemp = sProgrammeISO
                    'Suppression des commentaires du programme ISO
                    erreur = 0
                    num_erreur = 0
                    i = 0
                    ' Removes every "(...)" span. The first ) closes it, so parentheses do not
                    ' nest. Example: G1(AB)X becomes G1X.
                    Do
                        i = i + 1
                        If Mid(ChaineTemp, i, 1) = "(" Then
                            j = i
                            Do
                                j = j + 1
                            Loop Until Mid(ChaineTemp, j, 1) = ")" Or j >= Len(ChaineTemp)
                            ' An unclosed ( runs to the end of the text, or stands last, and
                            ' cancels the whole check.
                            If j >= Len(ChaineTemp) And Mid(ChaineTemp, j, 1) <> ")" Then
                                ChainePreviousTemp = "Le programme ISO à vérifier comporte un" & sCRLF
                                ChainePreviousTemp = ChainePreviousTemp & "commentaire commençant par le caractère (" & sCRLF
                                ChainePreviousTemp = ChainePreviousTemp & "qui ne se termine pas par un caractère )."
                                ChainePreviousTemp = ChainePreviousTemp & sCRLF & sCRLF & "Vérification annulée"
                                MsgBox(ChainePreviousTemp, MsgBoxStyle.OkOnly, "Erreur sur le programme ISO")
                                erreur = 1
                            Else
                                ChaineTemp = Strings.Left(ChaineTemp, i - 1) & Strings.Right(ChaineTemp, Len(ChaineTemp) - j)
                                ' Step back so the character that moved into position i is
                                ' examined too, for instance a ( right after the removed ).
                                i = i - 1
                            End If
                        End If
                    Loop Until i >= Len(ChaineTemp) Or erreur = 1
                    'Balayage du programme ISO pour détecter une erreur
                    ' -> instruction SI
                    ' -> instruction CHERCHER AVANT / APRES
                    ' -> instruction TROUVER
                    If erreur = 0 Then
                        txtResultatVerif.Text = ""
                        l = 0
                        Do
                            l = l + 1
                            lblAction.Text = "Vérification du programme ISO : Règle n°" & Mid(Str(l), 2)

                            '-------------------------------------------
                            ' ECRITURE 1ère partie VERIFICATIONS DU PROGRAMME
                            '-------------------------------------------
                            'TRAITEMENT DES VIRGULES POSSIBLE DANT LE SI
                            indicegauche = 0
                            If InStr(tab_regles(l, 1), ",") = 0 Then 'le si ne contient pas plusieurs arguments
                                indicegauche = 1
                                tab_si(1) = tab_regles(l, 1)
                            Else
                                indicedroit = 1
                                Do
                                    indice = InStr(indicedroit, tab_regles(l, 1), ",")
                                    If indice = 0 Then
                                        indice = Len(tab_regles(l, 1)) + 1
                                    End If
                                    indicegauche = indicegauche + 1
                                    tab_si(indicegauche) = Mid(tab_regles(l, 1), indicedroit, indice - indicedroit)
                                    indicedroit = indice + 1
                                Loop Until indice >= Len(tab_regles(l, 1))
                            End If

                            ' Chaque fonction du SI est cherchée à son tour dans le programme.
                            For indice_si = 1 To indicegauche
                            position = 0
                            Do

                                ' Each pass looks for the next occurrence one character after the
                                ' previous one, so every occurrence is checked and reported on its
                                ' own.
                                position = InStr(position + 1, ChaineTemp, tab_si(indice_si))
                                If position <> 0 Then
                                    If position = 1 Then
                                        cmnt_si = ""
                                    Else
                                        ' Walk back to the nearest N and take the text up to the
                                        ' next space as the block label for the message. Example:
                                        ' in "N20 G41", G41 at 5 gives N20. With no N before it,
                                        ' the scan stops at 1 and the first word of the program is
                                        ' taken.
                                        indice = position
                                        Do
                                            indice = indice - 1
                                        Loop Until Mid(ChaineTemp, indice, 1) = "N" Or indice = 1
                                        If InStr(indice, ChaineTemp, " ") <> 0 Then
                                            cmnt_si = Mid(ChaineTemp, indice, InStr(indice, ChaineTemp, " ") - indice)
                                        Else
                                            cmnt_si = ""
                                        End If
                                    End If
                                    'analyse du chercher
                                    ' traitement des virgules possible derrière l'instruction
                                    'chercher 
                                    'afin de prendre en compte un texte plus grand que les caractères entre les virgules
                                    indicegauche = 1
                                    nb_chercher = 0
                                    Do
                                        ' Splits column 4 on commas into tab_chercher(1..n).
                                        ' Example: G40,G41 gives G40 and G41. The arrays hold at
                                        ' most 20 entries.
                                        indicedroit = InStr(indicegauche, tab_regles(l, 4), ",")
                                        If indicedroit = 0 Then
                                            indicedroit = Len(tab_regles(l, 4)) + 1
                                        End If

                                        nb_chercher = nb_chercher + 1
                                        tab_chercher(nb_chercher) = Mid(tab_regles(l, 4), indicegauche, indicedroit - indicegauche)
                                        indicegauche = indicedroit + 1
                                    Loop Until indicedroit >= Len(tab_regles(l, 4))

                                    'Analyse si la ou les instruction de la colonne trouver est
                                    ' RIEN qui veut dir qu'aucune instruction ne doit suivre le si
                                    If UCase(tab_chercher(1)) = "RIEN" And nb_chercher = 1 Then
                                        If tab_regles(l, 3) = "AV" Then 'SI AVANT
                                            If position = 1 Then ' GOOD le SI ne suit aucune instruction
                                                erreur = 0

                                            Else 'error il y a une instruction avant le SI
                                                erreur = 1
                                            End If
                                        ElseIf tab_regles(l, 3) = "AP" Then 'le champ chercher est après
                                            ' The SI must end on the last character of the text.
                                            ' Example: with a length of 50, a 3-character SI at 48
                                            ' passes.
                                            If (position + Len(tab_si(indice_si)) - 1) = Len(ChaineTemp) Then
                                                'GOOD le SI ne doit être suivit d'aucune instructon
                                                erreur = 0

                                            Else 'error il y a une instruction après le SI
                                                erreur = 1
                                            End If

                                        End If

                                    Else
                                        'Cas où le champs trouver contient une instruction différente de
                                        'RIEN
                                        'traitement des virgules possible derrière l'instruction 
                                        'trouver 
                                        'afin de prendre en compte un texte plus grand que les caractères entre les virgules

                                        indicegauche = 1
                                        nb_trouver = 0
                                        If tab_regles(l, 6) <> "" Then 'il existe un deuxième AVANT -APRES
                                            Do
                                                indicedroit = InStr(indicegauche, tab_regles(l, 7), ",")
                                                If indicedroit = 0 Then
                                                    indicedroit = Len(tab_regles(l, 7)) + 1
                                                End If
                                                nb_trouver = nb_trouver + 1
                                                tab_trouver2(nb_trouver) = Mid(tab_regles(l, 7), indicegauche, indicedroit - indicegauche)
                                                indicegauche = indicedroit + 1
                                            Loop Until indicedroit >= Len(tab_regles(l, 7))
                                        End If

                                        ' recherche du chercher trouver
                                        ' pour chaque chercher trouver
                                        erreur = 1
                                        For i = 1 To nb_chercher 'nb_chercher correspond au nombre de chercher trouver de l'instruction si

                                            ' A trailing # asks for a plain substring match, so
                                            ' the entry may be followed by a digit. Without it,
                                            ' ChercherAvAp rejects matches followed by a digit.
                                            ' The # is removed only in the working copy; column 4
                                            ' keeps it, which is why ErreurIso strips it again.
                                            If Strings.Right(tab_chercher(i), 1) = "#" Then
                                                tab_chercher(i) = Strings.Left(tab_chercher(i), Len(tab_chercher(i)) - 1)
                                                position_to_check = CherchAvAp(position, tab_regles(l, 3), ChaineTemp, tab_chercher(i))
                                            Else
                                                position_to_check = ChercherAvAp(position, tab_regles(l, 3), ChaineTemp, tab_chercher(i))
                                            End If

                                            'analyse de la position de l'instruction
                                            If tab_regles(l, 6) = "" Then 'fin du traitement il n'y pas de deuxième chercher trouver
                                                If VerifPosition(position_to_check, tab_regles(l, 3), position, "", 0) = 1 Then
                                                    erreur = 0
                                                End If

                                            Else ' il existe un deuxième chercher/trouver 

                                                For j = 1 To nb_trouver

                                                    ' The second instruction is searched from the SI
                                                    ' position in the same direction as the first
                                                    ' search. When it is absent, the check falls back to
                                                    ' the one without it.
                                                    positionfin = ChercherAvAp(position, tab_regles(l, 3), ChaineTemp, tab_trouver2(j))
                                                    If positionfin = 0 Then 'le chercher n'est pas trouvé
                                                        If VerifPosition(position_to_check, tab_regles(l, 3), position, "", 0) = 1 Then
                                                            erreur = 0
                                                        End If
                                                    Else
                                                        'Si une des instruction est trouvée
                                                        'Vérification de la position
                                                        If VerifPosition(position_to_check, tab_regles(l, 3), position, tab_regles(l, 6), positionfin) = 1 Then
                                                            erreur = 0
                                                        End If
                                                    End If
                                                Next j

                                            End If

                                        Next i

                                    End If
                                    ' One error is counted per failing occurrence, and the flag is
                                    ' reset so the next occurrence starts clean.
                                    If erreur = 1 Then
                                        Call ErreurIso(l, cmnt_si, tab_si(indice_si), tab_regles(l, 2), tab_regles(l, 3), tab_regles(l, 4), tab_regles(l, 5), tab_regles(l, 6), tab_regles(l, 7))
                                        num_erreur = num_erreur + 1
                                        erreur = 0
                                    End If
                                End If
                            Loop Until position = 0
                            Next indice_si
                        Loop Until l = total_regles

                        '*********************************
                        ' FIN	 DE LA VERIFICATION 
                        '*********************************

                        If num_erreur = 0 Then
                            lblAction.Text = "Vérification terminée : pas d'erreur détectée."
                        ElseIf num_erreur = 1 Then
                            lblAction.Text = "Vérification terminée : 1 erreur détectée."
                        Else
                            lblAction.Text = "Vérification terminée :" & Str(num_erreur) & " erreurs détectées."
                        End If
                    End If
                Else
                    lblAction.Text = "Erreur de syntaxe dans le fichier " & lblNomFichier.Text & " ."
                End If
            End If
        Else
            MessageBox.Show("Impossible de vérifier le programme" & sCRLF & "Il n'y a pas de fichier de vérification" & sCRLF & "associé à cette machine !", "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

	Private Sub AfficheErreur(ByVal msg_erreur As String, ByVal num_regle As Integer)
        Dim temp As String
        temp = "Erreur de syntaxe dans le fichier " & lblNomFichier.Text
        temp = temp & " qui contient les règles de vérification."
        ' Mid(Str(n), 2) drops the leading space that Str puts before a positive number.
        temp = temp & sCRLF & "La règle n°" & Mid(Str(num_regle), 2) & " "
        temp = temp & msg_erreur & "."
		MessageBox.Show(temp, "Erreur de syntaxe", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Scans one character at a time from depart, backward for AV and forward otherwise. It returns
	''' the first position where atrouver starts, or 0 once it leaves 1..Len(texte). The scan
	''' includes depart itself, and an empty atrouver matches there at once.
	''' </summary>
	Private Function CherchAvAp(ByVal depart As Long, ByVal avap As String, ByVal texte As String, ByVal atrouver As String) As Long
		Dim i As Integer
		Dim sens, stopBoucle As Integer
		
		'TEST de position
		
		i = CInt(depart)
		
		'Détermine le sens de la recherche.
		If UCase(avap) = "AV" Then
			'AVANT --> sens = sens inverse
			sens = -1
		Else
			'APRES --> sens = sens positif
			sens = 1
		End If
		
		stopBoucle = 0
        Do  'Avec stop 0 la recherche continue
            If i <= 0 Or i > Len(texte) Then  'Fin de la chaine alors STOP
                stopBoucle = 1  'Le texte n'est pas trouvé
                CherchAvAp = 0  'Dans ce cas CherchAvAp = 0
            ElseIf Mid(texte, i, Len(atrouver)) = atrouver Then
                stopBoucle = 1  'Le texte est trouvé alors ARRET
                CherchAvAp = i  'et Cherchavap = à la position de la découverte du premier caractère
            Else
                i = i + sens
            End If
        Loop Until stopBoucle = 1
		
	End Function
	
	
	''' <summary>
	''' Same scan as CherchAvAp, but skipping matches followed by a digit. Returns the position of
	''' the first character of the accepted match, or 0.
	''' </summary>
	Private Function ChercherAvAp(ByVal depart As Long, ByVal avap As String, ByVal texte As String, ByVal atrouver As String) As Long
		Dim i As Integer
		Dim sens, stopBoucle As Integer
		
        'TEST + ou - car on tombe sur TROUVER99 alors que la variable
        'atrouver=TROUVER, ce qui n'est pas exact à soupèser sur des recherches longues
		
		i = CInt(depart)
		
		'Détermine le sens de la recherche.
		If UCase(avap) = "AV" Then
			'AVANT --> sens = sens inverse
			sens = -1
		Else
			'APRES --> sens = sens positif
			sens = 1
		End If
		
		stopBoucle = 0
        Do  'Avec stop 0 la recherche continue
            i = CherchAvAp(i, avap, texte, atrouver)

            If i = 0 Then  ' = 0 jamais trouvé
                stopBoucle = 1  'Le texte n'est pas trouvé
                ChercherAvAp = 0  'Dans ce cas ChercherAvAp = 0

            ' A match that ends on the last character has no following digit, so it counts.
            ElseIf i + Len(atrouver) > Len(texte) OrElse InStr(1, "0123456789", Mid(texte, i + Len(atrouver), 1)) = 0 Then
                stopBoucle = 1  'Le texte est trouvé alors ARRET
                ChercherAvAp = i  'et ChercherAvAp = à la position de la découverte du premier caractère
            Else
                i = i + sens
            End If

        Loop Until stopBoucle = 1
		
	End Function
	
    ''' <summary>
    ''' Appends one message for a failing rule, separated from the previous one by a line of 200
    ''' dashes. The comment columns begin with their space, so they follow the names directly.
    ''' </summary>
    Private Sub ErreurIso(ByVal iNumRegle As Integer, ByVal sBloc As String, ByVal sSi As String, ByVal sCommentaireSi As String, ByVal sAvAp As String, ByVal sTrouver As String, ByVal sCommentaireTrouver As String, ByVal sAvAp2 As String, ByVal sInstAvAp2 As String)
        Dim ChainetTemp As String
        ChainetTemp = " Erreur trouvée dans le programme ISO "
        ChainetTemp = ChainetTemp & "avec la règle N° " & iNumRegle & " :"
        ChainetTemp = ChainetTemp & sCRLF & " --> "
        If UCase(sTrouver) = "RIEN" Then
            If sAvAp = "AV" Then
                ChainetTemp = ChainetTemp & " Il doit rien y avoir avant la fonction " & sSi & sCommentaireSi
            ElseIf sAvAp = "AP" Then
                ChainetTemp = ChainetTemp & " Il doit rien y avoir après la fonction " & sSi & sCommentaireSi
            End If
            If sBloc <> "" Then
                ChainetTemp = ChainetTemp & " située au bloc " & sBloc
            End If
        Else
            If sAvAp = "AV" Then
                ChainetTemp = ChainetTemp & " Il doit y avoir avant la fonction " & sSi & sCommentaireSi
            ElseIf sAvAp = "AP" Then
                ChainetTemp = ChainetTemp & " Il doit y avoir après la fonction " & sSi & sCommentaireSi
            End If
            If sBloc <> "" Then
                ChainetTemp = ChainetTemp & " située au bloc " & sBloc
            End If
            ' Column 4 still carries the # that marks a plain match, and it is not shown to the
            ' user.
            If Strings.Right(sTrouver, 1) = "#" Then
                sTrouver = Strings.Left(sTrouver, Len(sTrouver) - 1)
            End If
            ChainetTemp = ChainetTemp & " une fonction " & sTrouver & sCommentaireTrouver
            'Impression du type de positionnement de la / des fonctions sInstAvAp2
            If sAvAp2 = "AV" Then
                ChainetTemp = ChainetTemp & " placée avant "
                If InStr(1, sInstAvAp2, ",") = 0 Then
                    ChainetTemp = ChainetTemp & "la fonction " & sInstAvAp2
                    ChainetTemp = ChainetTemp & " qui suit le " & sSi & "."
                Else
                    ChainetTemp = ChainetTemp & "l'une des fonctions " & sInstAvAp2
                    ChainetTemp = ChainetTemp & " qui suit le " & sSi & "."
                End If
            ElseIf sAvAp2 = "AP" Then
                ChainetTemp = ChainetTemp & " placée après "
                If InStr(1, sInstAvAp2, ",") = 0 Then
                    ChainetTemp = ChainetTemp & "la fonction " & sInstAvAp2
                    ChainetTemp = ChainetTemp & " qui précède le " & sSi & "."
                Else
                    ChainetTemp = ChainetTemp & "l'une des fonctions " & sInstAvAp2
                    ChainetTemp = ChainetTemp & " qui précède le " & sSi & "."
                End If
            End If
        End If
        If txtResultatVerif.Text = "" Then
            txtResultatVerif.Text = ChainetTemp
        Else
            txtResultatVerif.Text = txtResultatVerif.Text & sCRLF & StrDup(200, "-") & sCRLF & ChainetTemp
        End If
    End Sub

    ''' <summary>
    ''' Returns 1 when the found position j (0 means not found) lies on the required side of the SI
    ''' position i. If avap2 is given, j must also lie on the required side of the second
    ''' instruction's position k. Otherwise it returns 0, and equal positions pass. Example with AV
    ''' and AV, i = 40, k = 25: j = 20 passes, and j = 30 fails because it is after k.
    ''' </summary>
    Private Function VerifPosition(ByVal j As Long, ByVal avap As String, ByVal i As Long, ByVal avap2 As String, ByVal k As Long) As Integer
        '**************************************************
        ' vérification de la position de la première fonction placée juste avant ou
        'juste après
        ' la fonction si. On vérifiera au cours de l'analyse si cette fonction existe
        ' on est sur qu'elle existe avant de vérifier si elle est au bonne endroit par rapport 
        ' à la fonction de la colonne Si
        '***************************************************

        If avap2 = "" Then
            If avap = "AV" Then
                If j > i Or j = 0 Then
                    VerifPosition = 0
                Else
                    VerifPosition = 1
                End If
            Else ' il verfie que le chercher est avant l'apres car par defaut le chercher doit être avant
                If j < i Or j = 0 Then
                    VerifPosition = 0
                Else
                    VerifPosition = 1
                End If
            End If
        Else 'il existe un deuxième pour le chercher trouver
            If avap = "AV" Then
                If avap2 = "AV" Then
                    If j = 0 Or j > i Or j > k Then
                        VerifPosition = 0
                    Else
                        VerifPosition = 1
                    End If
                Else ' il verifie si la position du chercher2 est avant i car apres est la positio par défaut
                    If j = 0 Or j > i Or j < k Then
                        VerifPosition = 0
                    Else
                        VerifPosition = 1
                    End If
                End If
            Else 'il verifie si la fonction doit être placé apres
                If avap2 = "AV" Then
                    If j = 0 Or j < i Or j > k Then
                        VerifPosition = 0
                    Else
                        VerifPosition = 1
                    End If
                Else
                    If j = 0 Or j < i Or j < k Then
                        VerifPosition = 0
                    Else
                        VerifPosition = 1
                    End If
                End If
            End If
        End If
    End Function

End Class
