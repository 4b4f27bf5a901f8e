<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_creation_maj_dossier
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
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Folios")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dialog_creation_maj_dossier))
        Me.CheckBox_last_indice_folio = New System.Windows.Forms.CheckBox()
        Me.CheckBox_MAJ_Sommaire = New System.Windows.Forms.CheckBox()
        Me.CheckBox_nombre_folio = New System.Windows.Forms.CheckBox()
        Me.CheckBox_folio = New System.Windows.Forms.CheckBox()
        Me.CheckBox_maj_presentation = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox_numero_affaire = New System.Windows.Forms.TextBox()
        Me.TextBox_nom_client = New System.Windows.Forms.TextBox()
        Me.TextBox_service_client = New System.Windows.Forms.TextBox()
        Me.TextBox_titre_affaire = New System.Windows.Forms.TextBox()
        Me.TextBox_ss_titre_affaire = New System.Windows.Forms.TextBox()
        Me.TextBox_titre_plan = New System.Windows.Forms.TextBox()
        Me.TextBox_ss_titre_plan = New System.Windows.Forms.TextBox()
        Me.TextBox_numero_plan = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.DataGridView_Indice = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridView_Infos_Cartouches = New System.Windows.Forms.DataGridView()
        Me.Column_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Attribut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Liste = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TreeView_Folio = New System.Windows.Forms.TreeView()
        Me.Button_Indice = New System.Windows.Forms.Button()
        Me.CheckBox_ne_pas_afficher = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox_imprimer = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabPage_parametre = New System.Windows.Forms.TabPage()
        Me.Button_actu_info = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button_Importer_mes_blocs_Cartouche = New System.Windows.Forms.Button()
        Me.OpenFileDialog_DWG = New System.Windows.Forms.OpenFileDialog()
        Me.Column_Indice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Date = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Description_Indice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Dessiné = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Verifié = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Approuvé = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label_dernier_indice = New System.Windows.Forms.Label()
        CType(Me.DataGridView_Indice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_Infos_Cartouches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage_parametre.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBox_last_indice_folio
        '
        Me.CheckBox_last_indice_folio.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CheckBox_last_indice_folio.AutoSize = True
        Me.CheckBox_last_indice_folio.Checked = True
        Me.CheckBox_last_indice_folio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_last_indice_folio.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.CheckBox_last_indice_folio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox_last_indice_folio.Location = New System.Drawing.Point(146, 33)
        Me.CheckBox_last_indice_folio.Name = "CheckBox_last_indice_folio"
        Me.CheckBox_last_indice_folio.Size = New System.Drawing.Size(215, 19)
        Me.CheckBox_last_indice_folio.TabIndex = 241
        Me.CheckBox_last_indice_folio.Text = "Mise à jour dernier Indice sur Folio"
        Me.CheckBox_last_indice_folio.UseVisualStyleBackColor = True
        '
        'CheckBox_MAJ_Sommaire
        '
        Me.CheckBox_MAJ_Sommaire.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CheckBox_MAJ_Sommaire.AutoSize = True
        Me.CheckBox_MAJ_Sommaire.Checked = True
        Me.CheckBox_MAJ_Sommaire.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_MAJ_Sommaire.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.CheckBox_MAJ_Sommaire.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox_MAJ_Sommaire.Location = New System.Drawing.Point(376, 33)
        Me.CheckBox_MAJ_Sommaire.Name = "CheckBox_MAJ_Sommaire"
        Me.CheckBox_MAJ_Sommaire.Size = New System.Drawing.Size(163, 19)
        Me.CheckBox_MAJ_Sommaire.TabIndex = 239
        Me.CheckBox_MAJ_Sommaire.Text = "Mise à jour du sommaire"
        Me.CheckBox_MAJ_Sommaire.UseVisualStyleBackColor = True
        '
        'CheckBox_nombre_folio
        '
        Me.CheckBox_nombre_folio.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CheckBox_nombre_folio.AutoSize = True
        Me.CheckBox_nombre_folio.Checked = True
        Me.CheckBox_nombre_folio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_nombre_folio.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.CheckBox_nombre_folio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox_nombre_folio.Location = New System.Drawing.Point(545, 33)
        Me.CheckBox_nombre_folio.Name = "CheckBox_nombre_folio"
        Me.CheckBox_nombre_folio.Size = New System.Drawing.Size(160, 19)
        Me.CheckBox_nombre_folio.TabIndex = 238
        Me.CheckBox_nombre_folio.Text = "Repérer nombre de folio"
        Me.CheckBox_nombre_folio.UseVisualStyleBackColor = True
        '
        'CheckBox_folio
        '
        Me.CheckBox_folio.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CheckBox_folio.AutoSize = True
        Me.CheckBox_folio.Checked = True
        Me.CheckBox_folio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_folio.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.CheckBox_folio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox_folio.Location = New System.Drawing.Point(16, 33)
        Me.CheckBox_folio.Name = "CheckBox_folio"
        Me.CheckBox_folio.Size = New System.Drawing.Size(124, 19)
        Me.CheckBox_folio.TabIndex = 237
        Me.CheckBox_folio.Text = "Repérer les folios"
        Me.CheckBox_folio.UseVisualStyleBackColor = True
        '
        'CheckBox_maj_presentation
        '
        Me.CheckBox_maj_presentation.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CheckBox_maj_presentation.AutoSize = True
        Me.CheckBox_maj_presentation.Checked = True
        Me.CheckBox_maj_presentation.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_maj_presentation.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.CheckBox_maj_presentation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox_maj_presentation.Location = New System.Drawing.Point(711, 33)
        Me.CheckBox_maj_presentation.Name = "CheckBox_maj_presentation"
        Me.CheckBox_maj_presentation.Size = New System.Drawing.Size(165, 19)
        Me.CheckBox_maj_presentation.TabIndex = 243
        Me.CheckBox_maj_presentation.Text = "Mise à jour présentations"
        Me.CheckBox_maj_presentation.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(5, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(157, 19)
        Me.Label9.TabIndex = 260
        Me.Label9.Text = "Informations Affaire"
        '
        'TextBox_numero_affaire
        '
        Me.TextBox_numero_affaire.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TextBox_numero_affaire.Location = New System.Drawing.Point(141, 51)
        Me.TextBox_numero_affaire.Name = "TextBox_numero_affaire"
        Me.TextBox_numero_affaire.Size = New System.Drawing.Size(345, 20)
        Me.TextBox_numero_affaire.TabIndex = 252
        '
        'TextBox_nom_client
        '
        Me.TextBox_nom_client.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TextBox_nom_client.Location = New System.Drawing.Point(141, 77)
        Me.TextBox_nom_client.Name = "TextBox_nom_client"
        Me.TextBox_nom_client.Size = New System.Drawing.Size(345, 20)
        Me.TextBox_nom_client.TabIndex = 253
        '
        'TextBox_service_client
        '
        Me.TextBox_service_client.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TextBox_service_client.Location = New System.Drawing.Point(141, 103)
        Me.TextBox_service_client.Name = "TextBox_service_client"
        Me.TextBox_service_client.Size = New System.Drawing.Size(345, 20)
        Me.TextBox_service_client.TabIndex = 254
        '
        'TextBox_titre_affaire
        '
        Me.TextBox_titre_affaire.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TextBox_titre_affaire.Location = New System.Drawing.Point(141, 129)
        Me.TextBox_titre_affaire.Name = "TextBox_titre_affaire"
        Me.TextBox_titre_affaire.Size = New System.Drawing.Size(345, 20)
        Me.TextBox_titre_affaire.TabIndex = 255
        '
        'TextBox_ss_titre_affaire
        '
        Me.TextBox_ss_titre_affaire.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TextBox_ss_titre_affaire.Location = New System.Drawing.Point(141, 155)
        Me.TextBox_ss_titre_affaire.Name = "TextBox_ss_titre_affaire"
        Me.TextBox_ss_titre_affaire.Size = New System.Drawing.Size(345, 20)
        Me.TextBox_ss_titre_affaire.TabIndex = 256
        '
        'TextBox_titre_plan
        '
        Me.TextBox_titre_plan.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TextBox_titre_plan.Location = New System.Drawing.Point(141, 181)
        Me.TextBox_titre_plan.Name = "TextBox_titre_plan"
        Me.TextBox_titre_plan.Size = New System.Drawing.Size(345, 20)
        Me.TextBox_titre_plan.TabIndex = 257
        '
        'TextBox_ss_titre_plan
        '
        Me.TextBox_ss_titre_plan.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TextBox_ss_titre_plan.Location = New System.Drawing.Point(141, 207)
        Me.TextBox_ss_titre_plan.Name = "TextBox_ss_titre_plan"
        Me.TextBox_ss_titre_plan.Size = New System.Drawing.Size(345, 20)
        Me.TextBox_ss_titre_plan.TabIndex = 258
        '
        'TextBox_numero_plan
        '
        Me.TextBox_numero_plan.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TextBox_numero_plan.Location = New System.Drawing.Point(141, 232)
        Me.TextBox_numero_plan.Name = "TextBox_numero_plan"
        Me.TextBox_numero_plan.Size = New System.Drawing.Size(345, 20)
        Me.TextBox_numero_plan.TabIndex = 259
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label18.AutoSize = True
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(17, 210)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(99, 13)
        Me.Label18.TabIndex = 250
        Me.Label18.Text = "Sous-titre du Plan : "
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label19.AutoSize = True
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(17, 235)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 13)
        Me.Label19.TabIndex = 251
        Me.Label19.Text = "N° de Plan :"
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label20.AutoSize = True
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(17, 54)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 13)
        Me.Label20.TabIndex = 244
        Me.Label20.Text = "N° d' Affaire : "
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label21.AutoSize = True
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(17, 184)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(76, 13)
        Me.Label21.TabIndex = 249
        Me.Label21.Text = "Titre du Plan : "
        '
        'Label22
        '
        Me.Label22.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label22.AutoSize = True
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(17, 158)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(111, 13)
        Me.Label22.TabIndex = 248
        Me.Label22.Text = "Sous-titre de l'affaire : "
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label23.AutoSize = True
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(17, 132)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(88, 13)
        Me.Label23.TabIndex = 247
        Me.Label23.Text = "Titre de l'affaire : "
        '
        'Label24
        '
        Me.Label24.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label24.AutoSize = True
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(17, 106)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(118, 13)
        Me.Label24.TabIndex = 246
        Me.Label24.Text = "Nom du Service Client :"
        '
        'Label25
        '
        Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label25.AutoSize = True
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(17, 80)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(82, 13)
        Me.Label25.TabIndex = 245
        Me.Label25.Text = "Nom du Client : "
        '
        'DataGridView_Indice
        '
        Me.DataGridView_Indice.AllowUserToAddRows = False
        Me.DataGridView_Indice.AllowUserToDeleteRows = False
        Me.DataGridView_Indice.AllowUserToResizeColumns = False
        Me.DataGridView_Indice.AllowUserToResizeRows = False
        Me.DataGridView_Indice.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.DataGridView_Indice.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Indice.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Indice, Me.Column_Date, Me.Column_Description_Indice, Me.Column_Dessiné, Me.Column_Verifié, Me.Column_Approuvé})
        Me.DataGridView_Indice.Location = New System.Drawing.Point(522, 51)
        Me.DataGridView_Indice.Name = "DataGridView_Indice"
        Me.DataGridView_Indice.RowHeadersVisible = False
        Me.DataGridView_Indice.Size = New System.Drawing.Size(616, 228)
        Me.DataGridView_Indice.TabIndex = 262
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(518, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 19)
        Me.Label1.TabIndex = 264
        Me.Label1.Text = "Indice de révision"
        '
        'DataGridView_Infos_Cartouches
        '
        Me.DataGridView_Infos_Cartouches.AllowUserToAddRows = False
        Me.DataGridView_Infos_Cartouches.AllowUserToResizeRows = False
        Me.DataGridView_Infos_Cartouches.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DataGridView_Infos_Cartouches.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Infos_Cartouches.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Name, Me.Column_Attribut, Me.Column_Description, Me.Column_Liste})
        Me.DataGridView_Infos_Cartouches.Location = New System.Drawing.Point(38, 18)
        Me.DataGridView_Infos_Cartouches.Name = "DataGridView_Infos_Cartouches"
        Me.DataGridView_Infos_Cartouches.Size = New System.Drawing.Size(931, 271)
        Me.DataGridView_Infos_Cartouches.TabIndex = 265
        '
        'Column_Name
        '
        Me.Column_Name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Name.HeaderText = "Nom du bloc"
        Me.Column_Name.Name = "Column_Name"
        Me.Column_Name.Width = 258
        '
        'Column_Attribut
        '
        Me.Column_Attribut.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Attribut.HeaderText = "Attribut"
        Me.Column_Attribut.Name = "Column_Attribut"
        Me.Column_Attribut.Width = 258
        '
        'Column_Description
        '
        Me.Column_Description.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Description.HeaderText = "Description"
        Me.Column_Description.Name = "Column_Description"
        Me.Column_Description.Width = 258
        '
        'Column_Liste
        '
        Me.Column_Liste.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Liste.HeaderText = "Equivalence DRANERO-BrasaNix"
        Me.Column_Liste.Items.AddRange(New Object() {"Nom de votre société", "Adresse", "Code postal et ville", "Contact", "N° d' Affaire", "Nom du Client", "Nom du Service Client", "Titre de l'affaire", "Sous-titre de l'affaire", "Titre du Plan", "Sous-titre du Plan", "N° de Plan", "IK1 Max", "IK2/3 Max", "Régime de neutre", "Decription armoire", "Repère - Indice Folio", "Repère - Folios", "Indice A - Modification", "Indice A - Date", "Indice A - Dessiné par", "Indice A - Vérifié par", "Indice A - Approuvé par", "Indice B - Modification", "Indice B - Date", "Indice B - Dessiné par", "Indice B - Vérifié par", "Indice B - Approuvé par", "Indice C - Modification", "Indice C - Date", "Indice C - Dessiné par", "Indice C - Vérifié par", "Indice C - Approuvé par", "Indice D - Modification", "Indice D - Date", "Indice D - Dessiné par", "Indice D - Vérifié par", "Indice D - Approuvé par", "Indice E - Modification", "Indice E - Date", "Indice E - Dessiné par", "Indice E - Vérifié par", "Indice E - Approuvé par", "Indice F - Modification", "Indice F - Date", "Indice F - Dessiné par", "Indice F - Vérifié par", "Indice F - Approuvé par", "Indice G - Modification", "Indice G - Date", "Indice G - Dessiné par", "Indice G - Vérifié par", "Indice G - Approuvé par", "Indice H - Modification", "Indice H - Date", "Indice H - Dessiné par", "Indice H - Vérifié par", "Indice H - Approuvé par", "Indice I - Modification", "Indice I - Date", "Indice I - Dessiné par", "Indice I - Vérifié par", "Indice I - Approuvé par", "Indice J - Modification", "Indice J - Date", "Indice J - Dessiné par", "Indice J - Vérifié par", "Indice J - Approuvé par", "Indice K - Modification", "Indice K - Date", "Indice K - Dessiné par", "Indice K - Vérifié par", "Indice K - Approuvé par", "Indice A - Repére", "Indice B - Repére", "Indice C - Repére", "Indice D - Repére", "Indice E - Repére", "Indice F - Repére", "Indice G - Repére", "Indice H - Repére", "Indice I - Repére", "Indice J - Repére", "Indice K - Repére"})
        Me.Column_Liste.Name = "Column_Liste"
        Me.Column_Liste.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column_Liste.Width = 258
        '
        'TreeView_Folio
        '
        Me.TreeView_Folio.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView_Folio.Location = New System.Drawing.Point(988, 18)
        Me.TreeView_Folio.Name = "TreeView_Folio"
        TreeNode6.Name = "Noeud_Folios"
        TreeNode6.Text = "Folios"
        Me.TreeView_Folio.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode6})
        Me.TreeView_Folio.ShowPlusMinus = False
        Me.TreeView_Folio.ShowRootLines = False
        Me.TreeView_Folio.Size = New System.Drawing.Size(162, 265)
        Me.TreeView_Folio.TabIndex = 266
        '
        'Button_Indice
        '
        Me.Button_Indice.Location = New System.Drawing.Point(1037, 285)
        Me.Button_Indice.Name = "Button_Indice"
        Me.Button_Indice.Size = New System.Drawing.Size(101, 25)
        Me.Button_Indice.TabIndex = 268
        Me.Button_Indice.Text = "Exécuter"
        Me.Button_Indice.UseVisualStyleBackColor = True
        '
        'CheckBox_ne_pas_afficher
        '
        Me.CheckBox_ne_pas_afficher.AutoSize = True
        Me.CheckBox_ne_pas_afficher.Location = New System.Drawing.Point(999, 335)
        Me.CheckBox_ne_pas_afficher.Name = "CheckBox_ne_pas_afficher"
        Me.CheckBox_ne_pas_afficher.Size = New System.Drawing.Size(98, 17)
        Me.CheckBox_ne_pas_afficher.TabIndex = 269
        Me.CheckBox_ne_pas_afficher.Text = "Ne pas afficher"
        Me.CheckBox_ne_pas_afficher.UseVisualStyleBackColor = True
        Me.CheckBox_ne_pas_afficher.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage_parametre)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1180, 479)
        Me.TabControl1.TabIndex = 270
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1172, 453)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Dossier"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Button_Indice)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.DataGridView_Indice)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.TextBox_numero_affaire)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.TextBox_nom_client)
        Me.Panel2.Controls.Add(Me.TextBox_numero_plan)
        Me.Panel2.Controls.Add(Me.TextBox_service_client)
        Me.Panel2.Controls.Add(Me.TextBox_ss_titre_plan)
        Me.Panel2.Controls.Add(Me.TextBox_titre_affaire)
        Me.Panel2.Controls.Add(Me.TextBox_titre_plan)
        Me.Panel2.Controls.Add(Me.TextBox_ss_titre_affaire)
        Me.Panel2.Location = New System.Drawing.Point(9, 19)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1146, 330)
        Me.Panel2.TabIndex = 273
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label_dernier_indice)
        Me.Panel1.Controls.Add(Me.CheckBox_imprimer)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.CheckBox_last_indice_folio)
        Me.Panel1.Controls.Add(Me.CheckBox_maj_presentation)
        Me.Panel1.Controls.Add(Me.CheckBox_MAJ_Sommaire)
        Me.Panel1.Controls.Add(Me.CheckBox_nombre_folio)
        Me.Panel1.Controls.Add(Me.CheckBox_folio)
        Me.Panel1.Location = New System.Drawing.Point(9, 355)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1146, 92)
        Me.Panel1.TabIndex = 272
        '
        'CheckBox_imprimer
        '
        Me.CheckBox_imprimer.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CheckBox_imprimer.AutoSize = True
        Me.CheckBox_imprimer.Checked = True
        Me.CheckBox_imprimer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_imprimer.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.CheckBox_imprimer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox_imprimer.Location = New System.Drawing.Point(882, 33)
        Me.CheckBox_imprimer.Name = "CheckBox_imprimer"
        Me.CheckBox_imprimer.Size = New System.Drawing.Size(120, 19)
        Me.CheckBox_imprimer.TabIndex = 271
        Me.CheckBox_imprimer.Text = "Imprimer en PDF"
        Me.CheckBox_imprimer.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(12, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(173, 19)
        Me.Label2.TabIndex = 270
        Me.Label2.Text = "Traitement à éffectuer"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1040, 62)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(101, 25)
        Me.Button1.TabIndex = 269
        Me.Button1.Text = "Exécuter"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabPage_parametre
        '
        Me.TabPage_parametre.Controls.Add(Me.Button_actu_info)
        Me.TabPage_parametre.Controls.Add(Me.Button2)
        Me.TabPage_parametre.Controls.Add(Me.Button_Importer_mes_blocs_Cartouche)
        Me.TabPage_parametre.Controls.Add(Me.DataGridView_Infos_Cartouches)
        Me.TabPage_parametre.Controls.Add(Me.CheckBox_ne_pas_afficher)
        Me.TabPage_parametre.Controls.Add(Me.TreeView_Folio)
        Me.TabPage_parametre.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_parametre.Name = "TabPage_parametre"
        Me.TabPage_parametre.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_parametre.Size = New System.Drawing.Size(1172, 453)
        Me.TabPage_parametre.TabIndex = 1
        Me.TabPage_parametre.Text = "Parametres"
        Me.TabPage_parametre.UseVisualStyleBackColor = True
        '
        'Button_actu_info
        '
        Me.Button_actu_info.Location = New System.Drawing.Point(871, 295)
        Me.Button_actu_info.Name = "Button_actu_info"
        Me.Button_actu_info.Size = New System.Drawing.Size(111, 23)
        Me.Button_actu_info.TabIndex = 272
        Me.Button_actu_info.Text = "Actualiser Info"
        Me.Button_actu_info.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(999, 295)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(151, 23)
        Me.Button2.TabIndex = 271
        Me.Button2.Text = "Save"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button_Importer_mes_blocs_Cartouche
        '
        Me.Button_Importer_mes_blocs_Cartouche.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Button_Importer_mes_blocs_Cartouche.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_Importer_mes_blocs_Cartouche.Location = New System.Drawing.Point(38, 295)
        Me.Button_Importer_mes_blocs_Cartouche.Name = "Button_Importer_mes_blocs_Cartouche"
        Me.Button_Importer_mes_blocs_Cartouche.Size = New System.Drawing.Size(151, 23)
        Me.Button_Importer_mes_blocs_Cartouche.TabIndex = 270
        Me.Button_Importer_mes_blocs_Cartouche.Text = "Importer mes blocs"
        Me.Button_Importer_mes_blocs_Cartouche.UseVisualStyleBackColor = True
        '
        'OpenFileDialog_DWG
        '
        Me.OpenFileDialog_DWG.Filter = "Fichiers DWG(*.dwg)|*.dwg"
        '
        'Column_Indice
        '
        Me.Column_Indice.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column_Indice.HeaderText = "Indice"
        Me.Column_Indice.Name = "Column_Indice"
        Me.Column_Indice.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column_Indice.Width = 42
        '
        'Column_Date
        '
        Me.Column_Date.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column_Date.HeaderText = "Date"
        Me.Column_Date.Name = "Column_Date"
        Me.Column_Date.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column_Date.Width = 36
        '
        'Column_Description_Indice
        '
        Me.Column_Description_Indice.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column_Description_Indice.HeaderText = "Description"
        Me.Column_Description_Indice.MinimumWidth = 85
        Me.Column_Description_Indice.Name = "Column_Description_Indice"
        Me.Column_Description_Indice.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column_Dessiné
        '
        Me.Column_Dessiné.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column_Dessiné.HeaderText = "Dessiné Par"
        Me.Column_Dessiné.Name = "Column_Dessiné"
        Me.Column_Dessiné.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column_Dessiné.Width = 70
        '
        'Column_Verifié
        '
        Me.Column_Verifié.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column_Verifié.HeaderText = "Vérifié Par"
        Me.Column_Verifié.Name = "Column_Verifié"
        Me.Column_Verifié.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column_Verifié.Width = 61
        '
        'Column_Approuvé
        '
        Me.Column_Approuvé.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column_Approuvé.HeaderText = "Approuvé Par"
        Me.Column_Approuvé.Name = "Column_Approuvé"
        Me.Column_Approuvé.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column_Approuvé.Width = 78
        '
        'Label_dernier_indice
        '
        Me.Label_dernier_indice.AutoSize = True
        Me.Label_dernier_indice.Location = New System.Drawing.Point(163, 55)
        Me.Label_dernier_indice.Name = "Label_dernier_indice"
        Me.Label_dernier_indice.Size = New System.Drawing.Size(25, 13)
        Me.Label_dernier_indice.TabIndex = 272
        Me.Label_dernier_indice.Text = "(....)"
        '
        'Dialog_creation_maj_dossier
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1204, 503)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_creation_maj_dossier"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dossier - Mise à jour"
        CType(Me.DataGridView_Indice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_Infos_Cartouches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage_parametre.ResumeLayout(False)
        Me.TabPage_parametre.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckBox_last_indice_folio As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_MAJ_Sommaire As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_nombre_folio As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_folio As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_maj_presentation As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox_numero_affaire As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_nom_client As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_service_client As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_titre_affaire As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_ss_titre_affaire As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_titre_plan As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_ss_titre_plan As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_numero_plan As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents DataGridView_Indice As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridView_Infos_Cartouches As System.Windows.Forms.DataGridView
    Friend WithEvents TreeView_Folio As System.Windows.Forms.TreeView
    Friend WithEvents Button_Indice As System.Windows.Forms.Button
    Friend WithEvents CheckBox_ne_pas_afficher As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBox_imprimer As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabPage_parametre As System.Windows.Forms.TabPage
    Friend WithEvents Button_Importer_mes_blocs_Cartouche As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog_DWG As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button_actu_info As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Column_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Attribut As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Liste As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column_Indice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Description_Indice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Dessiné As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Verifié As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Approuvé As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label_dernier_indice As System.Windows.Forms.Label
End Class
