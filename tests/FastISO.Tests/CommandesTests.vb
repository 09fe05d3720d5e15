''' <summary>
''' Drives the main window's Commandes menu through Dialogues. Each test queues one answer per value
''' prompt, clicks a command and checks the block written into the editor. The option flags are
''' module-level variables that all tests share, so each test sets them first.
''' </summary>
Public Class CommandesTests

    ''' <summary>
    ''' Answer for one value prompt: it types the value and clicks the input button, as a user
    ''' would.
    ''' </summary>
    Private Shared Function Valeur(ByVal sValeur As String) As Action(Of Form)
        Return Sub(f)
                   CType(f, frmFastSaisieValeur).tbSaisie.Text = sValeur
                   CType(f, frmFastSaisieValeur).btnSaisie.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Answers are used in the order the prompts open. The trailing space in the match means items
    ''' with no address, such as "M5", are never picked.
    ''' </summary>
    Private Shared Sub Commande(ByVal fmFastISO As frmFastISO, ByVal sCode As String, ByVal ParamArray reponses() As Action(Of Form))
        Using New Dialogues(reponses)
            fmFastISO.mnuCommandes.DropDownItems.Cast(Of ToolStripItem).First(Function(m) m.Text.StartsWith(sCode & " ")).PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub G1EcritSonBlocAvecLienAide()
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        fmFastISO.txtProgrammeISO.Text = ""
        blnDemandeNomPoint = False
        blnForcerMajuscules = False
        Dim sQuestion As String = "", blnLienAide As Boolean
        ' The prompts get 10 for X, 20 for Y, an empty Z (so that address is omitted) and 100 for
        ' F, which gives "G1 X10 Y20 F100".
        Commande(fmFastISO, "G1", Sub(f)
                                      sQuestion = CType(f, frmFastSaisieValeur).lblSaisie.Text
                                      blnLienAide = CType(f, frmFastSaisieValeur).llLienAide.Visible
                                      Valeur("10")(f)
                                  End Sub, Valeur("20"), Valeur(""), Valeur("100"))
        Assert.Equal(New String() {"G0 X Y Z", "G1 X Y Z F", "G2 X Y Z R F", "G3 X Y Z R F", "M3 S", "M5", "M30"},
                     fmFastISO.mnuCommandes.DropDownItems.Cast(Of ToolStripItem).Select(Function(m) m.Text).ToArray())
        Assert.Equal("Valeur de l'adresse X de la commande G1 :", sQuestion)
        Assert.True(blnLienAide)
        Assert.Equal("G1 X10 Y20 F100" & vbCrLf, fmFastISO.txtProgrammeISO.Text)

        ' Annuler sur la deuxième adresse n'écrit rien
        Commande(fmFastISO, "G1", Valeur("10"), Sub(f) CType(f, frmFastSaisieValeur).btnAnnuler.PerformClick())
        Assert.Equal("G1 X10 Y20 F100" & vbCrLf, fmFastISO.txtProgrammeISO.Text)
        fmFastISO.Close()
    End Sub

    <Fact>
    Public Sub NomDuPointPourG2PasPourM3()
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        fmFastISO.txtProgrammeISO.Text = ""
        blnDemandeNomPoint = True
        blnForcerMajuscules = True
        ' Starts True so that the False asserted later can only come from the capture.
        Dim blnLienAide As Boolean = True
        ' G2 takes X Y Z R F, answered 5, 5, empty, 2, empty. The point-name prompt then gets
        ' "p1", which is written "(P1)" because upper case is forced.
        Commande(fmFastISO, "G2", Valeur("5"), Valeur("5"), Valeur(""), Valeur("2"), Valeur(""), Valeur("p1"))
        ' M3 is not G1, G2 or G3, so no point-name prompt opens and the queued "X" is never used;
        ' if it were, the block would end in "(X)".
        Commande(fmFastISO, "M3", Sub(f)
                                      blnLienAide = CType(f, frmFastSaisieValeur).llLienAide.Visible
                                      Valeur("1000")(f)
                                  End Sub, Valeur("X"))
        ' The flags are reset before the asserts so that a failure does not leave them set for
        ' other tests.
        blnDemandeNomPoint = False
        blnForcerMajuscules = False
        Assert.Equal("G2 X5 Y5 R2 (P1)" & vbCrLf & "M3 S1000" & vbCrLf, fmFastISO.txtProgrammeISO.Text)
        Assert.False(blnLienAide)
        fmFastISO.Close()
    End Sub
End Class
