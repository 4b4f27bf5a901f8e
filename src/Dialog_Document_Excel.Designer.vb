<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Document_Excel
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
        Me.Label_adresse_excel = New System.Windows.Forms.Label()
        Me.TextBox_adresse_excel = New System.Windows.Forms.TextBox()
        Me.CheckBox_choisir_fichier = New System.Windows.Forms.CheckBox()
        Me.Label_Messages = New System.Windows.Forms.Label()
        Me.TextBox_Message_1 = New System.Windows.Forms.TextBox()
        Me.ComboBox_Message_Row_1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_message_column_1 = New System.Windows.Forms.ComboBox()
        Me.TextBox_Message_2 = New System.Windows.Forms.TextBox()
        Me.ComboBox_Message_Row_2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_message_column_2 = New System.Windows.Forms.ComboBox()
        Me.TextBox_Message_3 = New System.Windows.Forms.TextBox()
        Me.ComboBox_Message_Row_3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_message_column_3 = New System.Windows.Forms.ComboBox()
        Me.TextBox_Message_4 = New System.Windows.Forms.TextBox()
        Me.ComboBox_Message_Row_4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_message_column_4 = New System.Windows.Forms.ComboBox()
        Me.Label_debut = New System.Windows.Forms.Label()
        Me.ComboBox_row_debut = New System.Windows.Forms.ComboBox()
        Me.ComboBox_column_debut = New System.Windows.Forms.ComboBox()
        Me.RadioButton_faire_correspondre_colonne = New System.Windows.Forms.RadioButton()
        Me.ComboBox_Colonne_A = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_B = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_C = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_D = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_E = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_F = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_G = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_H = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_I = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Colonne_J = New System.Windows.Forms.ComboBox()
        Me.RadioButton_all_BD = New System.Windows.Forms.RadioButton()
        Me.ComboBox_Colonne_a_partir_de = New System.Windows.Forms.ComboBox()
        Me.CheckBox_add_titre = New System.Windows.Forms.CheckBox()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 415)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 35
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
        Me.Label_BD.Text = "Tableau :"
        '
        'ComboBox_BD
        '
        Me.ComboBox_BD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_BD.Items.AddRange(New Object() {"BD 1", "BD 2"})
        Me.ComboBox_BD.Location = New System.Drawing.Point(200, 12)
        Me.ComboBox_BD.Name = "ComboBox_BD"
        Me.ComboBox_BD.Size = New System.Drawing.Size(234, 21)
        Me.ComboBox_BD.TabIndex = 1
        Me.ComboBox_BD.Text = "BD 1"
        '
        'Label_adresse_excel
        '
        Me.Label_adresse_excel.AutoSize = True
        Me.Label_adresse_excel.Location = New System.Drawing.Point(12, 40)
        Me.Label_adresse_excel.Name = "Label_adresse_excel"
        Me.Label_adresse_excel.Text = "Classeur modèle à remplir (feuille active) :"
        '
        'TextBox_adresse_excel
        '
        Me.TextBox_adresse_excel.Location = New System.Drawing.Point(12, 58)
        Me.TextBox_adresse_excel.Name = "TextBox_adresse_excel"
        Me.TextBox_adresse_excel.Size = New System.Drawing.Size(422, 20)
        Me.TextBox_adresse_excel.TabIndex = 3
        '
        'CheckBox_choisir_fichier
        '
        Me.CheckBox_choisir_fichier.AutoSize = True
        Me.CheckBox_choisir_fichier.Location = New System.Drawing.Point(12, 84)
        Me.CheckBox_choisir_fichier.Name = "CheckBox_choisir_fichier"
        Me.CheckBox_choisir_fichier.TabIndex = 4
        Me.CheckBox_choisir_fichier.Text = "Choisir le classeur à créer à l'exécution (sinon nom du DWG 1)"
        '
        'Label_Messages
        '
        Me.Label_Messages.AutoSize = True
        Me.Label_Messages.Location = New System.Drawing.Point(12, 112)
        Me.Label_Messages.Name = "Label_Messages"
        Me.Label_Messages.Text = "Messages demandés à l'exécution : question, ligne, colonne"
        '
        'TextBox_Message_1
        '
        Me.TextBox_Message_1.Location = New System.Drawing.Point(12, 130)
        Me.TextBox_Message_1.Name = "TextBox_Message_1"
        Me.TextBox_Message_1.Size = New System.Drawing.Size(262, 20)
        Me.TextBox_Message_1.TabIndex = 6
        '
        'ComboBox_Message_Row_1
        '
        Me.ComboBox_Message_Row_1.Location = New System.Drawing.Point(284, 130)
        Me.ComboBox_Message_Row_1.Name = "ComboBox_Message_Row_1"
        Me.ComboBox_Message_Row_1.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_Message_Row_1.TabIndex = 7
        '
        'ComboBox_message_column_1
        '
        Me.ComboBox_message_column_1.Location = New System.Drawing.Point(364, 130)
        Me.ComboBox_message_column_1.Name = "ComboBox_message_column_1"
        Me.ComboBox_message_column_1.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_message_column_1.TabIndex = 8
        '
        'TextBox_Message_2
        '
        Me.TextBox_Message_2.Location = New System.Drawing.Point(12, 157)
        Me.TextBox_Message_2.Name = "TextBox_Message_2"
        Me.TextBox_Message_2.Size = New System.Drawing.Size(262, 20)
        Me.TextBox_Message_2.TabIndex = 9
        '
        'ComboBox_Message_Row_2
        '
        Me.ComboBox_Message_Row_2.Location = New System.Drawing.Point(284, 157)
        Me.ComboBox_Message_Row_2.Name = "ComboBox_Message_Row_2"
        Me.ComboBox_Message_Row_2.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_Message_Row_2.TabIndex = 10
        '
        'ComboBox_message_column_2
        '
        Me.ComboBox_message_column_2.Location = New System.Drawing.Point(364, 157)
        Me.ComboBox_message_column_2.Name = "ComboBox_message_column_2"
        Me.ComboBox_message_column_2.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_message_column_2.TabIndex = 11
        '
        'TextBox_Message_3
        '
        Me.TextBox_Message_3.Location = New System.Drawing.Point(12, 184)
        Me.TextBox_Message_3.Name = "TextBox_Message_3"
        Me.TextBox_Message_3.Size = New System.Drawing.Size(262, 20)
        Me.TextBox_Message_3.TabIndex = 12
        '
        'ComboBox_Message_Row_3
        '
        Me.ComboBox_Message_Row_3.Location = New System.Drawing.Point(284, 184)
        Me.ComboBox_Message_Row_3.Name = "ComboBox_Message_Row_3"
        Me.ComboBox_Message_Row_3.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_Message_Row_3.TabIndex = 13
        '
        'ComboBox_message_column_3
        '
        Me.ComboBox_message_column_3.Location = New System.Drawing.Point(364, 184)
        Me.ComboBox_message_column_3.Name = "ComboBox_message_column_3"
        Me.ComboBox_message_column_3.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_message_column_3.TabIndex = 14
        '
        'TextBox_Message_4
        '
        Me.TextBox_Message_4.Location = New System.Drawing.Point(12, 211)
        Me.TextBox_Message_4.Name = "TextBox_Message_4"
        Me.TextBox_Message_4.Size = New System.Drawing.Size(262, 20)
        Me.TextBox_Message_4.TabIndex = 15
        '
        'ComboBox_Message_Row_4
        '
        Me.ComboBox_Message_Row_4.Location = New System.Drawing.Point(284, 211)
        Me.ComboBox_Message_Row_4.Name = "ComboBox_Message_Row_4"
        Me.ComboBox_Message_Row_4.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_Message_Row_4.TabIndex = 16
        '
        'ComboBox_message_column_4
        '
        Me.ComboBox_message_column_4.Location = New System.Drawing.Point(364, 211)
        Me.ComboBox_message_column_4.Name = "ComboBox_message_column_4"
        Me.ComboBox_message_column_4.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_message_column_4.TabIndex = 17
        '
        'Label_debut
        '
        Me.Label_debut.AutoSize = True
        Me.Label_debut.Location = New System.Drawing.Point(12, 241)
        Me.Label_debut.Name = "Label_debut"
        Me.Label_debut.Text = "Première cellule du tableau : ligne, colonne"
        '
        'ComboBox_row_debut
        '
        Me.ComboBox_row_debut.Location = New System.Drawing.Point(284, 238)
        Me.ComboBox_row_debut.Name = "ComboBox_row_debut"
        Me.ComboBox_row_debut.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_row_debut.TabIndex = 19
        Me.ComboBox_row_debut.Text = "1"
        '
        'ComboBox_column_debut
        '
        Me.ComboBox_column_debut.Location = New System.Drawing.Point(364, 238)
        Me.ComboBox_column_debut.Name = "ComboBox_column_debut"
        Me.ComboBox_column_debut.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_column_debut.TabIndex = 20
        Me.ComboBox_column_debut.Text = "1"
        '
        'RadioButton_faire_correspondre_colonne
        '
        Me.RadioButton_faire_correspondre_colonne.AutoSize = True
        Me.RadioButton_faire_correspondre_colonne.Location = New System.Drawing.Point(12, 270)
        Me.RadioButton_faire_correspondre_colonne.Name = "RadioButton_faire_correspondre_colonne"
        Me.RadioButton_faire_correspondre_colonne.TabIndex = 21
        Me.RadioButton_faire_correspondre_colonne.Text = "Colonnes choisies (A à J depuis la colonne de départ) :"
        '
        'ComboBox_Colonne_A
        '
        Me.ComboBox_Colonne_A.Location = New System.Drawing.Point(12, 294)
        Me.ComboBox_Colonne_A.Name = "ComboBox_Colonne_A"
        Me.ComboBox_Colonne_A.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_Colonne_A.TabIndex = 22
        '
        'ComboBox_Colonne_B
        '
        Me.ComboBox_Colonne_B.Location = New System.Drawing.Point(97, 294)
        Me.ComboBox_Colonne_B.Name = "ComboBox_Colonne_B"
        Me.ComboBox_Colonne_B.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_Colonne_B.TabIndex = 23
        '
        'ComboBox_Colonne_C
        '
        Me.ComboBox_Colonne_C.Location = New System.Drawing.Point(182, 294)
        Me.ComboBox_Colonne_C.Name = "ComboBox_Colonne_C"
        Me.ComboBox_Colonne_C.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_Colonne_C.TabIndex = 24
        '
        'ComboBox_Colonne_D
        '
        Me.ComboBox_Colonne_D.Location = New System.Drawing.Point(267, 294)
        Me.ComboBox_Colonne_D.Name = "ComboBox_Colonne_D"
        Me.ComboBox_Colonne_D.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_Colonne_D.TabIndex = 25
        '
        'ComboBox_Colonne_E
        '
        Me.ComboBox_Colonne_E.Location = New System.Drawing.Point(352, 294)
        Me.ComboBox_Colonne_E.Name = "ComboBox_Colonne_E"
        Me.ComboBox_Colonne_E.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_Colonne_E.TabIndex = 26
        '
        'ComboBox_Colonne_F
        '
        Me.ComboBox_Colonne_F.Location = New System.Drawing.Point(12, 321)
        Me.ComboBox_Colonne_F.Name = "ComboBox_Colonne_F"
        Me.ComboBox_Colonne_F.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_Colonne_F.TabIndex = 27
        '
        'ComboBox_Colonne_G
        '
        Me.ComboBox_Colonne_G.Location = New System.Drawing.Point(97, 321)
        Me.ComboBox_Colonne_G.Name = "ComboBox_Colonne_G"
        Me.ComboBox_Colonne_G.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_Colonne_G.TabIndex = 28
        '
        'ComboBox_Colonne_H
        '
        Me.ComboBox_Colonne_H.Location = New System.Drawing.Point(182, 321)
        Me.ComboBox_Colonne_H.Name = "ComboBox_Colonne_H"
        Me.ComboBox_Colonne_H.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_Colonne_H.TabIndex = 29
        '
        'ComboBox_Colonne_I
        '
        Me.ComboBox_Colonne_I.Location = New System.Drawing.Point(267, 321)
        Me.ComboBox_Colonne_I.Name = "ComboBox_Colonne_I"
        Me.ComboBox_Colonne_I.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_Colonne_I.TabIndex = 30
        '
        'ComboBox_Colonne_J
        '
        Me.ComboBox_Colonne_J.Location = New System.Drawing.Point(352, 321)
        Me.ComboBox_Colonne_J.Name = "ComboBox_Colonne_J"
        Me.ComboBox_Colonne_J.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_Colonne_J.TabIndex = 31
        '
        'RadioButton_all_BD
        '
        Me.RadioButton_all_BD.AutoSize = True
        Me.RadioButton_all_BD.Checked = True
        Me.RadioButton_all_BD.Location = New System.Drawing.Point(12, 356)
        Me.RadioButton_all_BD.Name = "RadioButton_all_BD"
        Me.RadioButton_all_BD.TabIndex = 32
        Me.RadioButton_all_BD.Text = "Toutes les colonnes à partir de :"
        '
        'ComboBox_Colonne_a_partir_de
        '
        Me.ComboBox_Colonne_a_partir_de.Location = New System.Drawing.Point(200, 356)
        Me.ComboBox_Colonne_a_partir_de.Name = "ComboBox_Colonne_a_partir_de"
        Me.ComboBox_Colonne_a_partir_de.Size = New System.Drawing.Size(234, 21)
        Me.ComboBox_Colonne_a_partir_de.TabIndex = 33
        '
        'CheckBox_add_titre
        '
        Me.CheckBox_add_titre.AutoSize = True
        Me.CheckBox_add_titre.Checked = True
        Me.CheckBox_add_titre.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_add_titre.Location = New System.Drawing.Point(12, 383)
        Me.CheckBox_add_titre.Name = "CheckBox_add_titre"
        Me.CheckBox_add_titre.TabIndex = 34
        Me.CheckBox_add_titre.Text = "Ajouter les titres des colonnes"
        '
        'Dialog_Document_Excel
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 456)
        Me.Controls.Add(Me.Label_BD)
        Me.Controls.Add(Me.ComboBox_BD)
        Me.Controls.Add(Me.Label_adresse_excel)
        Me.Controls.Add(Me.TextBox_adresse_excel)
        Me.Controls.Add(Me.CheckBox_choisir_fichier)
        Me.Controls.Add(Me.Label_Messages)
        Me.Controls.Add(Me.TextBox_Message_1)
        Me.Controls.Add(Me.ComboBox_Message_Row_1)
        Me.Controls.Add(Me.ComboBox_message_column_1)
        Me.Controls.Add(Me.TextBox_Message_2)
        Me.Controls.Add(Me.ComboBox_Message_Row_2)
        Me.Controls.Add(Me.ComboBox_message_column_2)
        Me.Controls.Add(Me.TextBox_Message_3)
        Me.Controls.Add(Me.ComboBox_Message_Row_3)
        Me.Controls.Add(Me.ComboBox_message_column_3)
        Me.Controls.Add(Me.TextBox_Message_4)
        Me.Controls.Add(Me.ComboBox_Message_Row_4)
        Me.Controls.Add(Me.ComboBox_message_column_4)
        Me.Controls.Add(Me.Label_debut)
        Me.Controls.Add(Me.ComboBox_row_debut)
        Me.Controls.Add(Me.ComboBox_column_debut)
        Me.Controls.Add(Me.RadioButton_faire_correspondre_colonne)
        Me.Controls.Add(Me.ComboBox_Colonne_A)
        Me.Controls.Add(Me.ComboBox_Colonne_B)
        Me.Controls.Add(Me.ComboBox_Colonne_C)
        Me.Controls.Add(Me.ComboBox_Colonne_D)
        Me.Controls.Add(Me.ComboBox_Colonne_E)
        Me.Controls.Add(Me.ComboBox_Colonne_F)
        Me.Controls.Add(Me.ComboBox_Colonne_G)
        Me.Controls.Add(Me.ComboBox_Colonne_H)
        Me.Controls.Add(Me.ComboBox_Colonne_I)
        Me.Controls.Add(Me.ComboBox_Colonne_J)
        Me.Controls.Add(Me.RadioButton_all_BD)
        Me.Controls.Add(Me.ComboBox_Colonne_a_partir_de)
        Me.Controls.Add(Me.CheckBox_add_titre)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Document_Excel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Créer un document Excel"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_BD As System.Windows.Forms.Label
    Friend WithEvents ComboBox_BD As System.Windows.Forms.ComboBox
    Friend WithEvents Label_adresse_excel As System.Windows.Forms.Label
    Friend WithEvents TextBox_adresse_excel As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_choisir_fichier As System.Windows.Forms.CheckBox
    Friend WithEvents Label_Messages As System.Windows.Forms.Label
    Friend WithEvents TextBox_Message_1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox_Message_Row_1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_message_column_1 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox_Message_2 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox_Message_Row_2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_message_column_2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox_Message_3 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox_Message_Row_3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_message_column_3 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox_Message_4 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox_Message_Row_4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_message_column_4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label_debut As System.Windows.Forms.Label
    Friend WithEvents ComboBox_row_debut As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_column_debut As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton_faire_correspondre_colonne As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox_Colonne_A As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_B As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_C As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_D As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_E As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_F As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_G As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_H As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_I As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Colonne_J As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton_all_BD As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox_Colonne_a_partir_de As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_add_titre As System.Windows.Forms.CheckBox
End Class
