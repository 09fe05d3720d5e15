<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFastMac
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

    Friend WithEvents lbMachines As System.Windows.Forms.ListBox
    Friend WithEvents btnChoisir As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbFichiers As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbMachines = New System.Windows.Forms.ListBox
        Me.btnChoisir = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbFichiers = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lbMachines
        '
        Me.lbMachines.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMachines.Location = New System.Drawing.Point(24, 40)
        Me.lbMachines.Name = "lbMachines"
        Me.lbMachines.Size = New System.Drawing.Size(240, 160)
        Me.lbMachines.TabIndex = 0
        '
        'btnChoisir
        '
        Me.btnChoisir.Location = New System.Drawing.Point(96, 216)
        Me.btnChoisir.Name = "btnChoisir"
        Me.btnChoisir.Size = New System.Drawing.Size(80, 32)
        Me.btnChoisir.TabIndex = 1
        Me.btnChoisir.Text = "Choisir"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(208, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Choisissez une machine :"
        '
        'lbFichiers
        '
        Me.lbFichiers.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.lbFichiers.Location = New System.Drawing.Point(264, 40)
        Me.lbFichiers.Name = "lbFichiers"
        Me.lbFichiers.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lbFichiers.Size = New System.Drawing.Size(416, 160)
        Me.lbFichiers.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(328, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(304, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "(Fichiers des menus de commandes correspondants)"
        '
        'frmFastMac
        '
        Me.AcceptButton = Me.btnChoisir
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Bisque
        Me.ClientSize = New System.Drawing.Size(698, 273)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbFichiers)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnChoisir)
        Me.Controls.Add(Me.lbMachines)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFastMac"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Choix d'une CN"
        Me.ResumeLayout(False)

    End Sub

End Class
