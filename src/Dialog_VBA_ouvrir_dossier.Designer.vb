<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_VBA_ouvrir_dossier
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dialog_VBA_ouvrir_dossier))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_Nom_Macro = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckedListBox_liste_MACRO = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox_liste_bloc_DWG1 = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckedListBox_liste_bloc_DWG2 = New System.Windows.Forms.CheckedListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button_Ouvrir_fichier_DWG2 = New System.Windows.Forms.Button()
        Me.CheckBox_utiliser_deuxieme_DWG = New System.Windows.Forms.CheckBox()
        Me.RadioButton_exporter_attribut = New System.Windows.Forms.RadioButton()
        Me.RadioButton_ouvrir_fichier_Excel = New System.Windows.Forms.RadioButton()
        Me.CheckBox_reimporter_DWG1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_reimporter_DWG2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_ouvrir_VBA_Excel = New System.Windows.Forms.CheckBox()
        Me.CheckBox_supprimer_VBA_Excel = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DataGridView_Dev = New System.Windows.Forms.DataGridView()
        Me.Column_Sup = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column_Up = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column_Down = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column_Fct = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column_parametre = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column_Play = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column_Noeud = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Save = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CheckBox_importer_blocs_dynamiques = New System.Windows.Forms.CheckBox()
        Me.CheckBox_importer_groupe = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBox_message_save = New System.Windows.Forms.CheckBox()
        Me.CheckBox_save_dwg2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_save_dwg1 = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button_ouvrir = New System.Windows.Forms.Button()
        Me.RadioButton_afficher_une_fenetre = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.RadioButton_excel_comme_le_dwg = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Button_Parcourir_Excel = New System.Windows.Forms.Button()
        Me.TextBox_path_excel = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.CheckBox_afficher_creer_plugins = New System.Windows.Forms.CheckBox()
        Me.FolderBrowserDialog_file = New System.Windows.Forms.FolderBrowserDialog()
        Me.Button_open_plugins = New System.Windows.Forms.Button()
        Me.OpenFileDialog_DRANERO = New System.Windows.Forms.OpenFileDialog()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView_Dev, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(960, 971)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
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
        Me.OK_Button.Text = "Enregistrer sous"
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
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(44, 163)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 253
        Me.Label3.Text = "Nom de la macro"
        '
        'TextBox_Nom_Macro
        '
        Me.TextBox_Nom_Macro.Location = New System.Drawing.Point(532, 160)
        Me.TextBox_Nom_Macro.Name = "TextBox_Nom_Macro"
        Me.TextBox_Nom_Macro.Size = New System.Drawing.Size(410, 20)
        Me.TextBox_Nom_Macro.TabIndex = 252
        Me.TextBox_Nom_Macro.Text = "MACRO"
        Me.TextBox_Nom_Macro.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(44, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 13)
        Me.Label1.TabIndex = 255
        Me.Label1.Text = "Sélectionner une VBA à executer"
        '
        'CheckedListBox_liste_MACRO
        '
        Me.CheckedListBox_liste_MACRO.FormattingEnabled = True
        Me.CheckedListBox_liste_MACRO.Location = New System.Drawing.Point(47, 79)
        Me.CheckedListBox_liste_MACRO.Name = "CheckedListBox_liste_MACRO"
        Me.CheckedListBox_liste_MACRO.Size = New System.Drawing.Size(895, 79)
        Me.CheckedListBox_liste_MACRO.Sorted = True
        Me.CheckedListBox_liste_MACRO.TabIndex = 254
        '
        'CheckedListBox_liste_bloc_DWG1
        '
        Me.CheckedListBox_liste_bloc_DWG1.FormattingEnabled = True
        Me.CheckedListBox_liste_bloc_DWG1.Location = New System.Drawing.Point(112, 60)
        Me.CheckedListBox_liste_bloc_DWG1.Name = "CheckedListBox_liste_bloc_DWG1"
        Me.CheckedListBox_liste_bloc_DWG1.Size = New System.Drawing.Size(944, 184)
        Me.CheckedListBox_liste_bloc_DWG1.Sorted = True
        Me.CheckedListBox_liste_bloc_DWG1.TabIndex = 257
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(109, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(245, 13)
        Me.Label2.TabIndex = 256
        Me.Label2.Text = "Sélectionner les blocs du fichier DWG 1 à exporter"
        '
        'CheckedListBox_liste_bloc_DWG2
        '
        Me.CheckedListBox_liste_bloc_DWG2.BackColor = System.Drawing.Color.Gray
        Me.CheckedListBox_liste_bloc_DWG2.Enabled = False
        Me.CheckedListBox_liste_bloc_DWG2.FormattingEnabled = True
        Me.CheckedListBox_liste_bloc_DWG2.Location = New System.Drawing.Point(164, 283)
        Me.CheckedListBox_liste_bloc_DWG2.Name = "CheckedListBox_liste_bloc_DWG2"
        Me.CheckedListBox_liste_bloc_DWG2.Size = New System.Drawing.Size(890, 184)
        Me.CheckedListBox_liste_bloc_DWG2.Sorted = True
        Me.CheckedListBox_liste_bloc_DWG2.TabIndex = 259
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(161, 267)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(245, 13)
        Me.Label4.TabIndex = 258
        Me.Label4.Text = "Sélectionner les blocs du fichier DWG 2 à exporter"
        '
        'Button_Ouvrir_fichier_DWG2
        '
        Me.Button_Ouvrir_fichier_DWG2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button_Ouvrir_fichier_DWG2.Enabled = False
        Me.Button_Ouvrir_fichier_DWG2.Location = New System.Drawing.Point(987, 257)
        Me.Button_Ouvrir_fichier_DWG2.Name = "Button_Ouvrir_fichier_DWG2"
        Me.Button_Ouvrir_fichier_DWG2.Size = New System.Drawing.Size(67, 23)
        Me.Button_Ouvrir_fichier_DWG2.TabIndex = 260
        Me.Button_Ouvrir_fichier_DWG2.Text = "Ouvrir"
        '
        'CheckBox_utiliser_deuxieme_DWG
        '
        Me.CheckBox_utiliser_deuxieme_DWG.AutoSize = True
        Me.CheckBox_utiliser_deuxieme_DWG.Location = New System.Drawing.Point(114, 247)
        Me.CheckBox_utiliser_deuxieme_DWG.Name = "CheckBox_utiliser_deuxieme_DWG"
        Me.CheckBox_utiliser_deuxieme_DWG.Size = New System.Drawing.Size(181, 17)
        Me.CheckBox_utiliser_deuxieme_DWG.TabIndex = 261
        Me.CheckBox_utiliser_deuxieme_DWG.Text = "Utiliser un deuxième fichier DWG"
        Me.CheckBox_utiliser_deuxieme_DWG.UseVisualStyleBackColor = True
        '
        'RadioButton_exporter_attribut
        '
        Me.RadioButton_exporter_attribut.AutoSize = True
        Me.RadioButton_exporter_attribut.Checked = True
        Me.RadioButton_exporter_attribut.Location = New System.Drawing.Point(318, 19)
        Me.RadioButton_exporter_attribut.Name = "RadioButton_exporter_attribut"
        Me.RadioButton_exporter_attribut.Size = New System.Drawing.Size(259, 17)
        Me.RadioButton_exporter_attribut.TabIndex = 264
        Me.RadioButton_exporter_attribut.TabStop = True
        Me.RadioButton_exporter_attribut.Text = "Créer un nouveau fichier en exportant les attributs"
        Me.RadioButton_exporter_attribut.UseVisualStyleBackColor = True
        '
        'RadioButton_ouvrir_fichier_Excel
        '
        Me.RadioButton_ouvrir_fichier_Excel.AutoSize = True
        Me.RadioButton_ouvrir_fichier_Excel.Location = New System.Drawing.Point(606, 19)
        Me.RadioButton_ouvrir_fichier_Excel.Name = "RadioButton_ouvrir_fichier_Excel"
        Me.RadioButton_ouvrir_fichier_Excel.Size = New System.Drawing.Size(334, 17)
        Me.RadioButton_ouvrir_fichier_Excel.TabIndex = 265
        Me.RadioButton_ouvrir_fichier_Excel.TabStop = True
        Me.RadioButton_ouvrir_fichier_Excel.Text = "Ouvrir un fichier Excel VBA existant ( retraiter un fichier déjà crée )" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.RadioButton_ouvrir_fichier_Excel.UseVisualStyleBackColor = True
        Me.RadioButton_ouvrir_fichier_Excel.Visible = False
        '
        'CheckBox_reimporter_DWG1
        '
        Me.CheckBox_reimporter_DWG1.AutoSize = True
        Me.CheckBox_reimporter_DWG1.Location = New System.Drawing.Point(49, 44)
        Me.CheckBox_reimporter_DWG1.Name = "CheckBox_reimporter_DWG1"
        Me.CheckBox_reimporter_DWG1.Size = New System.Drawing.Size(187, 17)
        Me.CheckBox_reimporter_DWG1.TabIndex = 266
        Me.CheckBox_reimporter_DWG1.Text = "Réimporter les attributs du DWG 1"
        Me.CheckBox_reimporter_DWG1.UseVisualStyleBackColor = True
        '
        'CheckBox_reimporter_DWG2
        '
        Me.CheckBox_reimporter_DWG2.AutoSize = True
        Me.CheckBox_reimporter_DWG2.Location = New System.Drawing.Point(577, 44)
        Me.CheckBox_reimporter_DWG2.Name = "CheckBox_reimporter_DWG2"
        Me.CheckBox_reimporter_DWG2.Size = New System.Drawing.Size(187, 17)
        Me.CheckBox_reimporter_DWG2.TabIndex = 267
        Me.CheckBox_reimporter_DWG2.Text = "Réimporter les attributs du DWG 2"
        Me.CheckBox_reimporter_DWG2.UseVisualStyleBackColor = True
        '
        'CheckBox_ouvrir_VBA_Excel
        '
        Me.CheckBox_ouvrir_VBA_Excel.AutoSize = True
        Me.CheckBox_ouvrir_VBA_Excel.Location = New System.Drawing.Point(297, 44)
        Me.CheckBox_ouvrir_VBA_Excel.Name = "CheckBox_ouvrir_VBA_Excel"
        Me.CheckBox_ouvrir_VBA_Excel.Size = New System.Drawing.Size(247, 17)
        Me.CheckBox_ouvrir_VBA_Excel.TabIndex = 268
        Me.CheckBox_ouvrir_VBA_Excel.Text = "Ouvrir le fichier VBA Excel à la fin du traitement"
        Me.CheckBox_ouvrir_VBA_Excel.UseVisualStyleBackColor = True
        '
        'CheckBox_supprimer_VBA_Excel
        '
        Me.CheckBox_supprimer_VBA_Excel.AutoSize = True
        Me.CheckBox_supprimer_VBA_Excel.Location = New System.Drawing.Point(806, 44)
        Me.CheckBox_supprimer_VBA_Excel.Name = "CheckBox_supprimer_VBA_Excel"
        Me.CheckBox_supprimer_VBA_Excel.Size = New System.Drawing.Size(197, 17)
        Me.CheckBox_supprimer_VBA_Excel.TabIndex = 269
        Me.CheckBox_supprimer_VBA_Excel.Text = "Supprimer apres le fichier VBA Excel"
        Me.CheckBox_supprimer_VBA_Excel.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DataGridView_Dev)
        Me.Panel1.Controls.Add(Me.CheckBox_importer_blocs_dynamiques)
        Me.Panel1.Controls.Add(Me.CheckBox_importer_groupe)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.CheckedListBox_liste_bloc_DWG1)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.CheckedListBox_liste_bloc_DWG2)
        Me.Panel1.Controls.Add(Me.Button_Ouvrir_fichier_DWG2)
        Me.Panel1.Controls.Add(Me.CheckBox_utiliser_deuxieme_DWG)
        Me.Panel1.Location = New System.Drawing.Point(77, 76)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1088, 539)
        Me.Panel1.TabIndex = 270
        '
        'DataGridView_Dev
        '
        Me.DataGridView_Dev.AllowDrop = True
        Me.DataGridView_Dev.AllowUserToAddRows = False
        Me.DataGridView_Dev.AllowUserToDeleteRows = False
        Me.DataGridView_Dev.AllowUserToResizeColumns = False
        Me.DataGridView_Dev.AllowUserToResizeRows = False
        Me.DataGridView_Dev.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Dev.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Sup, Me.Column_Up, Me.Column_Down, Me.Column_Fct, Me.Column_parametre, Me.Column_Play, Me.Column_Noeud, Me.Column_Save})
        Me.DataGridView_Dev.Location = New System.Drawing.Point(880, 16)
        Me.DataGridView_Dev.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DataGridView_Dev.Name = "DataGridView_Dev"
        Me.DataGridView_Dev.RowHeadersVisible = False
        Me.DataGridView_Dev.RowHeadersWidth = 51
        Me.DataGridView_Dev.Size = New System.Drawing.Size(205, 135)
        Me.DataGridView_Dev.TabIndex = 274
        Me.DataGridView_Dev.Visible = False
        '
        'Column_Sup
        '
        Me.Column_Sup.FillWeight = 30.0!
        Me.Column_Sup.HeaderText = "Sup."
        Me.Column_Sup.Image = CType(resources.GetObject("Column_Sup.Image"), System.Drawing.Image)
        Me.Column_Sup.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column_Sup.MinimumWidth = 6
        Me.Column_Sup.Name = "Column_Sup"
        Me.Column_Sup.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column_Sup.Width = 30
        '
        'Column_Up
        '
        Me.Column_Up.FillWeight = 30.0!
        Me.Column_Up.HeaderText = "Up"
        Me.Column_Up.Image = CType(resources.GetObject("Column_Up.Image"), System.Drawing.Image)
        Me.Column_Up.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column_Up.MinimumWidth = 6
        Me.Column_Up.Name = "Column_Up"
        Me.Column_Up.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column_Up.Width = 30
        '
        'Column_Down
        '
        Me.Column_Down.FillWeight = 40.0!
        Me.Column_Down.HeaderText = "Down"
        Me.Column_Down.Image = CType(resources.GetObject("Column_Down.Image"), System.Drawing.Image)
        Me.Column_Down.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column_Down.MinimumWidth = 6
        Me.Column_Down.Name = "Column_Down"
        Me.Column_Down.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column_Down.Width = 40
        '
        'Column_Fct
        '
        Me.Column_Fct.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column_Fct.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.Column_Fct.FillWeight = 300.0!
        Me.Column_Fct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Column_Fct.HeaderText = "Fonction"
        Me.Column_Fct.MinimumWidth = 300
        Me.Column_Fct.Name = "Column_Fct"
        Me.Column_Fct.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column_Fct.Width = 300
        '
        'Column_parametre
        '
        Me.Column_parametre.FillWeight = 60.0!
        Me.Column_parametre.HeaderText = "Paramétre"
        Me.Column_parametre.MinimumWidth = 6
        Me.Column_parametre.Name = "Column_parametre"
        Me.Column_parametre.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column_parametre.Text = "Ouvrir"
        Me.Column_parametre.UseColumnTextForButtonValue = True
        Me.Column_parametre.Width = 60
        '
        'Column_Play
        '
        Me.Column_Play.FillWeight = 50.0!
        Me.Column_Play.HeaderText = "Play"
        Me.Column_Play.MinimumWidth = 6
        Me.Column_Play.Name = "Column_Play"
        Me.Column_Play.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column_Play.Text = "Exe"
        Me.Column_Play.UseColumnTextForButtonValue = True
        Me.Column_Play.Width = 50
        '
        'Column_Noeud
        '
        Me.Column_Noeud.HeaderText = "Noeud"
        Me.Column_Noeud.MinimumWidth = 6
        Me.Column_Noeud.Name = "Column_Noeud"
        Me.Column_Noeud.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column_Noeud.Visible = False
        Me.Column_Noeud.Width = 125
        '
        'Column_Save
        '
        Me.Column_Save.HeaderText = "Save"
        Me.Column_Save.MinimumWidth = 6
        Me.Column_Save.Name = "Column_Save"
        Me.Column_Save.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column_Save.Visible = False
        Me.Column_Save.Width = 125
        '
        'CheckBox_importer_blocs_dynamiques
        '
        Me.CheckBox_importer_blocs_dynamiques.AutoSize = True
        Me.CheckBox_importer_blocs_dynamiques.Location = New System.Drawing.Point(290, 500)
        Me.CheckBox_importer_blocs_dynamiques.Name = "CheckBox_importer_blocs_dynamiques"
        Me.CheckBox_importer_blocs_dynamiques.Size = New System.Drawing.Size(246, 17)
        Me.CheckBox_importer_blocs_dynamiques.TabIndex = 271
        Me.CheckBox_importer_blocs_dynamiques.Text = "Importer les informations des blocs dynamiques"
        Me.CheckBox_importer_blocs_dynamiques.UseVisualStyleBackColor = True
        '
        'CheckBox_importer_groupe
        '
        Me.CheckBox_importer_groupe.AutoSize = True
        Me.CheckBox_importer_groupe.Location = New System.Drawing.Point(84, 500)
        Me.CheckBox_importer_groupe.Name = "CheckBox_importer_groupe"
        Me.CheckBox_importer_groupe.Size = New System.Drawing.Size(200, 17)
        Me.CheckBox_importer_groupe.TabIndex = 270
        Me.CheckBox_importer_groupe.Text = "Importer les informations des groupes"
        Me.CheckBox_importer_groupe.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 501)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 268
        Me.Label5.Text = "Option : "
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(268, 16)
        Me.Label8.TabIndex = 267
        Me.Label8.Text = "ETAPE 2 : Définir les attributs à traiter"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.CheckBox_message_save)
        Me.Panel2.Controls.Add(Me.CheckBox_save_dwg2)
        Me.Panel2.Controls.Add(Me.CheckBox_save_dwg1)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.CheckBox_supprimer_VBA_Excel)
        Me.Panel2.Controls.Add(Me.CheckBox_reimporter_DWG1)
        Me.Panel2.Controls.Add(Me.CheckBox_ouvrir_VBA_Excel)
        Me.Panel2.Controls.Add(Me.CheckBox_reimporter_DWG2)
        Me.Panel2.Location = New System.Drawing.Point(75, 849)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1090, 96)
        Me.Panel2.TabIndex = 271
        '
        'CheckBox_message_save
        '
        Me.CheckBox_message_save.AutoSize = True
        Me.CheckBox_message_save.Location = New System.Drawing.Point(577, 67)
        Me.CheckBox_message_save.Name = "CheckBox_message_save"
        Me.CheckBox_message_save.Size = New System.Drawing.Size(195, 17)
        Me.CheckBox_message_save.TabIndex = 272
        Me.CheckBox_message_save.Text = "Message proposition enregistrement"
        Me.CheckBox_message_save.UseVisualStyleBackColor = True
        '
        'CheckBox_save_dwg2
        '
        Me.CheckBox_save_dwg2.AutoSize = True
        Me.CheckBox_save_dwg2.Location = New System.Drawing.Point(297, 67)
        Me.CheckBox_save_dwg2.Name = "CheckBox_save_dwg2"
        Me.CheckBox_save_dwg2.Size = New System.Drawing.Size(134, 17)
        Me.CheckBox_save_dwg2.TabIndex = 271
        Me.CheckBox_save_dwg2.Text = "Sauvegarder le DWG2"
        Me.CheckBox_save_dwg2.UseVisualStyleBackColor = True
        '
        'CheckBox_save_dwg1
        '
        Me.CheckBox_save_dwg1.AutoSize = True
        Me.CheckBox_save_dwg1.Location = New System.Drawing.Point(49, 67)
        Me.CheckBox_save_dwg1.Name = "CheckBox_save_dwg1"
        Me.CheckBox_save_dwg1.Size = New System.Drawing.Size(134, 17)
        Me.CheckBox_save_dwg1.TabIndex = 270
        Me.CheckBox_save_dwg1.Text = "Sauvegarder le DWG1"
        Me.CheckBox_save_dwg1.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(18, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(207, 16)
        Me.Label10.TabIndex = 269
        Me.Label10.Text = "ETAPE 4 : Définir les options"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Button_ouvrir)
        Me.Panel3.Controls.Add(Me.RadioButton_afficher_une_fenetre)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.RadioButton_excel_comme_le_dwg)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Button_Parcourir_Excel)
        Me.Panel3.Controls.Add(Me.TextBox_path_excel)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.CheckedListBox_liste_MACRO)
        Me.Panel3.Controls.Add(Me.TextBox_Nom_Macro)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Location = New System.Drawing.Point(75, 621)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1088, 222)
        Me.Panel3.TabIndex = 272
        '
        'Button_ouvrir
        '
        Me.Button_ouvrir.Location = New System.Drawing.Point(964, 79)
        Me.Button_ouvrir.Name = "Button_ouvrir"
        Me.Button_ouvrir.Size = New System.Drawing.Size(92, 22)
        Me.Button_ouvrir.TabIndex = 272
        Me.Button_ouvrir.Text = "Ouvrir Dossier"
        Me.Button_ouvrir.UseVisualStyleBackColor = True
        '
        'RadioButton_afficher_une_fenetre
        '
        Me.RadioButton_afficher_une_fenetre.AutoSize = True
        Me.RadioButton_afficher_une_fenetre.Location = New System.Drawing.Point(532, 191)
        Me.RadioButton_afficher_une_fenetre.Name = "RadioButton_afficher_une_fenetre"
        Me.RadioButton_afficher_une_fenetre.Size = New System.Drawing.Size(118, 17)
        Me.RadioButton_afficher_une_fenetre.TabIndex = 271
        Me.RadioButton_afficher_une_fenetre.Text = "Afficher une fenetre"
        Me.RadioButton_afficher_une_fenetre.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(44, 193)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 13)
        Me.Label11.TabIndex = 270
        Me.Label11.Text = "Enregistrement"
        '
        'RadioButton_excel_comme_le_dwg
        '
        Me.RadioButton_excel_comme_le_dwg.AutoSize = True
        Me.RadioButton_excel_comme_le_dwg.Checked = True
        Me.RadioButton_excel_comme_le_dwg.Location = New System.Drawing.Point(264, 191)
        Me.RadioButton_excel_comme_le_dwg.Name = "RadioButton_excel_comme_le_dwg"
        Me.RadioButton_excel_comme_le_dwg.Size = New System.Drawing.Size(211, 17)
        Me.RadioButton_excel_comme_le_dwg.TabIndex = 269
        Me.RadioButton_excel_comme_le_dwg.TabStop = True
        Me.RadioButton_excel_comme_le_dwg.Text = "Créer un fichier avec le nom du DWG 1"
        Me.RadioButton_excel_comme_le_dwg.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 11)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(267, 16)
        Me.Label9.TabIndex = 268
        Me.Label9.Text = "ETAPE 3 : Définir la macro à exécuter"
        '
        'Button_Parcourir_Excel
        '
        Me.Button_Parcourir_Excel.Location = New System.Drawing.Point(964, 34)
        Me.Button_Parcourir_Excel.Name = "Button_Parcourir_Excel"
        Me.Button_Parcourir_Excel.Size = New System.Drawing.Size(92, 23)
        Me.Button_Parcourir_Excel.TabIndex = 258
        Me.Button_Parcourir_Excel.Text = "Parcourir"
        Me.Button_Parcourir_Excel.UseVisualStyleBackColor = True
        '
        'TextBox_path_excel
        '
        Me.TextBox_path_excel.BackColor = System.Drawing.SystemColors.Info
        Me.TextBox_path_excel.Location = New System.Drawing.Point(318, 34)
        Me.TextBox_path_excel.Name = "TextBox_path_excel"
        Me.TextBox_path_excel.Size = New System.Drawing.Size(622, 20)
        Me.TextBox_path_excel.TabIndex = 257
        Me.TextBox_path_excel.Text = "#DRANERO-PATH-PLUGINS#$-VBA\"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(41, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(256, 13)
        Me.Label6.TabIndex = 256
        Me.Label6.Text = "Adresse du dossier excel avec Macro ( Fichier .xlsm )"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(281, 16)
        Me.Label7.TabIndex = 266
        Me.Label7.Text = "ETAPE 1 : CHOIX DU TYPE DE PLUGIN"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.CheckBox_afficher_creer_plugins)
        Me.Panel4.Controls.Add(Me.RadioButton_exporter_attribut)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.RadioButton_ouvrir_fichier_Excel)
        Me.Panel4.Location = New System.Drawing.Point(77, 9)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1088, 61)
        Me.Panel4.TabIndex = 273
        '
        'CheckBox_afficher_creer_plugins
        '
        Me.CheckBox_afficher_creer_plugins.AutoSize = True
        Me.CheckBox_afficher_creer_plugins.Location = New System.Drawing.Point(960, 41)
        Me.CheckBox_afficher_creer_plugins.Name = "CheckBox_afficher_creer_plugins"
        Me.CheckBox_afficher_creer_plugins.Size = New System.Drawing.Size(125, 17)
        Me.CheckBox_afficher_creer_plugins.TabIndex = 267
        Me.CheckBox_afficher_creer_plugins.Text = "Afficher créer plugins"
        Me.CheckBox_afficher_creer_plugins.UseVisualStyleBackColor = True
        Me.CheckBox_afficher_creer_plugins.Visible = False
        '
        'Button_open_plugins
        '
        Me.Button_open_plugins.Location = New System.Drawing.Point(39, 971)
        Me.Button_open_plugins.Name = "Button_open_plugins"
        Me.Button_open_plugins.Size = New System.Drawing.Size(167, 23)
        Me.Button_open_plugins.TabIndex = 272
        Me.Button_open_plugins.Text = "Ouvrir Plugins Existant"
        Me.Button_open_plugins.UseVisualStyleBackColor = True
        '
        'OpenFileDialog_DRANERO
        '
        Me.OpenFileDialog_DRANERO.Filter = "Fichiers DRANERO(*.dranero)|*.dranero"
        Me.OpenFileDialog_DRANERO.RestoreDirectory = True
        Me.OpenFileDialog_DRANERO.Title = "Ouvrir votre fichier DRANERO"
        '
        'Dialog_VBA_ouvrir_dossier
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(1234, 1006)
        Me.Controls.Add(Me.Button_open_plugins)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_VBA_ouvrir_dossier"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "VBA - Création de PLUGIN"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridView_Dev, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Nom_Macro As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox_liste_MACRO As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox_liste_bloc_DWG1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox_liste_bloc_DWG2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button_Ouvrir_fichier_DWG2 As System.Windows.Forms.Button
    Friend WithEvents CheckBox_utiliser_deuxieme_DWG As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton_exporter_attribut As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_ouvrir_fichier_Excel As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox_reimporter_DWG1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_reimporter_DWG2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_ouvrir_VBA_Excel As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_supprimer_VBA_Excel As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox_importer_blocs_dynamiques As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_importer_groupe As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button_Parcourir_Excel As System.Windows.Forms.Button
    Friend WithEvents TextBox_path_excel As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents FolderBrowserDialog_file As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents RadioButton_afficher_une_fenetre As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents RadioButton_excel_comme_le_dwg As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox_message_save As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_save_dwg2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_save_dwg1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_afficher_creer_plugins As System.Windows.Forms.CheckBox
    Friend WithEvents Button_open_plugins As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog_DRANERO As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DataGridView_Dev As DataGridView
    Friend WithEvents Column_Sup As DataGridViewImageColumn
    Friend WithEvents Column_Up As DataGridViewImageColumn
    Friend WithEvents Column_Down As DataGridViewImageColumn
    Friend WithEvents Column_Fct As DataGridViewComboBoxColumn
    Friend WithEvents Column_parametre As DataGridViewButtonColumn
    Friend WithEvents Column_Play As DataGridViewButtonColumn
    Friend WithEvents Column_Noeud As DataGridViewTextBoxColumn
    Friend WithEvents Column_Save As DataGridViewTextBoxColumn
    Friend WithEvents Button_ouvrir As Button
End Class
