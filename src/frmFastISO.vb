''' <summary>
''' Fenêtre principale : l'éditeur du programme ISO et le menu qui ouvre les autres fiches.
''' Les fiches se passent leurs valeurs par les variables publiques de ModuleFastISO.
''' </summary>
Public Class frmFastISO

    '****************************************************************************
    '*   Démarrage de FastISO                                                    *
    '****************************************************************************

    <STAThread()> _
    Public Shared Sub Main(ByVal sArguments() As String)
        ' fichier ISO éventuellement donné sur la ligne de commande
        If sArguments.Length > 0 Then sArgumentLigneCommande = sArguments(0)
        Application.Run(New frmFastISO)
    End Sub

    Private Sub frmFastISO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' répertoire de FastISO.exe, où se trouvent les dossiers Machines, Gravure et Aide
        sRepertoireInstallation = IO.Path.GetDirectoryName(GetType(frmFastISO).Assembly.Location)
        ' ouverture du fichier donné sur la ligne de commande
        If sArgumentLigneCommande <> "" AndAlso IO.File.Exists(sArgumentLigneCommande) Then
            txtProgrammeISO.Text = IO.File.ReadAllText(sArgumentLigneCommande)
        End If
    End Sub

    Private Sub frmFastISO_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' choix de la machine au démarrage
        ChoisirMachine()
    End Sub

    '****************************************************************************
    '*   Menus                                                                   *
    '****************************************************************************

    Private Sub mnuMachine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMachine.Click
        ChoisirMachine()
    End Sub

    Private Sub mnuVerifier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVerifier.Click
        sProgrammeISO = txtProgrammeISO.Text
        MontrerFiche(New frmFastVerif)
    End Sub

    Private Sub mnuGravISO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGravISO.Click
        MontrerFiche(New frmGravISO)
        If sProgrammeGravISO <> "" Then InsererAuCurseur(sProgrammeGravISO)
    End Sub

    Private Sub mnuTailleISO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTailleISO.Click
        MontrerFiche(New frmTailleISO)
        If sProgrammeTailleISO <> "" Then InsererAuCurseur(sProgrammeTailleISO)
    End Sub

    Private Sub mnuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptions.Click
        MontrerFiche(New frmFastOptions)
        ' code ISO en majuscules dans l'éditeur quand l'option est choisie
        If blnForcerMajuscules Then
            txtProgrammeISO.CharacterCasing = CharacterCasing.Upper
        Else
            txtProgrammeISO.CharacterCasing = CharacterCasing.Normal
        End If
    End Sub

    '****************************************************************************
    '*   Sous-programmes                                                         *
    '****************************************************************************

    ''' <summary>
    ''' Montre une fiche en modal puis la libère. Sous Mono, une fiche modale qui se cache (Hide)
    ''' au lieu de se fermer laisse la fenêtre principale désactivée : elle est réactivée ici.
    ''' </summary>
    Private Sub MontrerFiche(ByVal fmFiche As Form)
        fmFiche.ShowDialog(Me)
        fmFiche.Dispose()
        Me.Enabled = True
    End Sub

    Private Sub ChoisirMachine()
        MontrerFiche(New frmFastMac)
        If sNomMachine <> "" Then
            Me.Text = "FastISO - " & sNomMachine
            mnuVerifier.Enabled = True
            ChargerCommandes()
        End If
    End Sub

    ''' <summary>
    ''' Remplit le menu Commandes avec les lignes du fichier machine qui suivent son nom : le code
    ''' ISO puis les lettres des adresses qu'il prend (G1 X Y Z F).
    ''' </summary>
    Private Sub ChargerCommandes()
        Dim sLignes() As String = IO.File.ReadAllLines(sFichierMachine)
        Dim i As Integer
        mnuCommandes.DropDownItems.Clear()
        For i = 1 To UBound(sLignes)
            mnuCommandes.DropDownItems.Add(sLignes(i), Nothing, AddressOf mnuCommande_Click)
        Next
    End Sub

    ''' <summary>
    ''' Ecrit un bloc de la commande choisie au curseur de l'éditeur : le code ISO, puis chaque
    ''' adresse suivie de la valeur saisie. "//" (Annuler) abandonne la commande, une valeur vide
    ''' omet l'adresse.
    ''' </summary>
    Private Sub mnuCommande_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sMots() As String = Split(Trim(CType(sender, ToolStripItem).Text), " ")
        Dim sCode As String = sMots(0)
        Dim sBloc As String = sCode
        Dim sValeur As String
        Dim i As Integer
        ' page d'aide de la commande, si le dossier Aide en a une
        If IO.File.Exists(sRepertoireInstallation & "\Aide\" & sCode & ".htm") Then
            sAide = sCode & ".htm"
        Else
            sAide = ""
        End If
        For i = 1 To UBound(sMots)
            sValeur = SaisirValeur("Valeur de l'adresse " & sMots(i) & " de la commande " & sCode & " :")
            If sValeur = "//" Then Exit Sub
            If sValeur <> "" Then sBloc = sBloc & " " & sMots(i) & sValeur
        Next
        ' nom ou numéro du point, en commentaire, pour G1, G2 et G3
        If blnDemandeNomPoint And (sCode = "G1" Or sCode = "G2" Or sCode = "G3") Then
            sValeur = SaisirValeur("Nom ou numéro du point de la commande " & sCode & " :")
            If sValeur = "//" Then Exit Sub
            If sValeur <> "" Then sBloc = sBloc & " (" & sValeur & ")"
        End If
        If blnForcerMajuscules Then sBloc = UCase(sBloc)
        InsererAuCurseur(sBloc & sCRLF)
    End Sub

    ''' <summary>
    ''' Insère le texte au curseur de l'éditeur, sans remplacer le texte sélectionné (l'éditeur
    ''' sélectionne tout quand il prend le focus).
    ''' </summary>
    Private Sub InsererAuCurseur(ByVal sTexte As String)
        Dim iCurseur As Integer = txtProgrammeISO.SelectionStart
        txtProgrammeISO.Text = txtProgrammeISO.Text.Insert(iCurseur, sTexte)
        txtProgrammeISO.SelectionStart = iCurseur + Len(sTexte)
    End Sub

    Private Function SaisirValeur(ByVal sMessage As String) As String
        Dim fmSaisie As New frmFastSaisieValeur
        fmSaisie.lblSaisie.Text = sMessage
        MontrerFiche(fmSaisie)
        SaisirValeur = fmSaisie.tbSaisie.Text
    End Function

End Class
