''' <summary>
''' Builds and serves a two-level tree of tool entries: top-level category nodes, each holding child
''' nodes whose key is a dialog form's Name and whose caption is its Text. Load calls Creer_fonction
''' once, and because a user close only hides the window, the tree is kept for later calls. Pressing
''' a button on a child node and then leaving the tree with the pointer starts a copy drag carrying
''' that node's level, caption and key. A flag set on mouse down and cleared on mouse up or after
''' the drag decides whether leaving the tree starts that drag. Public lookups convert between
''' caption and key and fill a grid combo column with every caption; all of them read the live tree,
''' so they return empty results until Load has built it.
''' </summary>
Public Class Form_Les_Fonctions
    ''' <summary>
    ''' Clearing the selection whenever a root node is chosen means only child entries stay
    ''' selected, so a drag started in MouseLeave never carries a category node.
    ''' </summary>
    Private Sub treeView_Outils_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles treeView_Outils.AfterSelect
        If e.Node.Level = 0 Then treeView_Outils.SelectedNode = Nothing
    End Sub

    ''' <summary>
    ''' Tracks a pending drag: true from mouse down until mouse up or until a drag has run, so
    ''' leaving the tree without a press held starts nothing.
    ''' </summary>
    Dim bool_click_bouton_down As Boolean = False

    Private Sub treeView_Outils_MouseLeave(sender As Object, e As EventArgs) Handles treeView_Outils.MouseLeave
        ' Any error in the drag setup is skipped and the next statement runs, so the flag at the
        ' end of the block is still cleared.
        On Error Resume Next
        If bool_click_bouton_down Then

            If Not treeView_Outils.SelectedNode Is Nothing Then

                ' The bound 2 gives three slots; receivers rely on this order: level, caption,
                ' then key.
                Dim obj_array(2) As Object
                obj_array(0) = treeView_Outils.SelectedNode.Level
                obj_array(1) = treeView_Outils.SelectedNode.Text
                obj_array(2) = treeView_Outils.SelectedNode.Name
                Dim Ob As New System.Windows.Forms.DataObject()
                ' Receivers must request DataFormats.FileDrop and cast the result back to an
                ' Object array to read the three values.
                Ob.SetData(DataFormats.FileDrop, obj_array)
                ' DoDragDrop does not return until the drop completes or is cancelled; only then
                ' is the flag cleared, so a later leave without a new press does not start a
                ' second drag.
                treeView_Outils.DoDragDrop(Ob, DragDropEffects.Copy)
                bool_click_bouton_down = False
            End If
        End If
    End Sub

    Private Sub treeView_Outils_MouseDown(sender As Object, e As MouseEventArgs) Handles treeView_Outils.MouseDown
        ' Arms the drag; the actual drag is deferred until the pointer leaves the tree.
        bool_click_bouton_down = True
    End Sub

    Private Sub treeView_Outils_MouseUp(sender As Object, e As MouseEventArgs) Handles treeView_Outils.MouseUp
        ' Releasing inside the tree disarms the drag, so a plain click never turns into a drag on
        ' the next leave.
        bool_click_bouton_down = False
    End Sub

    Private Sub treeView_Outils_DragEnter(sender As Object, e As DragEventArgs) Handles treeView_Outils.DragEnter
        ' Items dragged over this tree are offered as a copy.
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub treeView_Outils_DragOver(sender As Object, e As DragEventArgs) Handles treeView_Outils.DragOver
        ' Echoes whatever the source allows; for drags started here that is Copy.
        e.Effect = e.AllowedEffect
    End Sub

    ''' <summary>
    ''' Searches child nodes only, so category captions never match. The loop has no early exit: if
    ''' two children share a caption, the last one in tree order wins, and an unknown caption
    ''' returns an empty string. For example, passing a dialog's Text returns the Name that
    ''' Ajouter_node_fonction stored as that node's key.
    ''' </summary>
    Public Function Récupérer_name_fonction(ByVal Str_texte_fonction As String) As String
        Dim name_fonction As String = ""
        For i = 0 To treeView_Outils.Nodes.Count - 1
            For j = 0 To treeView_Outils.Nodes(i).Nodes.Count - 1
                If Str_texte_fonction = treeView_Outils.Nodes(i).Nodes(j).Text Then name_fonction = treeView_Outils.Nodes(i).Nodes(j).Name
            Next
        Next
        Return name_fonction
    End Function

    ''' <summary>
    ''' Reverse of Récupérer_name_fonction: matches the stored key and returns the caption. It also
    ''' checks children only, lets the last match win and returns an empty string when nothing
    ''' matches.
    ''' </summary>
    Public Function Récupérer_texte_fonction(ByVal Str_NAME_fonction As String) As String
        Dim Texte_fonction As String = ""
        For i = 0 To treeView_Outils.Nodes.Count - 1

            For j = 0 To treeView_Outils.Nodes(i).Nodes.Count - 1
                If Str_NAME_fonction = treeView_Outils.Nodes(i).Nodes(j).Name Then Texte_fonction = treeView_Outils.Nodes(i).Nodes(j).Text
            Next
        Next
        Return Texte_fonction
    End Function

    ''' <summary>
    ''' Each category is added with identical key and caption before any of its children, because
    ''' Ajouter_node_fonction finds the parent by that key. The order of the calls is the order
    ''' shown in the tree and in the combo list.
    ''' </summary>
    Public Sub Creer_fonction()

        ''''' MODIFICATIONS BASES DE DONNEES
        treeView_Outils.Nodes.Add("MODIFICATIONS BASES DE DONNEES", "MODIFICATIONS BASES DE DONNEES")
        ' Only the Name and Text of each form argument are read; the form itself is not shown
        ' here.
        Ajouter_node_fonction("MODIFICATIONS BASES DE DONNEES", Dialog_Nœud_Add_Colonne)
        Ajouter_node_fonction("MODIFICATIONS BASES DE DONNEES", Dialog_Nœud_ajouter_ligne)
        Ajouter_node_fonction("MODIFICATIONS BASES DE DONNEES", Dialog_Nœud_effacer_db)
        Ajouter_node_fonction("MODIFICATIONS BASES DE DONNEES", Dialog_Nœud_effacer_ligne)
        Ajouter_node_fonction("MODIFICATIONS BASES DE DONNEES", Dialog_Nœud_modifier_valeur_en_fonction_de_condition)
        Ajouter_node_fonction("MODIFICATIONS BASES DE DONNEES", Dialog_Nœud_Reperer_une_colonne)
        Ajouter_node_fonction("MODIFICATIONS BASES DE DONNEES", Dialog_Calques)
        Ajouter_node_fonction("MODIFICATIONS BASES DE DONNEES", Dialog_Reperer_suivant_Info)
        Ajouter_node_fonction("MODIFICATIONS BASES DE DONNEES", Dialog_transferet_valeur_cellule_dessous)
        Ajouter_node_fonction("MODIFICATIONS BASES DE DONNEES", Dialog_Calcul)

        ''''' TRIER BASES DE DONNEES
        treeView_Outils.Nodes.Add("TRIER BASES DE DONNEES", "TRIER BASES DE DONNEES")
        Ajouter_node_fonction("TRIER BASES DE DONNEES", Dialog_Nœud_Sort_Gauche_droite_bas_haut)
        Ajouter_node_fonction("TRIER BASES DE DONNEES", Dialog_Nœud_Trier)
        Ajouter_node_fonction("TRIER BASES DE DONNEES", Dialog_Nœud_trier_2_colonnes)

        ''''' SAISINE ELEMENTS  ESPACE MODEL
        treeView_Outils.Nodes.Add("IMPORTER ELEMENTS DE L'ESPACE MODEL", "IMPORTER ELEMENTS DE L'ESPACE MODEL")
        Ajouter_node_fonction("IMPORTER ELEMENTS DE L'ESPACE MODEL", Dialog_Nœud_les_blocs)
        Ajouter_node_fonction("IMPORTER ELEMENTS DE L'ESPACE MODEL", Dialog_Nœud_importer_textes_espace_model)
        Ajouter_node_fonction("IMPORTER ELEMENTS DE L'ESPACE MODEL", Dialog_Importer_information_dynamiques)
        Ajouter_node_fonction("IMPORTER ELEMENTS DE L'ESPACE MODEL", Dialog_Completer_Attributs_bloc_object_suivant_possition)
        Ajouter_node_fonction("IMPORTER ELEMENTS DE L'ESPACE MODEL", Dialog_Bounding_box)

        ''''' GERER LES VARIABLES
        treeView_Outils.Nodes.Add("LES VARIABLES", "LES VARIABLES")
        Ajouter_node_fonction("LES VARIABLES", Dialog_Nœud_maj_valeur_variable)
        Ajouter_node_fonction("LES VARIABLES", Dialog_Nœud_Variables_egal_nbr_ligne)

        ''''' LES FENETRES
        treeView_Outils.Nodes.Add("LES FENETRES", "LES FENETRES")
        Ajouter_node_fonction("LES FENETRES", Dialog_Nœud_boite_dialogue_input)
        Ajouter_node_fonction("LES FENETRES", Dialog_Nœud_boite_dialogue_message)

        Ajouter_node_fonction("LES FENETRES", Dialog_boite_dialoque_blocs)
        Ajouter_node_fonction("LES FENETRES", Dialog_Boite_dialogue_Attribut)
        Ajouter_node_fonction("LES FENETRES", Dialog_boite_dialogue_Présentations)
        Ajouter_node_fonction("LES FENETRES", Dialog_boite_dialogue_bloc_et_attribut)
        Ajouter_node_fonction("LES FENETRES", Dialog_Save_DWG)
        Ajouter_node_fonction("LES FENETRES", Dialog_Message_Colonne)

        Ajouter_node_fonction("LES FENETRES", Dialog_creer_fichier_dwg)

        ''''' INFO SUR LE FICHIER DWG
        treeView_Outils.Nodes.Add("INFO FICHIER DWG", "INFO FICHIER DWG")
        Ajouter_node_fonction("INFO FICHIER DWG", Dialog_Nœud_lister_blocs)
        Ajouter_node_fonction("INFO FICHIER DWG", Dialog_Nœud_lister_presentation)

        Ajouter_node_fonction("INFO FICHIER DWG", Dialog_les_blocs_espace_papier)
        Ajouter_node_fonction("INFO FICHIER DWG", Dialog_Creer_calque)
        Ajouter_node_fonction("INFO FICHIER DWG", Dialog_Importer_description_calque)
        Ajouter_node_fonction("INFO FICHIER DWG", Dialog_Version_DWG)


        ''''' LES PRESENTATIONS / IMPRESSIONS
        treeView_Outils.Nodes.Add("LES PRESENTATIONS / IMPRESSIONS", "LES PRESENTATIONS / IMPRESSIONS")

        Ajouter_node_fonction("LES PRESENTATIONS / IMPRESSIONS", Dialog_Nœud_creer_presentation_suivant_liste_bloc)
        Ajouter_node_fonction("LES PRESENTATIONS / IMPRESSIONS", Dialog_Nœud_Creer_PDF_presentation)


        ''''' LES OUTILS PRECONCUES
        treeView_Outils.Nodes.Add("LES OUTILS PRECONCUES", "LES OUTILS PRECONCUES")
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Vérifications_Plans)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Nœud_MAJ_Styles_textes)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Nomenclature)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Tableur)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_VBA_ouvrir_dossier)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Etude_electrique_USER)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Insertion_Bloc)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Doublon)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Rechercher)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Creer_plan_temp_suppresion_blocs)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Importer_information_schema_elec)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Vérification_schema)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Deplacer_blocs_sur_calques_DRANERO)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Récuperer_informations_plan_exe)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_MAJ_Dossier_Nomenclature)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Insertion_image_bloc_DRANERO)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Importer_texte_bloc_dans_attributs)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Synchroniser_Position_Attributs)
        Ajouter_node_fonction("LES OUTILS PRECONCUES", Dialog_Zone_Impression_Dossier)

        ' NOEUDS MODIF DWG ESPACE MODEL
        treeView_Outils.Nodes.Add("MODIFCATIONS ELEMENTS DWG", "MODIFCATIONS ELEMENTS DWG")
        Ajouter_node_fonction("MODIFCATIONS ELEMENTS DWG", Dialog_Nœud_blocs_sur_calque_0)
        Ajouter_node_fonction("MODIFCATIONS ELEMENTS DWG", Dialog_Nœud_couleur_bloc_en_du_bloc)
        Ajouter_node_fonction("MODIFCATIONS ELEMENTS DWG", Dialog_Nœud_couleur_cotation)
        Ajouter_node_fonction("MODIFCATIONS ELEMENTS DWG", Dialog_Nœud_Maj_couleur_texte)
        Ajouter_node_fonction("MODIFCATIONS ELEMENTS DWG", Dialog_Nœud_supprimer_elements_solide)
        Ajouter_node_fonction("MODIFCATIONS ELEMENTS DWG", Dialog_Mise_a_jour_couleur)
        Ajouter_node_fonction("MODIFCATIONS ELEMENTS DWG", Dialog_Verifier_doublon_bloc)
        Ajouter_node_fonction("MODIFCATIONS ELEMENTS DWG", Dialog_supprimer_nettoyer)
        Ajouter_node_fonction("MODIFCATIONS ELEMENTS DWG", Dialog_Noeud_exploser_blocs)
        Ajouter_node_fonction("MODIFCATIONS ELEMENTS DWG", Dialog_Insertion_Attributs_dans_blocs)
        Ajouter_node_fonction("MODIFCATIONS ELEMENTS DWG", Dialog_rechercher_remplacer)
        Ajouter_node_fonction("MODIFCATIONS ELEMENTS DWG", Dialog_Réduire_DWG)
        Ajouter_node_fonction("MODIFCATIONS ELEMENTS DWG", Dialog_QR_CODE)


        ''''' EXCEL
        treeView_Outils.Nodes.Add("EXCEL", "EXCEL")
        Ajouter_node_fonction("EXCEL", Dialog_Export_Excel)
        Ajouter_node_fonction("EXCEL", Dialog_Import_Excel)
        Ajouter_node_fonction("EXCEL", Dialog_Document_Excel)
        Ajouter_node_fonction("EXCEL", Dialog_Excel_Macro)
        Ajouter_node_fonction("EXCEL", Dialog_MAJ_Excel)

        ' NOEUDS GROUPES
        treeView_Outils.Nodes.Add("LES GROUPES", "LES GROUPES")
        Ajouter_node_fonction("LES GROUPES", Dialog_Info_groupe_Blocs)
        Ajouter_node_fonction("LES GROUPES", Dialog_Propager_repere)
        Ajouter_node_fonction("LES GROUPES", Dialog_Aditionner_Repere)
        Ajouter_node_fonction("LES GROUPES", Dialog_Propager_couleur)
        Ajouter_node_fonction("LES GROUPES", Dialog_Elements_Groupes)

        ' Dossier DWG
        treeView_Outils.Nodes.Add("DOSSIER DWG", "DOSSIER DWG")
        Ajouter_node_fonction("DOSSIER DWG", Dialog_creation_maj_dossier)

        ' ZONES DWG
        treeView_Outils.Nodes.Add("ZONES DWG", "ZONES DWG")
        Ajouter_node_fonction("ZONES DWG", Dialog_Transfert_Attributs_zone)
        Ajouter_node_fonction("ZONES DWG", Dialog_Zones_Info)

    End Sub
    ''' <summary>
    ''' My_form is typed Object, so Name and Text are resolved by late binding at run time. Any
    ''' object that exposes both properties can be passed.
    ''' </summary>
    Private Sub Ajouter_node_fonction(ByVal Str_nom_node As String, My_form As Object)
        ' Looks up the category by key; if no category was added under Str_nom_node, Item returns
        ' Nothing and the call fails. The child is added with key = form Name and caption = form
        ' Text.
        treeView_Outils.Nodes.Item(Str_nom_node).Nodes.Add(My_form.Name, My_form.Text)
    End Sub

    ''' <summary>
    ''' A close by the user is cancelled and the window is only hidden. Load therefore runs once,
    ''' the tree is built a single time, and the lookups stay usable by other screens.
    ''' </summary>
    Private Sub Form_Les_Fonctions_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close requested by the user is turned into a hide; other close reasons let the
        ' form close.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
        ' Runs for every close reason, so the display flag on the other form is cleared whether
        ' the window is hidden or really closing.
        Form_DRANERO_BrasaNix.Bool_affichage_My_Form_Les_Fonctions = False
    End Sub

    Private Sub Form_Les_Fonctions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load runs on the first show only, because later closes just hide the form; this keeps
        ' the categories from being added twice.
        Creer_fonction()
    End Sub

    ''' <summary>
    ''' Fills the column with every child caption in tree order and leaves out the categories. A
    ''' value chosen in a grid cell can therefore be mapped back to a key with
    ''' Récupérer_name_fonction. If the tree is still empty, the column is left empty.
    ''' </summary>
    Public Sub Completer_combobox_fonction(ByRef Combobox_datagridview As DataGridViewComboBoxColumn)

        ' Clearing first means repeated calls replace the list instead of appending duplicates.
        Combobox_datagridview.Items.Clear()

        For i = 0 To treeView_Outils.Nodes.Count - 1
            For j = 0 To treeView_Outils.Nodes(i).Nodes.Count - 1
                Combobox_datagridview.Items.Add(treeView_Outils.Nodes(i).Nodes(j).Text)
            Next
        Next

    End Sub
End Class
