<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Nomenclature_USER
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dialog_Nomenclature_USER))
        Me.ContextMenuStrip_nomenclature = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopierToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollerToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip_Nomenclature = New System.Windows.Forms.ToolStrip()
        Me.EnregistrerToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Nomenclature_UP = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Nomenclature_DOWN = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_tailles_colonnes = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton6 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_export_exel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExporterVersExcelBRUTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature = New System.Windows.Forms.ToolStripMenuItem()
        Me.CréerDocumentDWGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton7 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MasquerImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AfficherImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.AjouterUneColonneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_actu_tableau = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_creer_image = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_aff_image = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_additionner_att = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_importer_info_groupe = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.OptionChaqueBlocÀUnNomExemplePCA0S01O4NYPPLANCALNOVAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog_Excel = New System.Windows.Forms.SaveFileDialog()
        Me.SaveFileDialog_DWG = New System.Windows.Forms.SaveFileDialog()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.CheckedListBox_nom_bloc = New System.Windows.Forms.CheckedListBox()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckedListBox_attributs_choix = New System.Windows.Forms.CheckedListBox()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckedListBox_add_quantite = New System.Windows.Forms.CheckedListBox()
        Me.DataGridView_Nomenclature = New System.Windows.Forms.DataGridView()
        Me.RichTextBox_info_commande_2 = New System.Windows.Forms.RichTextBox()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column_Nom_Bloc_Visible = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_IMAGE = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column_Attributs_diff = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Calque = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column_Nomenclature_Description_Visible = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Nomenclature_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Nom_Bloc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_HANDLE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_QUANTITE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.A_DRANERO_Fabricant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_True_name_bloc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.A_DRANERO_REFERENCE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip_nomenclature.SuspendLayout()
        Me.ToolStrip_Nomenclature.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.DataGridView_Nomenclature, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuStrip_nomenclature
        '
        Me.ContextMenuStrip_nomenclature.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip_nomenclature.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopierToolStripMenuItem2, Me.CollerToolStripMenuItem2})
        Me.ContextMenuStrip_nomenclature.Name = "ContextMenuStrip_nomenclature"
        Me.ContextMenuStrip_nomenclature.Size = New System.Drawing.Size(110, 48)
        '
        'CopierToolStripMenuItem2
        '
        Me.CopierToolStripMenuItem2.Name = "CopierToolStripMenuItem2"
        Me.CopierToolStripMenuItem2.Size = New System.Drawing.Size(109, 22)
        Me.CopierToolStripMenuItem2.Text = "Copier"
        '
        'CollerToolStripMenuItem2
        '
        Me.CollerToolStripMenuItem2.Name = "CollerToolStripMenuItem2"
        Me.CollerToolStripMenuItem2.Size = New System.Drawing.Size(109, 22)
        Me.CollerToolStripMenuItem2.Text = "Coller"
        '
        'ToolStrip_Nomenclature
        '
        Me.ToolStrip_Nomenclature.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStrip_Nomenclature.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Nomenclature.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip_Nomenclature.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnregistrerToolStripButton, Me.ToolStripSeparator11, Me.ToolStripButton_Nomenclature_UP, Me.ToolStripButton_Nomenclature_DOWN, Me.ToolStripSeparator12, Me.ToolStripDropDownButton2, Me.ToolStripSeparator14, Me.ToolStripButton_tailles_colonnes, Me.ToolStripSeparator8, Me.ToolStripDropDownButton6, Me.ToolStripSeparator3, Me.ToolStripDropDownButton7, Me.ToolStripSeparator29, Me.ToolStripButton_actu_tableau, Me.ToolStripSeparator7, Me.ToolStripButton_creer_image, Me.ToolStripSeparator5, Me.ToolStripButton_aff_image, Me.ToolStripSeparator17, Me.ToolStripButton_additionner_att, Me.ToolStripSeparator6, Me.ToolStripButton_importer_info_groupe, Me.ToolStripSeparator4, Me.ToolStripDropDownButton1})
        Me.ToolStrip_Nomenclature.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip_Nomenclature.Name = "ToolStrip_Nomenclature"
        Me.ToolStrip_Nomenclature.Size = New System.Drawing.Size(1261, 27)
        Me.ToolStrip_Nomenclature.TabIndex = 149
        Me.ToolStrip_Nomenclature.Text = "ffff"
        '
        'EnregistrerToolStripButton
        '
        Me.EnregistrerToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EnregistrerToolStripButton.Image = CType(resources.GetObject("EnregistrerToolStripButton.Image"), System.Drawing.Image)
        Me.EnregistrerToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EnregistrerToolStripButton.Name = "EnregistrerToolStripButton"
        Me.EnregistrerToolStripButton.Size = New System.Drawing.Size(24, 24)
        Me.EnregistrerToolStripButton.Text = "&Enregistrer"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_Nomenclature_UP
        '
        Me.ToolStripButton_Nomenclature_UP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Nomenclature_UP.Image = CType(resources.GetObject("ToolStripButton_Nomenclature_UP.Image"), System.Drawing.Image)
        Me.ToolStripButton_Nomenclature_UP.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Nomenclature_UP.Name = "ToolStripButton_Nomenclature_UP"
        Me.ToolStripButton_Nomenclature_UP.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton_Nomenclature_UP.Text = "Up"
        '
        'ToolStripButton_Nomenclature_DOWN
        '
        Me.ToolStripButton_Nomenclature_DOWN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Nomenclature_DOWN.Image = CType(resources.GetObject("ToolStripButton_Nomenclature_DOWN.Image"), System.Drawing.Image)
        Me.ToolStripButton_Nomenclature_DOWN.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Nomenclature_DOWN.Name = "ToolStripButton_Nomenclature_DOWN"
        Me.ToolStripButton_Nomenclature_DOWN.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton_Nomenclature_DOWN.Text = "Down"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description})
        Me.ToolStripDropDownButton2.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripDropDownButton2.Image = CType(resources.GetObject("ToolStripDropDownButton2.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(71, 24)
        Me.ToolStripDropDownButton2.Text = "Outils"
        '
        'ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description
        '
        Me.ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description.Name = "ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description"
        Me.ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description.Size = New System.Drawing.Size(281, 22)
        Me.ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description.Text = "Effacer de la liste Blocs sans description"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 27)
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
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripDropDownButton6
        '
        Me.ToolStripDropDownButton6.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripDropDownButton6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_export_exel, Me.ToolStripSeparator2, Me.ExporterVersExcelBRUTToolStripMenuItem, Me.ImportExcelToolStripMenuItem, Me.ToolStripSeparator1, Me.ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende, Me.ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature, Me.CréerDocumentDWGToolStripMenuItem})
        Me.ToolStripDropDownButton6.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripDropDownButton6.Image = CType(resources.GetObject("ToolStripDropDownButton6.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton6.Name = "ToolStripDropDownButton6"
        Me.ToolStripDropDownButton6.Size = New System.Drawing.Size(135, 24)
        Me.ToolStripDropDownButton6.Text = "Exporter/Importer"
        '
        'ToolStripMenuItem_export_exel
        '
        Me.ToolStripMenuItem_export_exel.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripMenuItem_export_exel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripMenuItem_export_exel.Name = "ToolStripMenuItem_export_exel"
        Me.ToolStripMenuItem_export_exel.Size = New System.Drawing.Size(247, 22)
        Me.ToolStripMenuItem_export_exel.Text = "Exporter vers Document Excel"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(244, 6)
        '
        'ExporterVersExcelBRUTToolStripMenuItem
        '
        Me.ExporterVersExcelBRUTToolStripMenuItem.Name = "ExporterVersExcelBRUTToolStripMenuItem"
        Me.ExporterVersExcelBRUTToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.ExporterVersExcelBRUTToolStripMenuItem.Text = "Exporter vers Excel"
        '
        'ImportExcelToolStripMenuItem
        '
        Me.ImportExcelToolStripMenuItem.Name = "ImportExcelToolStripMenuItem"
        Me.ImportExcelToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.ImportExcelToolStripMenuItem.Text = "Import Excel"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(244, 6)
        '
        'ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende
        '
        Me.ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende.Name = "ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende"
        Me.ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende.Size = New System.Drawing.Size(247, 22)
        Me.ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende.Text = "Créer fichier DWG Légende"
        '
        'ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature
        '
        Me.ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature.Name = "ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature"
        Me.ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature.Size = New System.Drawing.Size(247, 22)
        Me.ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature.Text = "Créer fichier DWG Nomenclature"
        '
        'CréerDocumentDWGToolStripMenuItem
        '
        Me.CréerDocumentDWGToolStripMenuItem.Name = "CréerDocumentDWGToolStripMenuItem"
        Me.CréerDocumentDWGToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.CréerDocumentDWGToolStripMenuItem.Text = "Créer document DWG"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripDropDownButton7
        '
        Me.ToolStripDropDownButton7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MasquerImageToolStripMenuItem, Me.AfficherImageToolStripMenuItem, Me.ToolStripSeparator9, Me.AjouterUneColonneToolStripMenuItem})
        Me.ToolStripDropDownButton7.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripDropDownButton7.Image = CType(resources.GetObject("ToolStripDropDownButton7.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton7.Name = "ToolStripDropDownButton7"
        Me.ToolStripDropDownButton7.Size = New System.Drawing.Size(85, 24)
        Me.ToolStripDropDownButton7.Text = "Création"
        '
        'MasquerImageToolStripMenuItem
        '
        Me.MasquerImageToolStripMenuItem.Name = "MasquerImageToolStripMenuItem"
        Me.MasquerImageToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.MasquerImageToolStripMenuItem.Text = "Masquer image"
        '
        'AfficherImageToolStripMenuItem
        '
        Me.AfficherImageToolStripMenuItem.Name = "AfficherImageToolStripMenuItem"
        Me.AfficherImageToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.AfficherImageToolStripMenuItem.Text = "Afficher image"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(179, 6)
        '
        'AjouterUneColonneToolStripMenuItem
        '
        Me.AjouterUneColonneToolStripMenuItem.Name = "AjouterUneColonneToolStripMenuItem"
        Me.AjouterUneColonneToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.AjouterUneColonneToolStripMenuItem.Text = "Ajouter une colonne"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(6, 27)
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
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_creer_image
        '
        Me.ToolStripButton_creer_image.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_creer_image.Image = My.Resources.Resources.Image_2
        Me.ToolStripButton_creer_image.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_creer_image.Name = "ToolStripButton_creer_image"
        Me.ToolStripButton_creer_image.Size = New System.Drawing.Size(112, 24)
        Me.ToolStripButton_creer_image.Text = "Création Image"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_aff_image
        '
        Me.ToolStripButton_aff_image.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_aff_image.Image = My.Resources.Resources.Image_2
        Me.ToolStripButton_aff_image.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_aff_image.Name = "ToolStripButton_aff_image"
        Me.ToolStripButton_aff_image.Size = New System.Drawing.Size(109, 24)
        Me.ToolStripButton_aff_image.Text = "Afficher Image"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_additionner_att
        '
        Me.ToolStripButton_additionner_att.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_additionner_att.Image = My.Resources.Resources.Play
        Me.ToolStripButton_additionner_att.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_additionner_att.Name = "ToolStripButton_additionner_att"
        Me.ToolStripButton_additionner_att.Size = New System.Drawing.Size(216, 24)
        Me.ToolStripButton_additionner_att.Text = "Importer Informations dynamiques"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_importer_info_groupe
        '
        Me.ToolStripButton_importer_info_groupe.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_importer_info_groupe.Image = My.Resources.Resources.Play
        Me.ToolStripButton_importer_info_groupe.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_importer_info_groupe.Name = "ToolStripButton_importer_info_groupe"
        Me.ToolStripButton_importer_info_groupe.Size = New System.Drawing.Size(195, 24)
        Me.ToolStripButton_importer_info_groupe.Text = "Importer Informations Groupes"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionChaqueBlocÀUnNomExemplePCA0S01O4NYPPLANCALNOVAToolStripMenuItem})
        Me.ToolStripDropDownButton1.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.Down
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(77, 24)
        Me.ToolStripDropDownButton1.Text = "Option"
        '
        'OptionChaqueBlocÀUnNomExemplePCA0S01O4NYPPLANCALNOVAToolStripMenuItem
        '
        Me.OptionChaqueBlocÀUnNomExemplePCA0S01O4NYPPLANCALNOVAToolStripMenuItem.Name = "OptionChaqueBlocÀUnNomExemplePCA0S01O4NYPPLANCALNOVAToolStripMenuItem"
        Me.OptionChaqueBlocÀUnNomExemplePCA0S01O4NYPPLANCALNOVAToolStripMenuItem.Size = New System.Drawing.Size(501, 22)
        Me.OptionChaqueBlocÀUnNomExemplePCA0S01O4NYPPLANCALNOVAToolStripMenuItem.Text = "Option : Chaque bloc à un nom ( exemple PC_A0S01O4NYP ( PLANCAL / NOVA )"
        '
        'SaveFileDialog_Excel
        '
        Me.SaveFileDialog_Excel.Filter = "Fichiers Excel(*.xls)|*.xls"
        Me.SaveFileDialog_Excel.Title = "Sauvegarder votre fichier Excel"
        '
        'SaveFileDialog_DWG
        '
        Me.SaveFileDialog_DWG.Filter = "Fichiers DWG(*.dwg)|*.dwg"
        Me.SaveFileDialog_DWG.Title = "Sauvegarder votre fichier Excel"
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip_Nomenclature)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.RichTextBox_info_commande_2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1261, 628)
        Me.SplitContainer1.SplitterDistance = 490
        Me.SplitContainer1.TabIndex = 150
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 27)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer4)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.DataGridView_Nomenclature)
        Me.SplitContainer2.Size = New System.Drawing.Size(1261, 463)
        Me.SplitContainer2.SplitterDistance = 300
        Me.SplitContainer2.TabIndex = 150
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.CheckedListBox_nom_bloc)
        Me.SplitContainer4.Panel1.Controls.Add(Me.ToolStrip3)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer4.Size = New System.Drawing.Size(300, 463)
        Me.SplitContainer4.SplitterDistance = 183
        Me.SplitContainer4.TabIndex = 1
        '
        'CheckedListBox_nom_bloc
        '
        Me.CheckedListBox_nom_bloc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBox_nom_bloc.CheckOnClick = True
        Me.CheckedListBox_nom_bloc.FormattingEnabled = True
        Me.CheckedListBox_nom_bloc.Location = New System.Drawing.Point(3, 28)
        Me.CheckedListBox_nom_bloc.Name = "CheckedListBox_nom_bloc"
        Me.CheckedListBox_nom_bloc.Size = New System.Drawing.Size(297, 154)
        Me.CheckedListBox_nom_bloc.TabIndex = 152
        '
        'ToolStrip3
        '
        Me.ToolStrip3.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator18, Me.ToolStripLabel3, Me.ToolStripSeparator19})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(300, 25)
        Me.ToolStrip3.TabIndex = 152
        Me.ToolStrip3.Text = "ffff"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripLabel3.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(223, 22)
        Me.ToolStripLabel3.Text = "Nom du bloc pour créer la nomenclature"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 25)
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
        Me.SplitContainer3.Panel1.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer3.Panel1.Controls.Add(Me.CheckedListBox_attributs_choix)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.ToolStrip2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.CheckedListBox_add_quantite)
        Me.SplitContainer3.Size = New System.Drawing.Size(300, 276)
        Me.SplitContainer3.SplitterDistance = 149
        Me.SplitContainer3.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator10, Me.ToolStripLabel1, Me.ToolStripSeparator13})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(300, 25)
        Me.ToolStrip1.TabIndex = 150
        Me.ToolStrip1.Text = "ffff"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripLabel1.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripLabel1.Text = "Différencier les blocs en fonction d'attribut"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'CheckedListBox_attributs_choix
        '
        Me.CheckedListBox_attributs_choix.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBox_attributs_choix.CheckOnClick = True
        Me.CheckedListBox_attributs_choix.FormattingEnabled = True
        Me.CheckedListBox_attributs_choix.Location = New System.Drawing.Point(3, 28)
        Me.CheckedListBox_attributs_choix.Name = "CheckedListBox_attributs_choix"
        Me.CheckedListBox_attributs_choix.Size = New System.Drawing.Size(294, 109)
        Me.CheckedListBox_attributs_choix.TabIndex = 0
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator15, Me.ToolStripLabel2, Me.ToolStripSeparator16})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(300, 25)
        Me.ToolStrip2.TabIndex = 151
        Me.ToolStrip2.Text = "ffff"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripLabel2.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(259, 22)
        Me.ToolStripLabel2.Tag = "Le logiciel ne prend plus en compte le nbre de bloc mais additionne la valeur de l" &
    "'attribut"
        Me.ToolStripLabel2.Text = "Additionner un attribut pour quantifier les blocs"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 25)
        '
        'CheckedListBox_add_quantite
        '
        Me.CheckedListBox_add_quantite.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBox_add_quantite.CheckOnClick = True
        Me.CheckedListBox_add_quantite.FormattingEnabled = True
        Me.CheckedListBox_add_quantite.Location = New System.Drawing.Point(6, 28)
        Me.CheckedListBox_add_quantite.Name = "CheckedListBox_add_quantite"
        Me.CheckedListBox_add_quantite.Size = New System.Drawing.Size(294, 79)
        Me.CheckedListBox_add_quantite.TabIndex = 2
        '
        'DataGridView_Nomenclature
        '
        Me.DataGridView_Nomenclature.AllowUserToAddRows = False
        Me.DataGridView_Nomenclature.AllowUserToResizeRows = False
        Me.DataGridView_Nomenclature.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DataGridView_Nomenclature.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Nomenclature.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Nom_Bloc_Visible, Me.Column_IMAGE, Me.Column_Attributs_diff, Me.Column_Calque, Me.Column_Nomenclature_Description_Visible, Me.Column_Nomenclature_Description, Me.Column_Nom_Bloc, Me.Column_HANDLE, Me.Column_QUANTITE, Me.A_DRANERO_Fabricant, Me.Column_True_name_bloc, Me.A_DRANERO_REFERENCE})
        Me.DataGridView_Nomenclature.ContextMenuStrip = Me.ContextMenuStrip_nomenclature
        Me.DataGridView_Nomenclature.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_Nomenclature.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView_Nomenclature.Margin = New System.Windows.Forms.Padding(4)
        Me.DataGridView_Nomenclature.Name = "DataGridView_Nomenclature"
        Me.DataGridView_Nomenclature.RowHeadersWidth = 30
        Me.DataGridView_Nomenclature.RowTemplate.Height = 75
        Me.DataGridView_Nomenclature.Size = New System.Drawing.Size(957, 463)
        Me.DataGridView_Nomenclature.TabIndex = 149
        '
        'RichTextBox_info_commande_2
        '
        Me.RichTextBox_info_commande_2.BackColor = System.Drawing.SystemColors.Menu
        Me.RichTextBox_info_commande_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox_info_commande_2.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox_info_commande_2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.RichTextBox_info_commande_2.Name = "RichTextBox_info_commande_2"
        Me.RichTextBox_info_commande_2.Size = New System.Drawing.Size(1261, 134)
        Me.RichTextBox_info_commande_2.TabIndex = 30
        Me.RichTextBox_info_commande_2.Text = "Informations exécutions plugin :" & Global.Microsoft.VisualBasic.ChrW(10) & "////////////////// En attente //////////////////" & Global.Microsoft.VisualBasic.ChrW(32)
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
        'Column_Nom_Bloc_Visible
        '
        Me.Column_Nom_Bloc_Visible.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Nom_Bloc_Visible.HeaderText = "Nom du bloc"
        Me.Column_Nom_Bloc_Visible.MinimumWidth = 6
        Me.Column_Nom_Bloc_Visible.Name = "Column_Nom_Bloc_Visible"
        Me.Column_Nom_Bloc_Visible.ReadOnly = True
        Me.Column_Nom_Bloc_Visible.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column_Nom_Bloc_Visible.Width = 92
        '
        'Column_IMAGE
        '
        Me.Column_IMAGE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_IMAGE.FillWeight = 155.0!
        Me.Column_IMAGE.HeaderText = "Image"
        Me.Column_IMAGE.Image = CType(resources.GetObject("Column_IMAGE.Image"), System.Drawing.Image)
        Me.Column_IMAGE.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column_IMAGE.MinimumWidth = 6
        Me.Column_IMAGE.Name = "Column_IMAGE"
        Me.Column_IMAGE.ReadOnly = True
        Me.Column_IMAGE.Width = 155
        '
        'Column_Attributs_diff
        '
        Me.Column_Attributs_diff.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Attributs_diff.HeaderText = "Attribut Diff."
        Me.Column_Attributs_diff.MinimumWidth = 6
        Me.Column_Attributs_diff.Name = "Column_Attributs_diff"
        Me.Column_Attributs_diff.ReadOnly = True
        Me.Column_Attributs_diff.Width = 125
        '
        'Column_Calque
        '
        Me.Column_Calque.HeaderText = "Calques Blocs"
        Me.Column_Calque.Name = "Column_Calque"
        Me.Column_Calque.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column_Calque.Visible = False
        '
        'Column_Nomenclature_Description_Visible
        '
        Me.Column_Nomenclature_Description_Visible.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Nomenclature_Description_Visible.HeaderText = "Description"
        Me.Column_Nomenclature_Description_Visible.MinimumWidth = 250
        Me.Column_Nomenclature_Description_Visible.Name = "Column_Nomenclature_Description_Visible"
        Me.Column_Nomenclature_Description_Visible.ReadOnly = True
        Me.Column_Nomenclature_Description_Visible.Width = 482
        '
        'Column_Nomenclature_Description
        '
        Me.Column_Nomenclature_Description.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Nomenclature_Description.HeaderText = "Column_Nomenclature_Description"
        Me.Column_Nomenclature_Description.MinimumWidth = 6
        Me.Column_Nomenclature_Description.Name = "Column_Nomenclature_Description"
        Me.Column_Nomenclature_Description.ReadOnly = True
        Me.Column_Nomenclature_Description.Visible = False
        Me.Column_Nomenclature_Description.Width = 125
        '
        'Column_Nom_Bloc
        '
        Me.Column_Nom_Bloc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Nom_Bloc.HeaderText = "Column_Nom_Bloc"
        Me.Column_Nom_Bloc.MinimumWidth = 6
        Me.Column_Nom_Bloc.Name = "Column_Nom_Bloc"
        Me.Column_Nom_Bloc.ReadOnly = True
        Me.Column_Nom_Bloc.Visible = False
        Me.Column_Nom_Bloc.Width = 125
        '
        'Column_HANDLE
        '
        Me.Column_HANDLE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_HANDLE.HeaderText = "Column_HANDLE"
        Me.Column_HANDLE.MinimumWidth = 6
        Me.Column_HANDLE.Name = "Column_HANDLE"
        Me.Column_HANDLE.ReadOnly = True
        Me.Column_HANDLE.Visible = False
        Me.Column_HANDLE.Width = 125
        '
        'Column_QUANTITE
        '
        Me.Column_QUANTITE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_QUANTITE.HeaderText = "QUANTITE"
        Me.Column_QUANTITE.MinimumWidth = 6
        Me.Column_QUANTITE.Name = "Column_QUANTITE"
        Me.Column_QUANTITE.ReadOnly = True
        Me.Column_QUANTITE.Width = 125
        '
        'A_DRANERO_Fabricant
        '
        Me.A_DRANERO_Fabricant.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.A_DRANERO_Fabricant.HeaderText = "Fabricant"
        Me.A_DRANERO_Fabricant.MinimumWidth = 6
        Me.A_DRANERO_Fabricant.Name = "A_DRANERO_Fabricant"
        Me.A_DRANERO_Fabricant.Visible = False
        Me.A_DRANERO_Fabricant.Width = 125
        '
        'Column_True_name_bloc
        '
        Me.Column_True_name_bloc.HeaderText = "Column_True_name_bloc"
        Me.Column_True_name_bloc.Name = "Column_True_name_bloc"
        Me.Column_True_name_bloc.Visible = False
        '
        'A_DRANERO_REFERENCE
        '
        Me.A_DRANERO_REFERENCE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.A_DRANERO_REFERENCE.HeaderText = "Réference"
        Me.A_DRANERO_REFERENCE.MinimumWidth = 6
        Me.A_DRANERO_REFERENCE.Name = "A_DRANERO_REFERENCE"
        Me.A_DRANERO_REFERENCE.Visible = False
        Me.A_DRANERO_REFERENCE.Width = 125
        '
        'Dialog_Nomenclature_USER
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1261, 628)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Dialog_Nomenclature_USER"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DRANERO-BrasaNix - Nomenclature"
        Me.ContextMenuStrip_nomenclature.ResumeLayout(False)
        Me.ToolStrip_Nomenclature.ResumeLayout(False)
        Me.ToolStrip_Nomenclature.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel1.PerformLayout()
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me.DataGridView_Nomenclature, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents ToolStrip_Nomenclature As ToolStrip
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents ToolStripButton_Nomenclature_UP As ToolStripButton
    Friend WithEvents ToolStripButton_Nomenclature_DOWN As ToolStripButton
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton6 As ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem_export_exel As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton7 As ToolStripDropDownButton
    Friend WithEvents ToolStripDropDownButton2 As ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description As ToolStripMenuItem
    Friend WithEvents SaveFileDialog_Excel As SaveFileDialog
    Friend WithEvents SaveFileDialog_DWG As SaveFileDialog
    Friend WithEvents ContextMenuStrip_nomenclature As ContextMenuStrip
    Friend WithEvents CopierToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents CollerToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ExporterVersExcelBRUTToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ImportExcelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents MasquerImageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AfficherImageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EnregistrerToolStripButton As ToolStripButton
    Friend WithEvents ToolStripButton_creer_image As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripButton_additionner_att As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents RichTextBox_info_commande_2 As RichTextBox
    Friend WithEvents ToolStripDropDownButton1 As ToolStripDropDownButton
    Friend WithEvents OptionChaqueBlocÀUnNomExemplePCA0S01O4NYPPLANCALNOVAToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButton_actu_tableau As ToolStripButton
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripButton_tailles_colonnes As ToolStripButton
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents SplitContainer3 As SplitContainer
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents CheckedListBox_attributs_choix As CheckedListBox
    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    Friend WithEvents ToolStripSeparator16 As ToolStripSeparator
    Friend WithEvents CheckedListBox_add_quantite As CheckedListBox
    Friend WithEvents ToolStripButton_importer_info_groupe As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripButton_aff_image As ToolStripButton
    Friend WithEvents ToolStripSeparator17 As ToolStripSeparator
    Friend WithEvents AjouterUneColonneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DataGridView_Nomenclature As DataGridView
    Friend WithEvents CheckedListBox_nom_bloc As CheckedListBox
    Friend WithEvents SplitContainer4 As SplitContainer
    Friend WithEvents ToolStrip3 As ToolStrip
    Friend WithEvents ToolStripSeparator18 As ToolStripSeparator
    Friend WithEvents ToolStripLabel3 As ToolStripLabel
    Friend WithEvents ToolStripSeparator19 As ToolStripSeparator
    Friend WithEvents CréerDocumentDWGToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Column_Nom_Bloc_Visible As DataGridViewTextBoxColumn
    Friend WithEvents Column_IMAGE As DataGridViewImageColumn
    Friend WithEvents Column_Attributs_diff As DataGridViewTextBoxColumn
    Friend WithEvents Column_Calque As DataGridViewComboBoxColumn
    Friend WithEvents Column_Nomenclature_Description_Visible As DataGridViewTextBoxColumn
    Friend WithEvents Column_Nomenclature_Description As DataGridViewTextBoxColumn
    Friend WithEvents Column_Nom_Bloc As DataGridViewTextBoxColumn
    Friend WithEvents Column_HANDLE As DataGridViewTextBoxColumn
    Friend WithEvents Column_QUANTITE As DataGridViewTextBoxColumn
    Friend WithEvents A_DRANERO_Fabricant As DataGridViewTextBoxColumn
    Friend WithEvents Column_True_name_bloc As DataGridViewTextBoxColumn
    Friend WithEvents A_DRANERO_REFERENCE As DataGridViewTextBoxColumn
End Class
