<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Nomenclature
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
        Me.Label_BD = New System.Windows.Forms.Label()
        Me.ComboBox_BD = New System.Windows.Forms.ComboBox()
        Me.Label_DWG = New System.Windows.Forms.Label()
        Me.ComboBox_DWG = New System.Windows.Forms.ComboBox()
        Me.Label_Colonne = New System.Windows.Forms.Label()
        Me.ComboBox_Colonne = New System.Windows.Forms.ComboBox()
        Me.Label_Differencier = New System.Windows.Forms.Label()
        Me.ComboBox_Differencier_blocs = New System.Windows.Forms.ComboBox()
        Me.Label_aditionner = New System.Windows.Forms.Label()
        Me.ComboBox_aditionner_colonne = New System.Windows.Forms.ComboBox()
        Me.CheckBox_creer_image_blocs = New System.Windows.Forms.CheckBox()
        Me.CheckBox_exporter_vers_BD2 = New System.Windows.Forms.CheckBox()
        Me.Label_fichier_excel = New System.Windows.Forms.Label()
        Me.TextBox_fichier_excel = New System.Windows.Forms.TextBox()
        Me.Label_fichier_DWG = New System.Windows.Forms.Label()
        Me.TextBox_fichier_DWG = New System.Windows.Forms.TextBox()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 289)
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
        'Label_BD
        '
        Me.Label_BD.AutoSize = True
        Me.Label_BD.Location = New System.Drawing.Point(12, 15)
        Me.Label_BD.Name = "Label_BD"
        Me.Label_BD.TabIndex = 1
        Me.Label_BD.Text = "Tableau source :"
        '
        'ComboBox_BD
        '
        Me.ComboBox_BD.Location = New System.Drawing.Point(200, 12)
        Me.ComboBox_BD.Name = "ComboBox_BD"
        Me.ComboBox_BD.Size = New System.Drawing.Size(230, 21)
        Me.ComboBox_BD.TabIndex = 2
        Me.ComboBox_BD.Items.AddRange(New Object() {"BD 1", "BD 2"})
        Me.ComboBox_BD.Text = "BD 1"
        '
        'Label_DWG
        '
        Me.Label_DWG.AutoSize = True
        Me.Label_DWG.Location = New System.Drawing.Point(12, 42)
        Me.Label_DWG.Name = "Label_DWG"
        Me.Label_DWG.TabIndex = 3
        Me.Label_DWG.Text = "Plan :"
        '
        'ComboBox_DWG
        '
        Me.ComboBox_DWG.Location = New System.Drawing.Point(200, 39)
        Me.ComboBox_DWG.Name = "ComboBox_DWG"
        Me.ComboBox_DWG.Size = New System.Drawing.Size(230, 21)
        Me.ComboBox_DWG.TabIndex = 4
        Me.ComboBox_DWG.Items.AddRange(New Object() {"DWG 1"})
        Me.ComboBox_DWG.Text = "DWG 1"
        '
        'Label_Colonne
        '
        Me.Label_Colonne.AutoSize = True
        Me.Label_Colonne.Location = New System.Drawing.Point(12, 69)
        Me.Label_Colonne.Name = "Label_Colonne"
        Me.Label_Colonne.TabIndex = 5
        Me.Label_Colonne.Text = "Colonne à regrouper :"
        '
        'ComboBox_Colonne
        '
        Me.ComboBox_Colonne.Location = New System.Drawing.Point(200, 66)
        Me.ComboBox_Colonne.Name = "ComboBox_Colonne"
        Me.ComboBox_Colonne.Size = New System.Drawing.Size(230, 21)
        Me.ComboBox_Colonne.TabIndex = 6
        '
        'Label_Differencier
        '
        Me.Label_Differencier.AutoSize = True
        Me.Label_Differencier.Location = New System.Drawing.Point(12, 96)
        Me.Label_Differencier.Name = "Label_Differencier"
        Me.Label_Differencier.TabIndex = 7
        Me.Label_Differencier.Text = "Colonne pour différencier :"
        '
        'ComboBox_Differencier_blocs
        '
        Me.ComboBox_Differencier_blocs.Location = New System.Drawing.Point(200, 93)
        Me.ComboBox_Differencier_blocs.Name = "ComboBox_Differencier_blocs"
        Me.ComboBox_Differencier_blocs.Size = New System.Drawing.Size(230, 21)
        Me.ComboBox_Differencier_blocs.TabIndex = 8
        '
        'Label_aditionner
        '
        Me.Label_aditionner.AutoSize = True
        Me.Label_aditionner.Location = New System.Drawing.Point(12, 123)
        Me.Label_aditionner.Name = "Label_aditionner"
        Me.Label_aditionner.TabIndex = 9
        Me.Label_aditionner.Text = "Colonne à additionner :"
        '
        'ComboBox_aditionner_colonne
        '
        Me.ComboBox_aditionner_colonne.Location = New System.Drawing.Point(200, 120)
        Me.ComboBox_aditionner_colonne.Name = "ComboBox_aditionner_colonne"
        Me.ComboBox_aditionner_colonne.Size = New System.Drawing.Size(230, 21)
        Me.ComboBox_aditionner_colonne.TabIndex = 10
        '
        'CheckBox_creer_image_blocs
        '
        Me.CheckBox_creer_image_blocs.Location = New System.Drawing.Point(12, 150)
        Me.CheckBox_creer_image_blocs.Name = "CheckBox_creer_image_blocs"
        Me.CheckBox_creer_image_blocs.Size = New System.Drawing.Size(418, 21)
        Me.CheckBox_creer_image_blocs.TabIndex = 11
        Me.CheckBox_creer_image_blocs.Text = "Créer les images des blocs"
        '
        'CheckBox_exporter_vers_BD2
        '
        Me.CheckBox_exporter_vers_BD2.Location = New System.Drawing.Point(12, 174)
        Me.CheckBox_exporter_vers_BD2.Name = "CheckBox_exporter_vers_BD2"
        Me.CheckBox_exporter_vers_BD2.Size = New System.Drawing.Size(418, 21)
        Me.CheckBox_exporter_vers_BD2.TabIndex = 12
        Me.CheckBox_exporter_vers_BD2.Text = "Exporter la nomenclature vers BD 2 (sans fenêtre)"
        '
        'Label_fichier_excel
        '
        Me.Label_fichier_excel.AutoSize = True
        Me.Label_fichier_excel.Location = New System.Drawing.Point(12, 207)
        Me.Label_fichier_excel.Name = "Label_fichier_excel"
        Me.Label_fichier_excel.TabIndex = 13
        Me.Label_fichier_excel.Text = "Modèle Excel :"
        '
        'TextBox_fichier_excel
        '
        Me.TextBox_fichier_excel.Location = New System.Drawing.Point(120, 204)
        Me.TextBox_fichier_excel.Name = "TextBox_fichier_excel"
        Me.TextBox_fichier_excel.Size = New System.Drawing.Size(310, 20)
        Me.TextBox_fichier_excel.TabIndex = 14
        '
        'Label_fichier_DWG
        '
        Me.Label_fichier_DWG.AutoSize = True
        Me.Label_fichier_DWG.Location = New System.Drawing.Point(12, 234)
        Me.Label_fichier_DWG.Name = "Label_fichier_DWG"
        Me.Label_fichier_DWG.TabIndex = 15
        Me.Label_fichier_DWG.Text = "Modèle DWG :"
        '
        'TextBox_fichier_DWG
        '
        Me.TextBox_fichier_DWG.Location = New System.Drawing.Point(120, 231)
        Me.TextBox_fichier_DWG.Name = "TextBox_fichier_DWG"
        Me.TextBox_fichier_DWG.Size = New System.Drawing.Size(310, 20)
        Me.TextBox_fichier_DWG.TabIndex = 16
        Me.TextBox_fichier_DWG.Text = "#DRANERO-PATH-PLUGINS#$-FICHIERS\MODEL-Dossier-Nomenclature.dwg"
        '
        'Dialog_Nomenclature
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 330)
        Me.Controls.Add(Me.Label_BD)
        Me.Controls.Add(Me.ComboBox_BD)
        Me.Controls.Add(Me.Label_DWG)
        Me.Controls.Add(Me.ComboBox_DWG)
        Me.Controls.Add(Me.Label_Colonne)
        Me.Controls.Add(Me.ComboBox_Colonne)
        Me.Controls.Add(Me.Label_Differencier)
        Me.Controls.Add(Me.ComboBox_Differencier_blocs)
        Me.Controls.Add(Me.Label_aditionner)
        Me.Controls.Add(Me.ComboBox_aditionner_colonne)
        Me.Controls.Add(Me.CheckBox_creer_image_blocs)
        Me.Controls.Add(Me.CheckBox_exporter_vers_BD2)
        Me.Controls.Add(Me.Label_fichier_excel)
        Me.Controls.Add(Me.TextBox_fichier_excel)
        Me.Controls.Add(Me.Label_fichier_DWG)
        Me.Controls.Add(Me.TextBox_fichier_DWG)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Nomenclature"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Nomenclature"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_BD As System.Windows.Forms.Label
    Friend WithEvents ComboBox_BD As System.Windows.Forms.ComboBox
    Friend WithEvents Label_DWG As System.Windows.Forms.Label
    Friend WithEvents ComboBox_DWG As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Colonne As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Colonne As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Differencier As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Differencier_blocs As System.Windows.Forms.ComboBox
    Friend WithEvents Label_aditionner As System.Windows.Forms.Label
    Friend WithEvents ComboBox_aditionner_colonne As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_creer_image_blocs As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_exporter_vers_BD2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label_fichier_excel As System.Windows.Forms.Label
    Friend WithEvents TextBox_fichier_excel As System.Windows.Forms.TextBox
    Friend WithEvents Label_fichier_DWG As System.Windows.Forms.Label
    Friend WithEvents TextBox_fichier_DWG As System.Windows.Forms.TextBox
End Class
