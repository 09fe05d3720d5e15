Option Strict Off
Option Explicit On 
Partial Class frmFastVerif
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents lbl1 As System.Windows.Forms.Label
	Friend WithEvents lblNomFichier As System.Windows.Forms.Label
	Friend WithEvents lbl2 As System.Windows.Forms.Label
	Friend WithEvents lblNombreRegles As System.Windows.Forms.Label
	Friend WithEvents btnLancerVerif As System.Windows.Forms.Button
	Friend WithEvents btnImprimerResultat As System.Windows.Forms.Button
	Friend WithEvents BtnMontrerRegles As System.Windows.Forms.Button
	Friend WithEvents btnSortir As System.Windows.Forms.Button
	Friend WithEvents txtResultatVerif As System.Windows.Forms.TextBox
	Friend WithEvents lblAction As System.Windows.Forms.Label
	Friend WithEvents pdImprimeDocument As System.Drawing.Printing.PrintDocument
	Friend WithEvents dlgImprimeDocument As System.Windows.Forms.PrintDialog
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lblNomFichier = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lblNombreRegles = New System.Windows.Forms.Label
        Me.btnLancerVerif = New System.Windows.Forms.Button
        Me.btnImprimerResultat = New System.Windows.Forms.Button
        Me.BtnMontrerRegles = New System.Windows.Forms.Button
        Me.btnSortir = New System.Windows.Forms.Button
        Me.txtResultatVerif = New System.Windows.Forms.TextBox
        Me.lblAction = New System.Windows.Forms.Label
        Me.dlgImprimeDocument = New System.Windows.Forms.PrintDialog
        Me.pdImprimeDocument = New System.Drawing.Printing.PrintDocument
        Me.SuspendLayout()
        '
        'lbl1
        '
        Me.lbl1.Location = New System.Drawing.Point(0, 8)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(160, 16)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "Nom du fichier de vérification :"
        '
        'lblNomFichier
        '
        Me.lblNomFichier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNomFichier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomFichier.ForeColor = System.Drawing.Color.Blue
        Me.lblNomFichier.Location = New System.Drawing.Point(152, 8)
        Me.lblNomFichier.Name = "lblNomFichier"
        Me.lblNomFichier.Size = New System.Drawing.Size(384, 16)
        Me.lblNomFichier.TabIndex = 1
        '
        'lbl2
        '
        Me.lbl2.Location = New System.Drawing.Point(544, 8)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(104, 16)
        Me.lbl2.TabIndex = 2
        Me.lbl2.Text = "Nombre de règles :"
        '
        'lblNombreRegles
        '
        Me.lblNombreRegles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNombreRegles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreRegles.ForeColor = System.Drawing.Color.Blue
        Me.lblNombreRegles.Location = New System.Drawing.Point(640, 8)
        Me.lblNombreRegles.Name = "lblNombreRegles"
        Me.lblNombreRegles.Size = New System.Drawing.Size(40, 16)
        Me.lblNombreRegles.TabIndex = 3
        '
        'btnLancerVerif
        '
        Me.btnLancerVerif.Location = New System.Drawing.Point(8, 32)
        Me.btnLancerVerif.Name = "btnLancerVerif"
        Me.btnLancerVerif.Size = New System.Drawing.Size(152, 24)
        Me.btnLancerVerif.TabIndex = 4
        Me.btnLancerVerif.Text = "Lancer la vérification"
        '
        'btnImprimerResultat
        '
        Me.btnImprimerResultat.Location = New System.Drawing.Point(512, 344)
        Me.btnImprimerResultat.Name = "btnImprimerResultat"
        Me.btnImprimerResultat.Size = New System.Drawing.Size(88, 23)
        Me.btnImprimerResultat.TabIndex = 5
        Me.btnImprimerResultat.Text = "Imprimer"
        '
        'BtnMontrerRegles
        '
        Me.BtnMontrerRegles.Location = New System.Drawing.Point(528, 32)
        Me.BtnMontrerRegles.Name = "BtnMontrerRegles"
        Me.BtnMontrerRegles.Size = New System.Drawing.Size(152, 24)
        Me.BtnMontrerRegles.TabIndex = 6
        Me.BtnMontrerRegles.Text = "Montrer les règles"
        '
        'btnSortir
        '
        Me.btnSortir.Location = New System.Drawing.Point(608, 344)
        Me.btnSortir.Name = "btnSortir"
        Me.btnSortir.Size = New System.Drawing.Size(75, 23)
        Me.btnSortir.TabIndex = 7
        Me.btnSortir.Text = "Sortir"
        '
        'txtResultatVerif
        '
        Me.txtResultatVerif.Location = New System.Drawing.Point(8, 64)
        Me.txtResultatVerif.Multiline = True
        Me.txtResultatVerif.Name = "txtResultatVerif"
        Me.txtResultatVerif.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResultatVerif.Size = New System.Drawing.Size(680, 272)
        Me.txtResultatVerif.TabIndex = 8
        '
        'lblAction
        '
        Me.lblAction.Location = New System.Drawing.Point(8, 344)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.Size = New System.Drawing.Size(496, 24)
        Me.lblAction.TabIndex = 9
        Me.lblAction.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pdImprimeDocument
        '
        Me.pdImprimeDocument.DocumentName = "Résultat de la vérification du programme ISO"
        '
        'frmFastVerif
        '
        Me.AcceptButton = Me.btnLancerVerif
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Bisque
        Me.ClientSize = New System.Drawing.Size(690, 373)
        Me.Controls.Add(Me.lblAction)
        Me.Controls.Add(Me.txtResultatVerif)
        Me.Controls.Add(Me.btnSortir)
        Me.Controls.Add(Me.BtnMontrerRegles)
        Me.Controls.Add(Me.btnImprimerResultat)
        Me.Controls.Add(Me.btnLancerVerif)
        Me.Controls.Add(Me.lblNombreRegles)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lblNomFichier)
        Me.Controls.Add(Me.lbl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmFastVerif"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Vérification de la syntaxe du programme"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
