<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_creer_fichier_dwg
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label_modele = New System.Windows.Forms.Label()
        Me.TextBox_modele = New System.Windows.Forms.TextBox()
        Me.Label_fichier = New System.Windows.Forms.Label()
        Me.TextBox_fichier = New System.Windows.Forms.TextBox()
        Me.CheckBox_vider = New System.Windows.Forms.CheckBox()
        Me.CheckBox_ouvrir_DWG2 = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 158)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'Label_modele
        '
        Me.Label_modele.AutoSize = True
        Me.Label_modele.Location = New System.Drawing.Point(12, 12)
        Me.Label_modele.Name = "Label_modele"
        Me.Label_modele.Text = "Fichier DWG modèle (vide = fichier de DWG1, #VARIABLES# acceptées)"
        '
        'TextBox_modele
        '
        Me.TextBox_modele.Location = New System.Drawing.Point(12, 30)
        Me.TextBox_modele.Name = "TextBox_modele"
        Me.TextBox_modele.Size = New System.Drawing.Size(422, 20)
        '
        'Label_fichier
        '
        Me.Label_fichier.AutoSize = True
        Me.Label_fichier.Location = New System.Drawing.Point(12, 60)
        Me.Label_fichier.Name = "Label_fichier"
        Me.Label_fichier.Text = "Nouveau fichier DWG (vide = fenêtre de choix, #VARIABLES# acceptées)"
        '
        'TextBox_fichier
        '
        Me.TextBox_fichier.Location = New System.Drawing.Point(12, 78)
        Me.TextBox_fichier.Name = "TextBox_fichier"
        Me.TextBox_fichier.Size = New System.Drawing.Size(422, 20)
        '
        'CheckBox_vider
        '
        Me.CheckBox_vider.Location = New System.Drawing.Point(12, 108)
        Me.CheckBox_vider.Name = "CheckBox_vider"
        Me.CheckBox_vider.AutoSize = True
        Me.CheckBox_vider.Text = "Vider l'espace objet"
        '
        'CheckBox_ouvrir_DWG2
        '
        Me.CheckBox_ouvrir_DWG2.Location = New System.Drawing.Point(12, 131)
        Me.CheckBox_ouvrir_DWG2.Name = "CheckBox_ouvrir_DWG2"
        Me.CheckBox_ouvrir_DWG2.AutoSize = True
        Me.CheckBox_ouvrir_DWG2.Text = "Ouvrir le nouveau fichier dans DWG2"
        Me.CheckBox_ouvrir_DWG2.Checked = True
        '
        'Dialog_creer_fichier_dwg
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 199)
        Me.Controls.Add(Me.Label_modele)
        Me.Controls.Add(Me.TextBox_modele)
        Me.Controls.Add(Me.Label_fichier)
        Me.Controls.Add(Me.TextBox_fichier)
        Me.Controls.Add(Me.CheckBox_vider)
        Me.Controls.Add(Me.CheckBox_ouvrir_DWG2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_creer_fichier_dwg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Créer un fichier DWG"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_modele As System.Windows.Forms.Label
    Friend WithEvents TextBox_modele As System.Windows.Forms.TextBox
    Friend WithEvents Label_fichier As System.Windows.Forms.Label
    Friend WithEvents TextBox_fichier As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_vider As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_ouvrir_DWG2 As System.Windows.Forms.CheckBox
End Class
