''' <summary>
''' Neither button sets DialogResult, and both only hide the form, so the result stays in
''' tbSaisie.Text.
''' </summary>
Public Class frmFastSaisieValeur
    '***************************************************************************
    '*   Nom du module : frmFastSaisieValeur                                   *
    '*   Fonction      : Saisie de la valeur d'un paramètre                    *
    '***************************************************************************

    '---------------------------------------------------------------------------
    ' Saisie de la valeur :
    '         La variable suivante est publique dans le module ModuleFastISO :
    '             sValeurSaisie           : valeur saisie par l'utilisateur
    '---------------------------------------------------------------------------

    '---------------------------------------------------------------------------
    ' Message d'information :
    '         La variable suivante est publique dans le module ModuleFastISO :
    '             sMessageInfo            : contient le message d'information
    '                                       donné à l'utilisateur
    '---------------------------------------------------------------------------

    Public Sub New()
        ' Load, and with it the check on sAide, runs only on the first show of an instance, so a
        ' hidden form shown again keeps its first link state.
        MyBase.New()
        InitializeComponent()
    End Sub

    '****************************************************************************
    '*   Programme principal                                                     *
    '****************************************************************************

    Private Sub frmFastSaisieValeur_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '----------------------------------------------------------------------------
        ' actions au chargement du formulaire
        '----------------------------------------------------------------------------

        If sAide = "" Then
            ' quand il n'y a pas de dossier d'aide, cacher le lien
            llLienAide.Hide()
        Else
            ' sinon on indique que le lien sera un lien d'aide sur lequel il faut cliquer
            '     pour ouvrir la fiche d'aide
            llLienAide.Text = "Obtenir de l'aide..."
            ' et on affiche le lien d'aide
            llLienAide.Show()
        End If

    End Sub

    '****************************************************************************
    '*   Sous-programmes                                                         *
    '****************************************************************************

    Private Sub btnSaisie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaisie.Click

        '----------------------------------------------------------------------------
        ' cacher la fiche de saisie après saisie
        '----------------------------------------------------------------------------

        Me.Hide()

    End Sub

    ''' <summary>
    ''' "//" in the box is the only mark of a cancel. The form has no CancelButton, so Escape does
    ''' not reach this handler.
    ''' </summary>
    Private Sub btnAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnuler.Click

        '----------------------------------------------------------------------------
        ' cacher la fiche de saisie après annulation
        '----------------------------------------------------------------------------

        tbSaisie.Text = "//"
        Me.Hide()

    End Sub

    Private Sub llLienAide_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llLienAide.LinkClicked

        '----------------------------------------------------------------------------
        ' gestion du lien Aide
        '----------------------------------------------------------------------------

        Dim sAideTemp As String

        ' initialisation de la variable de gestion de l'aide
        sAideTemp = sRepertoireInstallation & "\Aide\"
        ' Visited is cleared before and after opening help, so the link never takes the visited
        ' colour.
        e.Link.Visited = False
        ' With sAide set to "x.chm", the file opened is sRepertoireInstallation & "\Aide\x.chm".
        Help.ShowHelp(Me, sAideTemp & sAide)
        e.Link.Visited = False

    End Sub

End Class
