<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Vérifications_Plans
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
        Me.Label_Bloc_DWG_1 = New System.Windows.Forms.Label()
        Me.ComboBox_Bloc_DWG_1 = New System.Windows.Forms.ComboBox()
        Me.Label_Bloc_DWG_2 = New System.Windows.Forms.Label()
        Me.ComboBox_Bloc_DWG_2 = New System.Windows.Forms.ComboBox()
        Me.Label_attributs_DWG_1 = New System.Windows.Forms.Label()
        Me.ComboBox_attributs_DWG_1 = New System.Windows.Forms.ComboBox()
        Me.Label_attributs_DWG_2 = New System.Windows.Forms.Label()
        Me.ComboBox_attributs_DWG_2 = New System.Windows.Forms.ComboBox()
        Me.Label_Colonnes = New System.Windows.Forms.Label()
        Me.ComboBox_Colonne_1_0 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_2_0 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_1_1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_2_1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_1_2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_2_2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_1_3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_2_3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_1_4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_2_4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_1_5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_2_5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_1_6 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_2_6 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_1_7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_2_7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_1_8 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_2_8 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_1_9 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_2_9 = New System.Windows.Forms.ComboBox()
        Me.CheckBox_attribut_identique = New System.Windows.Forms.CheckBox()
        Me.CheckBox_espaces = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Minuscule = New System.Windows.Forms.CheckBox()
        Me.CheckBox_point_et_virgule = New System.Windows.Forms.CheckBox()
        Me.DataGridView_Attributs_Correspondance = New System.Windows.Forms.DataGridView()
        Me.DataGridView_Vérification = New System.Windows.Forms.DataGridView()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 517)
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
        'Label_Bloc_DWG_1
        '
        Me.Label_Bloc_DWG_1.AutoSize = True
        Me.Label_Bloc_DWG_1.Location = New System.Drawing.Point(12, 15)
        Me.Label_Bloc_DWG_1.Name = "Label_Bloc_DWG_1"
        Me.Label_Bloc_DWG_1.TabIndex = 1
        Me.Label_Bloc_DWG_1.Text = "Bloc du DWG 1 :"
        '
        'ComboBox_Bloc_DWG_1
        '
        Me.ComboBox_Bloc_DWG_1.Location = New System.Drawing.Point(160, 12)
        Me.ComboBox_Bloc_DWG_1.Name = "ComboBox_Bloc_DWG_1"
        Me.ComboBox_Bloc_DWG_1.Size = New System.Drawing.Size(270, 21)
        Me.ComboBox_Bloc_DWG_1.TabIndex = 2
        '
        'Label_Bloc_DWG_2
        '
        Me.Label_Bloc_DWG_2.AutoSize = True
        Me.Label_Bloc_DWG_2.Location = New System.Drawing.Point(12, 42)
        Me.Label_Bloc_DWG_2.Name = "Label_Bloc_DWG_2"
        Me.Label_Bloc_DWG_2.TabIndex = 3
        Me.Label_Bloc_DWG_2.Text = "Bloc du DWG 2 :"
        '
        'ComboBox_Bloc_DWG_2
        '
        Me.ComboBox_Bloc_DWG_2.Location = New System.Drawing.Point(160, 39)
        Me.ComboBox_Bloc_DWG_2.Name = "ComboBox_Bloc_DWG_2"
        Me.ComboBox_Bloc_DWG_2.Size = New System.Drawing.Size(270, 21)
        Me.ComboBox_Bloc_DWG_2.TabIndex = 4
        '
        'Label_attributs_DWG_1
        '
        Me.Label_attributs_DWG_1.AutoSize = True
        Me.Label_attributs_DWG_1.Location = New System.Drawing.Point(12, 69)
        Me.Label_attributs_DWG_1.Name = "Label_attributs_DWG_1"
        Me.Label_attributs_DWG_1.TabIndex = 5
        Me.Label_attributs_DWG_1.Text = "Attribut repère DWG 1 :"
        '
        'ComboBox_attributs_DWG_1
        '
        Me.ComboBox_attributs_DWG_1.Location = New System.Drawing.Point(160, 66)
        Me.ComboBox_attributs_DWG_1.Name = "ComboBox_attributs_DWG_1"
        Me.ComboBox_attributs_DWG_1.Size = New System.Drawing.Size(270, 21)
        Me.ComboBox_attributs_DWG_1.TabIndex = 6
        '
        'Label_attributs_DWG_2
        '
        Me.Label_attributs_DWG_2.AutoSize = True
        Me.Label_attributs_DWG_2.Location = New System.Drawing.Point(12, 96)
        Me.Label_attributs_DWG_2.Name = "Label_attributs_DWG_2"
        Me.Label_attributs_DWG_2.TabIndex = 7
        Me.Label_attributs_DWG_2.Text = "Attribut repère DWG 2 :"
        '
        'ComboBox_attributs_DWG_2
        '
        Me.ComboBox_attributs_DWG_2.Location = New System.Drawing.Point(160, 93)
        Me.ComboBox_attributs_DWG_2.Name = "ComboBox_attributs_DWG_2"
        Me.ComboBox_attributs_DWG_2.Size = New System.Drawing.Size(270, 21)
        Me.ComboBox_attributs_DWG_2.TabIndex = 8
        '
        'Label_Colonnes
        '
        Me.Label_Colonnes.AutoSize = True
        Me.Label_Colonnes.Location = New System.Drawing.Point(12, 126)
        Me.Label_Colonnes.Name = "Label_Colonnes"
        Me.Label_Colonnes.TabIndex = 9
        Me.Label_Colonnes.Text = "Attributs à comparer (DWG 1 / DWG 2) :"
        '
        'ComboBox_Colonne_1_0
        '
        Me.ComboBox_Colonne_1_0.Location = New System.Drawing.Point(12, 146)
        Me.ComboBox_Colonne_1_0.Name = "ComboBox_Colonne_1_0"
        Me.ComboBox_Colonne_1_0.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_1_0.TabIndex = 10
        '
        'ComboBox_Colonne_2_0
        '
        Me.ComboBox_Colonne_2_0.Location = New System.Drawing.Point(225, 146)
        Me.ComboBox_Colonne_2_0.Name = "ComboBox_Colonne_2_0"
        Me.ComboBox_Colonne_2_0.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_2_0.TabIndex = 11
        '
        'ComboBox_Colonne_1_1
        '
        Me.ComboBox_Colonne_1_1.Location = New System.Drawing.Point(12, 173)
        Me.ComboBox_Colonne_1_1.Name = "ComboBox_Colonne_1_1"
        Me.ComboBox_Colonne_1_1.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_1_1.TabIndex = 12
        '
        'ComboBox_Colonne_2_1
        '
        Me.ComboBox_Colonne_2_1.Location = New System.Drawing.Point(225, 173)
        Me.ComboBox_Colonne_2_1.Name = "ComboBox_Colonne_2_1"
        Me.ComboBox_Colonne_2_1.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_2_1.TabIndex = 13
        '
        'ComboBox_Colonne_1_2
        '
        Me.ComboBox_Colonne_1_2.Location = New System.Drawing.Point(12, 200)
        Me.ComboBox_Colonne_1_2.Name = "ComboBox_Colonne_1_2"
        Me.ComboBox_Colonne_1_2.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_1_2.TabIndex = 14
        '
        'ComboBox_Colonne_2_2
        '
        Me.ComboBox_Colonne_2_2.Location = New System.Drawing.Point(225, 200)
        Me.ComboBox_Colonne_2_2.Name = "ComboBox_Colonne_2_2"
        Me.ComboBox_Colonne_2_2.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_2_2.TabIndex = 15
        '
        'ComboBox_Colonne_1_3
        '
        Me.ComboBox_Colonne_1_3.Location = New System.Drawing.Point(12, 227)
        Me.ComboBox_Colonne_1_3.Name = "ComboBox_Colonne_1_3"
        Me.ComboBox_Colonne_1_3.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_1_3.TabIndex = 16
        '
        'ComboBox_Colonne_2_3
        '
        Me.ComboBox_Colonne_2_3.Location = New System.Drawing.Point(225, 227)
        Me.ComboBox_Colonne_2_3.Name = "ComboBox_Colonne_2_3"
        Me.ComboBox_Colonne_2_3.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_2_3.TabIndex = 17
        '
        'ComboBox_Colonne_1_4
        '
        Me.ComboBox_Colonne_1_4.Location = New System.Drawing.Point(12, 254)
        Me.ComboBox_Colonne_1_4.Name = "ComboBox_Colonne_1_4"
        Me.ComboBox_Colonne_1_4.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_1_4.TabIndex = 18
        '
        'ComboBox_Colonne_2_4
        '
        Me.ComboBox_Colonne_2_4.Location = New System.Drawing.Point(225, 254)
        Me.ComboBox_Colonne_2_4.Name = "ComboBox_Colonne_2_4"
        Me.ComboBox_Colonne_2_4.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_2_4.TabIndex = 19
        '
        'ComboBox_Colonne_1_5
        '
        Me.ComboBox_Colonne_1_5.Location = New System.Drawing.Point(12, 281)
        Me.ComboBox_Colonne_1_5.Name = "ComboBox_Colonne_1_5"
        Me.ComboBox_Colonne_1_5.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_1_5.TabIndex = 20
        '
        'ComboBox_Colonne_2_5
        '
        Me.ComboBox_Colonne_2_5.Location = New System.Drawing.Point(225, 281)
        Me.ComboBox_Colonne_2_5.Name = "ComboBox_Colonne_2_5"
        Me.ComboBox_Colonne_2_5.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_2_5.TabIndex = 21
        '
        'ComboBox_Colonne_1_6
        '
        Me.ComboBox_Colonne_1_6.Location = New System.Drawing.Point(12, 308)
        Me.ComboBox_Colonne_1_6.Name = "ComboBox_Colonne_1_6"
        Me.ComboBox_Colonne_1_6.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_1_6.TabIndex = 22
        '
        'ComboBox_Colonne_2_6
        '
        Me.ComboBox_Colonne_2_6.Location = New System.Drawing.Point(225, 308)
        Me.ComboBox_Colonne_2_6.Name = "ComboBox_Colonne_2_6"
        Me.ComboBox_Colonne_2_6.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_2_6.TabIndex = 23
        '
        'ComboBox_Colonne_1_7
        '
        Me.ComboBox_Colonne_1_7.Location = New System.Drawing.Point(12, 335)
        Me.ComboBox_Colonne_1_7.Name = "ComboBox_Colonne_1_7"
        Me.ComboBox_Colonne_1_7.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_1_7.TabIndex = 24
        '
        'ComboBox_Colonne_2_7
        '
        Me.ComboBox_Colonne_2_7.Location = New System.Drawing.Point(225, 335)
        Me.ComboBox_Colonne_2_7.Name = "ComboBox_Colonne_2_7"
        Me.ComboBox_Colonne_2_7.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_2_7.TabIndex = 25
        '
        'ComboBox_Colonne_1_8
        '
        Me.ComboBox_Colonne_1_8.Location = New System.Drawing.Point(12, 362)
        Me.ComboBox_Colonne_1_8.Name = "ComboBox_Colonne_1_8"
        Me.ComboBox_Colonne_1_8.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_1_8.TabIndex = 26
        '
        'ComboBox_Colonne_2_8
        '
        Me.ComboBox_Colonne_2_8.Location = New System.Drawing.Point(225, 362)
        Me.ComboBox_Colonne_2_8.Name = "ComboBox_Colonne_2_8"
        Me.ComboBox_Colonne_2_8.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_2_8.TabIndex = 27
        '
        'ComboBox_Colonne_1_9
        '
        Me.ComboBox_Colonne_1_9.Location = New System.Drawing.Point(12, 389)
        Me.ComboBox_Colonne_1_9.Name = "ComboBox_Colonne_1_9"
        Me.ComboBox_Colonne_1_9.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_1_9.TabIndex = 28
        '
        'ComboBox_Colonne_2_9
        '
        Me.ComboBox_Colonne_2_9.Location = New System.Drawing.Point(225, 389)
        Me.ComboBox_Colonne_2_9.Name = "ComboBox_Colonne_2_9"
        Me.ComboBox_Colonne_2_9.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox_Colonne_2_9.TabIndex = 29
        '
        'CheckBox_attribut_identique
        '
        Me.CheckBox_attribut_identique.Location = New System.Drawing.Point(12, 421)
        Me.CheckBox_attribut_identique.Name = "CheckBox_attribut_identique"
        Me.CheckBox_attribut_identique.Size = New System.Drawing.Size(418, 21)
        Me.CheckBox_attribut_identique.TabIndex = 30
        Me.CheckBox_attribut_identique.Text = "Comparer tous les attributs de même nom"
        '
        'CheckBox_espaces
        '
        Me.CheckBox_espaces.Location = New System.Drawing.Point(12, 445)
        Me.CheckBox_espaces.Name = "CheckBox_espaces"
        Me.CheckBox_espaces.Size = New System.Drawing.Size(418, 21)
        Me.CheckBox_espaces.TabIndex = 31
        Me.CheckBox_espaces.Text = "Ignorer les espaces"
        '
        'CheckBox_Minuscule
        '
        Me.CheckBox_Minuscule.Location = New System.Drawing.Point(12, 469)
        Me.CheckBox_Minuscule.Name = "CheckBox_Minuscule"
        Me.CheckBox_Minuscule.Size = New System.Drawing.Size(418, 21)
        Me.CheckBox_Minuscule.TabIndex = 32
        Me.CheckBox_Minuscule.Text = "Ignorer majuscules / minuscules"
        '
        'CheckBox_point_et_virgule
        '
        Me.CheckBox_point_et_virgule.Location = New System.Drawing.Point(12, 493)
        Me.CheckBox_point_et_virgule.Name = "CheckBox_point_et_virgule"
        Me.CheckBox_point_et_virgule.Size = New System.Drawing.Size(418, 21)
        Me.CheckBox_point_et_virgule.TabIndex = 33
        Me.CheckBox_point_et_virgule.Text = "Ignorer les points et les virgules"
        '
        'DataGridView_Attributs_Correspondance
        '
        Me.DataGridView_Attributs_Correspondance.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView_Attributs_Correspondance.Name = "DataGridView_Attributs_Correspondance"
        Me.DataGridView_Attributs_Correspondance.Size = New System.Drawing.Size(100, 100)
        Me.DataGridView_Attributs_Correspondance.TabIndex = 34
        Me.DataGridView_Attributs_Correspondance.AllowUserToAddRows = False
        Me.DataGridView_Attributs_Correspondance.Columns.Add("Column_attributs_DWG1", "Attribut DWG 1")
        Me.DataGridView_Attributs_Correspondance.Columns.Add("Column_attributs_DWG2", "Attribut DWG 2")
        '
        'DataGridView_Vérification
        '
        Me.DataGridView_Vérification.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView_Vérification.Name = "DataGridView_Vérification"
        Me.DataGridView_Vérification.Size = New System.Drawing.Size(100, 100)
        Me.DataGridView_Vérification.TabIndex = 35
        Me.DataGridView_Vérification.AllowUserToAddRows = False
        Me.DataGridView_Vérification.Columns.Add("Column_Handle", "Handle")
        Me.DataGridView_Vérification.Columns.Add("Column_Repere", "Repere")
        Me.DataGridView_Vérification.Columns.Add("Column_Valeur_Att_DWG1", "Valeur_Att_DWG1")
        Me.DataGridView_Vérification.Columns.Add("Column_Valeur_Att_DWG2", "Valeur_Att_DWG2")
        Me.DataGridView_Vérification.Columns.Add("Column_Att_DWG1", "Att_DWG1")
        Me.DataGridView_Vérification.Columns.Add("Column_Att_DWG2", "Att_DWG2")
        Me.DataGridView_Vérification.Columns.Add("Column_Nbre_Bloc", "Nbre_Bloc")
        Me.DataGridView_Vérification.Columns.Add("Column_Valeur_afficher_1", "Valeur_afficher_1")
        Me.DataGridView_Vérification.Columns.Add("Column_Valeur_afficher_2", "Valeur_afficher_2")
        '
        'Dialog_Vérifications_Plans
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 558)
        Me.Controls.Add(Me.Label_Bloc_DWG_1)
        Me.Controls.Add(Me.ComboBox_Bloc_DWG_1)
        Me.Controls.Add(Me.Label_Bloc_DWG_2)
        Me.Controls.Add(Me.ComboBox_Bloc_DWG_2)
        Me.Controls.Add(Me.Label_attributs_DWG_1)
        Me.Controls.Add(Me.ComboBox_attributs_DWG_1)
        Me.Controls.Add(Me.Label_attributs_DWG_2)
        Me.Controls.Add(Me.ComboBox_attributs_DWG_2)
        Me.Controls.Add(Me.Label_Colonnes)
        Me.Controls.Add(Me.ComboBox_Colonne_1_0)
        Me.Controls.Add(Me.ComboBox_Colonne_2_0)
        Me.Controls.Add(Me.ComboBox_Colonne_1_1)
        Me.Controls.Add(Me.ComboBox_Colonne_2_1)
        Me.Controls.Add(Me.ComboBox_Colonne_1_2)
        Me.Controls.Add(Me.ComboBox_Colonne_2_2)
        Me.Controls.Add(Me.ComboBox_Colonne_1_3)
        Me.Controls.Add(Me.ComboBox_Colonne_2_3)
        Me.Controls.Add(Me.ComboBox_Colonne_1_4)
        Me.Controls.Add(Me.ComboBox_Colonne_2_4)
        Me.Controls.Add(Me.ComboBox_Colonne_1_5)
        Me.Controls.Add(Me.ComboBox_Colonne_2_5)
        Me.Controls.Add(Me.ComboBox_Colonne_1_6)
        Me.Controls.Add(Me.ComboBox_Colonne_2_6)
        Me.Controls.Add(Me.ComboBox_Colonne_1_7)
        Me.Controls.Add(Me.ComboBox_Colonne_2_7)
        Me.Controls.Add(Me.ComboBox_Colonne_1_8)
        Me.Controls.Add(Me.ComboBox_Colonne_2_8)
        Me.Controls.Add(Me.ComboBox_Colonne_1_9)
        Me.Controls.Add(Me.ComboBox_Colonne_2_9)
        Me.Controls.Add(Me.CheckBox_attribut_identique)
        Me.Controls.Add(Me.CheckBox_espaces)
        Me.Controls.Add(Me.CheckBox_Minuscule)
        Me.Controls.Add(Me.CheckBox_point_et_virgule)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Vérifications_Plans"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Vérification de deux plans"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_Bloc_DWG_1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Bloc_DWG_1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Bloc_DWG_2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Bloc_DWG_2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label_attributs_DWG_1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_attributs_DWG_1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label_attributs_DWG_2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_attributs_DWG_2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Colonnes As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Colonne_1_0 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_2_0 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_1_1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_2_1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_1_2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_2_2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_1_3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_2_3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_1_4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_2_4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_1_5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_2_5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_1_6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_2_6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_1_7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_2_7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_1_8 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_2_8 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_1_9 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_2_9 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_attribut_identique As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_espaces As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Minuscule As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_point_et_virgule As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridView_Attributs_Correspondance As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView_Vérification As System.Windows.Forms.DataGridView
End Class
