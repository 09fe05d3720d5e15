''' <summary>
''' Tests the options form. OK copies its fields into the shared module variables, after which the
''' main window sets the editor's casing. Annuler keeps the earlier values, and a renumbering step
''' that is out of range or not a number falls back to 10.
''' </summary>
Public Class OptionsTests

    Private Shared Function Options(ByVal fm As Form) As frmFastOptions
        Return CType(fm, frmFastOptions)
    End Function

    <Fact>
    Public Sub OkGardeAnnulerRestaure()
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        ' Cleared first so that upper case and the editor's Upper casing can only come from this
        ' OK.
        blnForcerMajuscules = False
        Using New Dialogues(Sub(f)
                                Options(f).cbForcerMajuscules.Checked = True
                                Options(f).cbDemandeNomPoint.Checked = True
                                Options(f).tbPas.Text = "25"
                                ' X with a decimal point and Y with a decimal comma both read
                                ' correctly, as 12.5 and 7.5.
                                Options(f).txtXdepart.Text = "12.5"
                                Options(f).txtYdepart.Text = "7,5"
                                Options(f).btnOk.PerformClick()
                            End Sub)
            fmFastISO.mnuOptions.PerformClick()
        End Using
        Assert.True(blnForcerMajuscules And blnDemandeNomPoint)
        Assert.Equal(25, iPasRenumerotation)
        Assert.Equal(12.5F, sngXDepartSimulation)
        Assert.Equal(7.5F, sngYDepartSimulation)
        Assert.Equal(CharacterCasing.Upper, fmFastISO.txtProgrammeISO.CharacterCasing)

        ' rouverte, la fiche montre les valeurs gardées ; Annuler remet celles qu'elle a trouvées
        Dim sPasAffiche As String = ""
        Using New Dialogues(Sub(f)
                                sPasAffiche = Options(f).tbPas.Text
                                Options(f).cbForcerMajuscules.Checked = False
                                Options(f).tbPas.Text = "50"
                                Options(f).btnOk.PerformClick()
                            End Sub)
            fmFastISO.mnuOptions.PerformClick()
        End Using
        ' When reopened, the form shows the stored step; unchecking upper case with OK puts the
        ' editor back to Normal.
        Assert.Equal("25", sPasAffiche)
        Assert.Equal(CharacterCasing.Normal, fmFastISO.txtProgrammeISO.CharacterCasing)
        Using New Dialogues(Sub(f)
                                Options(f).cbForcerMajuscules.Checked = True
                                Options(f).tbPas.Text = "70"
                                Options(f).btnAnnuler.PerformClick()
                            End Sub)
            fmFastISO.mnuOptions.PerformClick()
        End Using
        ' Annuler drops the 70 and the checked box, leaving a step of 50 and no forced upper case.
        Assert.Equal(50, iPasRenumerotation)
        Assert.False(blnForcerMajuscules)
        fmFastISO.Close()
    End Sub

    <Theory>
    <InlineData("101")>
    <InlineData("abc")>
    Public Sub PasHorsLimitesRevientA10(ByVal sPas As String)
        Dim fmFastISO As frmFastISO = DemarrageTests.OuvrirFastISO()
        ' Set to 30 so that the expected 10 cannot simply be the previous value.
        iPasRenumerotation = 30
        Using dlg As New Dialogues(Sub(f)
                                       Options(f).tbPas.Text = sPas
                                       Options(f).btnOk.PerformClick()
                                   End Sub, Dialogues.Bouton(DialogResult.OK))
            fmFastISO.mnuOptions.PerformClick()
            ' Single requires exactly one message box, which is answered OK.
            Assert.StartsWith("Le pas de renumérotation doit être compris entre 1 et 100", dlg.sMessages.Single())
        End Using
        Assert.Equal(10, iPasRenumerotation)
        fmFastISO.Close()
    End Sub
End Class
