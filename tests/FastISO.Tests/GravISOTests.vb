''' <summary>
''' Tests the GravISO engraving form opened from the main window's menu. Each test queues answers in
''' the order the windows open: first an action that works the whole form, then the font file dialog
''' it opens, any input boxes, the message boxes and the final Yes. The Baton.grv font from the
''' Gravure folder is used everywhere except in one test with a small temporary font. The program
''' text is read before Quitter or Coller closes the form.
''' </summary>
Public Class GravISOTests

    Private Shared Function Grav(ByVal fm As Form) As frmGravISO
        Return CType(fm, frmGravISO)
    End Function

    Private Shared Function Police(ByVal sChemin As String) As Action(Of Form)
        ' The dialog is looked up when the answer runs, once the single GravISO form exists, so
        ' that its private controls can be filled.
        Return Dialogues.Fichier(Function() Application.OpenForms.OfType(Of frmGravISO).Single().dlgFichierOuvrir, sChemin)
    End Function

    Private Shared ReadOnly Property sBaton As String
        Get
            ' Read at each use, after OuvrirFastISO's Load has reset the installation folder,
            ' which another test can point elsewhere.
            Return IO.Path.Combine(sRepertoireInstallation, "Gravure", "Baton.grv")
        End Get
    End Property

    ''' <summary>Grave le texte avec la police et les réglages donnés, puis quitte sans coller.</summary>
    Private Shared Function Graver(ByVal sTexte As String, ByVal reglage As Action(Of frmGravISO), ByVal ParamArray reponses() As Action(Of Form)) As String
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        Dim sProgramme As String = ""
        ' Queue order: the form action, the font dialog, the caller's answers (such as an input
        ' box opened by reglage), the OK for the message after Graver, then Yes after Quitter.
        Dim lstReponses As New List(Of Action(Of Form))
        lstReponses.Add(Sub(f)
                            Grav(f).btnChoisirPolice.PerformClick()
                            reglage(Grav(f))
                            Grav(f).txtTexteAGraver.Text = sTexte
                            Grav(f).btnGraver.PerformClick()
                            sProgramme = Grav(f).txtProgrammeGravure.Text
                            Grav(f).btnQuitter.PerformClick()
                        End Sub)
        lstReponses.Add(Police(sBaton))
        lstReponses.AddRange(reponses)
        lstReponses.Add(Dialogues.Bouton(DialogResult.OK))
        lstReponses.Add(Dialogues.Bouton(DialogResult.Yes))
        Using New Dialogues(lstReponses.ToArray())
            fmFastISO.mnuGravISO.PerformClick()
        End Using
        fmFastISO.Close()
        Return sProgramme
    End Function

    <Fact>
    Public Sub GraverABEtColler()
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        fmFastISO.txtProgrammeISO.Text = ""
        Dim sProgramme As String = "", sCaracteres As String = ""
        Using dlg As New Dialogues(Sub(f)
                                       Grav(f).btnChoisirPolice.PerformClick()
                                       sCaracteres = Grav(f).lblListeCaracteresDisponibles.Text
                                       Grav(f).txtTexteAGraver.Text = "AB"
                                       Grav(f).btnGraver.PerformClick()
                                       sProgramme = Grav(f).txtProgrammeGravure.Text
                                       Grav(f).btnCollerDansFastISO.PerformClick()
                                   End Sub, Police(sBaton), Dialogues.Bouton(DialogResult.OK), Dialogues.Bouton(DialogResult.Yes))
            fmFastISO.mnuGravISO.PerformClick()
            Assert.Equal("Gravure terminée.", dlg.sMessages(0))
        End Using
        Assert.StartsWith("ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789", sCaracteres)
        ' With no depth setting, the depth is written as Str gives -0.5. Block numbers step by 10,
        ' and A's strokes go up to X2 Y6 and down to X4 Y0.
        Assert.StartsWith(String.Join(vbCrLf, "( GRAVISO )", "( TEXTE : AB )", "( POINT D APPROCHE )", "N10 G0 X0 Y0 Z100", "N20 G0 Z6", "N30 G1 Z1",
                                      "( GRAVURE )", "( A )", "N40 G59 X0 Y0", "N50 G1 X0 Y0", "N60 G1 Z" & LTrim(Str(-0.5)), "N70 G1 X2 Y6", "N80 G1 X4 Y0", "N90 G1 Z1"), sProgramme)
        ' B gets its own G59 origin at X6, six units after A, and restarts at X0 Y0.
        Assert.Contains("( B )" & vbCrLf & "N140 G59 X6 Y0" & vbCrLf & "N150 G1 X0 Y0" & vbCrLf & "N160 G1 Z", sProgramme)
        Assert.EndsWith("( FIN GRAVURE )" & vbCrLf, sProgramme)
        ' The editor was empty, so the pasted program is its whole text.
        Assert.Equal(sProgramme, fmFastISO.txtProgrammeISO.Text)
        fmFastISO.Close()
    End Sub

    <Fact>
    Public Sub DecalagesEtEchelle()
        ' un décalage pour tout le texte : la deuxième lettre est décalée de l'écartement ; une
        ' profondeur à virgule décimale
        Dim sProgramme As String = Graver("AB", Sub(g)
                                                    ' "0,2" uses a decimal comma; Str(-0.2F) gives the
                                                    ' expected depth text.
                                                    g.txtX.Text = "10"
                                                    g.txtProfondeurGravure.Text = "0,2"
                                                    g.rbDecalageTexte.Checked = True
                                                End Sub)
        ' With one offset for the whole text, G59 takes X10 once, and B moves to X6 Y0 from that
        ' origin at N140.
        Assert.Contains("( DECALAGE D ORIGINE )" & vbCrLf & "N40 G59 X10 Y0", sProgramme)
        Assert.Contains("G1 Z" & LTrim(Str(-0.2F)) & vbCrLf, sProgramme)
        Assert.Contains("( B )" & vbCrLf & "N140 G1 X6 Y0", sProgramme)
        ' sans décalage programmé : écartement et point de départ s'ajoutent
        sProgramme = Graver("AB", Sub(g)
                                      g.txtX.Text = "10"
                                      g.rbDecalageNon.Checked = True
                                  End Sub)
        ' Without a programmed offset there is no G59 block, so the numbering is one block shorter
        ' and B starts at 10 + 6 = 16.
        Assert.DoesNotContain("G59", sProgramme)
        Assert.Contains("( B )" & vbCrLf & "N130 G1 X16 Y0", sProgramme)
        ' une échelle de 1,5 multiplie les coordonnées et l'écartement ; un arc garde son sens
        sProgramme = Graver("AO", Sub(g) g.btnChangerEchelle.PerformClick(), Dialogues.Saisie("1,5"))
        Assert.Contains("N70 G1 X3 Y9", sProgramme)
        Assert.Contains("G59 X9 Y0", sProgramme)
        Assert.Contains("G2 X6 Y6 R3", sProgramme)
    End Sub

    <Fact>
    Public Sub ErreursDeLaPolice()
        Dim sPolice As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".grv")
        ' A font made of a three-number header and a single A line, written to a temporary file.
        IO.File.WriteAllText(sPolice, "4" & vbCrLf & "6" & vbCrLf & "2" & vbCrLf & "A X0Y0-X2Y6-X4Y0-" & vbCrLf)
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        Dim sErreurs As New List(Of String)
        Dim erreur As Action(Of Form) = Sub(f)
                                            sErreurs.Add(CType(f, frmGravIsoErreur).lblDescriptionErreur.Text)
                                            CType(f, frmGravIsoErreur).btnOk.PerformClick()
                                        End Sub
        Using New Dialogues(Sub(f)
                                Grav(f).btnChoisirPolice.PerformClick()
                                Grav(f).txtTexteAGraver.Text = "A"
                                Grav(f).btnGraver.PerformClick()
                                Grav(f).txtTexteAGraver.Text = "?"
                                Grav(f).btnGraver.PerformClick()
                                Grav(f).btnQuitter.PerformClick()
                            End Sub, Police(sPolice), erreur, erreur, Dialogues.Bouton(DialogResult.Yes))
            fmFastISO.mnuGravISO.PerformClick()
        End Using
        fmFastISO.Close()
        Assert.StartsWith("Erreur [19] Ligne < A >", sErreurs(0))
        Assert.StartsWith("Erreur [1] Ligne <  >  : Caractère inconnu", sErreurs(1))
    End Sub

    <Fact>
    Public Sub SansPoliceSansTexteEchelleNulle()
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        ' Graver is clicked without a font, then with an empty text, then the scale is set to 0.
        ' Each of these is refused with a message answered OK.
        Using dlg As New Dialogues(Sub(f)
                                       Grav(f).txtTexteAGraver.Text = "A"
                                       Grav(f).btnGraver.PerformClick()
                                       Grav(f).btnChoisirPolice.PerformClick()
                                       Grav(f).txtTexteAGraver.Text = ""
                                       Grav(f).btnGraver.PerformClick()
                                       Grav(f).btnChangerEchelle.PerformClick()
                                       Grav(f).btnQuitter.PerformClick()
                                   End Sub, Dialogues.Bouton(DialogResult.OK), Police(sBaton), Dialogues.Bouton(DialogResult.OK),
                                   Dialogues.Saisie("0"), Dialogues.Bouton(DialogResult.OK), Dialogues.Bouton(DialogResult.Yes))
            fmFastISO.mnuGravISO.PerformClick()
            ' Only the first three messages are compared, in the order the refusals happen.
            Assert.Equal({"Il faut choisir une police !", "Il faut saisir un texte à graver !", "La valeur saisie n'est pas correcte."}, dlg.sMessages.Take(3).ToArray())
        End Using
        fmFastISO.Close()
    End Sub
End Class
