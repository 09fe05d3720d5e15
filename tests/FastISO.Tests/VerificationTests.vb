''' <summary>
''' Drives the ISO program verification window from end to end. Each test opens the main form and
''' loads a program, and some tests point it at a throwaway lathe machine with its own rule file.
''' The test then clicks the Verify menu and scripts the windows that follow through Dialogues,
''' whose responses are given in the order the windows appear. The texts of the message boxes they
''' answer are read back from sMessages. MachineDeTest has to run before the menu click so that
''' verification reads the new machine's files.
''' </summary>
Public Class VerificationTests

    ''' <summary>
    ''' Casts the form handed to a scripted response; only meaningful for the response that handles
    ''' the verification window.
    ''' </summary>
    Private Shared Function Verif(ByVal fm As Form) As frmFastVerif
        Return CType(fm, frmFastVerif)
    End Function

    ''' <summary>
    ''' Vérifie le programme dans frmFastVerif ouverte par le menu Vérifier..., selon les règles
    ''' de la Fraiseuse ou, si sRegles est donné, celles d'une machine de test.
    ''' </summary>
    Private Shared Function Verifier(ByVal sRegles As String, ByVal sProgramme As String, ByRef sResultat As String, ByVal ParamArray messages() As Action(Of Form)) As Dialogues
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        If sRegles IsNot Nothing Then MachineDeTest(sRegles)
        Dim sAction As String = "", sTexte As String = ""
        fmFastISO.txtProgrammeISO.Text = sProgramme
        Dim lstReponses As New List(Of Action(Of Form))
        ' Runs the check and copies the label and result text before Exit closes the window,
        ' because the form cannot be reached once the menu click has returned.
        lstReponses.Add(Sub(f)
                            Verif(f).btnLancerVerif.PerformClick()
                            sAction = Verif(f).lblAction.Text
                            sTexte = Verif(f).txtResultatVerif.Text
                            Verif(f).btnSortir.PerformClick()
                        End Sub)
        ' Caller-supplied responses come after the verification window's own, for message boxes
        ' raised while it runs.
        lstReponses.AddRange(messages)
        Dim dlg As New Dialogues(lstReponses.ToArray())
        ' Disposal happens once the menu click returns; dlg is still returned so callers can
        ' inspect sMessages afterwards.
        Using dlg
            fmFastISO.mnuVerifier.PerformClick()
        End Using
        fmFastISO.Close()
        ' With no error, for example, lblAction holds "Vérification terminée : pas d'erreur
        ' détectée." and the result box is empty, so sResultat is that sentence followed by a
        ' single vbLf.
        sResultat = sAction & vbLf & sTexte
        Return dlg
    End Function

    <Fact>
    Public Sub DeuxReglesEnfreintesPuisProgrammeCorrect()
        Dim sResultat As String = ""
        ' G41 at N20 is never followed by G40, and G2 at N30 has no earlier G17, so the default
        ' rules report exactly 2 errors.
        Verifier(Nothing, "N10 S1000 M3" & vbCrLf & "N20 G41 X5" & vbCrLf & "N30 G2 X20 Y20 R10" & vbCrLf & "N40 M30", sResultat)
        Assert.StartsWith("Vérification terminée : 2 erreurs détectées." & vbLf, sResultat)
        Assert.Contains("Il doit y avoir après la fonction G41 (correction de rayon à gauche) située au bloc N20 une fonction G40 (annulation de la correction de rayon)", sResultat)
        Assert.Contains("Il doit y avoir avant la fonction G2 (interpolation circulaire sens horaire) située au bloc N30 une fonction G17 (choix du plan XY)", sResultat)
        ' Successive error reports are separated by CRLF, 200 dashes and CRLF before the next
        ' "Erreur trouvée" header.
        Assert.Contains("(annulation de la correction de rayon)" & vbCrLf & StrDup(200, "-") & vbCrLf & " Erreur trouvée", sResultat)

        ' G17 appears before G2, G42 is cancelled by G40 at N40, and the parenthesised comment is
        ' accepted, so nothing is reported.
        Verifier(Nothing, "N10 G17 G90 S1000 M3" & vbCrLf & "N20 G42 G1 X10 Y10 F100" & vbCrLf & "N30 G2 X20 Y20 R10 (ARC)" & vbCrLf & "N40 G40 G0 Z10" & vbCrLf & "N50 M5" & vbCrLf & "N60 M30", sResultat)
        Assert.Equal("Vérification terminée : pas d'erreur détectée." & vbLf, sResultat)
    End Sub

    <Fact>
    Public Sub SiDePlusieursFonctions()
        Dim sResultat As String = ""
        ' The rule lists two functions and applies to each occurrence. N10 G41 is matched by N20
        ' G40, but N30 G42 and N40 G41 have no later G40, which gives 2 errors.
        Verifier("SI G41,G42 (correction de rayon)" & vbCrLf & "CHERCHER APRES" & vbCrLf & "TROUVER G40 (annulation)" & vbCrLf & "-",
                 "N10 G41 X5" & vbCrLf & "N20 G40" & vbCrLf & "N30 G42 X5" & vbCrLf & "N40 G41 Y2" & vbCrLf & "N50 M30", sResultat)
        Assert.StartsWith("Vérification terminée : 2 erreurs détectées." & vbLf, sResultat)
        Assert.Contains("Il doit y avoir après la fonction G41 (correction de rayon) située au bloc N40 une fonction G40 (annulation)", sResultat)
        Assert.Contains("Il doit y avoir après la fonction G42 (correction de rayon) située au bloc N30 une fonction G40 (annulation)", sResultat)
    End Sub

    <Fact>
    Public Sub QuatriemeLigneDeLaRegle()
        Dim sResultat As String = ""
        ' The whole program sits on one line. The G40 comes after M30, so the message says it must
        ' be placed before the M30 that follows the G42.
        Verifier(Nothing, "N10 G42 X5 N20 M30 N30 G40", sResultat)
        Assert.Contains("une fonction G40 (annulation de la correction de rayon) placée avant la fonction M30 qui suit le G42.", sResultat)
    End Sub

    <Fact>
    Public Sub CorrespondanceEnFinDeProgramme()
        Dim sResultat As String = ""
        ' A G40 that is the very last block still counts as the match for G41.
        Verifier(Nothing, "N10 G41 X5 N20 G1 X10 N30 G40", sResultat)
        Assert.Equal("Vérification terminée : pas d'erreur détectée." & vbLf, sResultat)
    End Sub

    <Fact>
    Public Sub ParentheseOuverteEnDernier()
        Dim sResultat As String = ""
        ' An unclosed parenthesis at the end produces one message box, answered with OK, instead
        ' of a verification result.
        Dim dlg As Dialogues = Verifier(Nothing, "N10 G41 X5 N20 G40 (", sResultat, Dialogues.Bouton(DialogResult.OK))
        Assert.StartsWith("Le programme ISO à vérifier comporte un", dlg.sMessages.Single())
    End Sub

    <Fact>
    Public Sub MontrerLesRegles()
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        Dim sRegles As String = ""
        Using New Dialogues(Sub(f)
                                Verif(f).BtnMontrerRegles.PerformClick()
                                sRegles = Verif(f).txtResultatVerif.Text
                                Verif(f).btnSortir.PerformClick()
                            End Sub)
            fmFastISO.mnuVerifier.PerformClick()
        End Using
        fmFastISO.Close()
        ' The displayed rules must equal, character for character, the .fvr file next to the
        ' current sFichierMachine.
        Assert.Equal(IO.File.ReadAllText(IO.Path.ChangeExtension(sFichierMachine, "fvr")), sRegles)
    End Sub

    ''' <summary>Machine de test Tour : son .fmc et, si donné, son .fvr.</summary>
    Private Shared Sub MachineDeTest(ByVal sRegles As String)
        ' A fresh random temporary folder on each call keeps one test's machine and rule files
        ' away from another's.
        Dim sDossier As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        sFichierMachine = IO.Path.Combine(sDossier, "Tour.fmc")
        IO.File.WriteAllText(sFichierMachine, "#Tour" & vbCrLf & "G0 X Z" & vbCrLf)
        ' With Nothing, no .fvr is written, which is how MachineSansFichierDeRegles gets a machine
        ' without rules.
        If sRegles IsNot Nothing Then IO.File.WriteAllText(IO.Path.ChangeExtension(sFichierMachine, "fvr"), sRegles)
    End Sub

    <Theory>
    <InlineData("SI G41" & vbCrLf & "CHERCHER APRES" & vbCrLf & "TROUVER G40", "doit se terminer par")>
    <InlineData("SI G41" & vbCrLf & "CHERCHER PARTOUT" & vbCrLf & "TROUVER G40" & vbCrLf & "-", "La règle n°1 ne comporte pas d'argument valable après l'instruction CHERCHER")>
    Public Sub FichierDeReglesFautif(ByVal sRegles As String, ByVal sMessage As String)
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        MachineDeTest(sRegles)
        fmFastISO.txtProgrammeISO.Text = "N10 G41 X5"
        Dim sAction As String = ""
        Using dlg As New Dialogues(Sub(f)
                                       Verif(f).btnLancerVerif.PerformClick()
                                       sAction = Verif(f).lblAction.Text
                                       Verif(f).btnSortir.PerformClick()
                                   End Sub, Dialogues.Bouton(DialogResult.OK))
            fmFastISO.mnuVerifier.PerformClick()
            ' The assertion runs inside the Using block, while dlg still holds the single error
            ' message raised when the rules were read.
            Assert.Contains(sMessage, dlg.sMessages.Single())
        End Using
        fmFastISO.Close()
        ' The rule error stops the run before the completion label is set.
        Assert.DoesNotContain("Vérification terminée", sAction)
    End Sub

    <Fact>
    Public Sub MachineSansFichierDeRegles()
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        MachineDeTest(Nothing)
        ' The first OK answers the warning shown when the window opens; the last two answer the
        ' refusals from the Run and Show rules buttons, in that order.
        Using dlg As New Dialogues(Dialogues.Bouton(DialogResult.OK),
                                   Sub(f)
                                       Verif(f).btnLancerVerif.PerformClick()
                                       Verif(f).BtnMontrerRegles.PerformClick()
                                       Verif(f).btnSortir.PerformClick()
                                   End Sub, Dialogues.Bouton(DialogResult.OK), Dialogues.Bouton(DialogResult.OK))
            fmFastISO.mnuVerifier.PerformClick()
            Assert.Equal("Pas de fichier de vérification disponible pour cette machine !", dlg.sMessages(0))
            Assert.StartsWith("Impossible de vérifier le programme", dlg.sMessages(1))
            Assert.StartsWith("Impossible d'afficher les règles.", dlg.sMessages(2))
        End Using
        fmFastISO.Close()
    End Sub

    <Fact>
    Public Sub ResultatImprimeSurDeuxPages()
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        ' Sixty comment lines plus the closing "-" make the displayed rules long enough to need a
        ' second printed page.
        MachineDeTest(String.Join(vbCrLf, Enumerable.Range(1, 60).Select(Function(i) "' commentaire " & i)) & vbCrLf & "-")
        Dim iPages As Integer = 0
        Using New Dialogues(Sub(f)
                                AddHandler Verif(f).pdImprimeDocument.PrintPage, Sub(s, e) iPages += 1
                                Verif(f).BtnMontrerRegles.PerformClick()
                                Verif(f).btnImprimerResultat.PerformClick()
                                Verif(f).btnSortir.PerformClick()
                            End Sub, Dialogues.Bouton(DialogResult.Yes), Dialogues.Bouton(DialogResult.OK))
            fmFastISO.mnuVerifier.PerformClick()
        End Using
        fmFastISO.Close()
        ' Each PrintPage event counted by the handler is one page, so two events mean the text was
        ' split once.
        Assert.Equal(2, iPages)
    End Sub
End Class
