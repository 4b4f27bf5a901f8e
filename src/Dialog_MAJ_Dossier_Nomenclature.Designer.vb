<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_MAJ_Dossier_Nomenclature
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
        Me.Label_colonne = New System.Windows.Forms.Label()
        Me.ComboBox_Colonne = New System.Windows.Forms.ComboBox()
        Me.Label_differencier = New System.Windows.Forms.Label()
        Me.ComboBox_Differencier_blocs = New System.Windows.Forms.ComboBox()
        Me.Label_aditionner = New System.Windows.Forms.Label()
        Me.ComboBox_aditionner_colonne = New System.Windows.Forms.ComboBox()
        Me.Label_fichier = New System.Windows.Forms.Label()
        Me.TextBox_fichier_DWG = New System.Windows.Forms.TextBox()
        Me.Button_Parcourir = New System.Windows.Forms.Button()
        Me.SaveFileDialog_DWG = New System.Windows.Forms.SaveFileDialog()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 149)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 10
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
        'Label_colonne
        '
        Me.Label_colonne.AutoSize = True
        Me.Label_colonne.Location = New System.Drawing.Point(12, 15)
        Me.Label_colonne.Name = "Label_colonne"
        Me.Label_colonne.TabIndex = 0
        Me.Label_colonne.Text = "Colonne des articles (BD1) :"
        '
        'ComboBox_Colonne
        '
        Me.ComboBox_Colonne.Location = New System.Drawing.Point(190, 12)
        Me.ComboBox_Colonne.Name = "ComboBox_Colonne"
        Me.ComboBox_Colonne.Size = New System.Drawing.Size(244, 21)
        Me.ComboBox_Colonne.TabIndex = 1
        Me.ComboBox_Colonne.Text = "DRANERO-NOM_BLOC"
        '
        'Label_differencier
        '
        Me.Label_differencier.AutoSize = True
        Me.Label_differencier.Location = New System.Drawing.Point(12, 42)
        Me.Label_differencier.Name = "Label_differencier"
        Me.Label_differencier.TabIndex = 2
        Me.Label_differencier.Text = "Différencier les blocs par :"
        '
        'ComboBox_Differencier_blocs
        '
        Me.ComboBox_Differencier_blocs.Location = New System.Drawing.Point(190, 39)
        Me.ComboBox_Differencier_blocs.Name = "ComboBox_Differencier_blocs"
        Me.ComboBox_Differencier_blocs.Size = New System.Drawing.Size(244, 21)
        Me.ComboBox_Differencier_blocs.TabIndex = 3
        '
        'Label_aditionner
        '
        Me.Label_aditionner.AutoSize = True
        Me.Label_aditionner.Location = New System.Drawing.Point(12, 69)
        Me.Label_aditionner.Name = "Label_aditionner"
        Me.Label_aditionner.TabIndex = 4
        Me.Label_aditionner.Text = "Additionner la colonne :"
        '
        'ComboBox_aditionner_colonne
        '
        Me.ComboBox_aditionner_colonne.Location = New System.Drawing.Point(190, 66)
        Me.ComboBox_aditionner_colonne.Name = "ComboBox_aditionner_colonne"
        Me.ComboBox_aditionner_colonne.Size = New System.Drawing.Size(244, 21)
        Me.ComboBox_aditionner_colonne.TabIndex = 5
        '
        'Label_fichier
        '
        Me.Label_fichier.AutoSize = True
        Me.Label_fichier.Location = New System.Drawing.Point(12, 98)
        Me.Label_fichier.Name = "Label_fichier"
        Me.Label_fichier.TabIndex = 6
        Me.Label_fichier.Text = "Dossier DWG (vide : à côté du DWG 1) :"
        '
        'TextBox_fichier_DWG
        '
        Me.TextBox_fichier_DWG.Location = New System.Drawing.Point(15, 115)
        Me.TextBox_fichier_DWG.Name = "TextBox_fichier_DWG"
        Me.TextBox_fichier_DWG.Size = New System.Drawing.Size(380, 20)
        Me.TextBox_fichier_DWG.TabIndex = 7
        '
        'Button_Parcourir
        '
        Me.Button_Parcourir.Location = New System.Drawing.Point(401, 113)
        Me.Button_Parcourir.Name = "Button_Parcourir"
        Me.Button_Parcourir.Size = New System.Drawing.Size(33, 23)
        Me.Button_Parcourir.TabIndex = 8
        Me.Button_Parcourir.Text = "..."
        Me.Button_Parcourir.UseVisualStyleBackColor = True
        '
        'SaveFileDialog_DWG
        '
        Me.SaveFileDialog_DWG.Filter = "Fichiers DWG(*.dwg)|*.dwg"
        Me.SaveFileDialog_DWG.Title = "Enregistrer le dossier nomenclature"
        '
        'Dialog_MAJ_Dossier_Nomenclature
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 190)
        Me.Controls.Add(Me.Button_Parcourir)
        Me.Controls.Add(Me.TextBox_fichier_DWG)
        Me.Controls.Add(Me.Label_fichier)
        Me.Controls.Add(Me.ComboBox_aditionner_colonne)
        Me.Controls.Add(Me.Label_aditionner)
        Me.Controls.Add(Me.ComboBox_Differencier_blocs)
        Me.Controls.Add(Me.Label_differencier)
        Me.Controls.Add(Me.ComboBox_Colonne)
        Me.Controls.Add(Me.Label_colonne)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_MAJ_Dossier_Nomenclature"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mettre à jour le dossier nomenclature"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_colonne As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Colonne As System.Windows.Forms.ComboBox
    Friend WithEvents Label_differencier As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Differencier_blocs As System.Windows.Forms.ComboBox
    Friend WithEvents Label_aditionner As System.Windows.Forms.Label
    Friend WithEvents ComboBox_aditionner_colonne As System.Windows.Forms.ComboBox
    Friend WithEvents Label_fichier As System.Windows.Forms.Label
    Friend WithEvents TextBox_fichier_DWG As System.Windows.Forms.TextBox
    Friend WithEvents Button_Parcourir As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog_DWG As System.Windows.Forms.SaveFileDialog

End Class
