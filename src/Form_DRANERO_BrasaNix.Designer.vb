Partial Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_DRANERO_BrasaNix))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Nœud2")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Nœud1")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("/", New System.Windows.Forms.TreeNode() {TreeNode5, TreeNode6})
        Me.ImageList_Icone = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog_DWG = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog_DRANERO = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog_DRANERO = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog_Excel_XLSX = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog_Excel_XLSX = New System.Windows.Forms.OpenFileDialog()
        Me.ImageList_Foloder_WIndows = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveFileDialog_ZIP = New System.Windows.Forms.SaveFileDialog()
        Me.ToolStrip_ajouter_lignes_DEV = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Les_fonctions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_exe_dev = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.NouveauToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OuvrirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.EnregistrerToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.OrganiserLesFonctionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExporterLesFonctionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridView_Dev = New System.Windows.Forms.DataGridView()
        Me.Column_Sup = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column_Up = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column_Down = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column_Fct = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column_parametre = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column_Play = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column_Noeud = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Save = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TextBox_HTML = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox_nom_plugin = New System.Windows.Forms.TextBox()
        Me.Label_Catégorie = New System.Windows.Forms.Label()
        Me.RichTextBox_commentaire = New System.Windows.Forms.RichTextBox()
        Me.Button_Image_Droite = New System.Windows.Forms.Button()
        Me.Label_test_fonctin = New System.Windows.Forms.Label()
        Me.Button_image_gauche = New System.Windows.Forms.Button()
        Me.Label_descipriotn = New System.Windows.Forms.Label()
        Me.TextBox_nom_fichier = New System.Windows.Forms.TextBox()
        Me.Label8logo = New System.Windows.Forms.Label()
        Me.RichTextBox_Info_Commande_1 = New System.Windows.Forms.RichTextBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Button_open_logiciel_dessin_DWG_2 = New System.Windows.Forms.Button()
        Me.Button_Open_DWG_1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_fichier_dwg1 = New System.Windows.Forms.TextBox()
        Me.Button_fermer_dwg_2 = New System.Windows.Forms.Button()
        Me.TextBox_fichier_dwg2 = New System.Windows.Forms.TextBox()
        Me.Button_fermer_dwg_1 = New System.Windows.Forms.Button()
        Me.Label_fichier_2 = New System.Windows.Forms.Label()
        Me.Button_save_dwg_2 = New System.Windows.Forms.Button()
        Me.Button_Open_DWG_2 = New System.Windows.Forms.Button()
        Me.Button_open_logiciel_dessin_DWG_1 = New System.Windows.Forms.Button()
        Me.Button_save_dwg_1 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DataGridView_BD1 = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip_clique_droit__DWG1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SupprimerLesLignesSELECTIONNESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator()
        Me.PropagerValeurAuxMemesBlocsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator36 = New System.Windows.Forms.ToolStripSeparator()
        Me.SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator()
        Me.SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator38 = New System.Windows.Forms.ToolStripSeparator()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DataGridView_BD2 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip_Attributs_blocs = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_ATTRIBUTS_BD2_UP = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_ATTRIBUTS_BD2_DOWN = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_BD2_Exporter = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_BD2_Importer_Excel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator43 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_effacer_bd2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button_first_colonne = New System.Windows.Forms.Button()
        Me.DataGridView_les_variables = New System.Windows.Forms.DataGridView()
        Me.Column_Variables = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Valeur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Valeur_SAVE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button_variable_PATH = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.RichTextBox_info_commande_2 = New System.Windows.Forms.RichTextBox()
        Me.TableLayoutPanel_BD = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl_CAD = New System.Windows.Forms.TabControl()
        Me.TabPage_exe = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanelAll_executer = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel_DWG1_et_2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton4_clear_DWG_1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_open_DWG_1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel_nbre_fichier_DWG_1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.DataGridView_DWG_1 = New System.Windows.Forms.DataGridView()
        Me.Column_Supprimer = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column_Descendre_DWG1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column_Monter_DWG1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column_DWG1_Ouvrir = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column_DWG_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridView_DWG_2 = New System.Windows.Forms.DataGridView()
        Me.Column_Supprimer_DWG_2 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column_Descendre_DWG2 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column_Monter_DWG2 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column_DWG2_Ouvrir = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column_DWG_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Button_video_tuto = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel_executer = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox_rechercher = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripButton_rechercher_clear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ImporterFonctionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.OuvrirDossierMesFonctionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.ActualiserLesFonctionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.RestaurerLesFonctionsParDéfautToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestaurerLesFonctionsParDéfautEnConservantVosFonctionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.OuvrirDossierArchivesPLSBRASANIXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NePasAfficherLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripComboBox_Save = New System.Windows.Forms.ToolStripComboBox()
        Me.DataGridView_traitement_a_effectuer = New System.Windows.Forms.DataGridView()
        Me.Column_Logo = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column_Categorie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Plugin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Nom_plugin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Adresse = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Treeview_Path = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_HTML = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column_lien_HTML = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TreeView_Path = New System.Windows.Forms.TreeView()
        Me.TabPage_dev = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_all_dev = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel_DEV = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox_Icone = New System.Windows.Forms.PictureBox()
        Me.TabPage_parametres = New System.Windows.Forms.TabPage()
        Me.Label_Version = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button_definir_path = New System.Windows.Forms.Button()
        Me.Label_mon_dossier = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button_importer_fichier_UPT = New System.Windows.Forms.Button()
        Me.Label_date_now = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label_date_fin = New System.Windows.Forms.Label()
        Me.Button_actu_info_usb = New System.Windows.Forms.Button()
        Me.Label_HID_DONGLE = New System.Windows.Forms.Label()
        Me.ImageList_Menu = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer_USB = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog_mon_dossier = New System.Windows.Forms.FolderBrowserDialog()
        Me.SaveFileDialog_Excel_XLSX_MACRO = New System.Windows.Forms.SaveFileDialog()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn4 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn5 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.SaveFileDialog_DWG = New System.Windows.Forms.SaveFileDialog()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ToolStripDropDownButton3 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.OuvrirDWGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnregistrerDWGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.OuvrirLe1erFichierDansExecuterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.FemerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_open_dwg = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_save_dwg = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator40 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator41 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator49 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_BD1_UP = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_BD1_DOWN = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Tailes_colonne = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_BD1_Export_Excel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_BD1_Import_Excel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_BD1_Effacer_tableau = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton4 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.DynamiqueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImporterInformationBlocsDynamiquesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator42 = New System.Windows.Forms.ToolStripSeparator()
        Me.VidéoTutorielToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NomDuGroupeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AttributsDuGroupeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator44 = New System.Windows.Forms.ToolStripSeparator()
        Me.VidéoTutorielToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalquesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AfficherLaListeDesCalquesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CréerCalquesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator45 = New System.Windows.Forms.ToolStripSeparator()
        Me.VidéoTutorielToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CréerUnDocumentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator46 = New System.Windows.Forms.ToolStripSeparator()
        Me.VidéoTutorielToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlocsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExploserLesBlocsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImporterLesDescriptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecréerUnBlocUniquePourChaqueBlocsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator47 = New System.Windows.Forms.ToolStripSeparator()
        Me.VidéoTutorielToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZonesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImporterInformationsZoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OuvrirDWGZoneModelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator48 = New System.Windows.Forms.ToolStripSeparator()
        Me.VidéoTutorielToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator39 = New System.Windows.Forms.ToolStripSeparator()
        Me.Timer_etat_robot_sur_serveur = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_ROBOT = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip_ajouter_lignes_DEV.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.DataGridView_Dev, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView_BD1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip_clique_droit__DWG1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.DataGridView_BD2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip_Attributs_blocs.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel12.SuspendLayout()
        CType(Me.DataGridView_les_variables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel_BD.SuspendLayout()
        Me.TabControl_CAD.SuspendLayout()
        Me.TabPage_exe.SuspendLayout()
        Me.TableLayoutPanelAll_executer.SuspendLayout()
        Me.TableLayoutPanel_DWG1_et_2.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        CType(Me.DataGridView_DWG_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_DWG_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel_executer.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.DataGridView_traitement_a_effectuer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_dev.SuspendLayout()
        Me.TableLayoutPanel_all_dev.SuspendLayout()
        Me.TableLayoutPanel_DEV.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox_Icone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_parametres.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList_Icone
        '
        Me.ImageList_Icone.ImageStream = CType(resources.GetObject("ImageList_Icone.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_Icone.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_Icone.Images.SetKeyName(0, "DIVERS")
        Me.ImageList_Icone.Images.SetKeyName(1, "VERIFICATIONS")
        Me.ImageList_Icone.Images.SetKeyName(2, "FAVORIS")
        Me.ImageList_Icone.Images.SetKeyName(3, "MODIFICATIONS")
        Me.ImageList_Icone.Images.SetKeyName(4, "EXCEL")
        Me.ImageList_Icone.Images.SetKeyName(5, "TEXTES")
        Me.ImageList_Icone.Images.SetKeyName(6, "PDF")
        Me.ImageList_Icone.Images.SetKeyName(7, "FICHIERS MODELES")
        Me.ImageList_Icone.Images.SetKeyName(8, "ZONES DWG")
        Me.ImageList_Icone.Images.SetKeyName(9, "GROUPES")
        Me.ImageList_Icone.Images.SetKeyName(10, "Données DWG")
        Me.ImageList_Icone.Images.SetKeyName(11, "QR Code")
        '
        'OpenFileDialog_DWG
        '
        Me.OpenFileDialog_DWG.Filter = "Fichiers DWG(*.dwg)|*.dwg"
        Me.OpenFileDialog_DWG.Multiselect = True
        Me.OpenFileDialog_DWG.RestoreDirectory = True
        Me.OpenFileDialog_DWG.Title = "Ouvrir fichier DWG"
        '
        'SaveFileDialog_DRANERO
        '
        Me.SaveFileDialog_DRANERO.Filter = "Fichiers DRANERO(*.dranero)|*.dranero"
        Me.SaveFileDialog_DRANERO.RestoreDirectory = True
        Me.SaveFileDialog_DRANERO.Title = "Enregistrer votre fichier DRANERO"
        '
        'OpenFileDialog_DRANERO
        '
        Me.OpenFileDialog_DRANERO.Filter = "Fichiers DRANERO(*.dranero)|*.dranero"
        Me.OpenFileDialog_DRANERO.RestoreDirectory = True
        Me.OpenFileDialog_DRANERO.Title = "Ouvrir votre fichier DRANERO"
        '
        'SaveFileDialog_Excel_XLSX
        '
        Me.SaveFileDialog_Excel_XLSX.Filter = "Fichiers Excel(*.xlsx)|*.xlsx"
        Me.SaveFileDialog_Excel_XLSX.RestoreDirectory = True
        Me.SaveFileDialog_Excel_XLSX.Title = "Sauvegarder votre fichier Excel"
        '
        'OpenFileDialog_Excel_XLSX
        '
        Me.OpenFileDialog_Excel_XLSX.Filter = "Fichiers Excel(*.xls*)|*.xls*"
        Me.OpenFileDialog_Excel_XLSX.RestoreDirectory = True
        Me.OpenFileDialog_Excel_XLSX.Title = "Ouvrir votre fichier Excel"
        '
        'ImageList_Foloder_WIndows
        '
        Me.ImageList_Foloder_WIndows.ImageStream = CType(resources.GetObject("ImageList_Foloder_WIndows.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_Foloder_WIndows.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_Foloder_WIndows.Images.SetKeyName(0, "folder.ico")
        '
        'SaveFileDialog_ZIP
        '
        Me.SaveFileDialog_ZIP.Filter = "Fichier ZIP(*.zip)|*.zip"
        Me.SaveFileDialog_ZIP.RestoreDirectory = True
        Me.SaveFileDialog_ZIP.Title = "Sauvegarder votre fichier Excel"
        '
        'ToolStrip_ajouter_lignes_DEV
        '
        Me.ToolStrip_ajouter_lignes_DEV.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStrip_ajouter_lignes_DEV.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_ajouter_lignes_DEV.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip_ajouter_lignes_DEV.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator11, Me.ToolStripButton_Les_fonctions, Me.ToolStripSeparator17, Me.ToolStripButton3, Me.ToolStripSeparator18, Me.ToolStripButton_exe_dev, Me.ToolStripSeparator15})
        Me.ToolStrip_ajouter_lignes_DEV.Location = New System.Drawing.Point(0, 244)
        Me.ToolStrip_ajouter_lignes_DEV.Name = "ToolStrip_ajouter_lignes_DEV"
        Me.ToolStrip_ajouter_lignes_DEV.Size = New System.Drawing.Size(484, 22)
        Me.ToolStrip_ajouter_lignes_DEV.TabIndex = 153
        Me.ToolStrip_ajouter_lignes_DEV.Text = "ffff"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 22)
        '
        'ToolStripButton_Les_fonctions
        '
        Me.ToolStripButton_Les_fonctions.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ToolStripButton_Les_fonctions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripButton_Les_fonctions.Image = My.Resources.Resources.Parametre
        Me.ToolStripButton_Les_fonctions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Les_fonctions.Name = "ToolStripButton_Les_fonctions"
        Me.ToolStripButton_Les_fonctions.Size = New System.Drawing.Size(104, 19)
        Me.ToolStripButton_Les_fonctions.Tag = "Les fonctions"
        Me.ToolStripButton_Les_fonctions.Text = "Les fonctions "
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 22)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripButton3.Image = My.Resources.Resources.Down
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(104, 19)
        Me.ToolStripButton3.Tag = "Ajouter lignes"
        Me.ToolStripButton3.Text = "Ajouter lignes"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 22)
        '
        'ToolStripButton_exe_dev
        '
        Me.ToolStripButton_exe_dev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripButton_exe_dev.Image = My.Resources.Resources.Play
        Me.ToolStripButton_exe_dev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_exe_dev.Name = "ToolStripButton_exe_dev"
        Me.ToolStripButton_exe_dev.Size = New System.Drawing.Size(130, 19)
        Me.ToolStripButton_exe_dev.Tag = "Exécuter DEV"
        Me.ToolStripButton_exe_dev.Text = "Exécuter Les lignes"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 22)
        '
        'ToolStrip2
        '
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel4, Me.NouveauToolStripButton, Me.OuvrirToolStripButton, Me.ToolStripSeparator19, Me.ToolStripButton2, Me.ToolStripSeparator21, Me.EnregistrerToolStripButton, Me.toolStripSeparator, Me.ToolStripDropDownButton1})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(484, 22)
        Me.ToolStrip2.TabIndex = 7
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(112, 19)
        Me.ToolStripLabel4.Text = "Concéption Plugin :"
        '
        'NouveauToolStripButton
        '
        Me.NouveauToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NouveauToolStripButton.Image = CType(resources.GetObject("NouveauToolStripButton.Image"), System.Drawing.Image)
        Me.NouveauToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NouveauToolStripButton.Name = "NouveauToolStripButton"
        Me.NouveauToolStripButton.Size = New System.Drawing.Size(24, 19)
        Me.NouveauToolStripButton.Text = "&Nouveau"
        '
        'OuvrirToolStripButton
        '
        Me.OuvrirToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OuvrirToolStripButton.Image = CType(resources.GetObject("OuvrirToolStripButton.Image"), System.Drawing.Image)
        Me.OuvrirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OuvrirToolStripButton.Name = "OuvrirToolStripButton"
        Me.OuvrirToolStripButton.Size = New System.Drawing.Size(24, 19)
        Me.OuvrirToolStripButton.Text = "&Ouvrir"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 22)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(24, 19)
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(6, 22)
        '
        'EnregistrerToolStripButton
        '
        Me.EnregistrerToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EnregistrerToolStripButton.Image = CType(resources.GetObject("EnregistrerToolStripButton.Image"), System.Drawing.Image)
        Me.EnregistrerToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EnregistrerToolStripButton.Name = "EnregistrerToolStripButton"
        Me.EnregistrerToolStripButton.Size = New System.Drawing.Size(24, 19)
        Me.EnregistrerToolStripButton.Text = "&Enregistrer"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 22)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OrganiserLesFonctionsToolStripMenuItem, Me.ExporterLesFonctionsToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.Parametre
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(71, 19)
        Me.ToolStripDropDownButton1.Text = "Outils"
        '
        'OrganiserLesFonctionsToolStripMenuItem
        '
        Me.OrganiserLesFonctionsToolStripMenuItem.Name = "OrganiserLesFonctionsToolStripMenuItem"
        Me.OrganiserLesFonctionsToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.OrganiserLesFonctionsToolStripMenuItem.Text = "Organiser les fonctions"
        '
        'ExporterLesFonctionsToolStripMenuItem
        '
        Me.ExporterLesFonctionsToolStripMenuItem.Name = "ExporterLesFonctionsToolStripMenuItem"
        Me.ExporterLesFonctionsToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ExporterLesFonctionsToolStripMenuItem.Text = "Exporter les fonctions"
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
        Me.DataGridView_Dev.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_Dev.Location = New System.Drawing.Point(3, 268)
        Me.DataGridView_Dev.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DataGridView_Dev.Name = "DataGridView_Dev"
        Me.DataGridView_Dev.RowHeadersVisible = False
        Me.DataGridView_Dev.RowHeadersWidth = 51
        Me.DataGridView_Dev.Size = New System.Drawing.Size(478, 637)
        Me.DataGridView_Dev.TabIndex = 0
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
        'TextBox_HTML
        '
        Me.TextBox_HTML.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TextBox_HTML.Font = New System.Drawing.Font("Calibri Light", 8.75!, System.Drawing.FontStyle.Italic)
        Me.TextBox_HTML.Location = New System.Drawing.Point(16, 190)
        Me.TextBox_HTML.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TextBox_HTML.MaxLength = 100
        Me.TextBox_HTML.Name = "TextBox_HTML"
        Me.TextBox_HTML.Size = New System.Drawing.Size(449, 22)
        Me.TextBox_HTML.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Calibri Light", 8.75!, System.Drawing.FontStyle.Italic)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(14, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 14)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Nom du fichier"
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Calibri Light", 8.75!, System.Drawing.FontStyle.Italic)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(16, 177)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 14)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Vidéo tutorielle"
        '
        'TextBox_nom_plugin
        '
        Me.TextBox_nom_plugin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TextBox_nom_plugin.Font = New System.Drawing.Font("Calibri Light", 8.75!, System.Drawing.FontStyle.Italic)
        Me.TextBox_nom_plugin.Location = New System.Drawing.Point(17, 68)
        Me.TextBox_nom_plugin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TextBox_nom_plugin.MaxLength = 100
        Me.TextBox_nom_plugin.Name = "TextBox_nom_plugin"
        Me.TextBox_nom_plugin.Size = New System.Drawing.Size(448, 22)
        Me.TextBox_nom_plugin.TabIndex = 0
        '
        'Label_Catégorie
        '
        Me.Label_Catégorie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label_Catégorie.AutoSize = True
        Me.Label_Catégorie.Font = New System.Drawing.Font("Calibri Light", 8.75!, System.Drawing.FontStyle.Italic)
        Me.Label_Catégorie.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label_Catégorie.Location = New System.Drawing.Point(324, 173)
        Me.Label_Catégorie.Name = "Label_Catégorie"
        Me.Label_Catégorie.Size = New System.Drawing.Size(54, 14)
        Me.Label_Catégorie.TabIndex = 14
        Me.Label_Catégorie.Text = "Catégorie"
        Me.Label_Catégorie.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'RichTextBox_commentaire
        '
        Me.RichTextBox_commentaire.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RichTextBox_commentaire.Font = New System.Drawing.Font("Calibri Light", 8.75!, System.Drawing.FontStyle.Italic)
        Me.RichTextBox_commentaire.Location = New System.Drawing.Point(16, 111)
        Me.RichTextBox_commentaire.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.RichTextBox_commentaire.Name = "RichTextBox_commentaire"
        Me.RichTextBox_commentaire.Size = New System.Drawing.Size(281, 63)
        Me.RichTextBox_commentaire.TabIndex = 1
        Me.RichTextBox_commentaire.Text = ""
        '
        'Button_Image_Droite
        '
        Me.Button_Image_Droite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Button_Image_Droite.Font = New System.Drawing.Font("Calibri Light", 8.75!, System.Drawing.FontStyle.Italic)
        Me.Button_Image_Droite.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_Image_Droite.Location = New System.Drawing.Point(430, 135)
        Me.Button_Image_Droite.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button_Image_Droite.Name = "Button_Image_Droite"
        Me.Button_Image_Droite.Size = New System.Drawing.Size(22, 20)
        Me.Button_Image_Droite.TabIndex = 13
        Me.Button_Image_Droite.Text = ">"
        Me.Button_Image_Droite.UseVisualStyleBackColor = True
        '
        'Label_test_fonctin
        '
        Me.Label_test_fonctin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label_test_fonctin.AutoSize = True
        Me.Label_test_fonctin.Font = New System.Drawing.Font("Calibri Light", 8.75!, System.Drawing.FontStyle.Italic)
        Me.Label_test_fonctin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label_test_fonctin.Location = New System.Drawing.Point(16, 51)
        Me.Label_test_fonctin.Name = "Label_test_fonctin"
        Me.Label_test_fonctin.Size = New System.Drawing.Size(100, 14)
        Me.Label_test_fonctin.TabIndex = 2
        Me.Label_test_fonctin.Text = "Nom de la fonction"
        '
        'Button_image_gauche
        '
        Me.Button_image_gauche.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Button_image_gauche.Font = New System.Drawing.Font("Calibri Light", 8.75!, System.Drawing.FontStyle.Italic)
        Me.Button_image_gauche.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_image_gauche.Location = New System.Drawing.Point(309, 135)
        Me.Button_image_gauche.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button_image_gauche.Name = "Button_image_gauche"
        Me.Button_image_gauche.Size = New System.Drawing.Size(15, 20)
        Me.Button_image_gauche.TabIndex = 12
        Me.Button_image_gauche.Text = "<"
        Me.Button_image_gauche.UseVisualStyleBackColor = True
        '
        'Label_descipriotn
        '
        Me.Label_descipriotn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label_descipriotn.AutoSize = True
        Me.Label_descipriotn.Font = New System.Drawing.Font("Calibri Light", 8.75!, System.Drawing.FontStyle.Italic)
        Me.Label_descipriotn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label_descipriotn.Location = New System.Drawing.Point(16, 94)
        Me.Label_descipriotn.Name = "Label_descipriotn"
        Me.Label_descipriotn.Size = New System.Drawing.Size(62, 14)
        Me.Label_descipriotn.TabIndex = 3
        Me.Label_descipriotn.Text = "Description"
        '
        'TextBox_nom_fichier
        '
        Me.TextBox_nom_fichier.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TextBox_nom_fichier.Enabled = False
        Me.TextBox_nom_fichier.Font = New System.Drawing.Font("Calibri Light", 8.75!, System.Drawing.FontStyle.Italic)
        Me.TextBox_nom_fichier.Location = New System.Drawing.Point(18, 25)
        Me.TextBox_nom_fichier.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TextBox_nom_fichier.Name = "TextBox_nom_fichier"
        Me.TextBox_nom_fichier.Size = New System.Drawing.Size(448, 22)
        Me.TextBox_nom_fichier.TabIndex = 9
        '
        'Label8logo
        '
        Me.Label8logo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label8logo.AutoSize = True
        Me.Label8logo.Font = New System.Drawing.Font("Calibri Light", 8.75!, System.Drawing.FontStyle.Italic)
        Me.Label8logo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8logo.Location = New System.Drawing.Point(307, 94)
        Me.Label8logo.Name = "Label8logo"
        Me.Label8logo.Size = New System.Drawing.Size(30, 14)
        Me.Label8logo.TabIndex = 10
        Me.Label8logo.Text = "Logo"
        '
        'RichTextBox_Info_Commande_1
        '
        Me.RichTextBox_Info_Commande_1.BackColor = System.Drawing.SystemColors.Menu
        Me.RichTextBox_Info_Commande_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox_Info_Commande_1.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox_Info_Commande_1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.RichTextBox_Info_Commande_1.Name = "RichTextBox_Info_Commande_1"
        Me.RichTextBox_Info_Commande_1.Size = New System.Drawing.Size(1851, 150)
        Me.RichTextBox_Info_Commande_1.TabIndex = 24
        Me.RichTextBox_Info_Commande_1.Text = "Informations execution plugin :" & Global.Microsoft.VisualBasic.ChrW(10) & "////////////////// En Attente ////////////////" &
    "// "
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Button_open_logiciel_dessin_DWG_2)
        Me.Panel8.Controls.Add(Me.Button_Open_DWG_1)
        Me.Panel8.Controls.Add(Me.Label1)
        Me.Panel8.Controls.Add(Me.TextBox_fichier_dwg1)
        Me.Panel8.Controls.Add(Me.Button_fermer_dwg_2)
        Me.Panel8.Controls.Add(Me.TextBox_fichier_dwg2)
        Me.Panel8.Controls.Add(Me.Button_fermer_dwg_1)
        Me.Panel8.Controls.Add(Me.Label_fichier_2)
        Me.Panel8.Controls.Add(Me.Button_save_dwg_2)
        Me.Panel8.Controls.Add(Me.Button_Open_DWG_2)
        Me.Panel8.Controls.Add(Me.Button_open_logiciel_dessin_DWG_1)
        Me.Panel8.Controls.Add(Me.Button_save_dwg_1)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(3, 3)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(1363, 78)
        Me.Panel8.TabIndex = 3
        '
        'Button_open_logiciel_dessin_DWG_2
        '
        Me.Button_open_logiciel_dessin_DWG_2.Font = New System.Drawing.Font("Calibri Light", 8.0!, System.Drawing.FontStyle.Italic)
        Me.Button_open_logiciel_dessin_DWG_2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_open_logiciel_dessin_DWG_2.Location = New System.Drawing.Point(638, 45)
        Me.Button_open_logiciel_dessin_DWG_2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button_open_logiciel_dessin_DWG_2.Name = "Button_open_logiciel_dessin_DWG_2"
        Me.Button_open_logiciel_dessin_DWG_2.Size = New System.Drawing.Size(86, 21)
        Me.Button_open_logiciel_dessin_DWG_2.TabIndex = 26
        Me.Button_open_logiciel_dessin_DWG_2.Text = "Logiciel Dessin"
        Me.Button_open_logiciel_dessin_DWG_2.UseVisualStyleBackColor = True
        '
        'Button_Open_DWG_1
        '
        Me.Button_Open_DWG_1.Font = New System.Drawing.Font("Calibri Light", 8.0!, System.Drawing.FontStyle.Italic)
        Me.Button_Open_DWG_1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_Open_DWG_1.Location = New System.Drawing.Point(448, 16)
        Me.Button_Open_DWG_1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button_Open_DWG_1.Name = "Button_Open_DWG_1"
        Me.Button_Open_DWG_1.Size = New System.Drawing.Size(56, 20)
        Me.Button_Open_DWG_1.TabIndex = 4
        Me.Button_Open_DWG_1.Text = "Ouvrir"
        Me.Button_Open_DWG_1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(28, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "DWG 1"
        '
        'TextBox_fichier_dwg1
        '
        Me.TextBox_fichier_dwg1.Enabled = False
        Me.TextBox_fichier_dwg1.Location = New System.Drawing.Point(91, 17)
        Me.TextBox_fichier_dwg1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TextBox_fichier_dwg1.Name = "TextBox_fichier_dwg1"
        Me.TextBox_fichier_dwg1.Size = New System.Drawing.Size(344, 20)
        Me.TextBox_fichier_dwg1.TabIndex = 2
        '
        'Button_fermer_dwg_2
        '
        Me.Button_fermer_dwg_2.Font = New System.Drawing.Font("Calibri Light", 8.0!, System.Drawing.FontStyle.Italic)
        Me.Button_fermer_dwg_2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_fermer_dwg_2.Location = New System.Drawing.Point(576, 45)
        Me.Button_fermer_dwg_2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button_fermer_dwg_2.Name = "Button_fermer_dwg_2"
        Me.Button_fermer_dwg_2.Size = New System.Drawing.Size(56, 21)
        Me.Button_fermer_dwg_2.TabIndex = 24
        Me.Button_fermer_dwg_2.Text = "Fermer"
        Me.Button_fermer_dwg_2.UseVisualStyleBackColor = True
        '
        'TextBox_fichier_dwg2
        '
        Me.TextBox_fichier_dwg2.Enabled = False
        Me.TextBox_fichier_dwg2.Location = New System.Drawing.Point(91, 47)
        Me.TextBox_fichier_dwg2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TextBox_fichier_dwg2.Name = "TextBox_fichier_dwg2"
        Me.TextBox_fichier_dwg2.Size = New System.Drawing.Size(344, 20)
        Me.TextBox_fichier_dwg2.TabIndex = 18
        '
        'Button_fermer_dwg_1
        '
        Me.Button_fermer_dwg_1.Font = New System.Drawing.Font("Calibri Light", 8.0!, System.Drawing.FontStyle.Italic)
        Me.Button_fermer_dwg_1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_fermer_dwg_1.Location = New System.Drawing.Point(576, 16)
        Me.Button_fermer_dwg_1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button_fermer_dwg_1.Name = "Button_fermer_dwg_1"
        Me.Button_fermer_dwg_1.Size = New System.Drawing.Size(56, 20)
        Me.Button_fermer_dwg_1.TabIndex = 23
        Me.Button_fermer_dwg_1.Text = "Fermer"
        Me.Button_fermer_dwg_1.UseVisualStyleBackColor = True
        '
        'Label_fichier_2
        '
        Me.Label_fichier_2.AutoSize = True
        Me.Label_fichier_2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label_fichier_2.Location = New System.Drawing.Point(28, 50)
        Me.Label_fichier_2.Name = "Label_fichier_2"
        Me.Label_fichier_2.Size = New System.Drawing.Size(43, 13)
        Me.Label_fichier_2.TabIndex = 19
        Me.Label_fichier_2.Text = "DWG 2"
        '
        'Button_save_dwg_2
        '
        Me.Button_save_dwg_2.Font = New System.Drawing.Font("Calibri Light", 8.0!, System.Drawing.FontStyle.Italic)
        Me.Button_save_dwg_2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_save_dwg_2.Location = New System.Drawing.Point(510, 45)
        Me.Button_save_dwg_2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button_save_dwg_2.Name = "Button_save_dwg_2"
        Me.Button_save_dwg_2.Size = New System.Drawing.Size(60, 21)
        Me.Button_save_dwg_2.TabIndex = 22
        Me.Button_save_dwg_2.Text = "Save"
        Me.Button_save_dwg_2.UseVisualStyleBackColor = True
        '
        'Button_Open_DWG_2
        '
        Me.Button_Open_DWG_2.Font = New System.Drawing.Font("Calibri Light", 8.0!, System.Drawing.FontStyle.Italic)
        Me.Button_Open_DWG_2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_Open_DWG_2.Location = New System.Drawing.Point(448, 46)
        Me.Button_Open_DWG_2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button_Open_DWG_2.Name = "Button_Open_DWG_2"
        Me.Button_Open_DWG_2.Size = New System.Drawing.Size(56, 20)
        Me.Button_Open_DWG_2.TabIndex = 20
        Me.Button_Open_DWG_2.Text = "Ouvrir"
        Me.Button_Open_DWG_2.UseVisualStyleBackColor = True
        '
        'Button_open_logiciel_dessin_DWG_1
        '
        Me.Button_open_logiciel_dessin_DWG_1.Font = New System.Drawing.Font("Calibri Light", 8.0!, System.Drawing.FontStyle.Italic)
        Me.Button_open_logiciel_dessin_DWG_1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_open_logiciel_dessin_DWG_1.Location = New System.Drawing.Point(638, 16)
        Me.Button_open_logiciel_dessin_DWG_1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button_open_logiciel_dessin_DWG_1.Name = "Button_open_logiciel_dessin_DWG_1"
        Me.Button_open_logiciel_dessin_DWG_1.Size = New System.Drawing.Size(86, 20)
        Me.Button_open_logiciel_dessin_DWG_1.TabIndex = 25
        Me.Button_open_logiciel_dessin_DWG_1.Text = "Logiciel Dessin"
        Me.Button_open_logiciel_dessin_DWG_1.UseVisualStyleBackColor = True
        '
        'Button_save_dwg_1
        '
        Me.Button_save_dwg_1.Font = New System.Drawing.Font("Calibri Light", 8.0!, System.Drawing.FontStyle.Italic)
        Me.Button_save_dwg_1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_save_dwg_1.Location = New System.Drawing.Point(510, 16)
        Me.Button_save_dwg_1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button_save_dwg_1.Name = "Button_save_dwg_1"
        Me.Button_save_dwg_1.Size = New System.Drawing.Size(60, 20)
        Me.Button_save_dwg_1.TabIndex = 21
        Me.Button_save_dwg_1.Text = "Save"
        Me.Button_save_dwg_1.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(4, 86)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1361, 735)
        Me.TabControl1.TabIndex = 17
        '
        'TabPage1
        '
        Me.TabPage1.AutoScroll = True
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage1.Size = New System.Drawing.Size(1353, 709)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Base de donnée 1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.DataGridView_BD1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 2)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1347, 705)
        Me.Panel2.TabIndex = 154
        '
        'DataGridView_BD1
        '
        Me.DataGridView_BD1.AllowUserToAddRows = False
        Me.DataGridView_BD1.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DataGridView_BD1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_BD1.ContextMenuStrip = Me.ContextMenuStrip_clique_droit__DWG1
        Me.DataGridView_BD1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_BD1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView_BD1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DataGridView_BD1.Name = "DataGridView_BD1"
        Me.DataGridView_BD1.RowHeadersWidth = 51
        Me.DataGridView_BD1.Size = New System.Drawing.Size(1347, 705)
        Me.DataGridView_BD1.TabIndex = 1
        '
        'ContextMenuStrip_clique_droit__DWG1
        '
        Me.ContextMenuStrip_clique_droit__DWG1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip_clique_droit__DWG1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SupprimerLesLignesSELECTIONNESToolStripMenuItem, Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem, Me.ToolStripSeparator35, Me.PropagerValeurAuxMemesBlocsToolStripMenuItem, Me.ToolStripSeparator36, Me.SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem, Me.ToolStripSeparator37, Me.SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem, Me.ToolStripSeparator38})
        Me.ContextMenuStrip_clique_droit__DWG1.Name = "ContextMenuStrip_clique_droit"
        Me.ContextMenuStrip_clique_droit__DWG1.Size = New System.Drawing.Size(297, 138)
        '
        'SupprimerLesLignesSELECTIONNESToolStripMenuItem
        '
        Me.SupprimerLesLignesSELECTIONNESToolStripMenuItem.Name = "SupprimerLesLignesSELECTIONNESToolStripMenuItem"
        Me.SupprimerLesLignesSELECTIONNESToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.SupprimerLesLignesSELECTIONNESToolStripMenuItem.Text = "Supprimer les lignes SELECTIONNES"
        '
        'SupprimerLesLignesNonSélectionnéesToolStripMenuItem
        '
        Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem.Name = "SupprimerLesLignesNonSélectionnéesToolStripMenuItem"
        Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem.Text = "Supprimer les lignes NON sélectionnées"
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.ToolStripSeparator35.Size = New System.Drawing.Size(293, 6)
        '
        'PropagerValeurAuxMemesBlocsToolStripMenuItem
        '
        Me.PropagerValeurAuxMemesBlocsToolStripMenuItem.Name = "PropagerValeurAuxMemesBlocsToolStripMenuItem"
        Me.PropagerValeurAuxMemesBlocsToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.PropagerValeurAuxMemesBlocsToolStripMenuItem.Text = "Propager valeur aux memes blocs"
        '
        'ToolStripSeparator36
        '
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        Me.ToolStripSeparator36.Size = New System.Drawing.Size(293, 6)
        '
        'SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem
        '
        Me.SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem.Name = "SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem"
        Me.SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem.Text = "Supprimer les lignes AVEC la même valeur"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New System.Drawing.Size(293, 6)
        '
        'SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem
        '
        Me.SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem.Name = "SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem"
        Me.SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem.Text = "Supprimer les lignes SANS la même valeur"
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New System.Drawing.Size(293, 6)
        '
        'TabPage2
        '
        Me.TabPage2.AutoScroll = True
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Controls.Add(Me.ToolStrip_Attributs_blocs)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage2.Size = New System.Drawing.Size(1353, 709)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Base de donnée 2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.DataGridView_BD2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 29)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1347, 678)
        Me.Panel3.TabIndex = 153
        '
        'DataGridView_BD2
        '
        Me.DataGridView_BD2.AllowUserToAddRows = False
        Me.DataGridView_BD2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_BD2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_BD2.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView_BD2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DataGridView_BD2.Name = "DataGridView_BD2"
        Me.DataGridView_BD2.RowHeadersWidth = 51
        Me.DataGridView_BD2.Size = New System.Drawing.Size(1347, 678)
        Me.DataGridView_BD2.TabIndex = 1
        '
        'ToolStrip_Attributs_blocs
        '
        Me.ToolStrip_Attributs_blocs.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStrip_Attributs_blocs.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Attributs_blocs.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip_Attributs_blocs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator4, Me.ToolStripButton_ATTRIBUTS_BD2_UP, Me.ToolStripButton_ATTRIBUTS_BD2_DOWN, Me.ToolStripSeparator6, Me.ToolStripButton_BD2_Exporter, Me.ToolStripSeparator7, Me.ToolStripButton_BD2_Importer_Excel, Me.ToolStripSeparator43, Me.ToolStripButton_effacer_bd2, Me.ToolStripSeparator9})
        Me.ToolStrip_Attributs_blocs.Location = New System.Drawing.Point(3, 2)
        Me.ToolStrip_Attributs_blocs.Name = "ToolStrip_Attributs_blocs"
        Me.ToolStrip_Attributs_blocs.Size = New System.Drawing.Size(1347, 27)
        Me.ToolStrip_Attributs_blocs.TabIndex = 152
        Me.ToolStrip_Attributs_blocs.Text = "ffff"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_ATTRIBUTS_BD2_UP
        '
        Me.ToolStripButton_ATTRIBUTS_BD2_UP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_ATTRIBUTS_BD2_UP.Image = CType(resources.GetObject("ToolStripButton_ATTRIBUTS_BD2_UP.Image"), System.Drawing.Image)
        Me.ToolStripButton_ATTRIBUTS_BD2_UP.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_ATTRIBUTS_BD2_UP.Name = "ToolStripButton_ATTRIBUTS_BD2_UP"
        Me.ToolStripButton_ATTRIBUTS_BD2_UP.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton_ATTRIBUTS_BD2_UP.Text = "Monter Ligne"
        '
        'ToolStripButton_ATTRIBUTS_BD2_DOWN
        '
        Me.ToolStripButton_ATTRIBUTS_BD2_DOWN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_ATTRIBUTS_BD2_DOWN.Image = CType(resources.GetObject("ToolStripButton_ATTRIBUTS_BD2_DOWN.Image"), System.Drawing.Image)
        Me.ToolStripButton_ATTRIBUTS_BD2_DOWN.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_ATTRIBUTS_BD2_DOWN.Name = "ToolStripButton_ATTRIBUTS_BD2_DOWN"
        Me.ToolStripButton_ATTRIBUTS_BD2_DOWN.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton_ATTRIBUTS_BD2_DOWN.Text = "Descendre ligne"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_BD2_Exporter
        '
        Me.ToolStripButton_BD2_Exporter.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_BD2_Exporter.Image = CType(resources.GetObject("ToolStripButton_BD2_Exporter.Image"), System.Drawing.Image)
        Me.ToolStripButton_BD2_Exporter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_BD2_Exporter.Name = "ToolStripButton_BD2_Exporter"
        Me.ToolStripButton_BD2_Exporter.Size = New System.Drawing.Size(129, 24)
        Me.ToolStripButton_BD2_Exporter.Tag = "Exporter le tableau ci-dessous au format XLS"
        Me.ToolStripButton_BD2_Exporter.Text = "Exporter vers Excel"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_BD2_Importer_Excel
        '
        Me.ToolStripButton_BD2_Importer_Excel.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_BD2_Importer_Excel.Image = CType(resources.GetObject("ToolStripButton_BD2_Importer_Excel.Image"), System.Drawing.Image)
        Me.ToolStripButton_BD2_Importer_Excel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_BD2_Importer_Excel.Name = "ToolStripButton_BD2_Importer_Excel"
        Me.ToolStripButton_BD2_Importer_Excel.Size = New System.Drawing.Size(145, 24)
        Me.ToolStripButton_BD2_Importer_Excel.Tag = "Importer un fichier XLS pour modifier le tableau ci-dessous"
        Me.ToolStripButton_BD2_Importer_Excel.Text = "Importer depuis Excel"
        '
        'ToolStripSeparator43
        '
        Me.ToolStripSeparator43.Name = "ToolStripSeparator43"
        Me.ToolStripSeparator43.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_effacer_bd2
        '
        Me.ToolStripButton_effacer_bd2.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_effacer_bd2.Image = CType(resources.GetObject("ToolStripButton_effacer_bd2.Image"), System.Drawing.Image)
        Me.ToolStripButton_effacer_bd2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_effacer_bd2.Name = "ToolStripButton_effacer_bd2"
        Me.ToolStripButton_effacer_bd2.Size = New System.Drawing.Size(109, 24)
        Me.ToolStripButton_effacer_bd2.Text = "Effacer tableau"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 27)
        '
        'TabPage3
        '
        Me.TabPage3.AutoScroll = True
        Me.TabPage3.Controls.Add(Me.Panel12)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage3.Size = New System.Drawing.Size(1353, 709)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Les variables"
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.Label3)
        Me.Panel12.Controls.Add(Me.Button_first_colonne)
        Me.Panel12.Controls.Add(Me.DataGridView_les_variables)
        Me.Panel12.Controls.Add(Me.Button_variable_PATH)
        Me.Panel12.Controls.Add(Me.Label7)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel12.Location = New System.Drawing.Point(3, 2)
        Me.Panel12.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(1347, 705)
        Me.Panel12.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(38, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(207, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Les variables  ( utilisables : #VARIABLE# )"
        '
        'Button_first_colonne
        '
        Me.Button_first_colonne.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_first_colonne.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_first_colonne.Location = New System.Drawing.Point(42, 262)
        Me.Button_first_colonne.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button_first_colonne.Name = "Button_first_colonne"
        Me.Button_first_colonne.Size = New System.Drawing.Size(1279, 29)
        Me.Button_first_colonne.TabIndex = 11
        Me.Button_first_colonne.Tag = "#DRANERO-FIRST-COLONNE-BD1#"
        Me.Button_first_colonne.Text = "#DRANERO-FIRST-COLONNE-BD1# - Nom de premiére colonne comportant un attribut de bloc"
        Me.Button_first_colonne.UseVisualStyleBackColor = True
        '
        'DataGridView_les_variables
        '
        Me.DataGridView_les_variables.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView_les_variables.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_les_variables.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Variables, Me.Column_Valeur, Me.Column_Valeur_SAVE})
        Me.DataGridView_les_variables.Location = New System.Drawing.Point(40, 50)
        Me.DataGridView_les_variables.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DataGridView_les_variables.Name = "DataGridView_les_variables"
        Me.DataGridView_les_variables.RowHeadersWidth = 51
        Me.DataGridView_les_variables.Size = New System.Drawing.Size(1281, 152)
        Me.DataGridView_les_variables.TabIndex = 4
        '
        'Column_Variables
        '
        Me.Column_Variables.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column_Variables.HeaderText = "Les variables"
        Me.Column_Variables.MinimumWidth = 6
        Me.Column_Variables.Name = "Column_Variables"
        '
        'Column_Valeur
        '
        Me.Column_Valeur.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column_Valeur.HeaderText = "Valeur"
        Me.Column_Valeur.MinimumWidth = 6
        Me.Column_Valeur.Name = "Column_Valeur"
        '
        'Column_Valeur_SAVE
        '
        Me.Column_Valeur_SAVE.HeaderText = "Column_Valeur_SAVE"
        Me.Column_Valeur_SAVE.MinimumWidth = 6
        Me.Column_Valeur_SAVE.Name = "Column_Valeur_SAVE"
        Me.Column_Valeur_SAVE.Visible = False
        Me.Column_Valeur_SAVE.Width = 125
        '
        'Button_variable_PATH
        '
        Me.Button_variable_PATH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_variable_PATH.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_variable_PATH.Location = New System.Drawing.Point(42, 296)
        Me.Button_variable_PATH.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button_variable_PATH.Name = "Button_variable_PATH"
        Me.Button_variable_PATH.Size = New System.Drawing.Size(1279, 28)
        Me.Button_variable_PATH.TabIndex = 10
        Me.Button_variable_PATH.Tag = "#DRANERO-PATH-PLUGINS#"
        Me.Button_variable_PATH.Text = "#DRANERO-PATH-PLUGINS#  - Adresse du dossier plugin exemple : " & Global.Microsoft.VisualBasic.ChrW(34) & "E:\Plugins\" & Global.Microsoft.VisualBasic.ChrW(34)
        Me.Button_variable_PATH.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(38, 231)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(315, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Les autres variables ( copier la variable en cliquant sur le bouton )"
        '
        'RichTextBox_info_commande_2
        '
        Me.RichTextBox_info_commande_2.BackColor = System.Drawing.SystemColors.Menu
        Me.RichTextBox_info_commande_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox_info_commande_2.Location = New System.Drawing.Point(4, 826)
        Me.RichTextBox_info_commande_2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.RichTextBox_info_commande_2.Name = "RichTextBox_info_commande_2"
        Me.RichTextBox_info_commande_2.Size = New System.Drawing.Size(1361, 78)
        Me.RichTextBox_info_commande_2.TabIndex = 28
        Me.RichTextBox_info_commande_2.Text = "Informations execution plugin :" & Global.Microsoft.VisualBasic.ChrW(10) & "////////////////// En Attente ////////////////" &
    "// "
        '
        'TableLayoutPanel_BD
        '
        Me.TableLayoutPanel_BD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel_BD.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel_BD.ColumnCount = 1
        Me.TableLayoutPanel_BD.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_BD.Controls.Add(Me.RichTextBox_info_commande_2, 0, 2)
        Me.TableLayoutPanel_BD.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanel_BD.Controls.Add(Me.Panel8, 0, 0)
        Me.TableLayoutPanel_BD.Location = New System.Drawing.Point(492, 3)
        Me.TableLayoutPanel_BD.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel_BD.Name = "TableLayoutPanel_BD"
        Me.TableLayoutPanel_BD.RowCount = 3
        Me.TableLayoutPanel_BD.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel_BD.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_BD.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel_BD.Size = New System.Drawing.Size(1369, 907)
        Me.TableLayoutPanel_BD.TabIndex = 0
        '
        'TabControl_CAD
        '
        Me.TabControl_CAD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl_CAD.Controls.Add(Me.TabPage_exe)
        Me.TabControl_CAD.Controls.Add(Me.TabPage_dev)
        Me.TabControl_CAD.Controls.Add(Me.TabPage_parametres)
        Me.TabControl_CAD.ImageList = Me.ImageList_Menu
        Me.TabControl_CAD.ItemSize = New System.Drawing.Size(85, 30)
        Me.TabControl_CAD.Location = New System.Drawing.Point(11, 11)
        Me.TabControl_CAD.Margin = New System.Windows.Forms.Padding(2)
        Me.TabControl_CAD.Name = "TabControl_CAD"
        Me.TabControl_CAD.SelectedIndex = 0
        Me.TabControl_CAD.Size = New System.Drawing.Size(1829, 882)
        Me.TabControl_CAD.TabIndex = 28
        '
        'TabPage_exe
        '
        Me.TabPage_exe.BackColor = System.Drawing.Color.Gainsboro
        Me.TabPage_exe.Controls.Add(Me.TableLayoutPanelAll_executer)
        Me.TabPage_exe.ImageIndex = 1
        Me.TabPage_exe.Location = New System.Drawing.Point(4, 34)
        Me.TabPage_exe.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage_exe.Name = "TabPage_exe"
        Me.TabPage_exe.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage_exe.Size = New System.Drawing.Size(1821, 844)
        Me.TabPage_exe.TabIndex = 0
        Me.TabPage_exe.Text = "Executer"
        '
        'TableLayoutPanelAll_executer
        '
        Me.TableLayoutPanelAll_executer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanelAll_executer.ColumnCount = 1
        Me.TableLayoutPanelAll_executer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelAll_executer.Controls.Add(Me.TableLayoutPanel_DWG1_et_2, 0, 0)
        Me.TableLayoutPanelAll_executer.Controls.Add(Me.TableLayoutPanel_executer, 0, 1)
        Me.TableLayoutPanelAll_executer.Location = New System.Drawing.Point(4, 5)
        Me.TableLayoutPanelAll_executer.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanelAll_executer.Name = "TableLayoutPanelAll_executer"
        Me.TableLayoutPanelAll_executer.RowCount = 2
        Me.TableLayoutPanelAll_executer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanelAll_executer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelAll_executer.Size = New System.Drawing.Size(1827, 839)
        Me.TableLayoutPanelAll_executer.TabIndex = 28
        '
        'TableLayoutPanel_DWG1_et_2
        '
        Me.TableLayoutPanel_DWG1_et_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel_DWG1_et_2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel_DWG1_et_2.ColumnCount = 2
        Me.TableLayoutPanel_DWG1_et_2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_DWG1_et_2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 188.0!))
        Me.TableLayoutPanel_DWG1_et_2.Controls.Add(Me.ToolStrip3, 0, 0)
        Me.TableLayoutPanel_DWG1_et_2.Controls.Add(Me.DataGridView_DWG_1, 0, 1)
        Me.TableLayoutPanel_DWG1_et_2.Controls.Add(Me.DataGridView_DWG_2, 1, 0)
        Me.TableLayoutPanel_DWG1_et_2.Controls.Add(Me.Panel6, 1, 1)
        Me.TableLayoutPanel_DWG1_et_2.Location = New System.Drawing.Point(2, 2)
        Me.TableLayoutPanel_DWG1_et_2.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel_DWG1_et_2.Name = "TableLayoutPanel_DWG1_et_2"
        Me.TableLayoutPanel_DWG1_et_2.RowCount = 2
        Me.TableLayoutPanel_DWG1_et_2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 19.0!))
        Me.TableLayoutPanel_DWG1_et_2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_DWG1_et_2.Size = New System.Drawing.Size(1823, 275)
        Me.TableLayoutPanel_DWG1_et_2.TabIndex = 25
        '
        'ToolStrip3
        '
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton4_clear_DWG_1, Me.ToolStripButton_open_DWG_1, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.ToolStripSeparator2, Me.ToolStripLabel_nbre_fichier_DWG_1, Me.ToolStripSeparator3})
        Me.ToolStrip3.Location = New System.Drawing.Point(1, 1)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(1632, 19)
        Me.ToolStrip3.TabIndex = 11
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripButton4_clear_DWG_1
        '
        Me.ToolStripButton4_clear_DWG_1.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton4_clear_DWG_1.Image = CType(resources.GetObject("ToolStripButton4_clear_DWG_1.Image"), System.Drawing.Image)
        Me.ToolStripButton4_clear_DWG_1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4_clear_DWG_1.Name = "ToolStripButton4_clear_DWG_1"
        Me.ToolStripButton4_clear_DWG_1.Size = New System.Drawing.Size(24, 16)
        '
        'ToolStripButton_open_DWG_1
        '
        Me.ToolStripButton_open_DWG_1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_open_DWG_1.Image = CType(resources.GetObject("ToolStripButton_open_DWG_1.Image"), System.Drawing.Image)
        Me.ToolStripButton_open_DWG_1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_open_DWG_1.Name = "ToolStripButton_open_DWG_1"
        Me.ToolStripButton_open_DWG_1.Size = New System.Drawing.Size(24, 16)
        Me.ToolStripButton_open_DWG_1.Text = "&Ouvrir"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 19)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(320, 16)
        Me.ToolStripLabel1.Text = "ou effectuer un glisser déposer de vos fichiers DWG à traiter"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 19)
        '
        'ToolStripLabel_nbre_fichier_DWG_1
        '
        Me.ToolStripLabel_nbre_fichier_DWG_1.Name = "ToolStripLabel_nbre_fichier_DWG_1"
        Me.ToolStripLabel_nbre_fichier_DWG_1.Size = New System.Drawing.Size(105, 16)
        Me.ToolStripLabel_nbre_fichier_DWG_1.Text = "Nbre de fichier = 0"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 19)
        '
        'DataGridView_DWG_1
        '
        Me.DataGridView_DWG_1.AllowDrop = True
        Me.DataGridView_DWG_1.AllowUserToAddRows = False
        Me.DataGridView_DWG_1.AllowUserToResizeRows = False
        Me.DataGridView_DWG_1.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DataGridView_DWG_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView_DWG_1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView_DWG_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_DWG_1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Supprimer, Me.Column_Descendre_DWG1, Me.Column_Monter_DWG1, Me.Column_DWG1_Ouvrir, Me.Column_DWG_1})
        Me.DataGridView_DWG_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_DWG_1.Location = New System.Drawing.Point(4, 23)
        Me.DataGridView_DWG_1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DataGridView_DWG_1.Name = "DataGridView_DWG_1"
        Me.DataGridView_DWG_1.ReadOnly = True
        Me.DataGridView_DWG_1.RowHeadersVisible = False
        Me.DataGridView_DWG_1.RowHeadersWidth = 51
        Me.DataGridView_DWG_1.Size = New System.Drawing.Size(1626, 249)
        Me.DataGridView_DWG_1.TabIndex = 2
        '
        'Column_Supprimer
        '
        Me.Column_Supprimer.FillWeight = 20.0!
        Me.Column_Supprimer.HeaderText = ""
        Me.Column_Supprimer.MinimumWidth = 6
        Me.Column_Supprimer.Name = "Column_Supprimer"
        Me.Column_Supprimer.ReadOnly = True
        Me.Column_Supprimer.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column_Supprimer.Text = "x"
        Me.Column_Supprimer.UseColumnTextForButtonValue = True
        Me.Column_Supprimer.Width = 20
        '
        'Column_Descendre_DWG1
        '
        Me.Column_Descendre_DWG1.FillWeight = 20.0!
        Me.Column_Descendre_DWG1.HeaderText = ""
        Me.Column_Descendre_DWG1.MinimumWidth = 6
        Me.Column_Descendre_DWG1.Name = "Column_Descendre_DWG1"
        Me.Column_Descendre_DWG1.ReadOnly = True
        Me.Column_Descendre_DWG1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column_Descendre_DWG1.Text = "↓"
        Me.Column_Descendre_DWG1.UseColumnTextForButtonValue = True
        Me.Column_Descendre_DWG1.Width = 20
        '
        'Column_Monter_DWG1
        '
        Me.Column_Monter_DWG1.FillWeight = 20.0!
        Me.Column_Monter_DWG1.HeaderText = ""
        Me.Column_Monter_DWG1.MinimumWidth = 6
        Me.Column_Monter_DWG1.Name = "Column_Monter_DWG1"
        Me.Column_Monter_DWG1.ReadOnly = True
        Me.Column_Monter_DWG1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column_Monter_DWG1.Text = "↑"
        Me.Column_Monter_DWG1.UseColumnTextForButtonValue = True
        Me.Column_Monter_DWG1.Width = 20
        '
        'Column_DWG1_Ouvrir
        '
        Me.Column_DWG1_Ouvrir.FillWeight = 50.0!
        Me.Column_DWG1_Ouvrir.HeaderText = "Ouvrir"
        Me.Column_DWG1_Ouvrir.MinimumWidth = 6
        Me.Column_DWG1_Ouvrir.Name = "Column_DWG1_Ouvrir"
        Me.Column_DWG1_Ouvrir.ReadOnly = True
        Me.Column_DWG1_Ouvrir.Text = "Ouvrir"
        Me.Column_DWG1_Ouvrir.ToolTipText = "Ouvrir"
        Me.Column_DWG1_Ouvrir.UseColumnTextForButtonValue = True
        Me.Column_DWG1_Ouvrir.Width = 50
        '
        'Column_DWG_1
        '
        Me.Column_DWG_1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column_DWG_1.HeaderText = "Adresse du fichier DWG 1"
        Me.Column_DWG_1.MinimumWidth = 400
        Me.Column_DWG_1.Name = "Column_DWG_1"
        Me.Column_DWG_1.ReadOnly = True
        Me.Column_DWG_1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridView_DWG_2
        '
        Me.DataGridView_DWG_2.AllowDrop = True
        Me.DataGridView_DWG_2.AllowUserToAddRows = False
        Me.DataGridView_DWG_2.AllowUserToResizeRows = False
        Me.DataGridView_DWG_2.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DataGridView_DWG_2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView_DWG_2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView_DWG_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_DWG_2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Supprimer_DWG_2, Me.Column_Descendre_DWG2, Me.Column_Monter_DWG2, Me.Column_DWG2_Ouvrir, Me.Column_DWG_2})
        Me.DataGridView_DWG_2.Location = New System.Drawing.Point(1637, 3)
        Me.DataGridView_DWG_2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DataGridView_DWG_2.Name = "DataGridView_DWG_2"
        Me.DataGridView_DWG_2.ReadOnly = True
        Me.DataGridView_DWG_2.RowHeadersVisible = False
        Me.DataGridView_DWG_2.RowHeadersWidth = 51
        Me.DataGridView_DWG_2.Size = New System.Drawing.Size(31, 15)
        Me.DataGridView_DWG_2.TabIndex = 12
        Me.DataGridView_DWG_2.Visible = False
        '
        'Column_Supprimer_DWG_2
        '
        Me.Column_Supprimer_DWG_2.FillWeight = 20.0!
        Me.Column_Supprimer_DWG_2.HeaderText = ""
        Me.Column_Supprimer_DWG_2.MinimumWidth = 6
        Me.Column_Supprimer_DWG_2.Name = "Column_Supprimer_DWG_2"
        Me.Column_Supprimer_DWG_2.ReadOnly = True
        Me.Column_Supprimer_DWG_2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column_Supprimer_DWG_2.Text = "x"
        Me.Column_Supprimer_DWG_2.UseColumnTextForButtonValue = True
        Me.Column_Supprimer_DWG_2.Width = 20
        '
        'Column_Descendre_DWG2
        '
        Me.Column_Descendre_DWG2.FillWeight = 20.0!
        Me.Column_Descendre_DWG2.HeaderText = ""
        Me.Column_Descendre_DWG2.MinimumWidth = 6
        Me.Column_Descendre_DWG2.Name = "Column_Descendre_DWG2"
        Me.Column_Descendre_DWG2.ReadOnly = True
        Me.Column_Descendre_DWG2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column_Descendre_DWG2.Text = "↓"
        Me.Column_Descendre_DWG2.UseColumnTextForButtonValue = True
        Me.Column_Descendre_DWG2.Width = 20
        '
        'Column_Monter_DWG2
        '
        Me.Column_Monter_DWG2.FillWeight = 20.0!
        Me.Column_Monter_DWG2.HeaderText = ""
        Me.Column_Monter_DWG2.MinimumWidth = 6
        Me.Column_Monter_DWG2.Name = "Column_Monter_DWG2"
        Me.Column_Monter_DWG2.ReadOnly = True
        Me.Column_Monter_DWG2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column_Monter_DWG2.Text = "↑"
        Me.Column_Monter_DWG2.UseColumnTextForButtonValue = True
        Me.Column_Monter_DWG2.Width = 20
        '
        'Column_DWG2_Ouvrir
        '
        Me.Column_DWG2_Ouvrir.FillWeight = 50.0!
        Me.Column_DWG2_Ouvrir.HeaderText = "Ouvrir"
        Me.Column_DWG2_Ouvrir.MinimumWidth = 6
        Me.Column_DWG2_Ouvrir.Name = "Column_DWG2_Ouvrir"
        Me.Column_DWG2_Ouvrir.ReadOnly = True
        Me.Column_DWG2_Ouvrir.Text = "Ouvrir"
        Me.Column_DWG2_Ouvrir.ToolTipText = "Ouvrir"
        Me.Column_DWG2_Ouvrir.UseColumnTextForButtonValue = True
        Me.Column_DWG2_Ouvrir.Width = 50
        '
        'Column_DWG_2
        '
        Me.Column_DWG_2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column_DWG_2.HeaderText = "Adresse du fichier DWG 2"
        Me.Column_DWG_2.MinimumWidth = 400
        Me.Column_DWG_2.Name = "Column_DWG_2"
        Me.Column_DWG_2.ReadOnly = True
        Me.Column_DWG_2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.Button_video_tuto)
        Me.Panel6.Controls.Add(Me.PictureBox1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(1637, 24)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(182, 247)
        Me.Panel6.TabIndex = 13
        '
        'Button_video_tuto
        '
        Me.Button_video_tuto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_video_tuto.Location = New System.Drawing.Point(-1, 221)
        Me.Button_video_tuto.Name = "Button_video_tuto"
        Me.Button_video_tuto.Size = New System.Drawing.Size(181, 23)
        Me.Button_video_tuto.TabIndex = 15
        Me.Button_video_tuto.Text = "Vidéo Tutoriel"
        Me.Button_video_tuto.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = My.Resources.Resources.Logo_video_grand
        Me.PictureBox1.Location = New System.Drawing.Point(0, -1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(182, 220)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'TableLayoutPanel_executer
        '
        Me.TableLayoutPanel_executer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel_executer.ColumnCount = 2
        Me.TableLayoutPanel_executer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 338.0!))
        Me.TableLayoutPanel_executer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_executer.Controls.Add(Me.ToolStrip1, 1, 0)
        Me.TableLayoutPanel_executer.Controls.Add(Me.DataGridView_traitement_a_effectuer, 1, 1)
        Me.TableLayoutPanel_executer.Controls.Add(Me.TreeView_Path, 0, 1)
        Me.TableLayoutPanel_executer.Location = New System.Drawing.Point(2, 281)
        Me.TableLayoutPanel_executer.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel_executer.Name = "TableLayoutPanel_executer"
        Me.TableLayoutPanel_executer.RowCount = 2
        Me.TableLayoutPanel_executer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 19.0!))
        Me.TableLayoutPanel_executer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_executer.Size = New System.Drawing.Size(1823, 556)
        Me.TableLayoutPanel_executer.TabIndex = 26
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel5, Me.ToolStripSeparator24, Me.ToolStripSeparator25, Me.ToolStripLabel2, Me.ToolStripTextBox_rechercher, Me.ToolStripButton_rechercher_clear, Me.ToolStripSeparator22, Me.ToolStripDropDownButton2, Me.ToolStripSeparator23, Me.ToolStripComboBox_Save})
        Me.ToolStrip1.Location = New System.Drawing.Point(338, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1485, 19)
        Me.ToolStrip1.TabIndex = 13
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(232, 16)
        Me.ToolStripLabel5.Text = "LES PLUGINS ( Double clics pour exécuter )"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(6, 19)
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(6, 19)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(72, 16)
        Me.ToolStripLabel2.Text = "Rechercher :"
        '
        'ToolStripTextBox_rechercher
        '
        Me.ToolStripTextBox_rechercher.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox_rechercher.Name = "ToolStripTextBox_rechercher"
        Me.ToolStripTextBox_rechercher.Size = New System.Drawing.Size(200, 19)
        '
        'ToolStripButton_rechercher_clear
        '
        Me.ToolStripButton_rechercher_clear.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_rechercher_clear.Image = CType(resources.GetObject("ToolStripButton_rechercher_clear.Image"), System.Drawing.Image)
        Me.ToolStripButton_rechercher_clear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_rechercher_clear.Name = "ToolStripButton_rechercher_clear"
        Me.ToolStripButton_rechercher_clear.Size = New System.Drawing.Size(24, 16)
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(6, 19)
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImporterFonctionToolStripMenuItem, Me.ToolStripSeparator28, Me.OuvrirDossierMesFonctionsToolStripMenuItem, Me.ToolStripSeparator29, Me.ActualiserLesFonctionsToolStripMenuItem, Me.ToolStripSeparator27, Me.RestaurerLesFonctionsParDéfautToolStripMenuItem, Me.RestaurerLesFonctionsParDéfautEnConservantVosFonctionsToolStripMenuItem, Me.ToolStripSeparator26, Me.OuvrirDossierArchivesPLSBRASANIXToolStripMenuItem, Me.ToolStripMenuItem1})
        Me.ToolStripDropDownButton2.Image = My.Resources.Resources.Down
        Me.ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(71, 16)
        Me.ToolStripDropDownButton2.Text = "Outils"
        '
        'ImporterFonctionToolStripMenuItem
        '
        Me.ImporterFonctionToolStripMenuItem.Name = "ImporterFonctionToolStripMenuItem"
        Me.ImporterFonctionToolStripMenuItem.Size = New System.Drawing.Size(438, 22)
        Me.ImporterFonctionToolStripMenuItem.Text = "Importer fonction"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(435, 6)
        '
        'OuvrirDossierMesFonctionsToolStripMenuItem
        '
        Me.OuvrirDossierMesFonctionsToolStripMenuItem.Name = "OuvrirDossierMesFonctionsToolStripMenuItem"
        Me.OuvrirDossierMesFonctionsToolStripMenuItem.Size = New System.Drawing.Size(438, 22)
        Me.OuvrirDossierMesFonctionsToolStripMenuItem.Text = "Ouvrir dossier Mes Fonctions"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(435, 6)
        '
        'ActualiserLesFonctionsToolStripMenuItem
        '
        Me.ActualiserLesFonctionsToolStripMenuItem.Name = "ActualiserLesFonctionsToolStripMenuItem"
        Me.ActualiserLesFonctionsToolStripMenuItem.Size = New System.Drawing.Size(438, 22)
        Me.ActualiserLesFonctionsToolStripMenuItem.Text = "Actualiser les fonctions"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(435, 6)
        '
        'RestaurerLesFonctionsParDéfautToolStripMenuItem
        '
        Me.RestaurerLesFonctionsParDéfautToolStripMenuItem.Name = "RestaurerLesFonctionsParDéfautToolStripMenuItem"
        Me.RestaurerLesFonctionsParDéfautToolStripMenuItem.Size = New System.Drawing.Size(438, 22)
        Me.RestaurerLesFonctionsParDéfautToolStripMenuItem.Text = "Restaurer les fonctions par défaut ( écraser l'ensemble des fonctions )"
        '
        'RestaurerLesFonctionsParDéfautEnConservantVosFonctionsToolStripMenuItem
        '
        Me.RestaurerLesFonctionsParDéfautEnConservantVosFonctionsToolStripMenuItem.Name = "RestaurerLesFonctionsParDéfautEnConservantVosFonctionsToolStripMenuItem"
        Me.RestaurerLesFonctionsParDéfautEnConservantVosFonctionsToolStripMenuItem.Size = New System.Drawing.Size(438, 22)
        Me.RestaurerLesFonctionsParDéfautEnConservantVosFonctionsToolStripMenuItem.Text = "Restaurer les fonctions par défaut ( en conservant vos fonctions )"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(435, 6)
        '
        'OuvrirDossierArchivesPLSBRASANIXToolStripMenuItem
        '
        Me.OuvrirDossierArchivesPLSBRASANIXToolStripMenuItem.Name = "OuvrirDossierArchivesPLSBRASANIXToolStripMenuItem"
        Me.OuvrirDossierArchivesPLSBRASANIXToolStripMenuItem.Size = New System.Drawing.Size(438, 22)
        Me.OuvrirDossierArchivesPLSBRASANIXToolStripMenuItem.Text = "Ouvrir dossier Archives DRANERO BRASANIX"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NePasAfficherLToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(438, 22)
        Me.ToolStripMenuItem1.Text = "Option"
        '
        'NePasAfficherLToolStripMenuItem
        '
        Me.NePasAfficherLToolStripMenuItem.Name = "NePasAfficherLToolStripMenuItem"
        Me.NePasAfficherLToolStripMenuItem.Size = New System.Drawing.Size(305, 22)
        Me.NePasAfficherLToolStripMenuItem.Text = "Ne pas afficher l'historique des commandes"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(6, 19)
        '
        'ToolStripComboBox_Save
        '
        Me.ToolStripComboBox_Save.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox_Save.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox_Save.Items.AddRange(New Object() {"Message pour proposer l'enregistrement", "Sauvegarder automatiquement"})
        Me.ToolStripComboBox_Save.Name = "ToolStripComboBox_Save"
        Me.ToolStripComboBox_Save.Size = New System.Drawing.Size(201, 19)
        '
        'DataGridView_traitement_a_effectuer
        '
        Me.DataGridView_traitement_a_effectuer.AllowUserToAddRows = False
        Me.DataGridView_traitement_a_effectuer.AllowUserToResizeColumns = False
        Me.DataGridView_traitement_a_effectuer.AllowUserToResizeRows = False
        Me.DataGridView_traitement_a_effectuer.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DataGridView_traitement_a_effectuer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView_traitement_a_effectuer.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGridView_traitement_a_effectuer.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView_traitement_a_effectuer.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView_traitement_a_effectuer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_traitement_a_effectuer.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Logo, Me.Column_Categorie, Me.Column_Plugin, Me.Column_Nom_plugin, Me.Column_Adresse, Me.Column_Treeview_Path, Me.Column_HTML, Me.Column_lien_HTML})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView_traitement_a_effectuer.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView_traitement_a_effectuer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_traitement_a_effectuer.Location = New System.Drawing.Point(341, 21)
        Me.DataGridView_traitement_a_effectuer.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DataGridView_traitement_a_effectuer.MultiSelect = False
        Me.DataGridView_traitement_a_effectuer.Name = "DataGridView_traitement_a_effectuer"
        Me.DataGridView_traitement_a_effectuer.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView_traitement_a_effectuer.RowHeadersVisible = False
        Me.DataGridView_traitement_a_effectuer.RowHeadersWidth = 51
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridView_traitement_a_effectuer.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridView_traitement_a_effectuer.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_traitement_a_effectuer.Size = New System.Drawing.Size(1479, 533)
        Me.DataGridView_traitement_a_effectuer.TabIndex = 12
        '
        'Column_Logo
        '
        Me.Column_Logo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Logo.HeaderText = "Logo"
        Me.Column_Logo.Image = My.Resources.Resources.ICON
        Me.Column_Logo.MinimumWidth = 6
        Me.Column_Logo.Name = "Column_Logo"
        Me.Column_Logo.Width = 125
        '
        'Column_Categorie
        '
        Me.Column_Categorie.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Categorie.FillWeight = 150.0!
        Me.Column_Categorie.HeaderText = "Catégorie"
        Me.Column_Categorie.MinimumWidth = 6
        Me.Column_Categorie.Name = "Column_Categorie"
        Me.Column_Categorie.ReadOnly = True
        Me.Column_Categorie.Width = 150
        '
        'Column_Plugin
        '
        Me.Column_Plugin.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Calibri Light", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column_Plugin.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column_Plugin.HeaderText = "Nom"
        Me.Column_Plugin.MinimumWidth = 50
        Me.Column_Plugin.Name = "Column_Plugin"
        Me.Column_Plugin.ReadOnly = True
        Me.Column_Plugin.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column_Plugin.Width = 700
        '
        'Column_Nom_plugin
        '
        Me.Column_Nom_plugin.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Nom_plugin.HeaderText = "Column_Nom_plugin"
        Me.Column_Nom_plugin.MinimumWidth = 6
        Me.Column_Nom_plugin.Name = "Column_Nom_plugin"
        Me.Column_Nom_plugin.Visible = False
        Me.Column_Nom_plugin.Width = 125
        '
        'Column_Adresse
        '
        Me.Column_Adresse.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Adresse.HeaderText = "Adresse"
        Me.Column_Adresse.MinimumWidth = 6
        Me.Column_Adresse.Name = "Column_Adresse"
        Me.Column_Adresse.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column_Adresse.Visible = False
        Me.Column_Adresse.Width = 125
        '
        'Column_Treeview_Path
        '
        Me.Column_Treeview_Path.HeaderText = "Column_Treeview_Path"
        Me.Column_Treeview_Path.MinimumWidth = 6
        Me.Column_Treeview_Path.Name = "Column_Treeview_Path"
        Me.Column_Treeview_Path.Visible = False
        Me.Column_Treeview_Path.Width = 125
        '
        'Column_HTML
        '
        Me.Column_HTML.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_HTML.HeaderText = "Tutoriel"
        Me.Column_HTML.Image = CType(resources.GetObject("Column_HTML.Image"), System.Drawing.Image)
        Me.Column_HTML.MinimumWidth = 6
        Me.Column_HTML.Name = "Column_HTML"
        Me.Column_HTML.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column_HTML.Width = 125
        '
        'Column_lien_HTML
        '
        Me.Column_lien_HTML.HeaderText = "Column_lien_HTML"
        Me.Column_lien_HTML.MinimumWidth = 6
        Me.Column_lien_HTML.Name = "Column_lien_HTML"
        Me.Column_lien_HTML.Visible = False
        Me.Column_lien_HTML.Width = 125
        '
        'TreeView_Path
        '
        Me.TreeView_Path.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView_Path.ImageIndex = 0
        Me.TreeView_Path.ImageList = Me.ImageList_Foloder_WIndows
        Me.TreeView_Path.Location = New System.Drawing.Point(3, 21)
        Me.TreeView_Path.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TreeView_Path.Name = "TreeView_Path"
        TreeNode5.Name = "Nœud2"
        TreeNode5.Text = "Nœud2"
        TreeNode6.Name = "Nœud1"
        TreeNode6.Text = "Nœud1"
        TreeNode7.Name = "Nœud_Appli"
        TreeNode7.Text = "/"
        Me.TreeView_Path.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode7})
        Me.TreeView_Path.SelectedImageIndex = 0
        Me.TreeView_Path.Size = New System.Drawing.Size(332, 533)
        Me.TreeView_Path.TabIndex = 20
        '
        'TabPage_dev
        '
        Me.TabPage_dev.Controls.Add(Me.TableLayoutPanel_all_dev)
        Me.TabPage_dev.ImageIndex = 2
        Me.TabPage_dev.Location = New System.Drawing.Point(4, 34)
        Me.TabPage_dev.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage_dev.Name = "TabPage_dev"
        Me.TabPage_dev.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage_dev.Size = New System.Drawing.Size(1821, 844)
        Me.TabPage_dev.TabIndex = 1
        Me.TabPage_dev.Text = "Développer"
        Me.TabPage_dev.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_all_dev
        '
        Me.TableLayoutPanel_all_dev.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel_all_dev.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel_all_dev.ColumnCount = 2
        Me.TableLayoutPanel_all_dev.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 488.0!))
        Me.TableLayoutPanel_all_dev.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_all_dev.Controls.Add(Me.TableLayoutPanel_BD, 1, 0)
        Me.TableLayoutPanel_all_dev.Controls.Add(Me.TableLayoutPanel_DEV, 0, 0)
        Me.TableLayoutPanel_all_dev.Location = New System.Drawing.Point(8, 5)
        Me.TableLayoutPanel_all_dev.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel_all_dev.Name = "TableLayoutPanel_all_dev"
        Me.TableLayoutPanel_all_dev.RowCount = 1
        Me.TableLayoutPanel_all_dev.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_all_dev.Size = New System.Drawing.Size(1864, 913)
        Me.TableLayoutPanel_all_dev.TabIndex = 2
        '
        'TableLayoutPanel_DEV
        '
        Me.TableLayoutPanel_DEV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel_DEV.ColumnCount = 1
        Me.TableLayoutPanel_DEV.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_DEV.Controls.Add(Me.ToolStrip2, 0, 0)
        Me.TableLayoutPanel_DEV.Controls.Add(Me.DataGridView_Dev, 0, 3)
        Me.TableLayoutPanel_DEV.Controls.Add(Me.ToolStrip_ajouter_lignes_DEV, 0, 2)
        Me.TableLayoutPanel_DEV.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel_DEV.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel_DEV.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel_DEV.Name = "TableLayoutPanel_DEV"
        Me.TableLayoutPanel_DEV.RowCount = 4
        Me.TableLayoutPanel_DEV.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel_DEV.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 222.0!))
        Me.TableLayoutPanel_DEV.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel_DEV.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_DEV.Size = New System.Drawing.Size(484, 907)
        Me.TableLayoutPanel_DEV.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TextBox_HTML)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label8logo)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.TextBox_nom_fichier)
        Me.Panel1.Controls.Add(Me.TextBox_nom_plugin)
        Me.Panel1.Controls.Add(Me.PictureBox_Icone)
        Me.Panel1.Controls.Add(Me.Label_Catégorie)
        Me.Panel1.Controls.Add(Me.Label_descipriotn)
        Me.Panel1.Controls.Add(Me.RichTextBox_commentaire)
        Me.Panel1.Controls.Add(Me.Button_image_gauche)
        Me.Panel1.Controls.Add(Me.Button_Image_Droite)
        Me.Panel1.Controls.Add(Me.Label_test_fonctin)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(2, 24)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(480, 218)
        Me.Panel1.TabIndex = 154
        '
        'PictureBox_Icone
        '
        Me.PictureBox_Icone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PictureBox_Icone.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PictureBox_Icone.Image = My.Resources.Resources.ICON
        Me.PictureBox_Icone.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox_Icone.Location = New System.Drawing.Point(326, 114)
        Me.PictureBox_Icone.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureBox_Icone.Name = "PictureBox_Icone"
        Me.PictureBox_Icone.Size = New System.Drawing.Size(100, 57)
        Me.PictureBox_Icone.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox_Icone.TabIndex = 11
        Me.PictureBox_Icone.TabStop = False
        '
        'TabPage_parametres
        '
        Me.TabPage_parametres.Controls.Add(Me.Label_Version)
        Me.TabPage_parametres.Controls.Add(Me.Panel5)
        Me.TabPage_parametres.Controls.Add(Me.Panel4)
        Me.TabPage_parametres.ImageIndex = 3
        Me.TabPage_parametres.Location = New System.Drawing.Point(4, 34)
        Me.TabPage_parametres.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage_parametres.Name = "TabPage_parametres"
        Me.TabPage_parametres.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage_parametres.Size = New System.Drawing.Size(1821, 844)
        Me.TabPage_parametres.TabIndex = 2
        Me.TabPage_parametres.Text = "Paramètre."
        Me.TabPage_parametres.UseVisualStyleBackColor = True
        '
        'Label_Version
        '
        Me.Label_Version.AutoSize = True
        Me.Label_Version.Location = New System.Drawing.Point(32, 17)
        Me.Label_Version.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label_Version.Name = "Label_Version"
        Me.Label_Version.Size = New System.Drawing.Size(69, 13)
        Me.Label_Version.TabIndex = 6
        Me.Label_Version.Text = "Version 2.0.2"
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Button_definir_path)
        Me.Panel5.Controls.Add(Me.Label_mon_dossier)
        Me.Panel5.Location = New System.Drawing.Point(128, 287)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1269, 105)
        Me.Panel5.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(25, 34)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(150, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Mon dossier dossier fonction : "
        '
        'Button_definir_path
        '
        Me.Button_definir_path.Location = New System.Drawing.Point(757, 34)
        Me.Button_definir_path.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_definir_path.Name = "Button_definir_path"
        Me.Button_definir_path.Size = New System.Drawing.Size(122, 20)
        Me.Button_definir_path.TabIndex = 6
        Me.Button_definir_path.Text = "Définir mon dossier"
        Me.Button_definir_path.UseVisualStyleBackColor = True
        '
        'Label_mon_dossier
        '
        Me.Label_mon_dossier.AutoSize = True
        Me.Label_mon_dossier.Location = New System.Drawing.Point(212, 34)
        Me.Label_mon_dossier.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label_mon_dossier.Name = "Label_mon_dossier"
        Me.Label_mon_dossier.Size = New System.Drawing.Size(38, 13)
        Me.Label_mon_dossier.TabIndex = 7
        Me.Label_mon_dossier.Text = "Aucun"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Button_importer_fichier_UPT)
        Me.Panel4.Controls.Add(Me.Label_date_now)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label_date_fin)
        Me.Panel4.Controls.Add(Me.Button_actu_info_usb)
        Me.Panel4.Controls.Add(Me.Label_HID_DONGLE)
        Me.Panel4.Location = New System.Drawing.Point(142, 50)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1255, 151)
        Me.Panel4.TabIndex = 4
        '
        'Button_importer_fichier_UPT
        '
        Me.Button_importer_fichier_UPT.Location = New System.Drawing.Point(14, 119)
        Me.Button_importer_fichier_UPT.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_importer_fichier_UPT.Name = "Button_importer_fichier_UPT"
        Me.Button_importer_fichier_UPT.Size = New System.Drawing.Size(145, 20)
        Me.Button_importer_fichier_UPT.TabIndex = 5
        Me.Button_importer_fichier_UPT.Text = "Ouvrir outil update"
        Me.Button_importer_fichier_UPT.UseVisualStyleBackColor = True
        '
        'Label_date_now
        '
        Me.Label_date_now.AutoSize = True
        Me.Label_date_now.Location = New System.Drawing.Point(71, 42)
        Me.Label_date_now.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label_date_now.Name = "Label_date_now"
        Me.Label_date_now.Size = New System.Drawing.Size(39, 13)
        Me.Label_date_now.TabIndex = 4
        Me.Label_date_now.Text = "Dâte : "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 16)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Information Licence USB"
        '
        'Label_date_fin
        '
        Me.Label_date_fin.AutoSize = True
        Me.Label_date_fin.Location = New System.Drawing.Point(71, 89)
        Me.Label_date_fin.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label_date_fin.Name = "Label_date_fin"
        Me.Label_date_fin.Size = New System.Drawing.Size(68, 13)
        Me.Label_date_fin.TabIndex = 3
        Me.Label_date_fin.Text = "Dâte de fin : "
        '
        'Button_actu_info_usb
        '
        Me.Button_actu_info_usb.Location = New System.Drawing.Point(791, 119)
        Me.Button_actu_info_usb.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_actu_info_usb.Name = "Button_actu_info_usb"
        Me.Button_actu_info_usb.Size = New System.Drawing.Size(74, 20)
        Me.Button_actu_info_usb.TabIndex = 1
        Me.Button_actu_info_usb.Text = "Actualiser informations"
        Me.Button_actu_info_usb.UseVisualStyleBackColor = True
        '
        'Label_HID_DONGLE
        '
        Me.Label_HID_DONGLE.AutoSize = True
        Me.Label_HID_DONGLE.Location = New System.Drawing.Point(71, 63)
        Me.Label_HID_DONGLE.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label_HID_DONGLE.Name = "Label_HID_DONGLE"
        Me.Label_HID_DONGLE.Size = New System.Drawing.Size(72, 13)
        Me.Label_HID_DONGLE.TabIndex = 2
        Me.Label_HID_DONGLE.Text = "HID Dongle : "
        '
        'ImageList_Menu
        '
        Me.ImageList_Menu.ImageStream = CType(resources.GetObject("ImageList_Menu.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_Menu.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_Menu.Images.SetKeyName(0, "kisspng-dwg-autocad-dxf-computer-aided-design-computer-so-cad-5ac3276806d6b8.672706541522739048028 (1).png")
        Me.ImageList_Menu.Images.SetKeyName(1, "kisspng-computer-icons-files-5b47ccd5f361a5.5207561915314321499969.png")
        Me.ImageList_Menu.Images.SetKeyName(2, "kisspng-business-logo-canada-computer-programming-informat-web-solutions-5b27dd527561c1.6343861415293392184808.png")
        Me.ImageList_Menu.Images.SetKeyName(3, "wondicon-ui-free-setting-2_111236.png")
        '
        'Timer_USB
        '
        Me.Timer_USB.Interval = 100000
        '
        'SaveFileDialog_Excel_XLSX_MACRO
        '
        Me.SaveFileDialog_Excel_XLSX_MACRO.Filter = "Fichiers Excel(*.xlsm)|*.xlsm"
        Me.SaveFileDialog_Excel_XLSX_MACRO.RestoreDirectory = True
        Me.SaveFileDialog_Excel_XLSX_MACRO.Title = "Sauvegarder votre fichier Excel"
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewImageColumn1.FillWeight = 155.0!
        Me.DataGridViewImageColumn1.HeaderText = "Image"
        Me.DataGridViewImageColumn1.Image = CType(resources.GetObject("DataGridViewImageColumn1.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.DataGridViewImageColumn1.MinimumWidth = 6
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn1.Width = 155
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewImageColumn2.FillWeight = 50.0!
        Me.DataGridViewImageColumn2.Frozen = True
        Me.DataGridViewImageColumn2.HeaderText = "Up"
        Me.DataGridViewImageColumn2.Image = CType(resources.GetObject("DataGridViewImageColumn2.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn2.MinimumWidth = 6
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.ReadOnly = True
        Me.DataGridViewImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewImageColumn2.Width = 50
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.FillWeight = 50.0!
        Me.DataGridViewImageColumn3.Frozen = True
        Me.DataGridViewImageColumn3.HeaderText = "Down"
        Me.DataGridViewImageColumn3.Image = CType(resources.GetObject("DataGridViewImageColumn3.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn3.MinimumWidth = 6
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.ReadOnly = True
        Me.DataGridViewImageColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn3.Width = 50
        '
        'DataGridViewImageColumn4
        '
        Me.DataGridViewImageColumn4.FillWeight = 50.0!
        Me.DataGridViewImageColumn4.Frozen = True
        Me.DataGridViewImageColumn4.HeaderText = "Paramétre"
        Me.DataGridViewImageColumn4.Image = My.Resources.Resources.Parametre
        Me.DataGridViewImageColumn4.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn4.MinimumWidth = 6
        Me.DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        Me.DataGridViewImageColumn4.ReadOnly = True
        Me.DataGridViewImageColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewImageColumn4.Width = 50
        '
        'DataGridViewImageColumn5
        '
        Me.DataGridViewImageColumn5.FillWeight = 50.0!
        Me.DataGridViewImageColumn5.Frozen = True
        Me.DataGridViewImageColumn5.HeaderText = "Play"
        Me.DataGridViewImageColumn5.Image = My.Resources.Resources.Play
        Me.DataGridViewImageColumn5.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn5.MinimumWidth = 6
        Me.DataGridViewImageColumn5.Name = "DataGridViewImageColumn5"
        Me.DataGridViewImageColumn5.ReadOnly = True
        Me.DataGridViewImageColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn5.Width = 50
        '
        'SaveFileDialog_DWG
        '
        Me.SaveFileDialog_DWG.Filter = "Fichiers DWG(*.dwg)|*.dwg"
        Me.SaveFileDialog_DWG.Title = "Enregistrer votre fichier DWG"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControl_CAD)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.RichTextBox_Info_Commande_1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1851, 1060)
        Me.SplitContainer1.SplitterDistance = 906
        Me.SplitContainer1.TabIndex = 29
        '
        'ToolStripDropDownButton3
        '
        Me.ToolStripDropDownButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton3.Image = CType(resources.GetObject("ToolStripDropDownButton3.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton3.Name = "ToolStripDropDownButton3"
        Me.ToolStripDropDownButton3.Size = New System.Drawing.Size(55, 24)
        Me.ToolStripDropDownButton3.Text = "Fichier"
        '
        'OuvrirDWGToolStripMenuItem
        '
        Me.OuvrirDWGToolStripMenuItem.Name = "OuvrirDWGToolStripMenuItem"
        Me.OuvrirDWGToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.OuvrirDWGToolStripMenuItem.Text = "Ouvrir DWG"
        '
        'EnregistrerDWGToolStripMenuItem
        '
        Me.EnregistrerDWGToolStripMenuItem.Name = "EnregistrerDWGToolStripMenuItem"
        Me.EnregistrerDWGToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.EnregistrerDWGToolStripMenuItem.Text = "Enregistrer DWG"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(247, 6)
        '
        'OuvrirLe1erFichierDansExecuterToolStripMenuItem
        '
        Me.OuvrirLe1erFichierDansExecuterToolStripMenuItem.Name = "OuvrirLe1erFichierDansExecuterToolStripMenuItem"
        Me.OuvrirLe1erFichierDansExecuterToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.OuvrirLe1erFichierDansExecuterToolStripMenuItem.Text = "Ouvrir le 1er fichier dans executer"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(247, 6)
        '
        'FemerToolStripMenuItem
        '
        Me.FemerToolStripMenuItem.Name = "FemerToolStripMenuItem"
        Me.FemerToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.FemerToolStripMenuItem.Text = "Femer"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(247, 6)
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_open_dwg
        '
        Me.ToolStripButton_open_dwg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_open_dwg.Image = CType(resources.GetObject("ToolStripButton_open_dwg.Image"), System.Drawing.Image)
        Me.ToolStripButton_open_dwg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_open_dwg.Name = "ToolStripButton_open_dwg"
        Me.ToolStripButton_open_dwg.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton_open_dwg.Tag = "Ouvrir fichier"
        Me.ToolStripButton_open_dwg.Text = "&Ouvrir"
        '
        'ToolStripButton_save_dwg
        '
        Me.ToolStripButton_save_dwg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_save_dwg.Image = CType(resources.GetObject("ToolStripButton_save_dwg.Image"), System.Drawing.Image)
        Me.ToolStripButton_save_dwg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_save_dwg.Name = "ToolStripButton_save_dwg"
        Me.ToolStripButton_save_dwg.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton_save_dwg.Tag = "Enregistrer fichier"
        Me.ToolStripButton_save_dwg.Text = "&Enregistrer"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(68, 24)
        Me.ToolStripButton1.Text = "Fermer"
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.ToolStripSeparator40.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(185, 24)
        Me.ToolStripButton6.Text = "Ouvrir dans logiciel de dessin"
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.ToolStripSeparator41.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Image = My.Resources.Resources.Logo_video_petit
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(107, 24)
        Me.ToolStripButton7.Text = "Vidéo Tutoriel "
        '
        'ToolStripSeparator49
        '
        Me.ToolStripSeparator49.Name = "ToolStripSeparator49"
        Me.ToolStripSeparator49.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_BD1_UP
        '
        Me.ToolStripButton_BD1_UP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_BD1_UP.Image = CType(resources.GetObject("ToolStripButton_BD1_UP.Image"), System.Drawing.Image)
        Me.ToolStripButton_BD1_UP.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_BD1_UP.Name = "ToolStripButton_BD1_UP"
        Me.ToolStripButton_BD1_UP.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton_BD1_UP.Text = "Monter Ligne"
        '
        'ToolStripButton_BD1_DOWN
        '
        Me.ToolStripButton_BD1_DOWN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_BD1_DOWN.Image = CType(resources.GetObject("ToolStripButton_BD1_DOWN.Image"), System.Drawing.Image)
        Me.ToolStripButton_BD1_DOWN.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_BD1_DOWN.Name = "ToolStripButton_BD1_DOWN"
        Me.ToolStripButton_BD1_DOWN.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton_BD1_DOWN.Text = "Descendre ligne"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 27)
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
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton4.Image = My.Resources.Resources.Parametre
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(77, 24)
        Me.ToolStripButton4.Tag = "Tailles colonnes"
        Me.ToolStripButton4.Text = "Importer"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_BD1_Export_Excel
        '
        Me.ToolStripButton_BD1_Export_Excel.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_BD1_Export_Excel.Image = CType(resources.GetObject("ToolStripButton_BD1_Export_Excel.Image"), System.Drawing.Image)
        Me.ToolStripButton_BD1_Export_Excel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_BD1_Export_Excel.Name = "ToolStripButton_BD1_Export_Excel"
        Me.ToolStripButton_BD1_Export_Excel.Size = New System.Drawing.Size(129, 24)
        Me.ToolStripButton_BD1_Export_Excel.Tag = "Exporter le tableau ci-dessous au format XLS"
        Me.ToolStripButton_BD1_Export_Excel.Text = "Exporter vers Excel"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_BD1_Import_Excel
        '
        Me.ToolStripButton_BD1_Import_Excel.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_BD1_Import_Excel.Image = CType(resources.GetObject("ToolStripButton_BD1_Import_Excel.Image"), System.Drawing.Image)
        Me.ToolStripButton_BD1_Import_Excel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_BD1_Import_Excel.Name = "ToolStripButton_BD1_Import_Excel"
        Me.ToolStripButton_BD1_Import_Excel.Size = New System.Drawing.Size(145, 24)
        Me.ToolStripButton_BD1_Import_Excel.Tag = "Importer un fichier XLS pour modifier le tableau ci-dessous"
        Me.ToolStripButton_BD1_Import_Excel.Text = "Importer depuis Excel"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 27)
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
        'ToolStripDropDownButton4
        '
        Me.ToolStripDropDownButton4.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripDropDownButton4.Image = CType(resources.GetObject("ToolStripDropDownButton4.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton4.Name = "ToolStripDropDownButton4"
        Me.ToolStripDropDownButton4.Size = New System.Drawing.Size(110, 24)
        Me.ToolStripDropDownButton4.Text = "Les fonctions"
        '
        'DynamiqueToolStripMenuItem
        '
        Me.DynamiqueToolStripMenuItem.Name = "DynamiqueToolStripMenuItem"
        Me.DynamiqueToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.DynamiqueToolStripMenuItem.Text = "Dynamique"
        '
        'ImporterInformationBlocsDynamiquesToolStripMenuItem
        '
        Me.ImporterInformationBlocsDynamiquesToolStripMenuItem.Name = "ImporterInformationBlocsDynamiquesToolStripMenuItem"
        Me.ImporterInformationBlocsDynamiquesToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.ImporterInformationBlocsDynamiquesToolStripMenuItem.Text = "Importer information blocs dynamiques"
        '
        'ToolStripSeparator42
        '
        Me.ToolStripSeparator42.Name = "ToolStripSeparator42"
        Me.ToolStripSeparator42.Size = New System.Drawing.Size(282, 6)
        '
        'VidéoTutorielToolStripMenuItem
        '
        Me.VidéoTutorielToolStripMenuItem.Image = My.Resources.Resources.Logo_video_petit
        Me.VidéoTutorielToolStripMenuItem.Name = "VidéoTutorielToolStripMenuItem"
        Me.VidéoTutorielToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.VidéoTutorielToolStripMenuItem.Text = "Vidéo Tutoriel "
        '
        'GroupesToolStripMenuItem
        '
        Me.GroupesToolStripMenuItem.Name = "GroupesToolStripMenuItem"
        Me.GroupesToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.GroupesToolStripMenuItem.Text = "Groupes"
        '
        'NomDuGroupeToolStripMenuItem
        '
        Me.NomDuGroupeToolStripMenuItem.Name = "NomDuGroupeToolStripMenuItem"
        Me.NomDuGroupeToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.NomDuGroupeToolStripMenuItem.Text = "Nom du groupe"
        '
        'AttributsDuGroupeToolStripMenuItem
        '
        Me.AttributsDuGroupeToolStripMenuItem.Name = "AttributsDuGroupeToolStripMenuItem"
        Me.AttributsDuGroupeToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.AttributsDuGroupeToolStripMenuItem.Text = "Attributs et textes du groupe"
        '
        'ToolStripSeparator44
        '
        Me.ToolStripSeparator44.Name = "ToolStripSeparator44"
        Me.ToolStripSeparator44.Size = New System.Drawing.Size(222, 6)
        '
        'VidéoTutorielToolStripMenuItem1
        '
        Me.VidéoTutorielToolStripMenuItem1.Image = My.Resources.Resources.Logo_video_petit
        Me.VidéoTutorielToolStripMenuItem1.Name = "VidéoTutorielToolStripMenuItem1"
        Me.VidéoTutorielToolStripMenuItem1.Size = New System.Drawing.Size(225, 22)
        Me.VidéoTutorielToolStripMenuItem1.Text = "Vidéo Tutoriel"
        '
        'CalquesToolStripMenuItem
        '
        Me.CalquesToolStripMenuItem.Name = "CalquesToolStripMenuItem"
        Me.CalquesToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.CalquesToolStripMenuItem.Text = "Calques"
        '
        'AfficherLaListeDesCalquesToolStripMenuItem
        '
        Me.AfficherLaListeDesCalquesToolStripMenuItem.Name = "AfficherLaListeDesCalquesToolStripMenuItem"
        Me.AfficherLaListeDesCalquesToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.AfficherLaListeDesCalquesToolStripMenuItem.Text = "Afficher la liste des calques"
        '
        'CréerCalquesToolStripMenuItem
        '
        Me.CréerCalquesToolStripMenuItem.Name = "CréerCalquesToolStripMenuItem"
        Me.CréerCalquesToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.CréerCalquesToolStripMenuItem.Text = "Créer Calques"
        '
        'ToolStripSeparator45
        '
        Me.ToolStripSeparator45.Name = "ToolStripSeparator45"
        Me.ToolStripSeparator45.Size = New System.Drawing.Size(213, 6)
        '
        'VidéoTutorielToolStripMenuItem2
        '
        Me.VidéoTutorielToolStripMenuItem2.Image = My.Resources.Resources.Logo_video_petit
        Me.VidéoTutorielToolStripMenuItem2.Name = "VidéoTutorielToolStripMenuItem2"
        Me.VidéoTutorielToolStripMenuItem2.Size = New System.Drawing.Size(216, 22)
        Me.VidéoTutorielToolStripMenuItem2.Text = "Vidéo Tutoriel"
        '
        'DocumentsToolStripMenuItem
        '
        Me.DocumentsToolStripMenuItem.Name = "DocumentsToolStripMenuItem"
        Me.DocumentsToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.DocumentsToolStripMenuItem.Text = "Documents"
        '
        'CréerUnDocumentsToolStripMenuItem
        '
        Me.CréerUnDocumentsToolStripMenuItem.Name = "CréerUnDocumentsToolStripMenuItem"
        Me.CréerUnDocumentsToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.CréerUnDocumentsToolStripMenuItem.Text = "Créer un documents"
        '
        'ToolStripSeparator46
        '
        Me.ToolStripSeparator46.Name = "ToolStripSeparator46"
        Me.ToolStripSeparator46.Size = New System.Drawing.Size(179, 6)
        '
        'VidéoTutorielToolStripMenuItem3
        '
        Me.VidéoTutorielToolStripMenuItem3.Image = My.Resources.Resources.Logo_video_petit
        Me.VidéoTutorielToolStripMenuItem3.Name = "VidéoTutorielToolStripMenuItem3"
        Me.VidéoTutorielToolStripMenuItem3.Size = New System.Drawing.Size(182, 22)
        Me.VidéoTutorielToolStripMenuItem3.Text = "Vidéo Tutoriel"
        '
        'BlocsToolStripMenuItem
        '
        Me.BlocsToolStripMenuItem.Name = "BlocsToolStripMenuItem"
        Me.BlocsToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.BlocsToolStripMenuItem.Text = "Blocs"
        '
        'ExploserLesBlocsToolStripMenuItem
        '
        Me.ExploserLesBlocsToolStripMenuItem.Name = "ExploserLesBlocsToolStripMenuItem"
        Me.ExploserLesBlocsToolStripMenuItem.Size = New System.Drawing.Size(297, 22)
        Me.ExploserLesBlocsToolStripMenuItem.Text = "Exploser les blocs"
        '
        'ImporterLesDescriptionsToolStripMenuItem
        '
        Me.ImporterLesDescriptionsToolStripMenuItem.Name = "ImporterLesDescriptionsToolStripMenuItem"
        Me.ImporterLesDescriptionsToolStripMenuItem.Size = New System.Drawing.Size(297, 22)
        Me.ImporterLesDescriptionsToolStripMenuItem.Text = "Importer les descriptions"
        '
        'RecréerUnBlocUniquePourChaqueBlocsToolStripMenuItem
        '
        Me.RecréerUnBlocUniquePourChaqueBlocsToolStripMenuItem.Name = "RecréerUnBlocUniquePourChaqueBlocsToolStripMenuItem"
        Me.RecréerUnBlocUniquePourChaqueBlocsToolStripMenuItem.Size = New System.Drawing.Size(297, 22)
        Me.RecréerUnBlocUniquePourChaqueBlocsToolStripMenuItem.Text = "Recréer un bloc unique pour chaque blocs"
        '
        'ToolStripSeparator47
        '
        Me.ToolStripSeparator47.Name = "ToolStripSeparator47"
        Me.ToolStripSeparator47.Size = New System.Drawing.Size(294, 6)
        '
        'VidéoTutorielToolStripMenuItem4
        '
        Me.VidéoTutorielToolStripMenuItem4.Image = My.Resources.Resources.Logo_video_petit
        Me.VidéoTutorielToolStripMenuItem4.Name = "VidéoTutorielToolStripMenuItem4"
        Me.VidéoTutorielToolStripMenuItem4.Size = New System.Drawing.Size(297, 22)
        Me.VidéoTutorielToolStripMenuItem4.Text = "Vidéo Tutoriel"
        '
        'ZonesToolStripMenuItem
        '
        Me.ZonesToolStripMenuItem.Name = "ZonesToolStripMenuItem"
        Me.ZonesToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.ZonesToolStripMenuItem.Text = "Zones"
        '
        'ImporterInformationsZoneToolStripMenuItem
        '
        Me.ImporterInformationsZoneToolStripMenuItem.Name = "ImporterInformationsZoneToolStripMenuItem"
        Me.ImporterInformationsZoneToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.ImporterInformationsZoneToolStripMenuItem.Text = "Importer Informations zone"
        '
        'OuvrirDWGZoneModelToolStripMenuItem
        '
        Me.OuvrirDWGZoneModelToolStripMenuItem.Name = "OuvrirDWGZoneModelToolStripMenuItem"
        Me.OuvrirDWGZoneModelToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.OuvrirDWGZoneModelToolStripMenuItem.Text = "Ouvrir DWG zone Model"
        '
        'ToolStripSeparator48
        '
        Me.ToolStripSeparator48.Name = "ToolStripSeparator48"
        Me.ToolStripSeparator48.Size = New System.Drawing.Size(216, 6)
        '
        'VidéoTutorielToolStripMenuItem5
        '
        Me.VidéoTutorielToolStripMenuItem5.Image = My.Resources.Resources.Logo_video_petit
        Me.VidéoTutorielToolStripMenuItem5.Name = "VidéoTutorielToolStripMenuItem5"
        Me.VidéoTutorielToolStripMenuItem5.Size = New System.Drawing.Size(219, 22)
        Me.VidéoTutorielToolStripMenuItem5.Text = "Vidéo Tutoriel"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(183, 24)
        Me.ToolStripButton5.Tag = "Tailles colonnes"
        Me.ToolStripButton5.Text = "Afficher / Masquer Colonnes"
        '
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        Me.ToolStripSeparator39.Size = New System.Drawing.Size(6, 27)
        '
        'Timer_etat_robot_sur_serveur
        '
        Me.Timer_etat_robot_sur_serveur.Interval = 2000000
        '
        'Timer_ROBOT
        '
        Me.Timer_ROBOT.Interval = 20000
        '
        'Form_DRANERO_BrasaNix
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1851, 1060)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "Form_DRANERO_BrasaNix"
        Me.Text = "DRANERO-BrasaNix - LANRAREL"
        Me.ToolStrip_ajouter_lignes_DEV.ResumeLayout(False)
        Me.ToolStrip_ajouter_lignes_DEV.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me.DataGridView_Dev, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.DataGridView_BD1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip_clique_droit__DWG1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.DataGridView_BD2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip_Attributs_blocs.ResumeLayout(False)
        Me.ToolStrip_Attributs_blocs.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        CType(Me.DataGridView_les_variables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel_BD.ResumeLayout(False)
        Me.TabControl_CAD.ResumeLayout(False)
        Me.TabPage_exe.ResumeLayout(False)
        Me.TableLayoutPanelAll_executer.ResumeLayout(False)
        Me.TableLayoutPanel_DWG1_et_2.ResumeLayout(False)
        Me.TableLayoutPanel_DWG1_et_2.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        CType(Me.DataGridView_DWG_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_DWG_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel_executer.ResumeLayout(False)
        Me.TableLayoutPanel_executer.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.DataGridView_traitement_a_effectuer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_dev.ResumeLayout(False)
        Me.TableLayoutPanel_all_dev.ResumeLayout(False)
        Me.TableLayoutPanel_DEV.ResumeLayout(False)
        Me.TableLayoutPanel_DEV.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox_Icone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_parametres.ResumeLayout(False)
        Me.TabPage_parametres.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
