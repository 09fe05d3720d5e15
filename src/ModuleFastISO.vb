Option Explicit On
Option Strict On

Public Module ModuleFastISO

    'variables confuguration générale

    Public blnForcerMajuscules As Boolean = False 'Majuscules imposées à la police
    Public blnDemandeNomPoint As Boolean = False
    Public iPasRenumerotation As Integer = 10   ' le pas de renumerotation normal sera 10

    'variables utilisées pour l'utilisation de la commande en ligne
    Public sArgumentLigneCommande As String


    'VARIABLES importées du fichier XML

    Public sngXDepartSimulation As Single = 100.0
    Public sngYDepartSimulation As Single = 100.0

    'Constantes declarées pour le fichier XML de formatage:

    Public sCR As String = Microsoft.VisualBasic.vbCr
    ''' <summary>
    ''' decompose splits only on this pair; a lone CR or LF stays inside a line.
    ''' </summary>
    Public sCRLF As String = Microsoft.VisualBasic.vbCrLf
    Public sLF As String = Microsoft.VisualBasic.vbLf

    'Variables recueillies via XML pour simulation pouvant être erratiques si le XML est faux
    'mais assurées pour aboutir à quelque chose d'utilisable 101105
    'les valeurs d'initialisation sont celles choisie comme par défaut

    Public sRepertoireInstallation As String
    Public sRepertoireDocuments As String

    Public sNomMachine As String
    Public sFichierMachine As String
    Public sProgrammeISO As String
    Public sProgrammeGravISO As String
    Public sProgrammeTailleISO As String

    'information d'aide lors d'un erreur de syntaxe
    Public sAide As String

    ''' <summary>
    ''' Splits sProgrammeISO on CRLF into a local array, first counting the lines so the array is
    ''' sized once.
    ''' </summary>
    Private Sub decompose()
        'déclarations des variables
        Dim iSeparateur As Integer
        Dim iCurseur As Integer = 1
        Dim iNombreSeparateur As Integer = 0
        Dim iFinLigne As Integer
        Dim sLigne() As String

        'Calcul du nombre de retours chariots
        Do
            iSeparateur = InStr(iCurseur, sProgrammeISO, sCRLF)
            If iSeparateur <> 0 Then
                iFinLigne = iSeparateur - 1
            End If
            ' Counts on every pass, including the last one that finds no separator, so the total
            ' is the CRLF count plus one: A, CRLF, B gives 2.
            iNombreSeparateur = iNombreSeparateur + 1
            ' Skips both CRLF characters: a separator at position 2 makes the next line start at
            ' 4.
            iCurseur = iFinLigne + 3
        Loop Until iSeparateur = 0

        'modification 96,4 à 97,17d
        ' ceci pour que que le nombre de ligne sera max iNombreSeparateur + 1
        ' en comptant le texte d'intro du fichier et la derniere Ligne1 inexistante !!!!!
        ReDim sLigne(iNombreSeparateur + 1)

        'décomposition de sProgrammeISO dans sLigne
        iCurseur = 1
        ' Lines are stored from index 1, so sLigne(0) stays unset.
        Dim iRetourChariot As Integer = 1

        Do
            iSeparateur = InStr(iCurseur, sProgrammeISO, sCRLF)
            If iSeparateur <> 0 Then
                iFinLigne = iSeparateur - 1
                sLigne(iRetourChariot) = Mid(sProgrammeISO, iCurseur, iFinLigne - iCurseur + 1)
            Else
                sLigne(iRetourChariot) = Mid(sProgrammeISO, iCurseur)

            End If

            iRetourChariot = iRetourChariot + 1
            iCurseur = iFinLigne + 3
            'on boucle tant que le caractère de Cr n'est pas trouvé et donc que iSeparateur=0
        Loop Until iSeparateur = 0
    End Sub

End Module
