''' <summary>
''' Tests the TailleISO gear-cutting form. One action fills in the teeth count and module, runs
''' Tailler, reads the program and the drawing, then pastes or quits. The tests check the inserted
''' text, the tooth blocks, the drawing colours and the arc joins of a 50-tooth gear. They also
''' check that bad input is refused and that quitting asks for confirmation.
''' </summary>
Public Class TailleISOTests

    Private Shared Function Taille(ByVal fm As Form) As frmTailleISO
        Return CType(fm, frmTailleISO)
    End Function

    <Fact>
    Public Sub PignonDe20DentsCollePuisQuitte()
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        ' l'éditeur sélectionne tout en prenant le focus : le collage s'insère au curseur
        fmFastISO.txtProgrammeISO.Text = "(DEBUT)" & vbCrLf
        ' SelectionStart is 0 after SelectAll, so the paste goes in front of "(DEBUT)" without
        ' replacing it.
        fmFastISO.txtProgrammeISO.SelectAll()
        Dim sProgramme As String = "", sProgramme50 As String = "", lstCouleurs As New List(Of Integer)
        Using New Dialogues(Sub(f)
                                ' module à virgule décimale ; à 50 dents, le raccord est cherché pas à pas
                                Taille(f).tbZ.Text = "50"
                                Taille(f).cmbModule.Text = "2,5"
                                Taille(f).btnTailler.PerformClick()
                                sProgramme50 = Taille(f).rtxtProgrammeTaillage.Text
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
        ' There is one "(DENT n)" comment per tooth, so 20 for 20 teeth.
        Assert.Equal(20, Text.RegularExpressions.Regex.Matches(sProgramme, "\(DENT \d+\)").Count)
        Assert.Contains("(DENT 20)", sProgramme)
        Assert.EndsWith("(Fin de la denture)" & vbCrLf, sProgramme)
        Assert.Contains(Drawing.Color.Red.ToArgb(), lstCouleurs)
        Assert.Contains(Drawing.Color.Blue.ToArgb(), lstCouleurs)
        Assert.Equal(sProgramme & "(DEBUT)" & vbCrLf, fmFastISO.txtProgrammeISO.Text)
        Assert.StartsWith("( 50 dents, module  2.5.)", sProgramme50)
        ' The worst join gap in the 50-tooth program must stay within 0.002.
        Assert.InRange(EcartDesRaccords(sProgramme50), 0, 0.002)
        fmFastISO.Close()
    End Sub

    ''' <summary>
    ''' Plus grand écart, dent par dent, entre le rayon du raccord droit pris à son départ (le point
    ''' atteint par le bloc précédent) et celui du raccord gauche, son symétrique, pris à son arrivée.
    ''' </summary>
    Private Shared Function EcartDesRaccords(ByVal sProgramme As String) As Double
        ' dX and dY hold the end point of the previous matched block, which is where the next
        ' block starts.
        Dim dX, dY, dRayonDroit, dEcart As Double
        ' Matches every G move with X and Y. I, J and the "(CR droit|gauche)" tag are the optional
        ' groups 3 to 5, which stay empty on straight moves.
        For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(sProgramme, "G\d X([-\d.]+) Y([-\d.]+)(?: I([-\d.]+) J([-\d.]+) ?\(CR (droit|gauche)\))?")
            If m.Groups(5).Value = "droit" Then
                ' A right join's radius runs from its start, the previous end point, to its centre
                ' I J: starting at (10, 0) with centre (9, 0), it is 1.
                dRayonDroit = Math.Sqrt((dX - Val(m.Groups(3).Value)) ^ 2 + (dY - Val(m.Groups(4).Value)) ^ 2)
            ElseIf m.Groups(5).Value = "gauche" Then
                ' A left join's radius runs from its own end point to its centre. Ending at (9,
                ' 1.001) around (9, 0) gives 1.001, a gap of 0.001 from the right join before it.
                dEcart = Math.Max(dEcart, Math.Abs(dRayonDroit - Math.Sqrt((Val(m.Groups(1).Value) - Val(m.Groups(3).Value)) ^ 2 + (Val(m.Groups(2).Value) - Val(m.Groups(4).Value)) ^ 2)))
            End If
            ' Updated after both branches, so the radius computed above used the previous block's
            ' end.
            dX = Val(m.Groups(1).Value) : dY = Val(m.Groups(2).Value)
        Next
        Return dEcart
    End Function

    <Fact>
    Public Sub DentsEtModuleRefusesPuisConfirmationDeSortie()
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        fmFastISO.txtProgrammeISO.Text = ""
        Dim sRefus As String = "", blnOuverteApresNon As Boolean
        ' Answers: OK for the teeth refusal, OK for the module refusal, then No and Yes for the
        ' two quit confirmations. Module 0.5 raises no message.
        Dim dlg As New Dialogues(Sub(f)
                                     Taille(f).tbZ.Text = "7"
                                     Taille(f).btnTailler.PerformClick()
                                     Taille(f).tbZ.Text = "20"
                                     Taille(f).cmbModule.Text = "1.3"
                                     Taille(f).btnTailler.PerformClick()
                                     ' Read after the refused module 1.3, so it must still be
                                     ' empty.
                                     sRefus = Taille(f).rtxtProgrammeTaillage.Text
                                     Taille(f).cmbModule.Text = "0.5"
                                     Taille(f).btnTailler.PerformClick()
                                     Taille(f).btnQuitter.PerformClick()
                                     ' After No the form stays open, which is why a second Quitter
                                     ' is needed.
                                     blnOuverteApresNon = f.Visible
                                     Taille(f).btnQuitter.PerformClick()
                                 End Sub,
                                 Dialogues.Bouton(DialogResult.OK), Dialogues.Bouton(DialogResult.OK),
                                 Dialogues.Bouton(DialogResult.No), Dialogues.Bouton(DialogResult.Yes))
        ' sMessages is read after Dispose, which throws if any answer failed.
        Using dlg
            fmFastISO.mnuTailleISO.PerformClick()
        End Using
        Assert.StartsWith("Le nombre de dents doit être supérieur ou égal à 8", dlg.sMessages(0))
        Assert.StartsWith("Le module n'est pas normalisé", dlg.sMessages(1))
        Assert.StartsWith("Vous allez quitter TailleIso", dlg.sMessages(2))
        Assert.Equal("", sRefus)
        Assert.True(blnOuverteApresNon)
        ' Quitting without Coller leaves the editor empty.
        Assert.Equal("", fmFastISO.txtProgrammeISO.Text)
        fmFastISO.Close()
    End Sub
End Class
