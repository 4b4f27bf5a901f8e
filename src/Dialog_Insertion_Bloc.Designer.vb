<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Insertion_Bloc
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dialog_Insertion_Bloc))
        Me.RichTextBox_info_commande_2 = New System.Windows.Forms.RichTextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Button_ajouter_attribut_rechercher = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox_attribut_a_rechercher = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox_texte_rchercher = New System.Windows.Forms.TextBox()
        Me.Button_ajouter_texte = New System.Windows.Forms.Button()
        Me.Button_ajouter_attribut = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox_DWG = New System.Windows.Forms.ComboBox()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.ToolStrip6 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Tailes_colonne = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_BD1_Effacer_tableau = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_info_bloc_dynamique = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_info_groupe = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_description_bloc = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.DataGridView_BD1 = New System.Windows.Forms.DataGridView()
        Me.Column_CHECK = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ContextMenuStrip_clique_droit__DWG1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CocherLesLignesAvecLaMêmeValeurToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DécocherLesLignesAvecLaMêmeValeurToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBox_créer_groupe = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Button_uncheck_all = New System.Windows.Forms.Button()
        Me.Button_Check_ALL = New System.Windows.Forms.Button()
        Me.Button_Inserer = New System.Windows.Forms.Button()
        Me.ComboBox_liste_bloc_a_inserer = New System.Windows.Forms.ComboBox()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.SupprimerLesLignesSELECTIONNESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.ToolStrip6.SuspendLayout()
        CType(Me.DataGridView_BD1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip_clique_droit__DWG1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RichTextBox_info_commande_2
        '
        Me.RichTextBox_info_commande_2.BackColor = System.Drawing.SystemColors.Menu
        Me.RichTextBox_info_commande_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox_info_commande_2.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox_info_commande_2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.RichTextBox_info_commande_2.Name = "RichTextBox_info_commande_2"
        Me.RichTextBox_info_commande_2.Size = New System.Drawing.Size(1261, 84)
        Me.RichTextBox_info_commande_2.TabIndex = 29
        Me.RichTextBox_info_commande_2.Text = "Informations execution plugin :" & Global.Microsoft.VisualBasic.ChrW(10) & "////////////////// En Attente ////////////////// "
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button_ajouter_attribut_rechercher)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBox_attribut_a_rechercher)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label7)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBox_texte_rchercher)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button_ajouter_texte)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button_ajouter_attribut)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ComboBox_DWG)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1261, 613)
        Me.SplitContainer1.SplitterDistance = 97
        Me.SplitContainer1.TabIndex = 1
        '
        'Button_ajouter_attribut_rechercher
        '
        Me.Button_ajouter_attribut_rechercher.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Button_ajouter_attribut_rechercher.Location = New System.Drawing.Point(849, 40)
        Me.Button_ajouter_attribut_rechercher.Name = "Button_ajouter_attribut_rechercher"
        Me.Button_ajouter_attribut_rechercher.Size = New System.Drawing.Size(186, 23)
        Me.Button_ajouter_attribut_rechercher.TabIndex = 247
        Me.Button_ajouter_attribut_rechercher.Text = "Ajouter Attribut Espace Objet"
        Me.Button_ajouter_attribut_rechercher.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(347, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 13)
        Me.Label4.TabIndex = 246
        Me.Label4.Text = "*"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(817, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 13)
        Me.Label5.TabIndex = 245
        Me.Label5.Text = "*"
        '
        'TextBox_attribut_a_rechercher
        '
        Me.TextBox_attribut_a_rechercher.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TextBox_attribut_a_rechercher.Location = New System.Drawing.Point(363, 42)
        Me.TextBox_attribut_a_rechercher.Name = "TextBox_attribut_a_rechercher"
        Me.TextBox_attribut_a_rechercher.Size = New System.Drawing.Size(448, 20)
        Me.TextBox_attribut_a_rechercher.TabIndex = 244
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(211, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 13)
        Me.Label6.TabIndex = 243
        Me.Label6.Text = "Importer attributs"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(347, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(11, 13)
        Me.Label3.TabIndex = 241
        Me.Label3.Text = "*"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(817, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(11, 13)
        Me.Label7.TabIndex = 240
        Me.Label7.Text = "*"
        '
        'TextBox_texte_rchercher
        '
        Me.TextBox_texte_rchercher.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TextBox_texte_rchercher.Location = New System.Drawing.Point(363, 67)
        Me.TextBox_texte_rchercher.Name = "TextBox_texte_rchercher"
        Me.TextBox_texte_rchercher.Size = New System.Drawing.Size(448, 20)
        Me.TextBox_texte_rchercher.TabIndex = 6
        '
        'Button_ajouter_texte
        '
        Me.Button_ajouter_texte.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Button_ajouter_texte.Location = New System.Drawing.Point(849, 65)
        Me.Button_ajouter_texte.Name = "Button_ajouter_texte"
        Me.Button_ajouter_texte.Size = New System.Drawing.Size(186, 23)
        Me.Button_ajouter_texte.TabIndex = 5
        Me.Button_ajouter_texte.Text = "Ajouter Texte Espace Objet"
        Me.Button_ajouter_texte.UseVisualStyleBackColor = True
        '
        'Button_ajouter_attribut
        '
        Me.Button_ajouter_attribut.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Button_ajouter_attribut.Location = New System.Drawing.Point(849, 15)
        Me.Button_ajouter_attribut.Name = "Button_ajouter_attribut"
        Me.Button_ajouter_attribut.Size = New System.Drawing.Size(186, 23)
        Me.Button_ajouter_attribut.TabIndex = 4
        Me.Button_ajouter_attribut.Text = "Ajouter Attribut Espace Objet"
        Me.Button_ajouter_attribut.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(218, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Importer texte"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(209, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Importer attribut"
        '
        'ComboBox_DWG
        '
        Me.ComboBox_DWG.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ComboBox_DWG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_DWG.FormattingEnabled = True
        Me.ComboBox_DWG.Location = New System.Drawing.Point(348, 15)
        Me.ComboBox_DWG.Name = "ComboBox_DWG"
        Me.ComboBox_DWG.Size = New System.Drawing.Size(480, 21)
        Me.ComboBox_DWG.Sorted = True
        Me.ComboBox_DWG.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer3)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.RichTextBox_info_commande_2)
        Me.SplitContainer2.Size = New System.Drawing.Size(1261, 512)
        Me.SplitContainer2.SplitterDistance = 424
        Me.SplitContainer2.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.ToolStrip6)
        Me.SplitContainer3.Panel1.Controls.Add(Me.DataGridView_BD1)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.CheckBox_créer_groupe)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label9)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Button_uncheck_all)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Button_Check_ALL)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Button_Inserer)
        Me.SplitContainer3.Panel2.Controls.Add(Me.ComboBox_liste_bloc_a_inserer)
        Me.SplitContainer3.Size = New System.Drawing.Size(1261, 424)
        Me.SplitContainer3.SplitterDistance = 331
        Me.SplitContainer3.TabIndex = 252
        '
        'ToolStrip6
        '
        Me.ToolStrip6.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStrip6.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip6.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator10, Me.ToolStripButton_Tailes_colonne, Me.ToolStripSeparator3, Me.ToolStripButton_BD1_Effacer_tableau, Me.ToolStripSeparator16, Me.ToolStripButton_info_bloc_dynamique, Me.ToolStripSeparator2, Me.ToolStripButton_info_groupe, Me.ToolStripSeparator1, Me.ToolStripButton_description_bloc, Me.ToolStripSeparator4})
        Me.ToolStrip6.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Size = New System.Drawing.Size(1261, 27)
        Me.ToolStrip6.TabIndex = 154
        Me.ToolStrip6.Text = "ffff"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_Tailes_colonne
        '
        Me.ToolStripButton_Tailes_colonne.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_Tailes_colonne.Image = CType(resources.GetObject("ToolStripButton_Tailes_colonne.Image"), System.Drawing.Image)
        Me.ToolStripButton_Tailes_colonne.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Tailes_colonne.Name = "ToolStripButton_Tailes_colonne"
        Me.ToolStripButton_Tailes_colonne.Size = New System.Drawing.Size(86, 24)
        Me.ToolStripButton_Tailes_colonne.Tag = "Tailles colonnes"
        Me.ToolStripButton_Tailes_colonne.Text = "Tailles Col."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_BD1_Effacer_tableau
        '
        Me.ToolStripButton_BD1_Effacer_tableau.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_BD1_Effacer_tableau.Image = CType(resources.GetObject("ToolStripButton_BD1_Effacer_tableau.Image"), System.Drawing.Image)
        Me.ToolStripButton_BD1_Effacer_tableau.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_BD1_Effacer_tableau.Name = "ToolStripButton_BD1_Effacer_tableau"
        Me.ToolStripButton_BD1_Effacer_tableau.Size = New System.Drawing.Size(109, 24)
        Me.ToolStripButton_BD1_Effacer_tableau.Text = "Effacer tableau"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_info_bloc_dynamique
        '
        Me.ToolStripButton_info_bloc_dynamique.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_info_bloc_dynamique.Image = My.Resources.Resources.Up
        Me.ToolStripButton_info_bloc_dynamique.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_info_bloc_dynamique.Name = "ToolStripButton_info_bloc_dynamique"
        Me.ToolStripButton_info_bloc_dynamique.Size = New System.Drawing.Size(206, 24)
        Me.ToolStripButton_info_bloc_dynamique.Tag = "Importer un fichier XLS pour modifier le tableau ci-dessous"
        Me.ToolStripButton_info_bloc_dynamique.Text = "Importer information dynamique"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_info_groupe
        '
        Me.ToolStripButton_info_groupe.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_info_groupe.Image = My.Resources.Resources.Up
        Me.ToolStripButton_info_groupe.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_info_groupe.Name = "ToolStripButton_info_groupe"
        Me.ToolStripButton_info_groupe.Size = New System.Drawing.Size(285, 24)
        Me.ToolStripButton_info_groupe.Tag = "Importer un fichier XLS pour modifier le tableau ci-dessous"
        Me.ToolStripButton_info_groupe.Text = "Importer information appartenance à un groupe"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_description_bloc
        '
        Me.ToolStripButton_description_bloc.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_description_bloc.Image = My.Resources.Resources.Up
        Me.ToolStripButton_description_bloc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_description_bloc.Name = "ToolStripButton_description_bloc"
        Me.ToolStripButton_description_bloc.Size = New System.Drawing.Size(175, 24)
        Me.ToolStripButton_description_bloc.Tag = "Importer descriptions blocs"
        Me.ToolStripButton_description_bloc.Text = "Importer descriptions blocs"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'DataGridView_BD1
        '
        Me.DataGridView_BD1.AllowUserToAddRows = False
        Me.DataGridView_BD1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView_BD1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_BD1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_CHECK})
        Me.DataGridView_BD1.ContextMenuStrip = Me.ContextMenuStrip_clique_droit__DWG1
        Me.DataGridView_BD1.Location = New System.Drawing.Point(3, 29)
        Me.DataGridView_BD1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DataGridView_BD1.Name = "DataGridView_BD1"
        Me.DataGridView_BD1.RowHeadersWidth = 51
        Me.DataGridView_BD1.Size = New System.Drawing.Size(1246, 300)
        Me.DataGridView_BD1.TabIndex = 155
        '
        'Column_CHECK
        '
        Me.Column_CHECK.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_CHECK.FillWeight = 150.0!
        Me.Column_CHECK.HeaderText = "INSERER UN BLOC"
        Me.Column_CHECK.Name = "Column_CHECK"
        Me.Column_CHECK.Width = 150
        '
        'ContextMenuStrip_clique_droit__DWG1
        '
        Me.ContextMenuStrip_clique_droit__DWG1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip_clique_droit__DWG1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SupprimerLesLignesSELECTIONNESToolStripMenuItem, Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem, Me.ToolStripSeparator7, Me.CocherLesLignesAvecLaMêmeValeurToolStripMenuItem, Me.DécocherLesLignesAvecLaMêmeValeurToolStripMenuItem, Me.ToolStripSeparator6, Me.SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem, Me.SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem, Me.ToolStripSeparator5})
        Me.ContextMenuStrip_clique_droit__DWG1.Name = "ContextMenuStrip_clique_droit"
        Me.ContextMenuStrip_clique_droit__DWG1.Size = New System.Drawing.Size(297, 176)
        '
        'SupprimerLesLignesNonSélectionnéesToolStripMenuItem
        '
        Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem.Name = "SupprimerLesLignesNonSélectionnéesToolStripMenuItem"
        Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem.Text = "Supprimer les lignes NON sélectionnées"
        '
        'CocherLesLignesAvecLaMêmeValeurToolStripMenuItem
        '
        Me.CocherLesLignesAvecLaMêmeValeurToolStripMenuItem.Name = "CocherLesLignesAvecLaMêmeValeurToolStripMenuItem"
        Me.CocherLesLignesAvecLaMêmeValeurToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.CocherLesLignesAvecLaMêmeValeurToolStripMenuItem.Text = "Cocher les lignes avec la même valeur"
        '
        'DécocherLesLignesAvecLaMêmeValeurToolStripMenuItem
        '
        Me.DécocherLesLignesAvecLaMêmeValeurToolStripMenuItem.Name = "DécocherLesLignesAvecLaMêmeValeurToolStripMenuItem"
        Me.DécocherLesLignesAvecLaMêmeValeurToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.DécocherLesLignesAvecLaMêmeValeurToolStripMenuItem.Text = "Décocher les lignes avec la même valeur"
        '
        'SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem
        '
        Me.SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem.Name = "SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem"
        Me.SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem.Text = "Supprimer les lignes AVEC la même valeur"
        '
        'SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem
        '
        Me.SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem.Name = "SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem"
        Me.SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem.Text = "Supprimer les lignes SANS la même valeur"
        '
        'CheckBox_créer_groupe
        '
        Me.CheckBox_créer_groupe.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CheckBox_créer_groupe.AutoSize = True
        Me.CheckBox_créer_groupe.Location = New System.Drawing.Point(363, 18)
        Me.CheckBox_créer_groupe.Name = "CheckBox_créer_groupe"
        Me.CheckBox_créer_groupe.Size = New System.Drawing.Size(167, 17)
        Me.CheckBox_créer_groupe.TabIndex = 256
        Me.CheckBox_créer_groupe.Text = "Créer groupe lors de l'insertion"
        Me.CheckBox_créer_groupe.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(360, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(402, 13)
        Me.Label9.TabIndex = 255
        Me.Label9.Text = "Echelle = 1. Vous pouvez modifier l'échelle directement dans votre logiciel de des" & _
    "sin"
        '
        'Button_uncheck_all
        '
        Me.Button_uncheck_all.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Button_uncheck_all.Location = New System.Drawing.Point(1017, 3)
        Me.Button_uncheck_all.Name = "Button_uncheck_all"
        Me.Button_uncheck_all.Size = New System.Drawing.Size(241, 23)
        Me.Button_uncheck_all.TabIndex = 253
        Me.Button_uncheck_all.Text = "Décocher l'ensemble des lignes"
        Me.Button_uncheck_all.UseVisualStyleBackColor = True
        '
        'Button_Check_ALL
        '
        Me.Button_Check_ALL.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Button_Check_ALL.Location = New System.Drawing.Point(12, 3)
        Me.Button_Check_ALL.Name = "Button_Check_ALL"
        Me.Button_Check_ALL.Size = New System.Drawing.Size(241, 23)
        Me.Button_Check_ALL.TabIndex = 252
        Me.Button_Check_ALL.Text = "Cocher l'ensemble des lignes"
        Me.Button_Check_ALL.UseVisualStyleBackColor = True
        '
        'Button_Inserer
        '
        Me.Button_Inserer.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Button_Inserer.Location = New System.Drawing.Point(846, 39)
        Me.Button_Inserer.Name = "Button_Inserer"
        Me.Button_Inserer.Size = New System.Drawing.Size(75, 23)
        Me.Button_Inserer.TabIndex = 156
        Me.Button_Inserer.Text = "Insérer bloc"
        Me.Button_Inserer.UseVisualStyleBackColor = True
        '
        'ComboBox_liste_bloc_a_inserer
        '
        Me.ComboBox_liste_bloc_a_inserer.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ComboBox_liste_bloc_a_inserer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_liste_bloc_a_inserer.FormattingEnabled = True
        Me.ComboBox_liste_bloc_a_inserer.Location = New System.Drawing.Point(363, 41)
        Me.ComboBox_liste_bloc_a_inserer.Name = "ComboBox_liste_bloc_a_inserer"
        Me.ComboBox_liste_bloc_a_inserer.Size = New System.Drawing.Size(480, 21)
        Me.ComboBox_liste_bloc_a_inserer.Sorted = True
        Me.ComboBox_liste_bloc_a_inserer.TabIndex = 248
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(293, 6)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(293, 6)
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(293, 6)
        '
        'SupprimerLesLignesSELECTIONNESToolStripMenuItem
        '
        Me.SupprimerLesLignesSELECTIONNESToolStripMenuItem.Name = "SupprimerLesLignesSELECTIONNESToolStripMenuItem"
        Me.SupprimerLesLignesSELECTIONNESToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.SupprimerLesLignesSELECTIONNESToolStripMenuItem.Text = "Supprimer les lignes SELECTIONNES"
        '
        'Dialog_Insertion_Bloc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1261, 613)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Dialog_Insertion_Bloc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dialog_Insertion_Bloc"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.ToolStrip6.ResumeLayout(False)
        Me.ToolStrip6.PerformLayout()
        CType(Me.DataGridView_BD1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip_clique_droit__DWG1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RichTextBox_info_commande_2 As RichTextBox
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents Button_ajouter_attribut_rechercher As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBox_attribut_a_rechercher As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox_texte_rchercher As TextBox
    Friend WithEvents Button_ajouter_texte As Button
    Friend WithEvents Button_ajouter_attribut As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox_DWG As ComboBox
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents DataGridView_BD1 As DataGridView
    Friend WithEvents ContextMenuStrip_clique_droit__DWG1 As ContextMenuStrip
    Friend WithEvents SupprimerLesLignesNonSélectionnéesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStrip6 As ToolStrip
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents ToolStripButton_Tailes_colonne As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButton_BD1_Effacer_tableau As ToolStripButton
    Friend WithEvents ToolStripSeparator16 As ToolStripSeparator
    Friend WithEvents ToolStripButton_info_bloc_dynamique As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButton_info_groupe As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButton_description_bloc As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents Button_Inserer As Button
    Friend WithEvents ComboBox_liste_bloc_a_inserer As ComboBox
    Friend WithEvents Column_CHECK As DataGridViewCheckBoxColumn
    Friend WithEvents SplitContainer3 As SplitContainer
    Friend WithEvents Button_Check_ALL As Button
    Friend WithEvents Button_uncheck_all As Button
    Friend WithEvents Label9 As Label
    Friend WithEvents CocherLesLignesAvecLaMêmeValeurToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DécocherLesLignesAvecLaMêmeValeurToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CheckBox_créer_groupe As CheckBox
    Friend WithEvents SupprimerLesLignesSELECTIONNESToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
End Class
