Public Class TailleISOTests

    Private Shared Function Taille(ByVal fm As Form) As frmTailleISO
        Return CType(fm, frmTailleISO)
    End Function

    <Fact>
    Public Sub PignonDe20DentsCollePuisQuitte()
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        ' l'éditeur sélectionne tout en prenant le focus : le collage s'insère au curseur
        fmFastISO.txtProgrammeISO.Text = "(DEBUT)" & vbCrLf
        fmFastISO.txtProgrammeISO.SelectAll()
        Dim sProgramme As String = "", lstCouleurs As New List(Of Integer)
        Using New Dialogues(Sub(f)
                                Taille(f).tbZ.Text = "20"
                                Taille(f).cmbModule.Text = "1"
                                Taille(f).btnTailler.PerformClick()
                                sProgramme = Taille(f).rtxtProgrammeTaillage.Text
                                ' le dessin reste dans l'image de la PictureBox
                                Dim bmpDessin As Drawing.Bitmap = CType(Taille(f).pbGraphique.Image, Drawing.Bitmap)
                                For x As Integer = 0 To bmpDessin.Width - 1
                                    For y As Integer = 0 To bmpDessin.Height - 1
                                        lstCouleurs.Add(bmpDessin.GetPixel(x, y).ToArgb())
                                    Next
                                Next
                                Taille(f).btnCollerDansFastISO.PerformClick()
                            End Sub)
            fmFastISO.mnuTailleISO.PerformClick()
        End Using
        Assert.StartsWith("( 20 dents, module  1.)" & vbCrLf & "(Point d'approche)" & vbCrLf & "N1 G1 X10.250 Y-0.785", sProgramme)
        Assert.Equal(20, Text.RegularExpressions.Regex.Matches(sProgramme, "\(DENT \d+\)").Count)
        Assert.Contains("(DENT 20)", sProgramme)
        Assert.EndsWith("(Fin de la denture)" & vbCrLf, sProgramme)
        Assert.Contains(Drawing.Color.Red.ToArgb(), lstCouleurs)
        Assert.Contains(Drawing.Color.Blue.ToArgb(), lstCouleurs)
        Assert.Equal(sProgramme & "(DEBUT)" & vbCrLf, fmFastISO.txtProgrammeISO.Text)
        fmFastISO.Close()
    End Sub

    <Fact>
    Public Sub DentsEtModuleRefusesPuisConfirmationDeSortie()
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        fmFastISO.txtProgrammeISO.Text = ""
        Dim sRefus As String = "", blnOuverteApresNon As Boolean
        Dim dlg As New Dialogues(Sub(f)
                                     Taille(f).tbZ.Text = "7"
                                     Taille(f).btnTailler.PerformClick()
                                     Taille(f).tbZ.Text = "20"
                                     Taille(f).cmbModule.Text = "1.3"
                                     Taille(f).btnTailler.PerformClick()
                                     sRefus = Taille(f).rtxtProgrammeTaillage.Text
                                     Taille(f).cmbModule.Text = "0.5"
                                     Taille(f).btnTailler.PerformClick()
                                     Taille(f).btnQuitter.PerformClick()
                                     blnOuverteApresNon = f.Visible
                                     Taille(f).btnQuitter.PerformClick()
                                 End Sub,
                                 Dialogues.Bouton(DialogResult.OK), Dialogues.Bouton(DialogResult.OK),
                                 Dialogues.Bouton(DialogResult.No), Dialogues.Bouton(DialogResult.Yes))
        Using dlg
            fmFastISO.mnuTailleISO.PerformClick()
        End Using
        Assert.StartsWith("Le nombre de dents doit être supérieur ou égal à 8", dlg.sMessages(0))
        Assert.StartsWith("Le module n'est pas normalisé", dlg.sMessages(1))
        Assert.StartsWith("Vous allez quitter TailleIso", dlg.sMessages(2))
        Assert.Equal("", sRefus)
        Assert.True(blnOuverteApresNon)
        Assert.Equal("", fmFastISO.txtProgrammeISO.Text)
        fmFastISO.Close()
    End Sub
End Class
