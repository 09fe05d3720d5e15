<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFastISO
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuPrincipal As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuMachine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCommandes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVerifier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGravISO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTailleISO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtProgrammeISO As System.Windows.Forms.TextBox

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mnuPrincipal = New System.Windows.Forms.MenuStrip
        Me.mnuMachine = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCommandes = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuVerifier = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGravISO = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTailleISO = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.txtProgrammeISO = New System.Windows.Forms.TextBox
        Me.mnuPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuPrincipal
        '
        Me.mnuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMachine, Me.mnuCommandes, Me.mnuVerifier, Me.mnuGravISO, Me.mnuTailleISO, Me.mnuOptions})
        Me.mnuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.mnuPrincipal.Name = "mnuPrincipal"
        Me.mnuPrincipal.Size = New System.Drawing.Size(700, 24)
        Me.mnuPrincipal.TabIndex = 0
        '
        'mnuMachine
        '
        Me.mnuMachine.Name = "mnuMachine"
        Me.mnuMachine.Text = "Machine..."
        '
        'mnuCommandes
        '
        Me.mnuCommandes.Name = "mnuCommandes"
        Me.mnuCommandes.Text = "Commandes"
        '
        'mnuVerifier
        '
        Me.mnuVerifier.Enabled = False
        Me.mnuVerifier.Name = "mnuVerifier"
        Me.mnuVerifier.Text = "Vérifier..."
        '
        'mnuGravISO
        '
        Me.mnuGravISO.Name = "mnuGravISO"
        Me.mnuGravISO.Text = "GravISO..."
        '
        'mnuTailleISO
        '
        Me.mnuTailleISO.Name = "mnuTailleISO"
        Me.mnuTailleISO.Text = "TailleISO..."
        '
        'mnuOptions
        '
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Text = "Options..."
        '
        'txtProgrammeISO
        '
        Me.txtProgrammeISO.AcceptsReturn = True
        Me.txtProgrammeISO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtProgrammeISO.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProgrammeISO.Multiline = True
        Me.txtProgrammeISO.Name = "txtProgrammeISO"
        Me.txtProgrammeISO.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtProgrammeISO.TabIndex = 1
        Me.txtProgrammeISO.WordWrap = False
        '
        'frmFastISO
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Bisque
        Me.ClientSize = New System.Drawing.Size(700, 500)
        Me.Controls.Add(Me.txtProgrammeISO)
        Me.Controls.Add(Me.mnuPrincipal)
        Me.MainMenuStrip = Me.mnuPrincipal
        Me.Name = "frmFastISO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FastISO"
        Me.mnuPrincipal.ResumeLayout(False)
        Me.mnuPrincipal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
