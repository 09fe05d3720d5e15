''' <summary>
''' Changes the module-level options in place. OK writes them, and Annuler puts back the copies
''' taken below. Both buttons only hide the form, so the same instance can be shown again without
''' its Load running again.
''' </summary>
Public Class frmFastOptions
    '***************************************************************************
    '*   Nom du module : frmFastOptions                                        *
    '*   Fonction      : Gestion des options de FastISO                        *
    '***************************************************************************

    '---------------------------------------------------------------------------
    ' codes ISO :
    '         Les variables suivantes sont publiques dans le module ModuleFastISO :
    '             blnForcerMajuscules     : forcer le code ISO en majuscules
    '             blnDemandeNomPoint      : demander le nom ou le numéro du point
    '                                       pour chaque G1, G2 ou G3
    '---------------------------------------------------------------------------

    '---------------------------------------------------------------------------
    ' renumérotation des blocs :
    '         La variable suivante est publique dans le module ModuleFastISO :
    '             iPasRenumerotation      : pas de renumérotation
    '---------------------------------------------------------------------------

    '---------------------------------------------------------------------------
    ' simulation graphique :
    '         Les variables suivantes sont publiques dans le module ModuleFastISO :
    '             sngXDepartSimulation    : X de départ de la simulation graphique
    '             sngYDepartSimulation    : Y de départ de la simulation graphique
    '---------------------------------------------------------------------------

    '****************************************************************************
    '*   Description des variables                                               *
    '****************************************************************************

    ' sauvegarde des valeurs originelles
    Public blnANCIENForcerMajuscules As Boolean = blnForcerMajuscules    ' valeur originelle
    ''' <summary>
    ''' These copies are taken once, when the instance is built, and Load does not refresh them.
    ''' Annuler therefore restores the values from that moment, which also undoes an earlier OK on
    ''' the same instance.
    ''' </summary>
    Public blnANCIENDemandeNomPoint As Boolean = blnDemandeNomPoint
    Public iANCIENPasRenumerotation As Integer = iPasRenumerotation
    Public sngANCIENXDepartSimulation As Single = sngXDepartSimulation
    Public sngANCIENYDepartSimulation As Single = sngYDepartSimulation

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    '****************************************************************************
    '*   Programme principal                                                     *
    '****************************************************************************

    Private Sub frmFastOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' forcer code ISO en majuscules
        If blnForcerMajuscules = True Then
            cbForcerMajuscules.Checked = True
        Else
            cbForcerMajuscules.Checked = False
        End If

        ' demander le nom ou le numéro du point
        If blnDemandeNomPoint = True Then
            cbDemandeNomPoint.Checked = True
        Else
            cbDemandeNomPoint.Checked = False
        End If

        ' pas de renumérotation
        tbPas.Text = iPasRenumerotation

        ' X de départ
        txtXdepart.Text = sngXDepartSimulation

        ' Y de départ
        txtYdepart.Text = sngYDepartSimulation

    End Sub

    '****************************************************************************
    '*   Sous-programmes                                                         *
    '****************************************************************************

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        '----------------------------------------------------------------------------
        ' validation des valeurs saisies
        '----------------------------------------------------------------------------

        ' forcer le code ISO en majuscules
        If cbForcerMajuscules.Checked = True Then
            blnForcerMajuscules = True
        Else
            blnForcerMajuscules = False
        End If

        ' demander le nom ou le numéro du point pour chaque G1, G2 ou G3
        If cbDemandeNomPoint.Checked = True Then
            blnDemandeNomPoint = True
        Else
            blnDemandeNomPoint = False
        End If

        ' pas de renumérotation
        If Val(tbPas.Text) > 0 And Val(tbPas.Text) <= 100 Then
            ' Val reads the leading number and ignores the rest: "25mm" gives 25, while "abc" or
            ' an empty box gives 0 and falls to the reset below. The Double is rounded into the
            ' Integer, so "7.6" stores 8.
            iPasRenumerotation = Val(tbPas.Text)
        Else
            MessageBox.Show("Le pas de renumérotation doit être compris entre 1 et 100. Ce pas va être rétabli à la valeur 10.", "Erreur sur le pas", MessageBoxButtons.OK, MessageBoxIcon.Error)
            tbPas.Text = "10"
            ' The box and the global both go back to 10, so a reopened form shows the step in use.
            ' X and Y below get no range check: Val turns unreadable text into 0. A decimal comma is
            ' turned into the period that Val reads, so "12,5" gives 12.5.
            iPasRenumerotation = 10
        End If

        ' X de départ de la simulation
        sngXDepartSimulation = Val(Replace(txtXdepart.Text, ",", "."))

        ' Y de départ de la simulation
        sngYDepartSimulation = Val(Replace(txtYdepart.Text, ",", "."))

        '----------------------------------------------------------------------------
        ' cacher la fiche d'options
        '----------------------------------------------------------------------------

        Me.Hide()

    End Sub

    ''' <summary>
    ''' Escape also runs this handler, since the button is the form's CancelButton. Closing from the
    ''' title bar runs neither handler and leaves the globals as they are.
    ''' </summary>
    Private Sub btnAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnuler.Click

        '----------------------------------------------------------------------------
        ' annuler les modifications et cacher la fiche d'options
        '----------------------------------------------------------------------------

        blnForcerMajuscules = blnANCIENForcerMajuscules
        blnDemandeNomPoint = blnANCIENDemandeNomPoint
        iPasRenumerotation = iANCIENPasRenumerotation
        sngXDepartSimulation = sngANCIENXDepartSimulation
        sngYDepartSimulation = sngANCIENYDepartSimulation
        ' les contrôles reprennent les valeurs rétablies, pour la fiche montrée de nouveau
        frmFastOptions_Load(sender, e)
        Me.Hide()

    End Sub

End Class
