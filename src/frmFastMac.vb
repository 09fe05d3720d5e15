Public Class frmFastMac
    Inherits System.Windows.Forms.Form

#Region " Code généré par le Concepteur Windows Form "

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmFastMac_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Choix de la CN dans la liste
        Dim sRepMachines As String = sRepertoireInstallation & "\Machines"
        Dim sFMC As String
        Dim MesMachines() As String
        Dim FichierMachine As System.IO.StreamReader
        Dim AuMoins1Machine As Boolean

        ' Charger les fichiers Machines
        MesMachines = System.IO.Directory.GetFileSystemEntries(sRepMachines, "*.fmc")

        ' Déclaration d'indisponibilité
        AuMoins1Machine = False

        For Each sFMC In MesMachines
            FichierMachine = New System.IO.StreamReader(sFMC)
            ' Drops the first character of the file's first line; the rest is shown as the machine
            ' name.
            lbMachines.Items.Add(Mid(FichierMachine.ReadLine(), 2))
            FichierMachine.Close()
            lbFichiers.Items.Add(sFMC)
            AuMoins1Machine = True
        Next

        ' Si au moins un fichier FastMac existe, une machine est sélectionnée par défaut
        If AuMoins1Machine Then lbMachines.SetSelected(0, True)

        AddHandler lbMachines.KeyPress, AddressOf keypressed ' pour le appuis sur entrée

    End Sub

    Private Sub btnChoisir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChoisir.Click
        ChoixMachine()
    End Sub

    Private Sub lbMachines_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbMachines.DoubleClick
        ChoixMachine()
    End Sub

    Private Sub keypressed(ByVal o As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then ' la touche entrée a été pressée
            e.Handled = True
            ChoixMachine()
        End If
    End Sub

    Private Sub ChoixMachine()
        If lbMachines.SelectedIndex >= 0 Then ' Au moins une machine choisie ...
            sNomMachine = CStr(lbMachines.Items(lbMachines.SelectedIndex))
            ' Same index as lbMachines: both lists are filled in the same loop, so position N in
            ' each refers to the same .fmc file.
            sFichierMachine = CStr(lbFichiers.Items(lbMachines.SelectedIndex))
        Else
            MessageBox.Show("Il n'y a pas de fichier machine *.FMC ! Aucun menu de commandes ne peut donc être chargé...", _
            "ERREUR sur Fichier machine *.FMC", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
        End If
        ' Hide rather than Close, in both branches, so the caller can still read sNomMachine and
        ' sFichierMachine; when nothing was chosen they keep their previous values.
        Me.Hide()
    End Sub
End Class
