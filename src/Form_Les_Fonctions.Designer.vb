<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Les_Fonctions
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Les_Fonctions))
        Me.treeView_Outils = New System.Windows.Forms.TreeView()
        Me.SuspendLayout()
        '
        'treeView_Outils
        '
        Me.treeView_Outils.AllowDrop = True
        Me.treeView_Outils.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeView_Outils.Location = New System.Drawing.Point(0, 0)
        Me.treeView_Outils.Name = "treeView_Outils"
        Me.treeView_Outils.Size = New System.Drawing.Size(369, 656)
        Me.treeView_Outils.TabIndex = 2
        '
        'Form_Les_Fonctions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(369, 656)
        Me.Controls.Add(Me.treeView_Outils)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Les_Fonctions"
        Me.ShowIcon = False
        Me.Text = "Les fonctions"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents treeView_Outils As TreeView
End Class
