' Fills the title-block attributes of a Teigha drawing and numbers its sheets, either through this
' dialog or without showing it. The central table is DataGridView_Infos_Cartouches, whose rows
' each pair a block name, an attribute tag and a label, plus a description that holds the value to
' write. load_parametre_utilisateur rebuilds that table from a per-project settings file. The
' Ajouter_* helpers append fixed rows, which are filled from the text boxes and the eleven-row
' revision grid DataGridView_Indice. The table is then handed to Class_Outils_Schema, which writes
' it into the host form's DWG1. Maj_info_outils must run before each Class_Outils_Schema is built,
' because the limit X, the folio count and the last revision letter it receives come from this
' class's fields. Information_load probes which attributes the drawing has and locks the controls
' for missing ones; Reperer runs the numbering steps in a fixed order.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports System
Imports System.Windows.Forms

Public Class Dialog_creation_maj_dossier
    ''' <summary>
    ''' Saved state, built by Creer_save when OK is pressed and read back by Load_save: "V0.1", then
    ''' a CrLf, then the "do not show" check box as True or False.
    ''' </summary>
    Public Str_save As String
    ''' <summary>
    ''' This is the X coordinate from Trouver_Limite_dessin_DRANERO. It and the next fields are
    ''' passed to each Class_Outils_Schema.
    ''' </summary>
    Public Double_debut_schema As Double
    ''' <summary>
    ''' Last revision letter that has a date, set by Maj_info_outils and shown in
    ''' Label_dernier_indice; it keeps its previous value when no row qualifies.
    ''' </summary>
    Public Str_indice As String
    ''' <summary>
    ''' Number of child nodes under the "Noeud_Folios" tree node minus one, set by Maj_info_outils;
    ''' 5 nodes give 4.
    ''' </summary>
    Public int_nombre_folio As Double
    ''' <summary>
    ''' Copy buffer and its item count, shared by the Ctrl+C, Ctrl+X and Ctrl+V handling of
    ''' DataGridView_Indice, so a later paste sees what an earlier copy or cut stored.
    ''' </summary>
    Private liste_copier_Indice As Object
    Private nbre_de_copie_Indice As Integer

    Private Sub Creer_save()
        ' The version tag is the first line and Load_save reads only the second line, so these two
        ' lines must stay in this order.
        Str_save = "V0.1"
        Str_save = Str_save + vbCrLf + CheckBox_ne_pas_afficher.Checked.ToString
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' Any error, such as a value with no second line or text that CBool cannot convert, is
        ' skipped and leaves the check box as it was.
        On Error Resume Next
        If Str_valeur_save <> Nothing Then
            If Str_valeur_save <> "" Then
                Dim separators As Char() = New Char() {CChar(vbCr)}
                ' Splitting on CR alone leaves the LF at the start of the next piece: "V0.1" &
                ' CrLf & "True" gives "V0.1" and LF & "True", which is why the LF is stripped
                ' before CBool.
                Dim lignes As String() = Str_valeur_save.Split(separators)
                CheckBox_ne_pas_afficher.Checked = CBool(lignes(1).Replace(vbLf, ""))
            End If
        End If
    End Sub

    'Lancer un travail
    Public Function Play() As Boolean
        Dim error_settings As String
        ' Str_Test_Erreur_plugin as written returns an empty string, so the work below runs; a
        ' non-empty text stops Play and is shown in red on the host form.
        error_settings = Str_Test_Erreur_plugin()
        If error_settings = "" Then
            ' This is set before any work runs. On the hidden path, a step that raises an error
            ' sets it back to False.
            Play = True
        Else
            Play = False
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(error_settings, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Exit Function
        End If


        ' The shared limit, folio count and letter are refreshed before the tool is built; the
        ' tool then lists the drawing's folios into TreeView_Folio and the cartouche grid.
        Maj_info_outils(Form_DRANERO_BrasaNix.DWG1)
        Using Class_Outils As New Class_Outils_Schema(Double_debut_schema, Str_indice, int_nombre_folio)
            Class_Outils.Liste_Folios_Dans_TreeView(Form_DRANERO_BrasaNix.DWG1, TreeView_Folio, DataGridView_Infos_Cartouches)
        End Using

        'Affichage si demandé
        If CheckBox_ne_pas_afficher.Checked = False Then
            ' Showing the dialog fires its Load handler, which runs Information_load; Play stays
            ' True whatever button closes the dialog.
            If Me.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'Travail à effectuer
            End If
            'Affichage si pas demandé
        Else
            'Traitement AUCAD
            On Error Resume Next
            ' With errors resumed, a failing step does not stop the sequence, so Err is checked by
            ' hand: Reperer runs only if Information_load raised nothing, and any error sets Play
            ' to False and shows Err.Description in red.
            Using AUCAD_Attributs As New Class_Attributs
                'Mise à jour du tableau
                Information_load(Form_DRANERO_BrasaNix.DWG1)
                'Traitement Afficher de DRANERO
                If Err.Number = 0 Then Reperer(Form_DRANERO_BrasaNix.DWG1)
                If Err.Number <> 0 Then
                    Play = False
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Err.Description, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                End If
            End Using
        End If
    End Function

    'Test les diférents éléments de la fenetre defonction pour voir si elle fonctione
    ''' <summary>
    ''' Test les diférents éléments de la fenetre de fonction pour voir si elle fonctione
    ''' </summary>
    ''' <returns>
    ''' Renvoie un String contenant l'erreur sinon renvoie nothing
    ''' </returns>
    Private Function Str_Test_Erreur_plugin() As String
        'Renvoie une erreur si ce n'est pas bon
        Str_Test_Erreur_plugin = ""
    End Function

    ''' <summary>
    ''' OK stores the settings string before closing, so Str_save reflects the check box only after
    ''' the user confirms; Cancel leaves Str_save unchanged.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'BOutton de validation
        Creer_save()
        Me.DialogResult = Windows.Forms.DialogResult.OK    'définir le résultat qui renvoyera la fenetre
        Me.Close() 'Fermeture de la fenetre
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Bouton pour fermer la fenetre
        Me.DialogResult = Windows.Forms.DialogResult.Cancel    'définir le résultat qui renvoyera la fenetre
        Me.Close() 'Fermeture de la fenetre
    End Sub

    'Fonctions 

    '''*****************************************************************************************************************************************
    ''' <summary>
    ''' Repere les différents indices possibles
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Reperer(ByRef DWG As Teigha.DatabaseServices.Database)
        ' Runs, in a fixed order, each numbering step whose check box is set, all against DWG and
        ' through one Class_Outils_Schema built after the shared values are refreshed.
        Maj_info_outils(DWG)
        Using Outils_schema As New Class_Outils_Schema(Double_debut_schema, Str_indice, int_nombre_folio)

            ' The letter given to the folio step. It is the letter of the row before the first
            ' undated row, or the last row's letter when every row has a date, or "0" when the
            ' first row has no date. Example: A and B are dated and C is empty, which gives "B".
            Dim Str_dernier_indice_a_afficher As String = "0"
            'Determination de l'indice
            Dim i As Integer
            For i = 0 To DataGridView_Indice.RowCount - 1
                If DataGridView_Indice.Item("Column_Date", i).Value = "" Then
                    If i - 1 >= 0 Then Str_dernier_indice_a_afficher = DataGridView_Indice.Item("Column_Indice", i - 1).Value
                    Exit For
                Else
                    If i = DataGridView_Indice.RowCount - 1 Then
                        Str_dernier_indice_a_afficher = DataGridView_Indice.Item("Column_Indice", i).Value
                    End If
                End If
            Next

            'Folio
            If CheckBox_folio.Checked = True Then
                ' Each Reperer_Elements call is preceded by load_parametre_utilisateur, which
                ' rebuilds the cartouche grid from the settings file with blank descriptions, so
                ' no step sees values left by an earlier one.
                load_parametre_utilisateur()
                ' Only the folio step overrides the tool's letter; the tool was built with
                ' Str_indice, which Maj_info_outils leaves unchanged when every row is dated.
                Outils_schema.Str_indice = Str_dernier_indice_a_afficher
                Outils_schema.Reperer_Elements(DWG, Class_Outils_Schema.Type_element_a_reperer.Folios, DataGridView_Infos_Cartouches)
                'Message
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Repérer FOLIO", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                ' The tree is relisted after numbering so that the contents step below reads the
                ' new folio names; moving that step above this one would hand it the old tree.
                Outils_schema.Liste_Folios_Dans_TreeView(DWG, TreeView_Folio, DataGridView_Infos_Cartouches)
            End If
            'Nombre de folio
            If CheckBox_nombre_folio.Checked = True Then
                load_parametre_utilisateur()
                'Message
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Repérer nombre FOLIO", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                Outils_schema.Reperer_Elements(DWG, Class_Outils_Schema.Type_element_a_reperer.Nbre_folios, DataGridView_Infos_Cartouches)
            End If
            'Mise à jour sommaire
            If CheckBox_MAJ_Sommaire.Checked = True Then
                'Message
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Repérer SOMMAIRE", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                ' Reads TreeView_Folio as filled above, without reloading the settings grid first.
                Outils_schema.Mise_a_jour_sommaire(DWG, TreeView_Folio)
            End If
            'Last Indice
            If CheckBox_last_indice_folio.Checked = True Then
                load_parametre_utilisateur()
                'Message
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Repérer INDICE", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                Outils_schema.Reperer_Elements(DWG, Class_Outils_Schema.Type_element_a_reperer.Indice_Folio, DataGridView_Infos_Cartouches)
            End If
            'Presentation
            If CheckBox_maj_presentation.Checked = True Then
                ' A combo box that is never shown carries the layout names, in tab order, to
                ' Mise_a_jour_all_presentation.
                Dim combobox_place As New System.Windows.Forms.ToolStripComboBox
                'Message
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("MAJ Présentations", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                'Creation de la liste de présentation
                Liste_Layout_dans_ToolStripcombobox(combobox_place, DWG)
                'Mise à jour de toutes les présentations
                Outils_schema.Mise_a_jour_all_presentation(DWG, Form_DRANERO_BrasaNix.lm1, combobox_place, DataGridView_Infos_Cartouches)
            End If

            'Impression PDF
            If CheckBox_imprimer.Checked = True Then
                ' PDF output is handled by another dialog, run through Play_externe without being
                ' shown and disposed at the end of the block.
                Using Dialog_Creer_pdf_presentation As New Dialog_Nœud_Creer_PDF_presentation
                    Dialog_Creer_pdf_presentation.Play_externe(DWG)
                End Using
            End If
            'Message
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Mise à jour terminé", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
        End Using
    End Sub

    ''' <summary>
    ''' Refills MyCombobox with the layout names of db in tab order; earlier items are removed
    ''' first.
    ''' </summary>
    Public Sub Liste_Layout_dans_ToolStripcombobox(ByRef MyCombobox As System.Windows.Forms.ToolStripComboBox, ByRef db As Database)

        'Suppression des layout exsitants
        MyCombobox.Items.Clear()

        'Creation de la liste des layouts déssinés
        Dim MyGridView_Temp As New DataGridView
        ' Temporary grid used only as a sortable table of name and tab order; it is never placed
        ' on the form.
        MyGridView_Temp.Columns.Add("Column_Name", "Column_Name")
        MyGridView_Temp.Columns.Add("Column_TabOrder", "Column_TabOrder")

        'Renvoie les layouts
        Using AcTrans As Transaction = db.TransactionManager.StartTransaction()
            ' The layout dictionary is read inside a transaction that is never committed; nothing
            ' is modified, and the transaction ends when disposed.
            Using layoutDictionary As DBDictionary = CType(db.LayoutDictionaryId.GetObject(OpenMode.ForRead), _
                                                         DBDictionary)

                For Each entry As DBDictionaryEntry In layoutDictionary
                    ' One row for each dictionary entry; the entry key is the layout name.
                    Dim Integer_ligne As Integer = MyGridView_Temp.Rows.Add
                    Dim layoutId As ObjectId = entry.Value
                    Using db.TransactionManager
                        Using ObjFromLayout As Teigha.DatabaseServices.DBObject = AcTrans.GetObject(layoutId, Teigha.DatabaseServices.OpenMode.ForRead, False, True)
                            Dim MyLayout As Teigha.DatabaseServices.Layout = ObjFromLayout

                            MyGridView_Temp.Item("Column_TabOrder", Integer_ligne).Value = MyLayout.TabOrder
                            MyGridView_Temp.Item("Column_Name", Integer_ligne).Value = entry.Key
                        End Using
                    End Using
                Next
            End Using
        End Using

        ' Sorting by tab order puts the names in the order of the drawing's tabs: tab orders 2, 0,
        ' 1 come out as 0, 1, 2.
        MyGridView_Temp.Sort(MyGridView_Temp.Columns("Column_TabOrder"), System.ComponentModel.ListSortDirection.Ascending)

        'Suppression des présentations mtexte
        For int_grid As Integer = 0 To MyGridView_Temp.RowCount - 1
            ' Rows with an empty name are left out of the combo box.
            If Not MyGridView_Temp.Item("Column_Name", int_grid).Value = "" Then
                MyCombobox.Items.Add(MyGridView_Temp.Item("Column_Name", int_grid).Value)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mise à jour des différents attributs de l'onglet indice de révision
    ''' </summary>
    ''' <param name="db"></param>
    ''' <remarks></remarks>
    Public Sub Mise_a_jour_informations_Cartouches_indice(ByVal db As Database)
        ' Clearing and reloading the cartouche grid first keeps the rows appended below from
        ' piling up across calls.
        load_parametre_utilisateur()

        'Mise à jour des différent attributs renseignés par l'utilisackaur

        'Indice de libre
        Ajouter_datagridview_varible_bloc_DRANERO_Indice_de_revision(DataGridView_Infos_Cartouches)
        ' Fills the descriptions of the 110 revision rows just added from DataGridView_Indice,
        ' matching them by letter and label.
        Ajouter_Valeur_INDICE_DE_REVISION_dans_datagridview_cartouche(DataGridView_Indice, DataGridView_Infos_Cartouches)
        ' Refreshed after the grids are filled, so the tool below is built with the current limit,
        ' folio count and letter.
        Maj_info_outils(db)

        'Mise à jour de l'indice des folios
        For int As Integer = 0 To DataGridView_Infos_Cartouches.RowCount - 1
            ' Blanking the attribute tag of every "Nom du Folio" row leaves those rows with no tag
            ' to match, so folio-name attributes are not rewritten by this update.
            If DataGridView_Infos_Cartouches.Item("Column_Liste", int).Value = "Nom du Folio" Then
                DataGridView_Infos_Cartouches.Item("Column_Attribut", int).Value = ""
            End If
        Next

        ' The write targets the host form's DWG1; the db argument feeds only Maj_info_outils.
        Using Outils_schema As New Class_Outils_Schema(Double_debut_schema, Str_indice, int_nombre_folio)
            'Mise à jour de tout les attributs 
            'FOLIO
            Outils_schema.Teigha_Mise_a_jour_info(Form_DRANERO_BrasaNix.DWG1, DataGridView_Infos_Cartouches, "")
        End Using
    End Sub

    ''' <summary>
    ''' Fonctin vérifiant si les attributs existe dans la DRANERO-db pour les afficher et les mettres à jour automatiquement. Chaque attributs a sa cellule
    ''' </summary>
    ''' <param name="MyDatagridview_Indice_de_revision">datagridview de l'indice de révision</param>
    ''' <param name="MyDatagridview_Variable">datagridview des variables des cartouches</param>
    ''' <remarks></remarks>
    Private Sub Ajouter_Valeur_INDICE_DE_REVISION_dans_datagridview_cartouche(ByVal MyDatagridview_Indice_de_revision As DataGridView, ByRef MyDatagridview_Variable As DataGridView)
        Dim AUCAD_fichier_ini As New Class_Fichier_Ini

        Dim int_lettre_ascii As Integer
        ' Row index maps to letter by character code: row 0 is A, row 1 is B, and so on, so eleven
        ' rows cover A to K.
        Dim Str_lettre_incrementation As String = "A"
        Dim int_nbre_case As Integer = MyDatagridview_Indice_de_revision.RowCount - 1
        For int As Integer = 0 To int_nbre_case

            ' One revision row supplies six values: letter, modification text, date, drawn by,
            ' checked by and approved by.
            Dim Str_paf_Indice_de_revision As String = MyDatagridview_Indice_de_revision.Item("Column_Indice", int).Value
            Dim Str_modification_Indice_de_revision As String = MyDatagridview_Indice_de_revision.Item("Column_Description_Indice", int).Value
            Dim Str_date_Indice_de_revision As String = MyDatagridview_Indice_de_revision.Item("Column_Date", int).Value
            Dim Str_dessine_Indice_de_revision As String = MyDatagridview_Indice_de_revision.Item("Column_Dessiné", int).Value
            Dim Str_verifie_Indice_de_revision As String = MyDatagridview_Indice_de_revision.Item("Column_Verifié", int).Value
            Dim Str_approuvé_Indice_de_revision As String = MyDatagridview_Indice_de_revision.Item("Column_Approuvé", int).Value

            'Recherche de la bonne valeur dans le datagridview_variable
            For int_MyDatagridview_Variable As Integer = 0 To MyDatagridview_Variable.RowCount - 1
                ' Every cartouche row whose label names this letter gets the matching value.
                ' FDP_PDG and FDP_FOLIO rows share each label, so both blocks receive it. Example:
                ' revision row 1 fills both "Indice B - Date" rows with row 1's date.
                If MyDatagridview_Variable.Item("Column_Liste", int_MyDatagridview_Variable).Value = "Indice " + Str_lettre_incrementation + " - Repére" Then
                    MyDatagridview_Variable.Item("Column_Description", int_MyDatagridview_Variable).Value = Str_paf_Indice_de_revision
                ElseIf MyDatagridview_Variable.Item("Column_Liste", int_MyDatagridview_Variable).Value = "Indice " + Str_lettre_incrementation + " - Modification" Then
                    MyDatagridview_Variable.Item("Column_Description", int_MyDatagridview_Variable).Value = Str_modification_Indice_de_revision
                ElseIf MyDatagridview_Variable.Item("Column_Liste", int_MyDatagridview_Variable).Value = "Indice " + Str_lettre_incrementation + " - Date" Then
                    MyDatagridview_Variable.Item("Column_Description", int_MyDatagridview_Variable).Value = Str_date_Indice_de_revision
                ElseIf MyDatagridview_Variable.Item("Column_Liste", int_MyDatagridview_Variable).Value = "Indice " + Str_lettre_incrementation + " - Dessiné par" Then
                    MyDatagridview_Variable.Item("Column_Description", int_MyDatagridview_Variable).Value = Str_dessine_Indice_de_revision
                ElseIf MyDatagridview_Variable.Item("Column_Liste", int_MyDatagridview_Variable).Value = "Indice " + Str_lettre_incrementation + " - Vérifié par" Then
                    MyDatagridview_Variable.Item("Column_Description", int_MyDatagridview_Variable).Value = Str_verifie_Indice_de_revision
                ElseIf MyDatagridview_Variable.Item("Column_Liste", int_MyDatagridview_Variable).Value = "Indice " + Str_lettre_incrementation + " - Approuvé par" Then
                    MyDatagridview_Variable.Item("Column_Description", int_MyDatagridview_Variable).Value = Str_approuvé_Indice_de_revision
                End If
            Next


            int_lettre_ascii = Asc(Str_lettre_incrementation)
            ' Advance to the next letter for the next revision row.
            Str_lettre_incrementation = Chr(Asc(Str_lettre_incrementation) + 1)
        Next
    End Sub

    ''' <summary>
    ''' Ajout des différent odes variables affichant les Indice de révision DEBUT schéma
    ''' </summary>
    ''' <param name="MyDatagridview"></param>
    ''' <remarks></remarks>
    Private Sub Ajouter_datagridview_varible_bloc_DRANERO_Indice_de_revision(ByRef MyDatagridview As DataGridView)
        Dim int_lettre_ascii As Integer
        Dim Str_lettre_incrementation As String = "A"
        ' The first pass adds rows for the FDP_PDG block and the second for FDP_FOLIO, each
        ' covering letters A to K with five attributes: 2 × 11 × 5 = 110 rows.
        Dim Str_nom_bloc As String = "FDP_PDG"
        For int_bloc As Integer = 0 To 1
            For int As Integer = 0 To 10
                ' The tag is an attribute prefix plus the letter (MODIFA, DATEA, …), paired with
                ' the label that the value filler and Enable_si_attributs_nexiste_pas search for.
                Ajouter_datagridview_varible_Indice_de_revision(MyDatagridview, Str_nom_bloc, "MODIF" + Str_lettre_incrementation, "Indice " + Str_lettre_incrementation + " - Modification")
                Ajouter_datagridview_varible_Indice_de_revision(MyDatagridview, Str_nom_bloc, "DATE" + Str_lettre_incrementation, "Indice " + Str_lettre_incrementation + " - Date")
                Ajouter_datagridview_varible_Indice_de_revision(MyDatagridview, Str_nom_bloc, "NOMDESS" + Str_lettre_incrementation, "Indice " + Str_lettre_incrementation + " - Dessiné par")
                Ajouter_datagridview_varible_Indice_de_revision(MyDatagridview, Str_nom_bloc, "NOMVERIF" + Str_lettre_incrementation, "Indice " + Str_lettre_incrementation + " - Vérifié par")
                Ajouter_datagridview_varible_Indice_de_revision(MyDatagridview, Str_nom_bloc, "NOMAPR" + Str_lettre_incrementation, "Indice " + Str_lettre_incrementation + " - Approuvé par")
                int_lettre_ascii = Asc(Str_lettre_incrementation)
                Str_lettre_incrementation = Chr(Asc(Str_lettre_incrementation) + 1)
            Next
            Str_nom_bloc = "FDP_FOLIO"
            ' Restart at A so that the second block gets the same tags and labels as the first.
            Str_lettre_incrementation = "A"
        Next
    End Sub

    ''' <summary>
    ''' Ajout des diférents attributs dans le gridview_listeInfos Cartouche
    ''' </summary>
    ''' <param name="MyDatagridview"></param>
    ''' <param name="Str_nom_bloc"></param>
    ''' <param name="Str_nom_attribut"></param>
    ''' <param name="Str_correspondance"></param>
    ''' <remarks></remarks>
    Private Sub Ajouter_datagridview_varible_Indice_de_revision(ByRef MyDatagridview As DataGridView, ByVal Str_nom_bloc As String, ByVal Str_nom_attribut As String, ByVal Str_correspondance As String)
        ' Appends one row. Columns are looked up by name, so the grid must have Column_Attribut,
        ' Column_Name and Column_Liste; the description stays empty until a filler sets it.
        Dim row_index As Integer = MyDatagridview.Rows.Add
        MyDatagridview.Item("Column_Attribut", row_index).Value = Str_nom_attribut
        MyDatagridview.Item("Column_Name", row_index).Value = Str_nom_bloc
        MyDatagridview.Item("Column_Liste", row_index).Value = Str_correspondance
    End Sub

    Private Sub Modification_attribut_en_fonction_datagridview_liste_variable(ByRef id As ObjectId, ByVal DataGridView_Liste_variable As DataGridView, ByVal Str_Name_bloc As String)
        ' Copies grid descriptions into the attributes of one block reference, which is opened for
        ' write along with each of its attributes.
        Using BlkRef As BlockReference = id.GetObject(OpenMode.ForWrite, False, True)
            Dim AUCAD_fichier_ini As New Class_Fichier_Ini
            'Ecriture des différents attributs dans le bloc
            For i = 0 To BlkRef.AttributeCollection.Count - 1

                Using attRef As AttributeReference = CType(BlkRef.AttributeCollection(i).GetObject(OpenMode.ForWrite, False, True), AttributeReference)

                    'Ecriture des différents attributs
                    For int As Integer = 0 To DataGridView_Liste_variable.RowCount - 1
                        Dim Str_Nom_bloc_variableplugin As String = DataGridView_Liste_variable.Item("Column_Name", int).Value
                        Dim Str_Attribut_variableplugin As String = DataGridView_Liste_variable.Item("Column_Attribut", int).Value
                        ' A row applies when its tag equals the attribute's tag and its block name
                        ' occurs inside Str_Name_bloc, compared case-sensitively. A row for
                        ' FDP_FOLIO therefore also matches a block named FDP_FOLIO_A3.
                        Dim ok_bloc As Integer = InStr(Str_Name_bloc, Str_Nom_bloc_variableplugin, CompareMethod.Binary)
                        If attRef.Tag = Str_Attribut_variableplugin And ok_bloc > 0 Then
                            'Définition de l'attribut
                            Dim test As String = attRef.TextString
                            If test = Nothing Then test = ""
                            attRef.TextString = DataGridView_Liste_variable.Item("Column_Description", int).Value

                            ' Only the first matching row is written to each attribute.
                            Exit For
                        End If
                    Next

                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Mise à jour des différents attributs indiqués par l'utilisateur dans la DRANERO-db
    ''' </summary>
    ''' <param name="db"></param>
    ''' <remarks></remarks>
    Public Sub Mise_a_jour_informations_affaire(ByVal db As Database, ByVal Str_numero_affaire As String, ByVal Str_nom_client As String, ByVal Str_service_client As String, ByVal Str_titre_affaire As String, ByVal Str_ss_titre_affaire As String, ByVal Str_titre_plan As String, ByVal Str_ss_titre_plan As String, ByVal Str_numero_plan As String)
        ' Same flow as Mise_a_jour_informations_Cartouches_indice, except that the 16 title-block
        ' rows are added and filled from the arguments as well.
        load_parametre_utilisateur()
        'Mise à jour des différent attributs renseignés par l'utilisackaur

        'Titre
        Ajouter_datagridview_varible_bloc_DRANERO_CARTOUCHE(DataGridView_Infos_Cartouches)
        Ajouter_datagridview_varible_bloc_DRANERO_Indice_de_revision(DataGridView_Infos_Cartouches)
        ' Title-block values are filled before revision values; the two sets use distinct labels,
        ' so neither overwrites the other.
        Ajouter_Valeur_AFFAIRE_dans_datagridview_cartouche(DataGridView_Infos_Cartouches, Str_numero_affaire, Str_nom_client, Str_service_client, Str_titre_affaire, Str_ss_titre_affaire, Str_titre_plan, Str_ss_titre_plan, Str_numero_plan)

        'Indice de libre
        Ajouter_Valeur_INDICE_DE_REVISION_dans_datagridview_cartouche(DataGridView_Indice, DataGridView_Infos_Cartouches)
        Maj_info_outils(db)

        'Mise à jour de l'indice des folios
        For int As Integer = 0 To DataGridView_Infos_Cartouches.RowCount - 1
            If DataGridView_Infos_Cartouches.Item("Column_Liste", int).Value = "Nom du Folio" Then
                DataGridView_Infos_Cartouches.Item("Column_Attribut", int).Value = ""
            End If
        Next

        ' As in the revision update, the write targets the host form's DWG1.
        Using Outils_schema As New Class_Outils_Schema(Double_debut_schema, Str_indice, int_nombre_folio)
            'Mise à jour de tout les attributs 
            'FOLIO
            Outils_schema.Teigha_Mise_a_jour_info(Form_DRANERO_BrasaNix.DWG1, DataGridView_Infos_Cartouches, "")
        End Using
    End Sub

    ''' <summary>
    ''' Ajout des valeurs données par l'utilisateur dans le DatagridView contennant les différentes variables des cartouches
    ''' </summary>
    ''' <param name="MyDatagridview"></param>
    ''' <param name="Str_numero_affaire"></param>
    ''' <param name="Str_nom_client"></param>
    ''' <param name="Str_service_client"></param>
    ''' <param name="Str_titre_affaire"></param>
    ''' <param name="Str_ss_titre_affaire"></param>
    ''' <param name="Str_titre_plan"></param>
    ''' <param name="Str_ss_titre_plan"></param>
    ''' <param name="Str_numero_plan"></param>
    ''' <remarks></remarks>
    Private Sub Ajouter_Valeur_AFFAIRE_dans_datagridview_cartouche(ByRef MyDatagridview As DataGridView, ByVal Str_numero_affaire As String, ByVal Str_nom_client As String, ByVal Str_service_client As String, ByVal Str_titre_affaire As String, ByVal Str_ss_titre_affaire As String, ByVal Str_titre_plan As String, ByVal Str_ss_titre_plan As String, ByVal Str_numero_plan As String)
        Dim AUCAD_fichier_ini As New Class_Fichier_Ini
        'Recherche de la bonne valeur dans le datagridview_variable
        For int_MyDatagridview_Variable As Integer = 0 To MyDatagridview.RowCount - 1
            ' Each label appears on both an FDP_PDG row and an FDP_FOLIO row, so one value fills
            ' both blocks; rows with other labels keep their description.
            If MyDatagridview.Item("Column_Liste", int_MyDatagridview_Variable).Value = "N° d' Affaire" Then
                MyDatagridview.Item("Column_Description", int_MyDatagridview_Variable).Value = Str_numero_affaire
            ElseIf MyDatagridview.Item("Column_Liste", int_MyDatagridview_Variable).Value = "Nom du Client" Then
                MyDatagridview.Item("Column_Description", int_MyDatagridview_Variable).Value = Str_nom_client
            ElseIf MyDatagridview.Item("Column_Liste", int_MyDatagridview_Variable).Value = "Nom du Service Client" Then
                MyDatagridview.Item("Column_Description", int_MyDatagridview_Variable).Value = Str_service_client
            ElseIf MyDatagridview.Item("Column_Liste", int_MyDatagridview_Variable).Value = "Titre de l'affaire" Then
                MyDatagridview.Item("Column_Description", int_MyDatagridview_Variable).Value = Str_titre_affaire
            ElseIf MyDatagridview.Item("Column_Liste", int_MyDatagridview_Variable).Value = "Sous-titre de l'affaire" Then
                MyDatagridview.Item("Column_Description", int_MyDatagridview_Variable).Value = Str_ss_titre_affaire
            ElseIf MyDatagridview.Item("Column_Liste", int_MyDatagridview_Variable).Value = "Titre du Plan" Then
                MyDatagridview.Item("Column_Description", int_MyDatagridview_Variable).Value = Str_titre_plan
            ElseIf MyDatagridview.Item("Column_Liste", int_MyDatagridview_Variable).Value = "Sous-titre du Plan" Then
                MyDatagridview.Item("Column_Description", int_MyDatagridview_Variable).Value = Str_ss_titre_plan
            ElseIf MyDatagridview.Item("Column_Liste", int_MyDatagridview_Variable).Value = "N° de Plan" Then
                MyDatagridview.Item("Column_Description", int_MyDatagridview_Variable).Value = Str_numero_plan
            End If
        Next
    End Sub

    'Ajout des différent attributs de DRANERO DEBUT schéma
    Private Sub Ajouter_datagridview_varible_bloc_DRANERO_CARTOUCHE(ByRef MyDatagridview As DataGridView)
        'Page de Garde
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "NOMCLIENT", "Nom du Client")
        ' Eight tags go to the cover block, then the same eight to the folio block. The labels
        ' must match those searched by Ajouter_Valeur_AFFAIRE_dans_datagridview_cartouche and
        ' Enable_si_pas_dattributs.
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "NOMSERVICE", "Nom du Service Client")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "TITREAFFAIRE", "Titre de l'affaire")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "STITREAFFAIRE", "Sous-titre de l'affaire")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "TITREPLAN", "Titre du Plan")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "STITREPLAN", "Sous-titre du Plan")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "NUMPLAN", "N° de Plan")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "NUMAFF", "N° d' Affaire")
        'Page de folio
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "NOMCLIENT", "Nom du Client")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "NOMSERVICE", "Nom du Service Client")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "TITREAFFAIRE", "Titre de l'affaire")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "STITREAFFAIRE", "Sous-titre de l'affaire")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "TITREPLAN", "Titre du Plan")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "STITREPLAN", "Sous-titre du Plan")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "NUMPLAN", "N° de Plan")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "NUMAFF", "N° d' Affaire")
    End Sub

    'Ajout des différent attributs de DRANERO DEBUT schéma
    Private Sub Ajouter_datagridview_varible_bloc_DRANERO_CARTOUCHE_REPERAGE(ByRef MyDatagridview As DataGridView)
        ' Numbering rows, which Enable_si_pas_dattributs probes to decide whether the folio, folio
        ' count and folio letter check boxes stay active; each label is given for both blocks, so
        ' either block carrying the tag counts.
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "NBRF", "Repère - Nombre Folio")
        'Page de Garde
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "NBRF", "Repère - Nombre Folio")
        'Folio
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "INDICE", "Repère - Indice Folio")
        'Page de Garde
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "INDICE", "Repère - Indice Folio")
        'Folio
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "FOLIO", "Repère - Folios")
        'Page de Garde
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "FOLIO", "Repère - Page de garde")
        'Folio
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "FOLIO", "Repère - Folios")
        'Page de Garde
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "FOLIO", "Repère - Page de garde")
    End Sub

    ''' <summary>
    ''' Same row shape as Ajouter_datagridview_varible_Indice_de_revision: tag, block name and
    ''' label, with the description left empty.
    ''' </summary>
    Private Sub Ajouter_datagridview_varible_Cartouche(ByRef MyDatagridview As DataGridView, ByVal Str_nom_bloc As String, ByVal Str_nom_attribut As String, ByVal Str_correspondance As String)
        Dim row_index As Integer = MyDatagridview.Rows.Add
        MyDatagridview.Item("Column_Attribut", row_index).Value = Str_nom_attribut
        MyDatagridview.Item("Column_Name", row_index).Value = Str_nom_bloc
        MyDatagridview.Item("Column_Liste", row_index).Value = Str_correspondance
    End Sub

    Private Sub Maj_info_outils(ByRef DWG As Database)
        ' Recomputes the three values handed to every Class_Outils_Schema constructor; callers run
        ' it just before building one.
        Double_debut_schema = Trouver_Limite_dessin_DRANERO(DWG)
        ' Counts the child nodes of "Noeud_Folios" and subtracts one, so the folio count follows
        ' whatever the tree currently lists.
        int_nombre_folio = TreeView_Folio.Nodes("Noeud_Folios").Nodes.Count - 1

        Dim index As Integer = DataGridView_Indice.RowCount - 1
        For i As Integer = 0 To index
            ' The first undated row ends the search, and the letter of the row above becomes
            ' Str_indice. When the first row is undated, or no row is undated, Str_indice is left
            ' as it was.
            If DataGridView_Indice.Item("Column_Date", i).Value = "" Then
                If i - 1 >= 0 Then Str_indice = DataGridView_Indice.Item("Column_Indice", i - 1).Value
                Exit For
            End If
        Next
        ' The label is rewritten on every call, so it always shows the current field.
        Label_dernier_indice.Text = "(Dernier Indice : " + Str_indice + ")"
    End Sub

    Public Sub load_parametre_utilisateur()
        'Definition de l'adresse actuelle
        DataGridView_Infos_Cartouches.Rows.Clear()
        ' The project path is read from the Column_Adresse cell of the row holding the first
        ' selected cell in the host form's list, so that list needs a selection when this runs.
        Dim Str_parametre_utilisateur_DRANERO_var As String = Form_DRANERO_BrasaNix.DataGridView_traitement_a_effectuer.Item(Form_DRANERO_BrasaNix.Column_Adresse.Index, Form_DRANERO_BrasaNix.DataGridView_traitement_a_effectuer.SelectedCells(0).RowIndex).Value

        'Charegement des paramètres utilisateurs
        'DATAGRID TAB-CARTOUCHE
        Str_parametre_utilisateur_DRANERO_var = Str_parametre_utilisateur_DRANERO_var.Replace(".dranero", "-VAR.VARPLS")
        ' The settings file sits beside the project: "projet.dranero" becomes
        ' "projet-VAR.VARPLS". Replace is case-sensitive and replaces every occurrence.
        If System.IO.File.Exists(Str_parametre_utilisateur_DRANERO_var) = True Then
            Dim AUCAD_Fichier_INI As New Class_Fichier_Ini
            ' Loads the "VAR" section into the grid. Descriptions are then cleared, so only the
            ' mapping rows (block, tag, label) come from the file and the values are filled later.
            ' When the file is absent the grid stays empty.
            AUCAD_Fichier_INI.Function_Open_DATAGRDIVEIW_Fichier_INI_XML("VAR", DataGridView_Infos_Cartouches, Str_parametre_utilisateur_DRANERO_var)

            'Remettre la description à rien 
            For int As Integer = 0 To DataGridView_Infos_Cartouches.Rows.Count - 1
                DataGridView_Infos_Cartouches.Item("Column_Description", int).Value = ""
            Next
        End If
    End Sub

    Public Sub Information_load(ByRef DWG As Database)
        ' Order matters. The steps run as settings, shared values, revision rows, folio tree,
        ' drawing values, then the attribute probe, whose appended rows are cleared again by the
        ' second settings load.
        load_parametre_utilisateur()

        'Determination Limite Plan
        Maj_info_outils(DWG)

        'Information plan information
        Using Teigha_Class_Outils As New Class_Outils_Schema(Double_debut_schema, Str_indice, int_nombre_folio)
            ' Adds the eleven empty revision rows that the fixed indexes 0 to 10 below and in
            ' Enable_si_pas_dattributs rely on.
            MAJ_Indice_Revision()
            Teigha_Class_Outils.Liste_Folios_Dans_TreeView(DWG, TreeView_Folio, DataGridView_Infos_Cartouches)
            Teigha_Class_Outils.Importations_informations_affaire(DWG, TextBox_numero_affaire.Text, TextBox_nom_client.Text, TextBox_service_client.Text, TextBox_titre_affaire.Text, TextBox_ss_titre_affaire.Text, TextBox_titre_plan.Text, TextBox_ss_titre_plan.Text, TextBox_numero_plan.Text, DataGridView_Infos_Cartouches)
            Teigha_Class_Outils.Importations_informations_Indice_de_revision(DWG, DataGridView_Indice, DataGridView_Infos_Cartouches)
        End Using

        ' Grays or disables the controls whose attributes the drawing lacks.
        Enable_si_pas_dattributs()

        'Si les folios ne sont pas repérer alors mettre des cases à décocher
        If TreeView_Folio.Nodes("Noeud_Folios").Nodes.Count = 0 Then
            ' With no folio nodes, every numbering step and the presentation update are unchecked
            ' and locked.
            CheckBox_folio.Checked = False
            CheckBox_last_indice_folio.Checked = False
            CheckBox_MAJ_Sommaire.Checked = False
            CheckBox_nombre_folio.Checked = False
            CheckBox_maj_presentation.Checked = False

            CheckBox_folio.Enabled = False

            CheckBox_last_indice_folio.Enabled = False
            CheckBox_MAJ_Sommaire.Enabled = False
            CheckBox_nombre_folio.Enabled = False
            CheckBox_maj_presentation.Enabled = False
        End If

        'Reperage si le bloc sommaire existe seul alors il faut désactiver la maj du sommaire
        Dim Attributs_Class As New Class_Attributs
        'Presentation
        If Attributs_Class.Presence_bloc_ESPACE_MODEL(DWG, "DRANERO_SOMMAIRE") = False Then
            ' Without a "DRANERO_SOMMAIRE" block in model space, the contents page step is turned
            ' off.
            CheckBox_MAJ_Sommaire.Checked = False
            CheckBox_MAJ_Sommaire.Enabled = False
        End If

        'Remise a zero pour le cartouche de fonction
        load_parametre_utilisateur()

        ' The window title shows the drawing's file path when a database is given.
        If (DWG = Nothing) = False Then Me.Text = "DRANERO-BrasaNix - Tableur - " + DWG.Filename

        'Mise à jour de la lettre de l'indice 
        If DataGridView_Indice.Item("Column_Indice", 0).Style.BackColor = Color.LightGray Then DataGridView_Indice.Item("Column_Indice", 0).Value = "A"
        ' A gray letter cell means no block carries that letter's "Repére" attribute, so the
        ' letter is filled in here: rows 0 to 10 take A to K. Maj_info_outils then runs again
        ' because these letters may change Str_indice.
        If DataGridView_Indice.Item("Column_Indice", 1).Style.BackColor = Color.LightGray Then DataGridView_Indice.Item("Column_Indice", 1).Value = "B"
        If DataGridView_Indice.Item("Column_Indice", 2).Style.BackColor = Color.LightGray Then DataGridView_Indice.Item("Column_Indice", 2).Value = "C"
        If DataGridView_Indice.Item("Column_Indice", 3).Style.BackColor = Color.LightGray Then DataGridView_Indice.Item("Column_Indice", 3).Value = "D"
        If DataGridView_Indice.Item("Column_Indice", 4).Style.BackColor = Color.LightGray Then DataGridView_Indice.Item("Column_Indice", 4).Value = "E"
        If DataGridView_Indice.Item("Column_Indice", 5).Style.BackColor = Color.LightGray Then DataGridView_Indice.Item("Column_Indice", 5).Value = "F"
        If DataGridView_Indice.Item("Column_Indice", 6).Style.BackColor = Color.LightGray Then DataGridView_Indice.Item("Column_Indice", 6).Value = "G"
        If DataGridView_Indice.Item("Column_Indice", 7).Style.BackColor = Color.LightGray Then DataGridView_Indice.Item("Column_Indice", 7).Value = "H"
        If DataGridView_Indice.Item("Column_Indice", 8).Style.BackColor = Color.LightGray Then DataGridView_Indice.Item("Column_Indice", 8).Value = "I"
        If DataGridView_Indice.Item("Column_Indice", 9).Style.BackColor = Color.LightGray Then DataGridView_Indice.Item("Column_Indice", 9).Value = "J"
        If DataGridView_Indice.Item("Column_Indice", 10).Style.BackColor = Color.LightGray Then DataGridView_Indice.Item("Column_Indice", 10).Value = "K"

        'Mise à jour des valeur d'indice 
        Maj_info_outils(DWG)
    End Sub

    Private Sub Enable_si_pas_dattributs()
        'Ajout des différents attributs DRANERO
        Ajouter_datagridview_varible_bloc_DRANERO_CARTOUCHE(DataGridView_Infos_Cartouches)
        ' Builds the probe list of 16 title-block, 10 numbering and 110 revision rows, appended
        ' after any rows loaded from the settings file.
        Ajouter_datagridview_varible_bloc_DRANERO_CARTOUCHE_REPERAGE(DataGridView_Infos_Cartouches)
        Ajouter_datagridview_varible_bloc_DRANERO_Indice_de_revision(DataGridView_Infos_Cartouches)

        'Determine si l'attribut éxiste
        'Creation de la commande
        For int As Integer = 0 To DataGridView_Infos_Cartouches.RowCount - 1
            ' Every description gets the marker. After the import, a row whose description no
            ' longer equals the marker is taken as an attribute present in the drawing.
            DataGridView_Infos_Cartouches.Item("Column_Description", int).Value = "TEST-DRANERO-INEXISTANT"
        Next
        ' The import reads from the host form's DWG1.
        Using Outils_schema As New Class_Outils_Schema(Double_debut_schema, Str_indice, int_nombre_folio)
            Outils_schema.Teigha_Importation_info(Form_DRANERO_BrasaNix.DWG1, DataGridView_Infos_Cartouches, "")
        End Using

        'En fonction des différents attribut allumer les cases pour les modifier ou non
        TextBox_numero_affaire.Enabled = Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "N° d' Affaire")
        ' A text box stays editable only if at least one block in the drawing carries its
        ' attribute.
        TextBox_nom_client.Enabled = Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Nom du Client")
        TextBox_service_client.Enabled = Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Nom du Service Client")
        TextBox_titre_affaire.Enabled = Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Titre de l'affaire")
        TextBox_ss_titre_affaire.Enabled = Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Sous-titre de l'affaire")
        TextBox_titre_plan.Enabled = Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Titre du Plan")
        TextBox_ss_titre_plan.Enabled = Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Sous-titre du Plan")
        TextBox_numero_plan.Enabled = Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "N° de Plan")

        ' Each missing revision attribute grays its cell. Column 0 is the letter, 1 the
        ' modification, 2 the date, 3 drawn by, 4 checked by and 5 approved by; row 0 is A through
        ' row 10 for K.
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice A - Modification") = False Then DataGridView_Indice.Item(1, 0).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice A - Date") = False Then DataGridView_Indice.Item(2, 0).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice A - Dessiné par") = False Then DataGridView_Indice.Item(3, 0).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice A - Vérifié par") = False Then DataGridView_Indice.Item(4, 0).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice A - Approuvé par") = False Then DataGridView_Indice.Item(5, 0).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice B - Modification") = False Then DataGridView_Indice.Item(1, 1).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice B - Date") = False Then DataGridView_Indice.Item(2, 1).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice B - Dessiné par") = False Then DataGridView_Indice.Item(3, 1).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice B - Vérifié par") = False Then DataGridView_Indice.Item(4, 1).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice B - Approuvé par") = False Then DataGridView_Indice.Item(5, 1).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice C - Modification") = False Then DataGridView_Indice.Item(1, 2).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice C - Date") = False Then DataGridView_Indice.Item(2, 2).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice C - Dessiné par") = False Then DataGridView_Indice.Item(3, 2).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice C - Vérifié par") = False Then DataGridView_Indice.Item(4, 2).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice C - Approuvé par") = False Then DataGridView_Indice.Item(5, 2).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice D - Modification") = False Then DataGridView_Indice.Item(1, 3).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice D - Date") = False Then DataGridView_Indice.Item(2, 3).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice D - Dessiné par") = False Then DataGridView_Indice.Item(3, 3).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice D - Vérifié par") = False Then DataGridView_Indice.Item(4, 3).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice D - Approuvé par") = False Then DataGridView_Indice.Item(5, 3).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice E - Modification") = False Then DataGridView_Indice.Item(1, 4).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice E - Date") = False Then DataGridView_Indice.Item(2, 4).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice E - Dessiné par") = False Then DataGridView_Indice.Item(3, 4).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice E - Vérifié par") = False Then DataGridView_Indice.Item(4, 4).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice E - Approuvé par") = False Then DataGridView_Indice.Item(5, 4).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice F - Modification") = False Then DataGridView_Indice.Item(1, 5).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice F - Date") = False Then DataGridView_Indice.Item(2, 5).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice F - Dessiné par") = False Then DataGridView_Indice.Item(3, 5).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice F - Vérifié par") = False Then DataGridView_Indice.Item(4, 5).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice F - Approuvé par") = False Then DataGridView_Indice.Item(5, 5).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice G - Modification") = False Then DataGridView_Indice.Item(1, 6).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice G - Date") = False Then DataGridView_Indice.Item(2, 6).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice G - Dessiné par") = False Then DataGridView_Indice.Item(3, 6).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice G - Vérifié par") = False Then DataGridView_Indice.Item(4, 6).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice G - Approuvé par") = False Then DataGridView_Indice.Item(5, 6).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice H - Modification") = False Then DataGridView_Indice.Item(1, 7).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice H - Date") = False Then DataGridView_Indice.Item(2, 7).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice H - Dessiné par") = False Then DataGridView_Indice.Item(3, 7).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice H - Vérifié par") = False Then DataGridView_Indice.Item(4, 7).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice H - Approuvé par") = False Then DataGridView_Indice.Item(5, 7).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice I - Modification") = False Then DataGridView_Indice.Item(1, 8).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice I - Date") = False Then DataGridView_Indice.Item(2, 8).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice I - Dessiné par") = False Then DataGridView_Indice.Item(3, 8).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice I - Vérifié par") = False Then DataGridView_Indice.Item(4, 8).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice I - Approuvé par") = False Then DataGridView_Indice.Item(5, 8).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice J - Modification") = False Then DataGridView_Indice.Item(1, 9).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice J - Date") = False Then DataGridView_Indice.Item(2, 9).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice J - Dessiné par") = False Then DataGridView_Indice.Item(3, 9).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice J - Vérifié par") = False Then DataGridView_Indice.Item(4, 9).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice J - Approuvé par") = False Then DataGridView_Indice.Item(5, 9).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice K - Modification") = False Then DataGridView_Indice.Item(1, 10).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice K - Date") = False Then DataGridView_Indice.Item(2, 10).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice K - Dessiné par") = False Then DataGridView_Indice.Item(3, 10).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice K - Vérifié par") = False Then DataGridView_Indice.Item(4, 10).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice K - Approuvé par") = False Then DataGridView_Indice.Item(5, 10).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice A - Repére") = False Then DataGridView_Indice.Item(0, 0).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice B - Repére") = False Then DataGridView_Indice.Item(0, 1).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice C - Repére") = False Then DataGridView_Indice.Item(0, 2).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice D - Repére") = False Then DataGridView_Indice.Item(0, 3).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice E - Repére") = False Then DataGridView_Indice.Item(0, 4).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice F - Repére") = False Then DataGridView_Indice.Item(0, 5).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice G - Repére") = False Then DataGridView_Indice.Item(0, 6).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice H - Repére") = False Then DataGridView_Indice.Item(0, 7).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice I - Repére") = False Then DataGridView_Indice.Item(0, 8).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice J - Repére") = False Then DataGridView_Indice.Item(0, 9).Style.BackColor = Color.LightGray
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Indice K - Repére") = False Then DataGridView_Indice.Item(0, 10).Style.BackColor = Color.LightGray

        'REPERAGE
        'Folios
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Repère - Folios") = False Then
            ' A numbering step whose attribute is absent is unchecked and locked so it cannot be
            ' chosen.
            CheckBox_folio.Checked = False
            CheckBox_folio.Enabled = False
        End If

        'NOMBRE DE FOLIO
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Repère - Nombre Folio") = False Then
            CheckBox_nombre_folio.Checked = False
            CheckBox_nombre_folio.Enabled = False
        End If


        'Indice Folio
        If Enable_si_attributs_nexiste_pas(DataGridView_Infos_Cartouches, "Repère - Indice Folio") = False Then
            CheckBox_last_indice_folio.Checked = False
            CheckBox_last_indice_folio.Enabled = False
        End If


    End Sub

    Private Sub Enable_cartouches_si_pas_dattributs()
        'Reglage de la taille des colonnes
        For int As Integer = 0 To DataGridView_Infos_Cartouches.Columns.Count - 1
            DataGridView_Infos_Cartouches.Columns(int).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        Next

        'Ajout des différents attributs DRANERO
        Ajouter_datagridview_varible_bloc_DRANERO_Indice_de_revision(DataGridView_Infos_Cartouches)

        For int As Integer = 0 To DataGridView_Infos_Cartouches.RowCount - 1
            ' Same marker probe as Enable_si_pas_dattributs, limited to the revision rows, with no
            ' controls changed afterwards.
            DataGridView_Infos_Cartouches.Item("Column_Description", int).Value = "TEST-DRANERO-INEXISTANT"
        Next

        Using Outils_schema As New Class_Outils_Schema(Double_debut_schema, Str_indice, int_nombre_folio)
            Outils_schema.Teigha_Importation_info(Form_DRANERO_BrasaNix.DWG1, DataGridView_Infos_Cartouches, "")
        End Using
    End Sub

    Private Function Enable_si_attributs_nexiste_pas(ByVal DataGridView_Cartouche As DataGridView, ByVal Str_A_teste As String) As Boolean
        ' Returns True only when some row with the label holds a description other than the
        ' marker; a label that is absent, or still marked on every row, gives False. Example: the
        ' cover row is still marked and the folio row holds "12", which gives True.
        Dim bool_resultat As Boolean = True
        Dim bool_informations As Boolean = True

        For int As Integer = 0 To DataGridView_Cartouche.Rows.Count - 1
            If DataGridView_Cartouche.Item("Column_Liste", int).Value = Str_A_teste Then
                If Not DataGridView_Infos_Cartouches.Item("Column_Description", int).Value = "TEST-DRANERO-INEXISTANT" Then
                    bool_informations = False
                    Exit For
                End If
            End If
        Next

        ' bool_informations stays True only when no unmarked row was found, which turns the result
        ' to False.
        If bool_informations = True Then bool_resultat = False

        Enable_si_attributs_nexiste_pas = bool_resultat
    End Function

    Private Sub MAJ_Indice_Revision()
        ' Appends eleven rows, one for each letter A to K; each call adds eleven more.
        For i As Integer = 0 To 10
            DataGridView_Indice.Rows.Add()
        Next
    End Sub

    Public Function Trouver_Limite_dessin_DRANERO(ByRef db As Database) As Double
        ' Returned unchanged when db is Nothing or model space holds no non-dynamic
        ' "DRANERO_LIMITE" reference.
        Dim doublePosition As Double = -10000000000000
        If (db = Nothing) = False Then
            Using acTrans As Transaction = db.TransactionManager.StartTransaction()
                ' Model space is reached through the block table, and both are opened read-only.
                Using acBlkTbl As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                    Using acBlkTblRec As BlockTableRecord = CType(acTrans.GetObject( _
                                                                  acBlkTbl(BlockTableRecord.ModelSpace), _
                                                                  OpenMode.ForRead), BlockTableRecord)
                        Using BlkRef_enumerator As BlockTableRecordEnumerator = acBlkTblRec.GetEnumerator
                            ' Walks model space and stops at the first match. Errors on a single
                            ' entity are swallowed, so one unreadable object does not end the
                            ' scan.
                            While BlkRef_enumerator.MoveNext = True
                                Try
                                    Dim objID As ObjectId = BlkRef_enumerator.Current
                                    ' Opened with erased objects excluded and forced open even on
                                    ' locked layers.
                                    Using acEnt As Teigha.DatabaseServices.DBObject = acTrans.GetObject(objID, OpenMode.ForRead, False, True)
                                        'Verification d'erreur
                                        'RECHERCHER SI OBJET EST UN BLOCK
                                        Dim String_type_object As String = ""
                                        Try
                                            String_type_object = acEnt.GetType.Name
                                        Catch
                                        End Try
                                        ' Compared by exact runtime type name, so only plain
                                        ' BlockReference objects are considered, and dynamic
                                        ' blocks are skipped below.
                                        If String_type_object = "BlockReference" Then
                                            Using acBlkRef As BlockReference = acEnt
                                                Dim blockname As String = ""
                                                If acBlkRef.IsDynamicBlock = False Then
                                                    blockname = acBlkRef.Name
                                                    If blockname = "DRANERO_LIMITE" Then
                                                        ' Coordinate(0) is the X of the block's insertion
                                                        ' point.
                                                        doublePosition = acBlkRef.Position.Coordinate(0)
                                                        Exit While
                                                    End If
                                                End If
                                            End Using
                                        End If
                                    End Using
                                Catch
                                End Try
                            End While
                        End Using
                    End Using
                End Using
                ' Commits a transaction in which nothing was changed.
                acTrans.Commit()
            End Using
        End If
        Trouver_Limite_dessin_DRANERO = doublePosition
    End Function

    Private Sub DataGridView_Indice_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Indice.CellContentClick

    End Sub

    Private Sub DataGridView_Indice_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridView_Indice.KeyPress
        ' Any error during copy, cut or paste is skipped.
        On Error Resume Next
        DataGridView_Indice.RefreshEdit()
        ' Copy and paste share nbre_de_copie_Indice and liste_copier_Indice, so a paste reuses
        ' what the last copy or cut stored.
        If e.KeyChar = Chr(3) Then 'CTRL-C copy
            Dim dgvc As Class_Outils
            dgvc = New Class_Outils
            dgvc.Copier_Datagridview(DataGridView_Indice, nbre_de_copie_Indice, liste_copier_Indice)
        End If
        If e.KeyChar = Chr(22) Then 'CTRL-V paste
            Dim dgvc As Class_Outils
            dgvc = New Class_Outils
            dgvc.Coller_Datagridview(DataGridView_Indice, nbre_de_copie_Indice, liste_copier_Indice)
        End If
        If e.KeyChar = Chr(24) Then 'CTRL-X paste
            Dim dgvc As Class_Outils
            dgvc = New Class_Outils
            dgvc.Copier_Datagridview(DataGridView_Indice, nbre_de_copie_Indice, liste_copier_Indice)
            dgvc.Suppresion_valeur_cellule_Datagridview(DataGridView_Indice)
        End If
        If e.KeyChar = Chr(24) Then 'CTRL-X paste
            Dim dgvc As Class_Outils
            dgvc = New Class_Outils
            dgvc.Suppresion_valeur_cellule_Datagridview(DataGridView_Indice)
        End If

    End Sub

    Private Sub Button_Indice_Click(sender As Object, e As EventArgs) Handles Button_Indice.Click
        ' Writes the title-block and revision values into DWG1, then refreshes the last-letter
        ' label from the revision grid.
        Mise_a_jour_informations_affaire(Form_DRANERO_BrasaNix.DWG1, TextBox_numero_affaire.Text, TextBox_nom_client.Text, TextBox_service_client.Text, TextBox_titre_affaire.Text, TextBox_ss_titre_affaire.Text, TextBox_titre_plan.Text, TextBox_ss_titre_plan.Text, TextBox_numero_plan.Text)
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Mise à jour information Indice", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
        Maj_info_outils(Form_DRANERO_BrasaNix.DWG1)
        MsgBox("Mise à jour éffectuée", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Fills the dialog each time it is shown, which is how Play's visible path gets its data.
    ''' </summary>
    Private Sub Dialog_creation_maj_dossier_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Load les informations
        Information_load(Form_DRANERO_BrasaNix.DWG1)
    End Sub

    Private Sub TextBox_numero_affaire_TextChanged(sender As Object, e As EventArgs) Handles TextBox_numero_affaire.TextChanged

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Runs the checked numbering steps on demand, as Play's hidden path does.
        Reperer(Form_DRANERO_BrasaNix.DWG1)
    End Sub

    Private Sub Button_Importer_mes_blocs_Cartouche_Click(sender As Object, e As EventArgs) Handles Button_Importer_mes_blocs_Cartouche.Click
        If OpenFileDialog_DWG.ShowDialog = DialogResult.OK Then
            ' Opens the chosen file into a separate database that is never shown; Dispose in the
            ' Finally block releases it even if reading or importing fails.
            Dim DWG As Object = New Teigha.DatabaseServices.Database(False, False)
            Try
                DWG.ReadDwgFile(OpenFileDialog_DWG.FileName, FileOpenMode.OpenForReadAndAllShare, False, Nothing)

                Dim Str_nom_bloc As String
                Str_nom_bloc = InputBox("Nom du bloc à importer")
                ' Columns 1 and 0 receive the tag and the block name; the description is left for
                ' the user to type.
                Importer_attribut_bloc_Datagriview_Liste_variable(DataGridView_Infos_Cartouches, DWG, Str_nom_bloc, 1, 0, 2)
            Finally
                DWG.Dispose()
            End Try
        End If

    End Sub

    Public Sub Importer_attribut_bloc_Datagriview_Liste_variable(ByRef MyDataGridView As DataGridView, ByVal db As Database, ByVal Str_nom_bloc As String, ByVal Int_Column_Attribut As Integer, ByVal Int_Column_Name As Integer, ByVal Int_Column_Description As Integer)

        Using AcTrans As Transaction = db.TransactionManager.StartTransaction()
            Using BlkTbl As BlockTable = AcTrans.GetObject(db.BlockTableId, OpenMode.ForRead)

                For Each BtrId As Teigha.DatabaseServices.ObjectId In BlkTbl
                    Using BTRec As BlockTableRecord = CType(AcTrans.GetObject(BtrId, OpenMode.ForRead), BlockTableRecord)
                        ' Exact, case-sensitive match of the typed name against each block
                        ' definition.
                        If BTRec.Name = Str_nom_bloc Then
                            Using BTRec_bis As BlockTableRecord = CType(AcTrans.GetObject(BtrId, OpenMode.ForRead), BlockTableRecord)
                                Using BTRec_enumerator As BlockTableRecordEnumerator = BTRec_bis.GetEnumerator
                                    While BTRec_enumerator.MoveNext = True
                                        Try
                                            ' BtrId is reused to hold each entity inside the
                                            ' matched definition.
                                            BtrId = BTRec_enumerator.Current

                                            Using Ent As DBObject = AcTrans.GetObject(BtrId, OpenMode.ForRead, False, True)
                                                'Verification d'erreur
                                                'RECHERCHER SI OBJET EST UN BLOCK
                                                Dim String_type_object As String = ""
                                                Try
                                                    String_type_object = Ent.GetType.Name
                                                Catch
                                                End Try
                                                ' Only attribute definitions add rows, one per tag:
                                                ' a definition holding NUMPLAN and NUMAFF yields two
                                                ' rows.
                                                If String_type_object = "AttributeDefinition" Then
                                                    Dim obj As AttributeDefinition = Ent

                                                    Dim AUCAD_Fichier_ini As New Class_Fichier_Ini
                                                    Dim Row_index As Integer = MyDataGridView.Rows.Add
                                                    ' Written by column index rather than name, so the
                                                    ' grid's column order decides where the tag and
                                                    ' block name land.
                                                    MyDataGridView.Item(Int_Column_Attribut, Row_index).Value = obj.Tag
                                                    MyDataGridView.Item(Int_Column_Name, Row_index).Value = BTRec.Name

                                                End If
                                            End Using
                                        Catch
                                        End Try
                                    End While
                                End Using
                            End Using

                        End If
                    End Using
                Next
            End Using

        End Using

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'Sauvegarde
        Dim Str_parametre_utilisateur_DRANERO_var As String = Form_DRANERO_BrasaNix.DataGridView_traitement_a_effectuer.Item(Form_DRANERO_BrasaNix.Column_Adresse.Index, Form_DRANERO_BrasaNix.DataGridView_traitement_a_effectuer.SelectedCells(0).RowIndex).Value
        ' Same path rule as load_parametre_utilisateur, so what is saved here is what the next
        ' load reads.
        Str_parametre_utilisateur_DRANERO_var = Str_parametre_utilisateur_DRANERO_var.Replace(".dranero", "-VAR.VARPLS")
        Dim AUCAD_Fichier_INI As New Class_Fichier_Ini

        ' Saves the whole cartouche grid under "TAB-CARTOUCHE", descriptions included, although
        ' the next load clears them.
        AUCAD_Fichier_INI.Sauvegarder_datagridview_dans_plugins(Str_parametre_utilisateur_DRANERO_var, "TAB-CARTOUCHE", "VAR", DataGridView_Infos_Cartouches)
        MsgBox("OK")
    End Sub

    Private Sub DataGridView_Cartouche_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Infos_Cartouches.CellContentClick

    End Sub

    Private Sub DataGridView_Cartouche_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView_Infos_Cartouches.DataError
        ' Handling the event keeps the grid from showing its default data-error dialog.
        e.Cancel = True
    End Sub

    Private Sub Button_actu_info_Click(sender As Object, e As EventArgs) Handles Button_actu_info.Click
        ' Reloads the mapping rows from the settings file, dropping unsaved edits and all
        ' descriptions.
        load_parametre_utilisateur()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Mise à jour information Indice", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
        MsgBox("Mise à jour éffectuée", MsgBoxStyle.Information)
    End Sub

    Private Sub TabControl1_Selected(sender As Object, e As TabControlEventArgs) Handles TabControl1.Selected
        ' The second tab opens only when a fixed local key file exists; otherwise an information
        ' message is shown and the first tab is selected again.
        If e.TabPageIndex = 1 Then
            If System.IO.File.Exists("E:\INFO-DRANERO-ORDI.KEY") = False Then
                MsgBox("Vous pouvez contacter DRANERO-BrasaNix.example pour développer vos applications spécifiques" + vbCrLf + vbCrLf + "DUPONT JEAN : 01.02.03.04.05 - contact@dranero-brasanix.example", MsgBoxStyle.Information, "DRANERO-BrasaNix")
                TabControl1.SelectedTab = TabPage1
            End If
        End If
    End Sub

    Private Sub DataGridView_Indice_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Indice.CellValueChanged

    End Sub
End Class
