Partial Class Dialog_Etude_electrique_USER
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dialog_Etude_electrique_USER))
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.ToolStripButton_effacer_ligne_sans_repere_DWG2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox7 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel8 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox8 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel9 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox9 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_supp_lignes_sans_erreurs_DWG2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip_effacer_lignes_sans_reperes_DWG2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_impoort_all_erreur_DWG2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TabControl_etude_electrique = New System.Windows.Forms.TabControl()
        Me.TabPage_carnet_cables = New System.Windows.Forms.TabPage()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton_save = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_actu_tableau = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_tailles_colonnes = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton10 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_verifier_cable_identique = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator68 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_Verife_doublon = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.DataGridView_DWG1 = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip_clique_droit__DWG1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem_DWG1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.SupprimerLesLignesSélectionnéesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ToolStrip_ouvrir_paln_verif = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.OuvrirToolStripButton_ouvrir_verification = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_effacer_tableau_verif = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_actualiser_tableau_verif = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.OuvrirPlusieursFichiersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContinuerVérificationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActualiserLeDWG1ÀChaqueOuvertureDeFichierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActualiserLeDWG2ÀChaqueVérificationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupprimerLesCâblesIntrouvableDWG1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupprimerLesCâblesIntrouvableDWG2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_verifier = New System.Windows.Forms.ToolStripButton()
        Me.DataGridView_DWG2 = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip_clique_droit__DWG2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem_DWG2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.SupprimerLesCellulesNonSélectionnéesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupprimerLesLignesSélectionnéeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage_Parametre = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button_open_file_2 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button_importer_att_fichier_2 = New System.Windows.Forms.Button()
        Me.Button_actualiser_fichier_1 = New System.Windows.Forms.Button()
        Me.Label_Nbr_fichier_2 = New System.Windows.Forms.Label()
        Me.Label_Nbr_fichier_1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button_reinitialialiser = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckedListBox_liste_bloc_DWG2 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox_liste_bloc_DWG1 = New System.Windows.Forms.CheckedListBox()
        Me.Button_analyser_parametre = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ListBox_vérification = New System.Windows.Forms.ListBox()
        Me.ListBox_carnet_cables = New System.Windows.Forms.ListBox()
        Me.Label_descipriotn = New System.Windows.Forms.Label()
        Me.RichTextBox_commentaire = New System.Windows.Forms.RichTextBox()
        Me.Button_save_as_plugin = New System.Windows.Forms.Button()
        Me.Button_Ajouter_ligne = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button_save_plugin = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DataGridView_correspondance = New System.Windows.Forms.DataGridView()
        Me.Column_Unique = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column_attributs_DWG1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_attributs_DWG2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RichTextBox_info_commande_2 = New System.Windows.Forms.RichTextBox()
        Me.SaveFileDialog_DRANERO = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog_DWG = New System.Windows.Forms.OpenFileDialog()
        Me.VérifierDoublonsDWG1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VérifierDoublonsDWG2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VérifierTenantDWG1Colonne2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.ToolStripButton_effacer_ligne_sans_repere_DWG2.SuspendLayout()
        Me.TabControl_etude_electrique.SuspendLayout()
        Me.TabPage_carnet_cables.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.DataGridView_DWG1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip_clique_droit__DWG1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStrip_ouvrir_paln_verif.SuspendLayout()
        CType(Me.DataGridView_DWG2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip_clique_droit__DWG2.SuspendLayout()
        Me.TabPage_Parametre.SuspendLayout()
        CType(Me.DataGridView_correspondance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.FillWeight = 155.0!
        Me.DataGridViewImageColumn1.HeaderText = "Image"
        Me.DataGridViewImageColumn1.Image = CType(resources.GetObject("DataGridViewImageColumn1.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn1.MinimumWidth = 6
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.Width = 155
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
        Me.SplitContainer2.Panel1.Controls.Add(Me.ToolStripButton_effacer_ligne_sans_repere_DWG2)
        Me.SplitContainer2.Panel1.Controls.Add(Me.TabControl_etude_electrique)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.RichTextBox_info_commande_2)
        Me.SplitContainer2.Size = New System.Drawing.Size(1413, 884)
        Me.SplitContainer2.SplitterDistance = 751
        Me.SplitContainer2.TabIndex = 156
        '
        'ToolStripButton_effacer_ligne_sans_repere_DWG2
        '
        Me.ToolStripButton_effacer_ligne_sans_repere_DWG2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStripButton_effacer_ligne_sans_repere_DWG2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStripButton_effacer_ligne_sans_repere_DWG2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3, Me.ToolStripSeparator3, Me.ToolStripLabel7, Me.ToolStripTextBox7, Me.ToolStripLabel8, Me.ToolStripTextBox8, Me.ToolStripLabel9, Me.ToolStripTextBox9, Me.ToolStripLabel3, Me.ToolStripTextBox1, Me.ToolStripLabel4, Me.ToolStripTextBox2, Me.ToolStripSeparator13, Me.ToolStripButton6, Me.ToolStripButton_supp_lignes_sans_erreurs_DWG2, Me.ToolStripSeparator15, Me.ToolStripButton2, Me.ToolStrip_effacer_lignes_sans_reperes_DWG2, Me.ToolStripButton_impoort_all_erreur_DWG2, Me.ToolStripSeparator20, Me.ToolStripSeparator16, Me.ToolStripSeparator2})
        Me.ToolStripButton_effacer_ligne_sans_repere_DWG2.Location = New System.Drawing.Point(0, 724)
        Me.ToolStripButton_effacer_ligne_sans_repere_DWG2.Name = "ToolStripButton_effacer_ligne_sans_repere_DWG2"
        Me.ToolStripButton_effacer_ligne_sans_repere_DWG2.Size = New System.Drawing.Size(1413, 27)
        Me.ToolStripButton_effacer_ligne_sans_repere_DWG2.TabIndex = 270
        Me.ToolStripButton_effacer_ligne_sans_repere_DWG2.Text = "ToolStrip3"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(262, 24)
        Me.ToolStripButton3.Tag = ""
        Me.ToolStripButton3.Text = "Corriger l'ensemble des erreurs VERS DWG 2"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripLabel7
        '
        Me.ToolStripLabel7.Name = "ToolStripLabel7"
        Me.ToolStripLabel7.Size = New System.Drawing.Size(108, 24)
        Me.ToolStripLabel7.Text = "Légende Couleurs :"
        '
        'ToolStripTextBox7
        '
        Me.ToolStripTextBox7.BackColor = System.Drawing.Color.LightGreen
        Me.ToolStripTextBox7.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox7.Name = "ToolStripTextBox7"
        Me.ToolStripTextBox7.ReadOnly = True
        Me.ToolStripTextBox7.Size = New System.Drawing.Size(100, 27)
        Me.ToolStripTextBox7.Text = "Trouvé sur le plan"
        '
        'ToolStripLabel8
        '
        Me.ToolStripLabel8.Name = "ToolStripLabel8"
        Me.ToolStripLabel8.Size = New System.Drawing.Size(12, 24)
        Me.ToolStripLabel8.Text = "/"
        '
        'ToolStripTextBox8
        '
        Me.ToolStripTextBox8.BackColor = System.Drawing.Color.LightYellow
        Me.ToolStripTextBox8.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox8.Name = "ToolStripTextBox8"
        Me.ToolStripTextBox8.ReadOnly = True
        Me.ToolStripTextBox8.Size = New System.Drawing.Size(125, 27)
        Me.ToolStripTextBox8.Text = "Introuvable sur le plan"
        '
        'ToolStripLabel9
        '
        Me.ToolStripLabel9.Name = "ToolStripLabel9"
        Me.ToolStripLabel9.Size = New System.Drawing.Size(12, 24)
        Me.ToolStripLabel9.Text = "/"
        '
        'ToolStripTextBox9
        '
        Me.ToolStripTextBox9.BackColor = System.Drawing.Color.LightSalmon
        Me.ToolStripTextBox9.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox9.Name = "ToolStripTextBox9"
        Me.ToolStripTextBox9.ReadOnly = True
        Me.ToolStripTextBox9.Size = New System.Drawing.Size(40, 27)
        Me.ToolStripTextBox9.Text = "Erreur"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(12, 24)
        Me.ToolStripLabel3.Text = "/"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.BackColor = System.Drawing.Color.LightGray
        Me.ToolStripTextBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.ReadOnly = True
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(90, 27)
        Me.ToolStripTextBox1.Text = "Non modifiable"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(12, 24)
        Me.ToolStripLabel4.Text = "/"
        '
        'ToolStripTextBox2
        '
        Me.ToolStripTextBox2.BackColor = System.Drawing.Color.White
        Me.ToolStripTextBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripTextBox2.ReadOnly = True
        Me.ToolStripTextBox2.Size = New System.Drawing.Size(70, 27)
        Me.ToolStripTextBox2.Text = "Non vérifié"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripButton6.Image = My.Resources.Resources.Play
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(165, 24)
        Me.ToolStripButton6.Tag = ""
        Me.ToolStripButton6.Text = "Effacer sans REPERE + OK"
        '
        'ToolStripButton_supp_lignes_sans_erreurs_DWG2
        '
        Me.ToolStripButton_supp_lignes_sans_erreurs_DWG2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripButton_supp_lignes_sans_erreurs_DWG2.Image = My.Resources.Resources.Play
        Me.ToolStripButton_supp_lignes_sans_erreurs_DWG2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_supp_lignes_sans_erreurs_DWG2.Name = "ToolStripButton_supp_lignes_sans_erreurs_DWG2"
        Me.ToolStripButton_supp_lignes_sans_erreurs_DWG2.Size = New System.Drawing.Size(183, 24)
        Me.ToolStripButton_supp_lignes_sans_erreurs_DWG2.Tag = ""
        Me.ToolStripButton_supp_lignes_sans_erreurs_DWG2.Text = "Effacer les lignes sans erreurs"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripButton2.Image = My.Resources.Resources.Play
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(179, 24)
        Me.ToolStripButton2.Tag = ""
        Me.ToolStripButton2.Text = "Effacer lignes INTROUVABLE"
        '
        'ToolStrip_effacer_lignes_sans_reperes_DWG2
        '
        Me.ToolStrip_effacer_lignes_sans_reperes_DWG2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStrip_effacer_lignes_sans_reperes_DWG2.Image = My.Resources.Resources.Play
        Me.ToolStrip_effacer_lignes_sans_reperes_DWG2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStrip_effacer_lignes_sans_reperes_DWG2.Name = "ToolStrip_effacer_lignes_sans_reperes_DWG2"
        Me.ToolStrip_effacer_lignes_sans_reperes_DWG2.Size = New System.Drawing.Size(169, 24)
        Me.ToolStrip_effacer_lignes_sans_reperes_DWG2.Tag = ""
        Me.ToolStrip_effacer_lignes_sans_reperes_DWG2.Text = "Effacer lignes sans REPERE"
        '
        'ToolStripButton_impoort_all_erreur_DWG2
        '
        Me.ToolStripButton_impoort_all_erreur_DWG2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripButton_impoort_all_erreur_DWG2.Image = CType(resources.GetObject("ToolStripButton_impoort_all_erreur_DWG2.Image"), System.Drawing.Image)
        Me.ToolStripButton_impoort_all_erreur_DWG2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_impoort_all_erreur_DWG2.Name = "ToolStripButton_impoort_all_erreur_DWG2"
        Me.ToolStripButton_impoort_all_erreur_DWG2.Size = New System.Drawing.Size(269, 24)
        Me.ToolStripButton_impoort_all_erreur_DWG2.Tag = ""
        Me.ToolStripButton_impoort_all_erreur_DWG2.Text = "Corriger l'ensemble des erreurs vers le DWG 1"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'TabControl_etude_electrique
        '
        Me.TabControl_etude_electrique.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl_etude_electrique.Controls.Add(Me.TabPage_carnet_cables)
        Me.TabControl_etude_electrique.Controls.Add(Me.TabPage_Parametre)
        Me.TabControl_etude_electrique.Location = New System.Drawing.Point(3, 3)
        Me.TabControl_etude_electrique.Name = "TabControl_etude_electrique"
        Me.TabControl_etude_electrique.SelectedIndex = 0
        Me.TabControl_etude_electrique.Size = New System.Drawing.Size(1407, 719)
        Me.TabControl_etude_electrique.TabIndex = 156
        '
        'TabPage_carnet_cables
        '
        Me.TabPage_carnet_cables.Controls.Add(Me.SplitContainer4)
        Me.TabPage_carnet_cables.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_carnet_cables.Name = "TabPage_carnet_cables"
        Me.TabPage_carnet_cables.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_carnet_cables.Size = New System.Drawing.Size(1399, 693)
        Me.TabPage_carnet_cables.TabIndex = 0
        Me.TabPage_carnet_cables.Text = "Comparaison"
        Me.TabPage_carnet_cables.UseVisualStyleBackColor = True
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.SplitContainer3)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer4.Size = New System.Drawing.Size(1393, 687)
        Me.SplitContainer4.SplitterDistance = 632
        Me.SplitContainer4.TabIndex = 158
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.DataGridView_DWG1)
        Me.SplitContainer3.Size = New System.Drawing.Size(632, 687)
        Me.SplitContainer3.SplitterDistance = 31
        Me.SplitContainer3.TabIndex = 157
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.ToolStripButton_save, Me.ToolStripSeparator5, Me.ToolStripButton_actu_tableau, Me.ToolStripSeparator1, Me.ToolStripButton_tailles_colonnes, Me.ToolStripSeparator7, Me.ToolStripDropDownButton10, Me.ToolStripSeparator9, Me.ToolStripButton1, Me.ToolStripSeparator4, Me.ToolStripButton4})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(632, 27)
        Me.ToolStrip1.TabIndex = 154
        Me.ToolStrip1.Text = "ffff"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(49, 24)
        Me.ToolStripLabel2.Text = "DWG 1 :"
        '
        'ToolStripButton_save
        '
        Me.ToolStripButton_save.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_save.Image = CType(resources.GetObject("ToolStripButton_save.Image"), System.Drawing.Image)
        Me.ToolStripButton_save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_save.Name = "ToolStripButton_save"
        Me.ToolStripButton_save.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton_save.Text = "&Enregistrer"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_actu_tableau
        '
        Me.ToolStripButton_actu_tableau.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_actu_tableau.Image = CType(resources.GetObject("ToolStripButton_actu_tableau.Image"), System.Drawing.Image)
        Me.ToolStripButton_actu_tableau.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_actu_tableau.Name = "ToolStripButton_actu_tableau"
        Me.ToolStripButton_actu_tableau.Size = New System.Drawing.Size(125, 24)
        Me.ToolStripButton_actu_tableau.Tag = "Actualiser tableau"
        Me.ToolStripButton_actu_tableau.Text = "Actualiser tableau"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_tailles_colonnes
        '
        Me.ToolStripButton_tailles_colonnes.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_tailles_colonnes.Image = CType(resources.GetObject("ToolStripButton_tailles_colonnes.Image"), System.Drawing.Image)
        Me.ToolStripButton_tailles_colonnes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_tailles_colonnes.Name = "ToolStripButton_tailles_colonnes"
        Me.ToolStripButton_tailles_colonnes.Size = New System.Drawing.Size(86, 24)
        Me.ToolStripButton_tailles_colonnes.Tag = "Tailles colonnes"
        Me.ToolStripButton_tailles_colonnes.Text = "Tailles Col."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripDropDownButton10
        '
        Me.ToolStripDropDownButton10.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_verifier_cable_identique, Me.ToolStripSeparator68, Me.ToolStripMenuItem_Verife_doublon, Me.ToolStripSeparator28})
        Me.ToolStripDropDownButton10.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripDropDownButton10.Image = CType(resources.GetObject("ToolStripDropDownButton10.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton10.Name = "ToolStripDropDownButton10"
        Me.ToolStripDropDownButton10.Size = New System.Drawing.Size(76, 24)
        Me.ToolStripDropDownButton10.Text = "Vérifier"
        '
        'ToolStripMenuItem_verifier_cable_identique
        '
        Me.ToolStripMenuItem_verifier_cable_identique.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_verifier_cable_identique.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_verifier_cable_identique.Name = "ToolStripMenuItem_verifier_cable_identique"
        Me.ToolStripMenuItem_verifier_cable_identique.Size = New System.Drawing.Size(282, 22)
        Me.ToolStripMenuItem_verifier_cable_identique.Text = "Vérifier informations câbles indentiques"
        '
        'ToolStripSeparator68
        '
        Me.ToolStripSeparator68.Name = "ToolStripSeparator68"
        Me.ToolStripSeparator68.Size = New System.Drawing.Size(279, 6)
        '
        'ToolStripMenuItem_Verife_doublon
        '
        Me.ToolStripMenuItem_Verife_doublon.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_Verife_doublon.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_Verife_doublon.Name = "ToolStripMenuItem_Verife_doublon"
        Me.ToolStripMenuItem_Verife_doublon.Size = New System.Drawing.Size(282, 22)
        Me.ToolStripMenuItem_Verife_doublon.Text = "Vérifier doublon"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(279, 6)
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(155, 24)
        Me.ToolStripButton1.Tag = "Ré-Aligner les colonnes"
        Me.ToolStripButton1.Text = "Ré-Aligner les colonnes"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(115, 24)
        Me.ToolStripButton4.Tag = "Vérifier tableaux"
        Me.ToolStripButton4.Text = "Vérifier tableaux"
        '
        'DataGridView_DWG1
        '
        Me.DataGridView_DWG1.AllowUserToAddRows = False
        Me.DataGridView_DWG1.AllowUserToResizeRows = False
        Me.DataGridView_DWG1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_DWG1.ContextMenuStrip = Me.ContextMenuStrip_clique_droit__DWG1
        Me.DataGridView_DWG1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_DWG1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView_DWG1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DataGridView_DWG1.Name = "DataGridView_DWG1"
        Me.DataGridView_DWG1.RowHeadersVisible = False
        Me.DataGridView_DWG1.RowHeadersWidth = 51
        Me.DataGridView_DWG1.Size = New System.Drawing.Size(632, 652)
        Me.DataGridView_DWG1.TabIndex = 155
        '
        'ContextMenuStrip_clique_droit__DWG1
        '
        Me.ContextMenuStrip_clique_droit__DWG1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip_clique_droit__DWG1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_DWG1, Me.CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem, Me.ToolStripSeparator25, Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem, Me.ToolStripSeparator8, Me.SupprimerLesLignesSélectionnéesToolStripMenuItem})
        Me.ContextMenuStrip_clique_droit__DWG1.Name = "ContextMenuStrip_clique_droit"
        Me.ContextMenuStrip_clique_droit__DWG1.Size = New System.Drawing.Size(312, 104)
        '
        'ToolStripMenuItem_DWG1
        '
        Me.ToolStripMenuItem_DWG1.Name = "ToolStripMenuItem_DWG1"
        Me.ToolStripMenuItem_DWG1.Size = New System.Drawing.Size(311, 22)
        Me.ToolStripMenuItem_DWG1.Text = "   "
        '
        'CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem
        '
        Me.CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem.Name = "CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem"
        Me.CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem.Size = New System.Drawing.Size(311, 22)
        Me.CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem.Text = "Corriger l'ensemble des erreurs sélectionnées"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(308, 6)
        '
        'SupprimerLesLignesNonSélectionnéesToolStripMenuItem
        '
        Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem.Name = "SupprimerLesLignesNonSélectionnéesToolStripMenuItem"
        Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem.Size = New System.Drawing.Size(311, 22)
        Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem.Text = "Supprimer les lignes non sélectionnées"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(308, 6)
        '
        'SupprimerLesLignesSélectionnéesToolStripMenuItem
        '
        Me.SupprimerLesLignesSélectionnéesToolStripMenuItem.Name = "SupprimerLesLignesSélectionnéesToolStripMenuItem"
        Me.SupprimerLesLignesSélectionnéesToolStripMenuItem.Size = New System.Drawing.Size(311, 22)
        Me.SupprimerLesLignesSélectionnéesToolStripMenuItem.Text = "Supprimer les lignes sélectionnées"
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip_ouvrir_paln_verif)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGridView_DWG2)
        Me.SplitContainer1.Size = New System.Drawing.Size(757, 687)
        Me.SplitContainer1.SplitterDistance = 31
        Me.SplitContainer1.TabIndex = 1
        '
        'ToolStrip_ouvrir_paln_verif
        '
        Me.ToolStrip_ouvrir_paln_verif.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStrip_ouvrir_paln_verif.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_ouvrir_paln_verif.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip_ouvrir_paln_verif.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator17, Me.ToolStripLabel1, Me.OuvrirToolStripButton_ouvrir_verification, Me.ToolStripSeparator35, Me.ToolStripButton5, Me.ToolStripSeparator10, Me.ToolStripButton_effacer_tableau_verif, Me.ToolStripSeparator18, Me.ToolStripButton_actualiser_tableau_verif, Me.ToolStripSeparator22, Me.ToolStripDropDownButton1, Me.ToolStripSeparator6, Me.ToolStripButton_verifier})
        Me.ToolStrip_ouvrir_paln_verif.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip_ouvrir_paln_verif.Name = "ToolStrip_ouvrir_paln_verif"
        Me.ToolStrip_ouvrir_paln_verif.Size = New System.Drawing.Size(757, 27)
        Me.ToolStrip_ouvrir_paln_verif.TabIndex = 236
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(49, 24)
        Me.ToolStripLabel1.Text = "DWG 2 :"
        '
        'OuvrirToolStripButton_ouvrir_verification
        '
        Me.OuvrirToolStripButton_ouvrir_verification.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.OuvrirToolStripButton_ouvrir_verification.Image = CType(resources.GetObject("OuvrirToolStripButton_ouvrir_verification.Image"), System.Drawing.Image)
        Me.OuvrirToolStripButton_ouvrir_verification.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OuvrirToolStripButton_ouvrir_verification.Name = "OuvrirToolStripButton_ouvrir_verification"
        Me.OuvrirToolStripButton_ouvrir_verification.Size = New System.Drawing.Size(67, 24)
        Me.OuvrirToolStripButton_ouvrir_verification.Text = "&Ouvrir "
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.ToolStripSeparator35.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton5.Tag = "Enregistrer fichier DWG"
        Me.ToolStripButton5.Text = "&Enregistrer"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_effacer_tableau_verif
        '
        Me.ToolStripButton_effacer_tableau_verif.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_effacer_tableau_verif.Image = CType(resources.GetObject("ToolStripButton_effacer_tableau_verif.Image"), System.Drawing.Image)
        Me.ToolStripButton_effacer_tableau_verif.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_effacer_tableau_verif.Name = "ToolStripButton_effacer_tableau_verif"
        Me.ToolStripButton_effacer_tableau_verif.Size = New System.Drawing.Size(109, 24)
        Me.ToolStripButton_effacer_tableau_verif.Text = "Effacer tableau"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_actualiser_tableau_verif
        '
        Me.ToolStripButton_actualiser_tableau_verif.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_actualiser_tableau_verif.Image = CType(resources.GetObject("ToolStripButton_actualiser_tableau_verif.Image"), System.Drawing.Image)
        Me.ToolStripButton_actualiser_tableau_verif.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_actualiser_tableau_verif.Name = "ToolStripButton_actualiser_tableau_verif"
        Me.ToolStripButton_actualiser_tableau_verif.Size = New System.Drawing.Size(125, 24)
        Me.ToolStripButton_actualiser_tableau_verif.Tag = "Actualiser tableau"
        Me.ToolStripButton_actualiser_tableau_verif.Text = "Actualiser tableau"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OuvrirPlusieursFichiersToolStripMenuItem, Me.ContinuerVérificationToolStripMenuItem, Me.OptionsToolStripMenuItem})
        Me.ToolStripDropDownButton1.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(51, 24)
        Me.ToolStripDropDownButton1.Text = "Outils"
        '
        'OuvrirPlusieursFichiersToolStripMenuItem
        '
        Me.OuvrirPlusieursFichiersToolStripMenuItem.Name = "OuvrirPlusieursFichiersToolStripMenuItem"
        Me.OuvrirPlusieursFichiersToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.OuvrirPlusieursFichiersToolStripMenuItem.Text = "Ouvrir Plusieurs fichiers"
        '
        'ContinuerVérificationToolStripMenuItem
        '
        Me.ContinuerVérificationToolStripMenuItem.Name = "ContinuerVérificationToolStripMenuItem"
        Me.ContinuerVérificationToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.ContinuerVérificationToolStripMenuItem.Text = "Continuer vérification"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActualiserLeDWG1ÀChaqueOuvertureDeFichierToolStripMenuItem, Me.ActualiserLeDWG2ÀChaqueVérificationToolStripMenuItem, Me.SupprimerLesCâblesIntrouvableDWG1ToolStripMenuItem, Me.SupprimerLesCâblesIntrouvableDWG2ToolStripMenuItem, Me.VérifierDoublonsDWG1ToolStripMenuItem, Me.VérifierDoublonsDWG2ToolStripMenuItem, Me.VérifierTenantDWG1Colonne2ToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'ActualiserLeDWG1ÀChaqueOuvertureDeFichierToolStripMenuItem
        '
        Me.ActualiserLeDWG1ÀChaqueOuvertureDeFichierToolStripMenuItem.CheckOnClick = True
        Me.ActualiserLeDWG1ÀChaqueOuvertureDeFichierToolStripMenuItem.Name = "ActualiserLeDWG1ÀChaqueOuvertureDeFichierToolStripMenuItem"
        Me.ActualiserLeDWG1ÀChaqueOuvertureDeFichierToolStripMenuItem.Size = New System.Drawing.Size(334, 22)
        Me.ActualiserLeDWG1ÀChaqueOuvertureDeFichierToolStripMenuItem.Text = "Actualiser le DWG 1 à chaque ouverture de fichier"
        '
        'ActualiserLeDWG2ÀChaqueVérificationToolStripMenuItem
        '
        Me.ActualiserLeDWG2ÀChaqueVérificationToolStripMenuItem.CheckOnClick = True
        Me.ActualiserLeDWG2ÀChaqueVérificationToolStripMenuItem.Name = "ActualiserLeDWG2ÀChaqueVérificationToolStripMenuItem"
        Me.ActualiserLeDWG2ÀChaqueVérificationToolStripMenuItem.Size = New System.Drawing.Size(334, 22)
        Me.ActualiserLeDWG2ÀChaqueVérificationToolStripMenuItem.Text = "Actualiser le DWG 2 à chaque vérification"
        '
        'SupprimerLesCâblesIntrouvableDWG1ToolStripMenuItem
        '
        Me.SupprimerLesCâblesIntrouvableDWG1ToolStripMenuItem.CheckOnClick = True
        Me.SupprimerLesCâblesIntrouvableDWG1ToolStripMenuItem.Name = "SupprimerLesCâblesIntrouvableDWG1ToolStripMenuItem"
        Me.SupprimerLesCâblesIntrouvableDWG1ToolStripMenuItem.Size = New System.Drawing.Size(334, 22)
        Me.SupprimerLesCâblesIntrouvableDWG1ToolStripMenuItem.Text = "Supprimer les câbles Introuvable DWG1"
        '
        'SupprimerLesCâblesIntrouvableDWG2ToolStripMenuItem
        '
        Me.SupprimerLesCâblesIntrouvableDWG2ToolStripMenuItem.CheckOnClick = True
        Me.SupprimerLesCâblesIntrouvableDWG2ToolStripMenuItem.Name = "SupprimerLesCâblesIntrouvableDWG2ToolStripMenuItem"
        Me.SupprimerLesCâblesIntrouvableDWG2ToolStripMenuItem.Size = New System.Drawing.Size(334, 22)
        Me.SupprimerLesCâblesIntrouvableDWG2ToolStripMenuItem.Text = "Supprimer les câbles Introuvable DWG2"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_verifier
        '
        Me.ToolStripButton_verifier.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_verifier.Image = CType(resources.GetObject("ToolStripButton_verifier.Image"), System.Drawing.Image)
        Me.ToolStripButton_verifier.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_verifier.Name = "ToolStripButton_verifier"
        Me.ToolStripButton_verifier.Size = New System.Drawing.Size(146, 24)
        Me.ToolStripButton_verifier.Tag = "Continuer vérification"
        Me.ToolStripButton_verifier.Text = "Continuer vérification"
        '
        'DataGridView_DWG2
        '
        Me.DataGridView_DWG2.AllowUserToAddRows = False
        Me.DataGridView_DWG2.AllowUserToResizeRows = False
        Me.DataGridView_DWG2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_DWG2.ContextMenuStrip = Me.ContextMenuStrip_clique_droit__DWG2
        Me.DataGridView_DWG2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_DWG2.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView_DWG2.Name = "DataGridView_DWG2"
        Me.DataGridView_DWG2.RowHeadersVisible = False
        Me.DataGridView_DWG2.RowHeadersWidth = 51
        Me.DataGridView_DWG2.Size = New System.Drawing.Size(757, 652)
        Me.DataGridView_DWG2.TabIndex = 271
        '
        'ContextMenuStrip_clique_droit__DWG2
        '
        Me.ContextMenuStrip_clique_droit__DWG2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip_clique_droit__DWG2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_DWG2, Me.CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem1, Me.ToolStripSeparator21, Me.SupprimerLesCellulesNonSélectionnéesToolStripMenuItem, Me.SupprimerLesLignesSélectionnéeToolStripMenuItem})
        Me.ContextMenuStrip_clique_droit__DWG2.Name = "ContextMenuStrip_clique_droit"
        Me.ContextMenuStrip_clique_droit__DWG2.Size = New System.Drawing.Size(312, 98)
        '
        'ToolStripMenuItem_DWG2
        '
        Me.ToolStripMenuItem_DWG2.Name = "ToolStripMenuItem_DWG2"
        Me.ToolStripMenuItem_DWG2.Size = New System.Drawing.Size(311, 22)
        Me.ToolStripMenuItem_DWG2.Text = "   "
        '
        'CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem1
        '
        Me.CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem1.Name = "CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem1"
        Me.CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem1.Size = New System.Drawing.Size(311, 22)
        Me.CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem1.Text = "Corriger l'ensemble des erreurs sélectionnées"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(308, 6)
        '
        'SupprimerLesCellulesNonSélectionnéesToolStripMenuItem
        '
        Me.SupprimerLesCellulesNonSélectionnéesToolStripMenuItem.Name = "SupprimerLesCellulesNonSélectionnéesToolStripMenuItem"
        Me.SupprimerLesCellulesNonSélectionnéesToolStripMenuItem.Size = New System.Drawing.Size(311, 22)
        Me.SupprimerLesCellulesNonSélectionnéesToolStripMenuItem.Text = "Supprimer les lignes non sélectionnées"
        '
        'SupprimerLesLignesSélectionnéeToolStripMenuItem
        '
        Me.SupprimerLesLignesSélectionnéeToolStripMenuItem.Name = "SupprimerLesLignesSélectionnéeToolStripMenuItem"
        Me.SupprimerLesLignesSélectionnéeToolStripMenuItem.Size = New System.Drawing.Size(311, 22)
        Me.SupprimerLesLignesSélectionnéeToolStripMenuItem.Text = "Supprimer les lignes sélectionnée"
        '
        'TabPage_Parametre
        '
        Me.TabPage_Parametre.AutoScroll = True
        Me.TabPage_Parametre.Controls.Add(Me.Label3)
        Me.TabPage_Parametre.Controls.Add(Me.Label12)
        Me.TabPage_Parametre.Controls.Add(Me.Label11)
        Me.TabPage_Parametre.Controls.Add(Me.Label10)
        Me.TabPage_Parametre.Controls.Add(Me.Button_open_file_2)
        Me.TabPage_Parametre.Controls.Add(Me.Label9)
        Me.TabPage_Parametre.Controls.Add(Me.Label7)
        Me.TabPage_Parametre.Controls.Add(Me.Button_importer_att_fichier_2)
        Me.TabPage_Parametre.Controls.Add(Me.Button_actualiser_fichier_1)
        Me.TabPage_Parametre.Controls.Add(Me.Label_Nbr_fichier_2)
        Me.TabPage_Parametre.Controls.Add(Me.Label_Nbr_fichier_1)
        Me.TabPage_Parametre.Controls.Add(Me.Label1)
        Me.TabPage_Parametre.Controls.Add(Me.Button_reinitialialiser)
        Me.TabPage_Parametre.Controls.Add(Me.Label6)
        Me.TabPage_Parametre.Controls.Add(Me.CheckedListBox_liste_bloc_DWG2)
        Me.TabPage_Parametre.Controls.Add(Me.CheckedListBox_liste_bloc_DWG1)
        Me.TabPage_Parametre.Controls.Add(Me.Button_analyser_parametre)
        Me.TabPage_Parametre.Controls.Add(Me.Label8)
        Me.TabPage_Parametre.Controls.Add(Me.ListBox_vérification)
        Me.TabPage_Parametre.Controls.Add(Me.ListBox_carnet_cables)
        Me.TabPage_Parametre.Controls.Add(Me.Label_descipriotn)
        Me.TabPage_Parametre.Controls.Add(Me.RichTextBox_commentaire)
        Me.TabPage_Parametre.Controls.Add(Me.Button_save_as_plugin)
        Me.TabPage_Parametre.Controls.Add(Me.Button_Ajouter_ligne)
        Me.TabPage_Parametre.Controls.Add(Me.Label2)
        Me.TabPage_Parametre.Controls.Add(Me.Button_save_plugin)
        Me.TabPage_Parametre.Controls.Add(Me.Label5)
        Me.TabPage_Parametre.Controls.Add(Me.DataGridView_correspondance)
        Me.TabPage_Parametre.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Parametre.Name = "TabPage_Parametre"
        Me.TabPage_Parametre.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Parametre.Size = New System.Drawing.Size(1399, 693)
        Me.TabPage_Parametre.TabIndex = 2
        Me.TabPage_Parametre.Text = "Paramètres"
        Me.TabPage_Parametre.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(32, 697)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(161, 16)
        Me.Label3.TabIndex = 278
        Me.Label3.Text = "ETAPE 4 : ANALYSER"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(32, 770)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(414, 16)
        Me.Label12.TabIndex = 276
        Me.Label12.Text = "ETAPE 5 : SAUVEGARDER POUR CREER VOTRE PLUGIN"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(436, 633)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(182, 16)
        Me.Label11.TabIndex = 275
        Me.Label11.Text = "<- Ajouter ligne si besoin "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(32, 410)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(314, 16)
        Me.Label10.TabIndex = 274
        Me.Label10.Text = "ETAPE 3 : DEFINIR LA CORRESPONDANCE"
        '
        'Button_open_file_2
        '
        Me.Button_open_file_2.Location = New System.Drawing.Point(206, 362)
        Me.Button_open_file_2.Name = "Button_open_file_2"
        Me.Button_open_file_2.Size = New System.Drawing.Size(126, 23)
        Me.Button_open_file_2.TabIndex = 273
        Me.Button_open_file_2.Text = "Ouvrir"
        Me.Button_open_file_2.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(42, 214)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(426, 16)
        Me.Label9.TabIndex = 272
        Me.Label9.Text = "ETAPE 2 : SELECTIONNER VOS BLOCS DU FICHIER DWG 2"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(41, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(426, 16)
        Me.Label7.TabIndex = 271
        Me.Label7.Text = "ETAPE 1 : SELECTIONNER VOS BLOCS DU FICHIER DWG 1"
        '
        'Button_importer_att_fichier_2
        '
        Me.Button_importer_att_fichier_2.Location = New System.Drawing.Point(1250, 334)
        Me.Button_importer_att_fichier_2.Name = "Button_importer_att_fichier_2"
        Me.Button_importer_att_fichier_2.Size = New System.Drawing.Size(126, 23)
        Me.Button_importer_att_fichier_2.TabIndex = 270
        Me.Button_importer_att_fichier_2.Text = "Valider"
        Me.Button_importer_att_fichier_2.UseVisualStyleBackColor = True
        '
        'Button_actualiser_fichier_1
        '
        Me.Button_actualiser_fichier_1.Location = New System.Drawing.Point(1250, 159)
        Me.Button_actualiser_fichier_1.Name = "Button_actualiser_fichier_1"
        Me.Button_actualiser_fichier_1.Size = New System.Drawing.Size(126, 23)
        Me.Button_actualiser_fichier_1.TabIndex = 269
        Me.Button_actualiser_fichier_1.Text = "Valider"
        Me.Button_actualiser_fichier_1.UseVisualStyleBackColor = True
        '
        'Label_Nbr_fichier_2
        '
        Me.Label_Nbr_fichier_2.AutoSize = True
        Me.Label_Nbr_fichier_2.Location = New System.Drawing.Point(42, 261)
        Me.Label_Nbr_fichier_2.Name = "Label_Nbr_fichier_2"
        Me.Label_Nbr_fichier_2.Size = New System.Drawing.Size(77, 13)
        Me.Label_Nbr_fichier_2.TabIndex = 268
        Me.Label_Nbr_fichier_2.Text = "0 Sélectioné(s)"
        '
        'Label_Nbr_fichier_1
        '
        Me.Label_Nbr_fichier_1.AutoSize = True
        Me.Label_Nbr_fichier_1.Location = New System.Drawing.Point(42, 71)
        Me.Label_Nbr_fichier_1.Name = "Label_Nbr_fichier_1"
        Me.Label_Nbr_fichier_1.Size = New System.Drawing.Size(77, 13)
        Me.Label_Nbr_fichier_1.TabIndex = 267
        Me.Label_Nbr_fichier_1.Text = "0 Sélectioné(s)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 435)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 262
        Me.Label1.Text = "DWG 1"
        '
        'Button_reinitialialiser
        '
        Me.Button_reinitialialiser.BackColor = System.Drawing.Color.Transparent
        Me.Button_reinitialialiser.Location = New System.Drawing.Point(1137, 866)
        Me.Button_reinitialialiser.Name = "Button_reinitialialiser"
        Me.Button_reinitialialiser.Size = New System.Drawing.Size(193, 23)
        Me.Button_reinitialialiser.TabIndex = 261
        Me.Button_reinitialialiser.Text = "Réinitialiser le plugin"
        Me.Button_reinitialialiser.UseVisualStyleBackColor = False
        Me.Button_reinitialialiser.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(42, 248)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(98, 13)
        Me.Label6.TabIndex = 260
        Me.Label6.Text = "Mes blocs Fichier 2"
        '
        'CheckedListBox_liste_bloc_DWG2
        '
        Me.CheckedListBox_liste_bloc_DWG2.FormattingEnabled = True
        Me.CheckedListBox_liste_bloc_DWG2.Location = New System.Drawing.Point(206, 248)
        Me.CheckedListBox_liste_bloc_DWG2.Name = "CheckedListBox_liste_bloc_DWG2"
        Me.CheckedListBox_liste_bloc_DWG2.Size = New System.Drawing.Size(1030, 109)
        Me.CheckedListBox_liste_bloc_DWG2.Sorted = True
        Me.CheckedListBox_liste_bloc_DWG2.TabIndex = 259
        '
        'CheckedListBox_liste_bloc_DWG1
        '
        Me.CheckedListBox_liste_bloc_DWG1.FormattingEnabled = True
        Me.CheckedListBox_liste_bloc_DWG1.Location = New System.Drawing.Point(206, 58)
        Me.CheckedListBox_liste_bloc_DWG1.Name = "CheckedListBox_liste_bloc_DWG1"
        Me.CheckedListBox_liste_bloc_DWG1.Size = New System.Drawing.Size(1030, 124)
        Me.CheckedListBox_liste_bloc_DWG1.Sorted = True
        Me.CheckedListBox_liste_bloc_DWG1.TabIndex = 258
        '
        'Button_analyser_parametre
        '
        Me.Button_analyser_parametre.Location = New System.Drawing.Point(474, 697)
        Me.Button_analyser_parametre.Name = "Button_analyser_parametre"
        Me.Button_analyser_parametre.Size = New System.Drawing.Size(391, 28)
        Me.Button_analyser_parametre.TabIndex = 35
        Me.Button_analyser_parametre.Text = "Analyser les paramétres + les deux tableaux de comparaisons"
        Me.Button_analyser_parametre.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1022, 435)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 13)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "DWG 2"
        '
        'ListBox_vérification
        '
        Me.ListBox_vérification.FormattingEnabled = True
        Me.ListBox_vérification.Location = New System.Drawing.Point(1025, 451)
        Me.ListBox_vérification.Name = "ListBox_vérification"
        Me.ListBox_vérification.Size = New System.Drawing.Size(322, 199)
        Me.ListBox_vérification.TabIndex = 29
        '
        'ListBox_carnet_cables
        '
        Me.ListBox_carnet_cables.FormattingEnabled = True
        Me.ListBox_carnet_cables.Location = New System.Drawing.Point(35, 451)
        Me.ListBox_carnet_cables.Name = "ListBox_carnet_cables"
        Me.ListBox_carnet_cables.Size = New System.Drawing.Size(297, 199)
        Me.ListBox_carnet_cables.TabIndex = 27
        '
        'Label_descipriotn
        '
        Me.Label_descipriotn.AutoSize = True
        Me.Label_descipriotn.Font = New System.Drawing.Font("Calibri Light", 8.75!, System.Drawing.FontStyle.Italic)
        Me.Label_descipriotn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label_descipriotn.Location = New System.Drawing.Point(88, 813)
        Me.Label_descipriotn.Name = "Label_descipriotn"
        Me.Label_descipriotn.Size = New System.Drawing.Size(115, 14)
        Me.Label_descipriotn.TabIndex = 25
        Me.Label_descipriotn.Text = "Description du plugins"
        '
        'RichTextBox_commentaire
        '
        Me.RichTextBox_commentaire.Font = New System.Drawing.Font("Calibri Light", 8.75!, System.Drawing.FontStyle.Italic)
        Me.RichTextBox_commentaire.Location = New System.Drawing.Point(277, 813)
        Me.RichTextBox_commentaire.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.RichTextBox_commentaire.Name = "RichTextBox_commentaire"
        Me.RichTextBox_commentaire.Size = New System.Drawing.Size(798, 63)
        Me.RichTextBox_commentaire.TabIndex = 23
        Me.RichTextBox_commentaire.Text = ""
        '
        'Button_save_as_plugin
        '
        Me.Button_save_as_plugin.BackColor = System.Drawing.Color.Transparent
        Me.Button_save_as_plugin.Location = New System.Drawing.Point(1137, 838)
        Me.Button_save_as_plugin.Name = "Button_save_as_plugin"
        Me.Button_save_as_plugin.Size = New System.Drawing.Size(193, 23)
        Me.Button_save_as_plugin.TabIndex = 21
        Me.Button_save_as_plugin.Text = "Créer un nouveau plugin"
        Me.Button_save_as_plugin.UseVisualStyleBackColor = False
        '
        'Button_Ajouter_ligne
        '
        Me.Button_Ajouter_ligne.Location = New System.Drawing.Point(338, 630)
        Me.Button_Ajouter_ligne.Name = "Button_Ajouter_ligne"
        Me.Button_Ajouter_ligne.Size = New System.Drawing.Size(92, 23)
        Me.Button_Ajouter_ligne.TabIndex = 18
        Me.Button_Ajouter_ligne.Text = "Ajouter ligne"
        Me.Button_Ajouter_ligne.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(42, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Mes blocs Fichier 1"
        '
        'Button_save_plugin
        '
        Me.Button_save_plugin.BackColor = System.Drawing.Color.Transparent
        Me.Button_save_plugin.Location = New System.Drawing.Point(1137, 809)
        Me.Button_save_plugin.Name = "Button_save_plugin"
        Me.Button_save_plugin.Size = New System.Drawing.Size(193, 23)
        Me.Button_save_plugin.TabIndex = 14
        Me.Button_save_plugin.Text = "Sauvegarder le plugin"
        Me.Button_save_plugin.UseVisualStyleBackColor = False
        Me.Button_save_plugin.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(335, 435)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(248, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Faire correspondre les attributs entre les deux plans"
        '
        'DataGridView_correspondance
        '
        Me.DataGridView_correspondance.AllowUserToAddRows = False
        Me.DataGridView_correspondance.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_correspondance.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Unique, Me.Column_attributs_DWG1, Me.Column_attributs_DWG2})
        Me.DataGridView_correspondance.Location = New System.Drawing.Point(338, 451)
        Me.DataGridView_correspondance.Name = "DataGridView_correspondance"
        Me.DataGridView_correspondance.Size = New System.Drawing.Size(681, 173)
        Me.DataGridView_correspondance.TabIndex = 1
        '
        'Column_Unique
        '
        Me.Column_Unique.HeaderText = "Rep. Unique"
        Me.Column_Unique.Name = "Column_Unique"
        Me.Column_Unique.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column_Unique.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Column_attributs_DWG1
        '
        Me.Column_attributs_DWG1.FillWeight = 300.0!
        Me.Column_attributs_DWG1.HeaderText = "DWG 1"
        Me.Column_attributs_DWG1.Name = "Column_attributs_DWG1"
        Me.Column_attributs_DWG1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column_attributs_DWG1.Width = 300
        '
        'Column_attributs_DWG2
        '
        Me.Column_attributs_DWG2.FillWeight = 300.0!
        Me.Column_attributs_DWG2.HeaderText = "DWG 2"
        Me.Column_attributs_DWG2.Name = "Column_attributs_DWG2"
        Me.Column_attributs_DWG2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column_attributs_DWG2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column_attributs_DWG2.Width = 300
        '
        'RichTextBox_info_commande_2
        '
        Me.RichTextBox_info_commande_2.BackColor = System.Drawing.SystemColors.Menu
        Me.RichTextBox_info_commande_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox_info_commande_2.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox_info_commande_2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.RichTextBox_info_commande_2.Name = "RichTextBox_info_commande_2"
        Me.RichTextBox_info_commande_2.Size = New System.Drawing.Size(1413, 129)
        Me.RichTextBox_info_commande_2.TabIndex = 29
        Me.RichTextBox_info_commande_2.Text = "Informations execution plugin :" & Global.Microsoft.VisualBasic.ChrW(10) & "////////////////// En Attente ////////////////// "
        '
        'SaveFileDialog_DRANERO
        '
        Me.SaveFileDialog_DRANERO.Filter = "Fichiers DRANERO(*.dranero)|*.dranero"
        Me.SaveFileDialog_DRANERO.RestoreDirectory = True
        Me.SaveFileDialog_DRANERO.Title = "Enregistrer votre fichier DRANERO"
        '
        'OpenFileDialog_DWG
        '
        Me.OpenFileDialog_DWG.FileName = "OpenFileDialog1"
        Me.OpenFileDialog_DWG.Filter = "Fichiers DWG(*.dwg)|*.dwg"
        Me.OpenFileDialog_DWG.Multiselect = True
        '
        'VérifierDoublonsDWG1ToolStripMenuItem
        '
        Me.VérifierDoublonsDWG1ToolStripMenuItem.CheckOnClick = True
        Me.VérifierDoublonsDWG1ToolStripMenuItem.Name = "VérifierDoublonsDWG1ToolStripMenuItem"
        Me.VérifierDoublonsDWG1ToolStripMenuItem.Size = New System.Drawing.Size(334, 22)
        Me.VérifierDoublonsDWG1ToolStripMenuItem.Text = "Vérifier Doublons DWG1"
        '
        'VérifierDoublonsDWG2ToolStripMenuItem
        '
        Me.VérifierDoublonsDWG2ToolStripMenuItem.CheckOnClick = True
        Me.VérifierDoublonsDWG2ToolStripMenuItem.Name = "VérifierDoublonsDWG2ToolStripMenuItem"
        Me.VérifierDoublonsDWG2ToolStripMenuItem.Size = New System.Drawing.Size(334, 22)
        Me.VérifierDoublonsDWG2ToolStripMenuItem.Text = "Vérifier Doublons DWG2"
        '
        'VérifierTenantDWG1Colonne2ToolStripMenuItem
        '
        Me.VérifierTenantDWG1Colonne2ToolStripMenuItem.CheckOnClick = True
        Me.VérifierTenantDWG1Colonne2ToolStripMenuItem.Name = "VérifierTenantDWG1Colonne2ToolStripMenuItem"
        Me.VérifierTenantDWG1Colonne2ToolStripMenuItem.Size = New System.Drawing.Size(334, 22)
        Me.VérifierTenantDWG1Colonne2ToolStripMenuItem.Text = "Message Tenant DWG1 ( colonne 2 )"
        '
        'Dialog_Etude_electrique_USER
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1413, 884)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Dialog_Etude_electrique_USER"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DRANERO-BrasaNix - Comparaison Plans"
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ToolStripButton_effacer_ligne_sans_repere_DWG2.ResumeLayout(False)
        Me.ToolStripButton_effacer_ligne_sans_repere_DWG2.PerformLayout()
        Me.TabControl_etude_electrique.ResumeLayout(False)
        Me.TabPage_carnet_cables.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.DataGridView_DWG1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip_clique_droit__DWG1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStrip_ouvrir_paln_verif.ResumeLayout(False)
        Me.ToolStrip_ouvrir_paln_verif.PerformLayout()
        CType(Me.DataGridView_DWG2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip_clique_droit__DWG2.ResumeLayout(False)
        Me.TabPage_Parametre.ResumeLayout(False)
        Me.TabPage_Parametre.PerformLayout()
        CType(Me.DataGridView_correspondance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
