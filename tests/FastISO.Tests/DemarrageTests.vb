''' <summary>
''' Opens the main window as at startup, with or without a file argument, and checks the machine
''' choice, including the case of a Machines folder with no .FMC file.
''' </summary>
Public Class DemarrageTests

    ''' <summary>Ouvre la fenêtre principale et choisit la première machine, comme au démarrage.</summary>
    Public Shared Function OuvrirFastISO(Optional ByVal sFichier As String = "") As frmFastISO
        ' Load reads this variable, so it must be set before the window is created and shown.
        sArgumentLigneCommande = sFichier
        Dim fmFastISO As New frmFastISO
        Using New Dialogues(Sub(f) CType(f, frmFastMac).btnChoisir.PerformClick())
            fmFastISO.Show()
            ' The machine choice sets the title to "FastISO - " plus the machine name. Messages
            ' are pumped until then, for at most 20 seconds.
            Dialogues.Attendre(Function() fmFastISO.Text <> "FastISO")
        End Using
        Return fmFastISO
    End Function

    <Fact>
    Public Sub FichierEnArgumentEtChoixMachine()
        Dim sFichier As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(sFichier, "N10 G0 X0 Y0" & vbCrLf & "N20 M30")
        Dim fmFastISO As frmFastISO = OuvrirFastISO(sFichier)
        Assert.Contains("N20 M30", fmFastISO.txtProgrammeISO.Text)
        Assert.Equal("FastISO - Fraiseuse 3 axes", fmFastISO.Text)
        Assert.EndsWith("Fraiseuse.fmc", sFichierMachine)
        Assert.True(fmFastISO.mnuVerifier.Enabled)
        fmFastISO.Close()
    End Sub

    <Fact>
    Public Sub DossierMachinesSansFmc()
        Dim fmFastISO As frmFastISO = OuvrirFastISO()
        Dim sFichierAvant As String = sFichierMachine
        ' Points the installation folder at a new temporary folder whose Machines subfolder is
        ' empty. Each new main window's Load resets it from the assembly location.
        sRepertoireInstallation = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName(), "Machines")).Parent.FullName
        Using dlg As New Dialogues(Sub(f) CType(f, frmFastMac).btnChoisir.PerformClick(), Dialogues.Bouton(DialogResult.OK))
            fmFastISO.mnuMachine.PerformClick()
            Assert.Equal(1, dlg.sMessages.Count)
            Assert.StartsWith("Il n'y a pas de fichier machine *.FMC", dlg.sMessages(0))
        End Using
        Assert.Equal(sFichierAvant, sFichierMachine)
        fmFastISO.Close()
    End Sub
End Class
