''' <summary>
''' Répond aux fenêtres modales (MessageBox, InputBox, ShowDialog) qui bloquent le fil du test :
''' un Timer WinForms trouve chaque nouvelle fenêtre modale et lui applique la réponse suivante.
''' Les textes des MessageBox sont gardés dans sMessages.
''' </summary>
Public Class Dialogues
    Implements IDisposable

    Private WithEvents tmrReponse As New Timer With {.Interval = 100}
    Private ReadOnly qReponses As New Queue(Of Action(Of Form))
    Private ReadOnly lstTraitees As New List(Of Form)
    Public ReadOnly sMessages As New List(Of String)
    Private exErreur As Exception

    Public Sub New(ByVal ParamArray reponses() As Action(Of Form))
        For Each reponse As Action(Of Form) In reponses
            qReponses.Enqueue(reponse)
        Next
        tmrReponse.Start()
    End Sub

    Private Sub tmrReponse_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrReponse.Tick
        Dim fmModale As Form = Nothing
        For Each fm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If fm.Visible AndAlso fm.Modal AndAlso Not lstTraitees.Contains(fm) Then fmModale = fm
        Next
        If fmModale Is Nothing Then Exit Sub
        lstTraitees.Add(fmModale)
        Dim sTexte As Object = fmModale.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If sTexte IsNot Nothing Then sMessages.Add(CStr(sTexte.GetValue(fmModale)))
        Dim reponse As Action(Of Form) = If(qReponses.Count > 0 And exErreur Is Nothing, qReponses.Dequeue(), Sub(f) f.DialogResult = DialogResult.Cancel)
        ' la réponse passe après ce Tick, pour que les fenêtres qu'elle ouvre aient les leurs ;
        ' une réponse qui échoue annule sa fenêtre et les suivantes, et le test échoue
        fmModale.BeginInvoke(Sub()
                                 Try
                                     reponse(fmModale)
                                 Catch ex As Exception
                                     exErreur = ex
                                     fmModale.DialogResult = DialogResult.Cancel
                                 End Try
                             End Sub)
    End Sub

    ''' <summary>Réponse à une MessageBox : le bouton donné.</summary>
    Public Shared Function Bouton(ByVal resultat As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = resultat
    End Function

    ''' <summary>Réponse à une InputBox : le texte tapé, puis OK.</summary>
    Public Shared Function Saisie(ByVal sTexte As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of TextBox).First().Text = sTexte
                   f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
               End Sub
    End Function

    ''' <summary>Réponse à une boîte d'ouverture de fichier : le chemin donné, puis Ouvrir.</summary>
    Public Shared Function Fichier(ByVal dlgFichier As Func(Of FileDialog), ByVal sChemin As String) As Action(Of Form)
        Return Sub(f)
                   Dim champ As Func(Of String, Object) = Function(sNom) GetType(FileDialog).GetField(sNom, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dlgFichier())
                   CType(champ("fileNameComboBox"), ComboBox).Text = sChemin
                   CType(champ("openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    ''' <summary>Fait tourner la boucle de messages jusqu'à ce que la condition soit vraie.</summary>
    Public Shared Sub Attendre(ByVal condition As Func(Of Boolean), Optional ByVal iSecondes As Integer = 20)
        Dim dFin As Date = Now.AddSeconds(iSecondes)
        Do Until condition() OrElse Now > dFin
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrReponse.Stop()
        tmrReponse.Dispose()
        If exErreur IsNot Nothing Then Throw New Exception("Réponse à une fenêtre modale en échec", exErreur)
    End Sub
End Class
