<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Dialog_Tableur
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dialog_Tableur))
        Me.DataGridView_BD1 = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip_clique_droit__DWG1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.PropagerValeurAuxMemesBlocsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.SupprimerLesLignesSELECTIONNESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ToolStrip_Attributs_blocs = New System.Windows.Forms.ToolStrip()
        Me.EnregistrerToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_ATTRIBUTS_BD2_UP = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_ATTRIBUTS_BD2_DOWN = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Tailes_colonne = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_BD2_Exporter = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_BD2_Importer_Excel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator43 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_effacer_bd2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_masquer_colonne = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Import = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ZonesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImporterInformationsZonesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalquesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CréerCalquesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AfficherCalquesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InformationsGroupesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlocsDynamquesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImporterInformationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImporterLesTextesContenueDansLesBlocsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.Panel_Import = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Button_video_tutoriel = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.CheckBox_importer_presentations = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.CheckBox_espace_papier = New System.Windows.Forms.CheckBox()
        Me.CheckBox_espace_objet = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox_texte_rchercher = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ComboBox_Import_Blocs_DWG = New System.Windows.Forms.ComboBox()
        Me.Button_hide_import = New System.Windows.Forms.Button()
        Me.Button_Importer = New System.Windows.Forms.Button()
        Me.RichTextBox_Info_Commande_2 = New System.Windows.Forms.RichTextBox()
        Me.BlocsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecréerDesBlocsUnitiairesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.DataGridView_BD1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip_clique_droit__DWG1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStrip_Attributs_blocs.SuspendLayout()
        Me.Panel_Import.SuspendLayout()
        Me.Panel10.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView_BD1
        '
        Me.DataGridView_BD1.AllowUserToAddRows = False
        Me.DataGridView_BD1.AllowUserToOrderColumns = True
        Me.DataGridView_BD1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView_BD1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_BD1.ContextMenuStrip = Me.ContextMenuStrip_clique_droit__DWG1
        Me.DataGridView_BD1.Location = New System.Drawing.Point(3, 26)
        Me.DataGridView_BD1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DataGridView_BD1.Name = "DataGridView_BD1"
        Me.DataGridView_BD1.RowHeadersWidth = 51
        Me.DataGridView_BD1.Size = New System.Drawing.Size(1477, 803)
        Me.DataGridView_BD1.TabIndex = 155
        '
        'ContextMenuStrip_clique_droit__DWG1
        '
        Me.ContextMenuStrip_clique_droit__DWG1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip_clique_droit__DWG1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem, Me.ToolStripSeparator5, Me.PropagerValeurAuxMemesBlocsToolStripMenuItem, Me.ToolStripSeparator11, Me.SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem, Me.ToolStripSeparator15, Me.SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem, Me.ToolStripSeparator17, Me.SupprimerLesLignesSELECTIONNESToolStripMenuItem})
        Me.ContextMenuStrip_clique_droit__DWG1.Name = "ContextMenuStrip_clique_droit"
        Me.ContextMenuStrip_clique_droit__DWG1.Size = New System.Drawing.Size(297, 138)
        '
        'SupprimerLesLignesNonSélectionnéesToolStripMenuItem
        '
        Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem.Name = "SupprimerLesLignesNonSélectionnéesToolStripMenuItem"
        Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.SupprimerLesLignesNonSélectionnéesToolStripMenuItem.Text = "Supprimer les lignes non sélectionnées"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(293, 6)
        '
        'PropagerValeurAuxMemesBlocsToolStripMenuItem
        '
        Me.PropagerValeurAuxMemesBlocsToolStripMenuItem.Name = "PropagerValeurAuxMemesBlocsToolStripMenuItem"
        Me.PropagerValeurAuxMemesBlocsToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.PropagerValeurAuxMemesBlocsToolStripMenuItem.Text = "Propager valeur aux memes blocs"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(293, 6)
        '
        'SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem
        '
        Me.SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem.Name = "SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem"
        Me.SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem.Text = "Supprimer les lignes AVEC la même valeur"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(293, 6)
        '
        'SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem
        '
        Me.SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem.Name = "SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem"
        Me.SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem.Text = "Supprimer les lignes SANS la même valeur"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(293, 6)
        '
        'SupprimerLesLignesSELECTIONNESToolStripMenuItem
        '
        Me.SupprimerLesLignesSELECTIONNESToolStripMenuItem.Name = "SupprimerLesLignesSELECTIONNESToolStripMenuItem"
        Me.SupprimerLesLignesSELECTIONNESToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.SupprimerLesLignesSELECTIONNESToolStripMenuItem.Text = "Supprimer les lignes SELECTIONNES"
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip_Attributs_blocs)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel_Import)
        Me.SplitContainer1.Panel1.Controls.Add(Me.DataGridView_BD1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.RichTextBox_Info_Commande_2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1483, 957)
        Me.SplitContainer1.SplitterDistance = 831
        Me.SplitContainer1.TabIndex = 157
        '
        'ToolStrip_Attributs_blocs
        '
        Me.ToolStrip_Attributs_blocs.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStrip_Attributs_blocs.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Attributs_blocs.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip_Attributs_blocs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnregistrerToolStripButton, Me.ToolStripSeparator4, Me.ToolStripButton_ATTRIBUTS_BD2_UP, Me.ToolStripButton_ATTRIBUTS_BD2_DOWN, Me.ToolStripSeparator6, Me.ToolStripButton_Tailes_colonne, Me.ToolStripSeparator3, Me.ToolStripButton_BD2_Exporter, Me.ToolStripSeparator7, Me.ToolStripButton_BD2_Importer_Excel, Me.ToolStripSeparator43, Me.ToolStripButton_effacer_bd2, Me.ToolStripSeparator9, Me.ToolStripButton_masquer_colonne, Me.ToolStripSeparator1, Me.ToolStripButton_Import, Me.ToolStripSeparator2, Me.ToolStripDropDownButton1, Me.ToolStripSeparator8})
        Me.ToolStrip_Attributs_blocs.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip_Attributs_blocs.Name = "ToolStrip_Attributs_blocs"
        Me.ToolStrip_Attributs_blocs.Size = New System.Drawing.Size(1483, 27)
        Me.ToolStrip_Attributs_blocs.TabIndex = 342
        Me.ToolStrip_Attributs_blocs.Text = "ffff"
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
        'ToolStripButton_masquer_colonne
        '
        Me.ToolStripButton_masquer_colonne.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_masquer_colonne.Image = CType(resources.GetObject("ToolStripButton_masquer_colonne.Image"), System.Drawing.Image)
        Me.ToolStripButton_masquer_colonne.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_masquer_colonne.Name = "ToolStripButton_masquer_colonne"
        Me.ToolStripButton_masquer_colonne.Size = New System.Drawing.Size(177, 24)
        Me.ToolStripButton_masquer_colonne.Tag = ""
        Me.ToolStripButton_masquer_colonne.Text = "Afficher/Masquer Colonnes"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_Import
        '
        Me.ToolStripButton_Import.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButton_Import.Image = CType(resources.GetObject("ToolStripButton_Import.Image"), System.Drawing.Image)
        Me.ToolStripButton_Import.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Import.Name = "ToolStripButton_Import"
        Me.ToolStripButton_Import.Size = New System.Drawing.Size(128, 24)
        Me.ToolStripButton_Import.Tag = ""
        Me.ToolStripButton_Import.Text = "Importer Elements"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZonesToolStripMenuItem, Me.CalquesToolStripMenuItem, Me.GroupesToolStripMenuItem, Me.BlocsDynamquesToolStripMenuItem, Me.TextesToolStripMenuItem, Me.BlocsToolStripMenuItem})
        Me.ToolStripDropDownButton1.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(69, 24)
        Me.ToolStripDropDownButton1.Text = "Les outils"
        '
        'ZonesToolStripMenuItem
        '
        Me.ZonesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImporterInformationsZonesToolStripMenuItem})
        Me.ZonesToolStripMenuItem.Name = "ZonesToolStripMenuItem"
        Me.ZonesToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ZonesToolStripMenuItem.Text = "Zones"
        '
        'ImporterInformationsZonesToolStripMenuItem
        '
        Me.ImporterInformationsZonesToolStripMenuItem.Name = "ImporterInformationsZonesToolStripMenuItem"
        Me.ImporterInformationsZonesToolStripMenuItem.Size = New System.Drawing.Size(337, 22)
        Me.ImporterInformationsZonesToolStripMenuItem.Text = "Importer Informations zones ( Pts insertion blocs )"
        '
        'CalquesToolStripMenuItem
        '
        Me.CalquesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CréerCalquesToolStripMenuItem, Me.AfficherCalquesToolStripMenuItem})
        Me.CalquesToolStripMenuItem.Name = "CalquesToolStripMenuItem"
        Me.CalquesToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CalquesToolStripMenuItem.Text = "Calques"
        '
        'CréerCalquesToolStripMenuItem
        '
        Me.CréerCalquesToolStripMenuItem.Name = "CréerCalquesToolStripMenuItem"
        Me.CréerCalquesToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.CréerCalquesToolStripMenuItem.Text = "Créer Calques"
        '
        'AfficherCalquesToolStripMenuItem
        '
        Me.AfficherCalquesToolStripMenuItem.Name = "AfficherCalquesToolStripMenuItem"
        Me.AfficherCalquesToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.AfficherCalquesToolStripMenuItem.Text = "Afficher Calques"
        '
        'GroupesToolStripMenuItem
        '
        Me.GroupesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InformationsGroupesToolStripMenuItem})
        Me.GroupesToolStripMenuItem.Name = "GroupesToolStripMenuItem"
        Me.GroupesToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.GroupesToolStripMenuItem.Text = "Groupes"
        '
        'InformationsGroupesToolStripMenuItem
        '
        Me.InformationsGroupesToolStripMenuItem.Name = "InformationsGroupesToolStripMenuItem"
        Me.InformationsGroupesToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.InformationsGroupesToolStripMenuItem.Text = "Informations groupes"
        '
        'BlocsDynamquesToolStripMenuItem
        '
        Me.BlocsDynamquesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImporterInformationsToolStripMenuItem})
        Me.BlocsDynamquesToolStripMenuItem.Name = "BlocsDynamquesToolStripMenuItem"
        Me.BlocsDynamquesToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.BlocsDynamquesToolStripMenuItem.Text = "Blocs Dynamques"
        '
        'ImporterInformationsToolStripMenuItem
        '
        Me.ImporterInformationsToolStripMenuItem.Name = "ImporterInformationsToolStripMenuItem"
        Me.ImporterInformationsToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ImporterInformationsToolStripMenuItem.Text = "Importer Informations"
        '
        'TextesToolStripMenuItem
        '
        Me.TextesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImporterLesTextesContenueDansLesBlocsToolStripMenuItem})
        Me.TextesToolStripMenuItem.Name = "TextesToolStripMenuItem"
        Me.TextesToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TextesToolStripMenuItem.Text = "Textes"
        '
        'ImporterLesTextesContenueDansLesBlocsToolStripMenuItem
        '
        Me.ImporterLesTextesContenueDansLesBlocsToolStripMenuItem.Name = "ImporterLesTextesContenueDansLesBlocsToolStripMenuItem"
        Me.ImporterLesTextesContenueDansLesBlocsToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ImporterLesTextesContenueDansLesBlocsToolStripMenuItem.Text = "Importer les textes contenue dans les blocs"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 27)
        '
        'Panel_Import
        '
        Me.Panel_Import.BackColor = System.Drawing.Color.White
        Me.Panel_Import.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Import.Controls.Add(Me.Panel10)
        Me.Panel_Import.Controls.Add(Me.Panel9)
        Me.Panel_Import.Controls.Add(Me.Panel7)
        Me.Panel_Import.Controls.Add(Me.Button_hide_import)
        Me.Panel_Import.Controls.Add(Me.Button_Importer)
        Me.Panel_Import.Location = New System.Drawing.Point(149, 295)
        Me.Panel_Import.Name = "Panel_Import"
        Me.Panel_Import.Size = New System.Drawing.Size(1141, 220)
        Me.Panel_Import.TabIndex = 341
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.Button_video_tutoriel)
        Me.Panel10.Controls.Add(Me.PictureBox2)
        Me.Panel10.Location = New System.Drawing.Point(957, 30)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(165, 169)
        Me.Panel10.TabIndex = 273
        '
        'Button_video_tutoriel
        '
        Me.Button_video_tutoriel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_video_tutoriel.Location = New System.Drawing.Point(0, 133)
        Me.Button_video_tutoriel.Name = "Button_video_tutoriel"
        Me.Button_video_tutoriel.Size = New System.Drawing.Size(160, 23)
        Me.Button_video_tutoriel.TabIndex = 272
        Me.Button_video_tutoriel.Text = "Vidéo Tutoriel"
        Me.Button_video_tutoriel.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = My.Resources.Resources.Logo_video_grand
        Me.PictureBox2.Location = New System.Drawing.Point(3, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(160, 125)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 271
        Me.PictureBox2.TabStop = False
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.CheckBox_importer_presentations)
        Me.Panel9.Controls.Add(Me.Label16)
        Me.Panel9.Location = New System.Drawing.Point(216, 119)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(675, 38)
        Me.Panel9.TabIndex = 270
        '
        'CheckBox_importer_presentations
        '
        Me.CheckBox_importer_presentations.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox_importer_presentations.AutoSize = True
        Me.CheckBox_importer_presentations.Location = New System.Drawing.Point(169, 10)
        Me.CheckBox_importer_presentations.Name = "CheckBox_importer_presentations"
        Me.CheckBox_importer_presentations.Size = New System.Drawing.Size(152, 17)
        Me.CheckBox_importer_presentations.TabIndex = 268
        Me.CheckBox_importer_presentations.Text = "Importer les présentations :"
        Me.CheckBox_importer_presentations.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(17, 10)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(133, 13)
        Me.Label16.TabIndex = 267
        Me.Label16.Text = "Importer les présentations :"
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.CheckBox_espace_papier)
        Me.Panel7.Controls.Add(Me.CheckBox_espace_objet)
        Me.Panel7.Controls.Add(Me.Label15)
        Me.Panel7.Controls.Add(Me.Label17)
        Me.Panel7.Controls.Add(Me.Label18)
        Me.Panel7.Controls.Add(Me.Label19)
        Me.Panel7.Controls.Add(Me.Label20)
        Me.Panel7.Controls.Add(Me.TextBox_texte_rchercher)
        Me.Panel7.Controls.Add(Me.Label21)
        Me.Panel7.Controls.Add(Me.ComboBox_Import_Blocs_DWG)
        Me.Panel7.Location = New System.Drawing.Point(216, 22)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(675, 91)
        Me.Panel7.TabIndex = 269
        '
        'CheckBox_espace_papier
        '
        Me.CheckBox_espace_papier.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox_espace_papier.AutoSize = True
        Me.CheckBox_espace_papier.Location = New System.Drawing.Point(498, 62)
        Me.CheckBox_espace_papier.Name = "CheckBox_espace_papier"
        Me.CheckBox_espace_papier.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox_espace_papier.TabIndex = 265
        Me.CheckBox_espace_papier.Text = "De l'espace Papiers"
        Me.CheckBox_espace_papier.UseVisualStyleBackColor = True
        '
        'CheckBox_espace_objet
        '
        Me.CheckBox_espace_objet.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox_espace_objet.AutoSize = True
        Me.CheckBox_espace_objet.Checked = True
        Me.CheckBox_espace_objet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_espace_objet.Location = New System.Drawing.Point(170, 62)
        Me.CheckBox_espace_objet.Name = "CheckBox_espace_objet"
        Me.CheckBox_espace_objet.Size = New System.Drawing.Size(108, 17)
        Me.CheckBox_espace_objet.TabIndex = 264
        Me.CheckBox_espace_objet.Text = "De l'espace objet"
        Me.CheckBox_espace_objet.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(18, 17)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(98, 13)
        Me.Label15.TabIndex = 263
        Me.Label15.Text = "Importer les blocs : "
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(154, 15)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(11, 13)
        Me.Label17.TabIndex = 260
        Me.Label17.Text = "*"
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(624, 15)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(11, 13)
        Me.Label18.TabIndex = 259
        Me.Label18.Text = "*"
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(154, 40)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(11, 13)
        Me.Label19.TabIndex = 256
        Me.Label19.Text = "*"
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(624, 40)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(11, 13)
        Me.Label20.TabIndex = 255
        Me.Label20.Text = "*"
        '
        'TextBox_texte_rchercher
        '
        Me.TextBox_texte_rchercher.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox_texte_rchercher.Location = New System.Drawing.Point(170, 37)
        Me.TextBox_texte_rchercher.Name = "TextBox_texte_rchercher"
        Me.TextBox_texte_rchercher.Size = New System.Drawing.Size(448, 20)
        Me.TextBox_texte_rchercher.TabIndex = 254
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(18, 40)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(71, 13)
        Me.Label21.TabIndex = 251
        Me.Label21.Text = "Importer texte"
        '
        'ComboBox_Import_Blocs_DWG
        '
        Me.ComboBox_Import_Blocs_DWG.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ComboBox_Import_Blocs_DWG.FormattingEnabled = True
        Me.ComboBox_Import_Blocs_DWG.Location = New System.Drawing.Point(170, 14)
        Me.ComboBox_Import_Blocs_DWG.Name = "ComboBox_Import_Blocs_DWG"
        Me.ComboBox_Import_Blocs_DWG.Size = New System.Drawing.Size(448, 21)
        Me.ComboBox_Import_Blocs_DWG.Sorted = True
        Me.ComboBox_Import_Blocs_DWG.TabIndex = 249
        '
        'Button_hide_import
        '
        Me.Button_hide_import.Location = New System.Drawing.Point(1063, 3)
        Me.Button_hide_import.Name = "Button_hide_import"
        Me.Button_hide_import.Size = New System.Drawing.Size(75, 23)
        Me.Button_hide_import.TabIndex = 266
        Me.Button_hide_import.Text = "Masquer"
        Me.Button_hide_import.UseVisualStyleBackColor = True
        '
        'Button_Importer
        '
        Me.Button_Importer.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button_Importer.Location = New System.Drawing.Point(482, 176)
        Me.Button_Importer.Name = "Button_Importer"
        Me.Button_Importer.Size = New System.Drawing.Size(186, 23)
        Me.Button_Importer.TabIndex = 261
        Me.Button_Importer.Text = "Importer"
        Me.Button_Importer.UseVisualStyleBackColor = True
        '
        'RichTextBox_Info_Commande_2
        '
        Me.RichTextBox_Info_Commande_2.BackColor = System.Drawing.SystemColors.Menu
        Me.RichTextBox_Info_Commande_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox_Info_Commande_2.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox_Info_Commande_2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.RichTextBox_Info_Commande_2.Name = "RichTextBox_Info_Commande_2"
        Me.RichTextBox_Info_Commande_2.Size = New System.Drawing.Size(1483, 122)
        Me.RichTextBox_Info_Commande_2.TabIndex = 25
        Me.RichTextBox_Info_Commande_2.Text = "Informations execution plugin :" & Global.Microsoft.VisualBasic.ChrW(10) & "////////////////// En Attente ////////////" &
    "////// "
        '
        'BlocsToolStripMenuItem
        '
        Me.BlocsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecréerDesBlocsUnitiairesToolStripMenuItem})
        Me.BlocsToolStripMenuItem.Name = "BlocsToolStripMenuItem"
        Me.BlocsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.BlocsToolStripMenuItem.Text = "Blocs"
        '
        'RecréerDesBlocsUnitiairesToolStripMenuItem
        '
        Me.RecréerDesBlocsUnitiairesToolStripMenuItem.Name = "RecréerDesBlocsUnitiairesToolStripMenuItem"
        Me.RecréerDesBlocsUnitiairesToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.RecréerDesBlocsUnitiairesToolStripMenuItem.Text = "Recréer des blocs unitiaires"
        '
        'Dialog_Tableur
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1483, 957)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Dialog_Tableur"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DRANERO-BrasaNix - Visulatisation Données"
        CType(Me.DataGridView_BD1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip_clique_droit__DWG1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStrip_Attributs_blocs.ResumeLayout(False)
        Me.ToolStrip_Attributs_blocs.PerformLayout()
        Me.Panel_Import.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView_BD1 As DataGridView
    Friend WithEvents ContextMenuStrip_clique_droit__DWG1 As ContextMenuStrip
    Friend WithEvents SupprimerLesLignesNonSélectionnéesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents PropagerValeurAuxMemesBlocsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As ToolStripSeparator
    Friend WithEvents SupprimerLesLignesSELECTIONNESToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents RichTextBox_Info_Commande_2 As RichTextBox
    Friend WithEvents Panel_Import As Panel
    Friend WithEvents Panel10 As Panel
    Friend WithEvents Button_video_tutoriel As Button
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Panel9 As Panel
    Friend WithEvents CheckBox_importer_presentations As CheckBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Panel7 As Panel
    Friend WithEvents CheckBox_espace_papier As CheckBox
    Friend WithEvents CheckBox_espace_objet As CheckBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents TextBox_texte_rchercher As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents ComboBox_Import_Blocs_DWG As ComboBox
    Friend WithEvents Button_hide_import As Button
    Friend WithEvents Button_Importer As Button
    Friend WithEvents ToolStrip_Attributs_blocs As ToolStrip
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripButton_ATTRIBUTS_BD2_UP As ToolStripButton
    Friend WithEvents ToolStripButton_ATTRIBUTS_BD2_DOWN As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ToolStripButton_BD2_Exporter As ToolStripButton
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripButton_BD2_Importer_Excel As ToolStripButton
    Friend WithEvents ToolStripSeparator43 As ToolStripSeparator
    Friend WithEvents ToolStripButton_effacer_bd2 As ToolStripButton
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents ToolStripButton_masquer_colonne As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButton_Import As ToolStripButton
    Friend WithEvents ToolStripDropDownButton1 As ToolStripDropDownButton
    Friend WithEvents ZonesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImporterInformationsZonesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CalquesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CréerCalquesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AfficherCalquesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InformationsGroupesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BlocsDynamquesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImporterInformationsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButton_Tailes_colonne As ToolStripButton
    Friend WithEvents EnregistrerToolStripButton As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents TextesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImporterLesTextesContenueDansLesBlocsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BlocsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RecréerDesBlocsUnitiairesToolStripMenuItem As ToolStripMenuItem
End Class
