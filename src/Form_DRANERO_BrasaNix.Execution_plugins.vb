Option Strict Off
Option Explicit On

Partial Public Class Form_DRANERO_BrasaNix
    Inherits Form

    'Declaration PUBLIC----------------------------------------------------------------------------------------------------------------------------------------------
    Public Str_Version_Logiciel As String = "2.2.01.001"
    'Declaration PRIVE-----------------------------------------------------------------------------------------------------------------------------------------------
    Private My_Form_Les_Fonctions As New Form_Les_Fonctions
    ''' <summary>
    ''' Public and False at start, so any code holding this form can read or set it. It is separate
    ''' from My_Form_Les_Fonctions above, which the field initializer builds with every instance of
    ''' this form whether or not this flag is ever set.
    ''' </summary>
    Public Bool_affichage_My_Form_Les_Fonctions As Boolean = False

    ''' <summary>
    ''' Starts as the empty string, not Nothing, so string members such as Length can be called on
    ''' it before any path has been assigned.
    ''' </summary>
    Private str_Fichier_DRANERO_en_cours As String = ""
    ''' <summary>
    ''' Declared As Boolean, unlike bool_modification_fichier_dwg_en_cours below, so reads and
    ''' writes of it are checked at compile time instead of being late-bound.
    ''' </summary>
    Private bool_modification_fichier_dranero_en_cours As Boolean = False

    ''' <summary>
    ''' The only flag in this group that starts True; like the two public flags after it, code
    ''' outside this form can change it at any time.
    ''' </summary>
    Public bool_use_path_dossier_fct As Boolean = True
    Public bool_KEY_USB As Boolean = False
    ''' <summary>
    ''' Public and False at start. Because it is typed Boolean under Option Strict Off, a
    ''' non-Boolean value assigned from elsewhere is converted at run time rather than rejected at
    ''' compile time, and throws if that conversion fails.
    ''' </summary>
    Public Bool_en_cours_d_importation As Boolean = False
    ''' <summary>
    ''' Declared without an As clause, so this field is typed Object and holds a boxed Boolean.
    ''' Reads and comparisons on it rely on the late binding that Option Strict Off allows.
    ''' </summary>
    Private bool_modification_fichier_dwg_en_cours = False
    ''' <summary>
    ''' Public and typed Boolean, so it needs no late binding, while the Object-typed DWG flag just
    ''' above does.
    ''' </summary>
    Public Bool_bloquer_mise_a_jour_dwg As Boolean = False

    ''' <summary>
    ''' Public, while its counterpart str_BD2_value_save_temp is private, so only this one of the
    ''' pair can be read or set from outside the form. Both start as "", so a read before any
    ''' assignment gets an empty string rather than Nothing.
    ''' </summary>
    Public str_BD1_value_save_temp As String = ""
    ''' <summary>
    ''' Private Integer starting at 0; int_image_sans_besoins_de_DWG below starts at 7 instead, and
    ''' both values are set before the constructor runs.
    ''' </summary>
    Private int_image_en_cours As Integer = 0
    Private str_BD2_value_save_temp As String = ""
    ''' <summary>
    ''' RESET_texte_information_logiciel sets this back to False in the same call that empties
    ''' RichTextBox_Info_Commande_1, so a reset through that method leaves both in their starting
    ''' state.
    ''' </summary>
    Private bool_red As Boolean = False
    ''' <summary>
    ''' As a field initializer, the 7 is assigned when the form is created and is already in place
    ''' when InitializeComponent runs in the constructor.
    ''' </summary>
    Private int_image_sans_besoins_de_DWG As Integer = 7

    ''' <summary>
    ''' Field initializers run before this body, so My_Form_Les_Fonctions already exists when
    ''' InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs the step held in grid row Int_row. It reads the row's node name and hands the matching
    ''' step dialog, with Type_exe passed through unchanged, to Executer_plugin. A row of -1 or
    ''' less, an empty name or an unknown name runs nothing.
    ''' </summary>
    Private Sub Liste_BD_plugin_a_executer(ByVal Type_exe As Type_Execution_plugin, ByVal Int_row As Integer)

        ' -1 is the row index the grid gives for its column header row. Such calls, and any lower
        ' value, return at once and leave the modification flag unchanged.
        If Int_row > -1 Then
            ' Set for every row above -1, before the name is read or matched, so it stays True
            ' even when the cell is empty or no dialog below matches.
            bool_modification_fichier_dwg_en_cours = True
            ' Column_Noeud.Index is the column's position in the Columns collection, not its
            ' DisplayIndex, so dragging columns on screen does not change which cell is read.
            ' Value is Object, and Option Strict Off lets it convert to String implicitly here.
            ' Only the lower bound of Int_row is checked, so callers must pass a row below
            ' RowCount.
            Dim str_nom As String = DataGridView_Dev.Item(Column_Noeud.Index, Int_row).Value

            ' With a String, comparing to Nothing through = treats Nothing as the empty string, so
            ' both a null cell value and "" skip the whole lookup.
            If Not str_nom = Nothing Then

                ' Each candidate dialog is built only to read its Name and compare it with the
                ' node name from the grid. The first match runs and ends the method, so the order
                ' of these blocks matters: if two dialogs ever share a Name, only the earlier
                ' block is reached. A new step needs its own block here, with a Name not already
                ' used above it. A name found near the end means every earlier dialog has been
                ' constructed and disposed first, so any work a dialog constructor does runs on
                ' each lookup that passes it.
                Using Form_Nœud_Add_Colonne As New Dialog_Nœud_Add_Colonne
                    ' Name here is the Name property of the newly built dialog, so the match is
                    ' decided by the name that dialog type gives itself when constructed, not by
                    ' the Using variable's identifier. The grid cell must hold that exact string,
                    ' and = compares under the Option Compare setting in force, which with the
                    ' Binary default is case-sensitive, so a cell holding the same name in another
                    ' case matches nothing.
                    If Form_Nœud_Add_Colonne.Name = str_nom Then
                        ' Int_row is passed on so the dialog acts on the same grid row whose node
                        ' name was matched.
                        Executer_plugin(Form_Nœud_Add_Colonne, Type_exe, Int_row)
                        ' Exit Sub leaves the Using block, so the dialog is still disposed, but
                        ' only after Executer_plugin returns. Executer_plugin therefore gets a
                        ' live dialog, and nothing it keeps a reference to may be used once it has
                        ' returned.
                        Exit Sub
                    End If
                End Using
                ' If a dialog's constructor throws, the Using has no instance to dispose, the
                ' exception leaves this method, and every later candidate is skipped, so one
                ' failing constructor stops lookups of all names further down the list.
                Using Form_Nœud_ajouter_ligne As New Dialog_Nœud_ajouter_ligne
                    If Form_Nœud_ajouter_ligne.Name = str_nom Then
                        Executer_plugin(Form_Nœud_ajouter_ligne, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                ' Type_exe reaches whichever dialog matches without change. This method never
                ' reads it, so any difference between execution types comes only from code reached
                ' through Executer_plugin.
                Using Form_Nœud_effacer_db As New Dialog_Nœud_effacer_db
                    If Form_Nœud_effacer_db.Name = str_nom Then
                        Executer_plugin(Form_Nœud_effacer_db, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                ' If Executer_plugin throws, Exit Sub is never reached, but End Using still
                ' disposes the dialog as the exception passes out;
                ' bool_modification_fichier_dwg_en_cours has already been set True and is not
                ' reset.
                Using Form_Nœud_effacer_ligne As New Dialog_Nœud_effacer_ligne
                    If Form_Nœud_effacer_ligne.Name = str_nom Then
                        Executer_plugin(Form_Nœud_effacer_ligne, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                ' str_nom was read once before the first candidate, so even if a dialog
                ' constructor touches the grid, every block compares against the same original
                ' cell text.
                Using Form_Nœud_modifier_valeur_en_fonction_de_condition As New Dialog_Nœud_modifier_valeur_en_fonction_de_condition
                    If Form_Nœud_modifier_valeur_en_fonction_de_condition.Name = str_nom Then
                        Executer_plugin(Form_Nœud_modifier_valeur_en_fonction_de_condition, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                ' Constructing a dialog does not display it. Show and ShowDialog are never called
                ' in this method, so a candidate that does not match is disposed without ever
                ' appearing on screen.
                Using Form_Nœud_repere_numerique_colonne As New Dialog_Nœud_repere_numerique_colonne
                    If Form_Nœud_repere_numerique_colonne.Name = str_nom Then
                        Executer_plugin(Form_Nœud_repere_numerique_colonne, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                ' Disposing a form at End Using also disposes the controls it created, so each
                ' failed comparison frees that candidate before the next one is built, and at most
                ' one candidate is alive at a time.
                Using Form_Nœud_Reperer_une_colonne As New Dialog_Nœud_Reperer_une_colonne
                    If Form_Nœud_Reperer_une_colonne.Name = str_nom Then
                        Executer_plugin(Form_Nœud_Reperer_une_colonne, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_Sort_Gauche_droite_bas_haut As New Dialog_Nœud_Sort_Gauche_droite_bas_haut
                    If Form_Nœud_Sort_Gauche_droite_bas_haut.Name = str_nom Then
                        Executer_plugin(Form_Nœud_Sort_Gauche_droite_bas_haut, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_Trier As New Dialog_Nœud_Trier
                    ' Worked example: if the node cell of row 4 holds the Name of
                    ' Dialog_Nœud_Trier, the eight dialogs before this one are each built,
                    ' compared, found different and disposed; this ninth block matches,
                    ' Executer_plugin runs with this dialog, Type_exe and 4, and Exit Sub skips
                    ' the remaining 75 candidates.
                    If Form_Nœud_Trier.Name = str_nom Then
                        Executer_plugin(Form_Nœud_Trier, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_trier_2_colonnes As New Dialog_Nœud_trier_2_colonnes
                    If Form_Nœud_trier_2_colonnes.Name = str_nom Then
                        Executer_plugin(Form_Nœud_trier_2_colonnes, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_les_blocs As New Dialog_Nœud_les_blocs
                    If Form_Nœud_les_blocs.Name = str_nom Then
                        Executer_plugin(Form_Nœud_les_blocs, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_importer_textes_espace_model As New Dialog_Nœud_importer_textes_espace_model
                    If Form_Nœud_importer_textes_espace_model.Name = str_nom Then
                        Executer_plugin(Form_Nœud_importer_textes_espace_model, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_Texte_papier_ET_ESPACE_modele As New Dialog_Nœud_les_blocs
                    If Form_Nœud_Texte_papier_ET_ESPACE_modele.Name = str_nom Then
                        Executer_plugin(Form_Nœud_Texte_papier_ET_ESPACE_modele, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                ' Each call site here passes a different dialog type, so Executer_plugin's first
                ' parameter must accept all of them; a new dialog added to this list has to fit
                ' that parameter type as well.
                Using Form_Nœud_maj_valeur_variable As New Dialog_Nœud_maj_valeur_variable
                    If Form_Nœud_maj_valeur_variable.Name = str_nom Then
                        Executer_plugin(Form_Nœud_maj_valeur_variable, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_Variables_egal_nbr_ligne As New Dialog_Nœud_Variables_egal_nbr_ligne
                    If Form_Nœud_Variables_egal_nbr_ligne.Name = str_nom Then
                        Executer_plugin(Form_Nœud_Variables_egal_nbr_ligne, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_boite_dialogue_input As New Dialog_Nœud_boite_dialogue_input
                    If Form_Nœud_boite_dialogue_input.Name = str_nom Then
                        Executer_plugin(Form_Nœud_boite_dialogue_input, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_boite_dialogue_message As New Dialog_Nœud_boite_dialogue_message
                    If Form_Nœud_boite_dialogue_message.Name = str_nom Then
                        Executer_plugin(Form_Nœud_boite_dialogue_message, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using

                Using Form_Noeud_exploser_blocs As New Dialog_Noeud_exploser_blocs
                    ' The type and identifier here are written with "oe" where their neighbours
                    ' use "Nœud". Only the VB identifier is affected, since matching reads the
                    ' instance's Name property, so the grid cell must hold whatever Name this
                    ' dialog reports.
                    If Form_Noeud_exploser_blocs.Name = str_nom Then
                        Executer_plugin(Form_Noeud_exploser_blocs, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_lister_blocs As New Dialog_Nœud_lister_blocs
                    If Form_Nœud_lister_blocs.Name = str_nom Then
                        Executer_plugin(Form_Nœud_lister_blocs, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_lister_presentation As New Dialog_Nœud_lister_presentation
                    If Form_Nœud_lister_presentation.Name = str_nom Then
                        Executer_plugin(Form_Nœud_lister_presentation, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_Creer_PDF_presentation As New Dialog_Nœud_Creer_PDF_presentation
                    ' str_nom is used exactly as read, with no trimming, so a cell holding the
                    ' right name with extra leading or trailing spaces matches no dialog.
                    If Form_Nœud_Creer_PDF_presentation.Name = str_nom Then
                        Executer_plugin(Form_Nœud_Creer_PDF_presentation, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_creer_presentation_suivant_liste_bloc As New Dialog_Nœud_creer_presentation_suivant_liste_bloc
                    If Form_Nœud_creer_presentation_suivant_liste_bloc.Name = str_nom Then
                        Executer_plugin(Form_Nœud_creer_presentation_suivant_liste_bloc, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using

                'controles plans------------------------------------------------------------------------------------------------------
                Using Form_Nœud_controles_plans As New Dialog_Vérifications_Plans
                    ' The header comment and the variable name speak of plan checks, but the type
                    ' built is Dialog_Vérifications_Plans, and its Name is the string the grid
                    ' cell must equal.
                    If Form_Nœud_controles_plans.Name = str_nom Then
                        Executer_plugin(Form_Nœud_controles_plans, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using

                'Styles textes------------------------------------------------------------------------------------------------------
                Using Form_Nœud_MAJ_Styles_textes As New Dialog_Nœud_MAJ_Styles_textes
                    If Form_Nœud_MAJ_Styles_textes.Name = str_nom Then
                        Executer_plugin(Form_Nœud_MAJ_Styles_textes, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using


                'schema----------------------------------------------------------------------------------------------------------
                Using Form_Nœud_boite_dialogue_de_blocs As New Dialog_boite_dialoque_blocs
                    ' Header comments such as the one above group the blocks only for reading; all
                    ' blocks run in one sequence. The type built here is
                    ' Dialog_boite_dialoque_blocs, and changing the Name it reports would stop
                    ' grid rows holding the old name from reaching it.
                    If Form_Nœud_boite_dialogue_de_blocs.Name = str_nom Then
                        Executer_plugin(Form_Nœud_boite_dialogue_de_blocs, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using

                Using Form_Boite_dialogue_Attribut As New Dialog_Boite_dialogue_Attribut
                    If Form_Boite_dialogue_Attribut.Name = str_nom Then
                        Executer_plugin(Form_Boite_dialogue_Attribut, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_boite_dialogue_Présentation As New Dialog_boite_dialogue_Présentations
                    If Form_boite_dialogue_Présentation.Name = str_nom Then
                        Executer_plugin(Form_boite_dialogue_Présentation, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_blocs_sur_calque_0 As New Dialog_Nœud_blocs_sur_calque_0
                    If Form_blocs_sur_calque_0.Name = str_nom Then
                        Executer_plugin(Form_blocs_sur_calque_0, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_couleur_cotation As New Dialog_Nœud_couleur_cotation
                    If Form_Nœud_couleur_cotation.Name = str_nom Then
                        Executer_plugin(Form_Nœud_couleur_cotation, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_couleur_bloc_en_du_bloc As New Dialog_Nœud_couleur_bloc_en_du_bloc
                    ' Both sides of = are typed String, since Name is a String property and
                    ' str_nom is declared As String, so this test is a plain string comparison and
                    ' needs no late binding despite Option Strict Off.
                    If Form_Nœud_couleur_bloc_en_du_bloc.Name = str_nom Then
                        Executer_plugin(Form_Nœud_couleur_bloc_en_du_bloc, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_Maj_couleur_texte As New Dialog_Nœud_Maj_couleur_texte
                    If Form_Nœud_Maj_couleur_texte.Name = str_nom Then
                        Executer_plugin(Form_Nœud_Maj_couleur_texte, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nœud_supprimer_elements_solide As New Dialog_Nœud_supprimer_elements_solide
                    If Form_Nœud_supprimer_elements_solide.Name = str_nom Then
                        Executer_plugin(Form_Nœud_supprimer_elements_solide, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Mise_a_jour_couleur As New Dialog_Mise_a_jour_couleur
                    If Form_Mise_a_jour_couleur.Name = str_nom Then
                        Executer_plugin(Form_Mise_a_jour_couleur, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using

                Using Form_Export_excel As New Dialog_Export_Excel
                    ' Worked count: a node name that matches Dialog_Export_Excel reaches this 34th
                    ' block only after 33 earlier dialogs have each been constructed, compared and
                    ' disposed.
                    If Form_Export_excel.Name = str_nom Then
                        Executer_plugin(Form_Export_excel, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Import_Excel As New Dialog_Import_Excel
                    If Form_Import_Excel.Name = str_nom Then
                        Executer_plugin(Form_Import_Excel, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                ' Executer_plugin is called synchronously, so this method, and the caller that
                ' passed Int_row, waits until the step it starts has returned.
                Using Form_Document_Excel As New Dialog_Document_Excel
                    If Form_Document_Excel.Name = str_nom Then
                        Executer_plugin(Form_Document_Excel, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Nomenclature As New Dialog_Nomenclature
                    If Form_Nomenclature.Name = str_nom Then
                        Executer_plugin(Form_Nomenclature, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using

                Using Form_Info_groupe_Blocs As New Dialog_Info_groupe_Blocs
                    If Form_Info_groupe_Blocs.Name = str_nom Then
                        Executer_plugin(Form_Info_groupe_Blocs, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Importer_information_dynamiques As New Dialog_Importer_information_dynamiques
                    If Form_Importer_information_dynamiques.Name = str_nom Then
                        Executer_plugin(Form_Importer_information_dynamiques, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Excel_Macro As New Dialog_Excel_Macro
                    If Form_Excel_Macro.Name = str_nom Then
                        Executer_plugin(Form_Excel_Macro, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using

                'Propager REPERE--------------------------------------------------------------------------------------------------------
                Using Form_Propager_repere As New Dialog_Propager_repere
                    If Form_Propager_repere.Name = str_nom Then
                        Executer_plugin(Form_Propager_repere, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_boite_dialogue_bloc_et_attribut As New Dialog_boite_dialogue_bloc_et_attribut
                    If Form_boite_dialogue_bloc_et_attribut.Name = str_nom Then
                        Executer_plugin(Form_boite_dialogue_bloc_et_attribut, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                ' Reusing the variable name from the previous block is allowed because each Using
                ' ends its variable's scope. What this block builds, matches and runs is
                ' Dialog_les_blocs_espace_papier.
                Using Form_boite_dialogue_bloc_et_attribut As New Dialog_les_blocs_espace_papier
                    If Form_boite_dialogue_bloc_et_attribut.Name = str_nom Then
                        Executer_plugin(Form_boite_dialogue_bloc_et_attribut, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Creer_calque As New Dialog_Creer_calque
                    ' Every block passes the same three arguments in the same order: the dialog,
                    ' Type_exe and Int_row. Only the dialog changes from block to block.
                    If Form_Creer_calque.Name = str_nom Then
                        Executer_plugin(Form_Creer_calque, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Importer_description_calque As New Dialog_Importer_description_calque
                    If Form_Importer_description_calque.Name = str_nom Then
                        Executer_plugin(Form_Importer_description_calque, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                'verifier_doublon_bloc()------------------------------------------------------------------------------------------
                Using Form_Verifier_doublon_bloc As New Dialog_Verifier_doublon_bloc
                    If Form_Verifier_doublon_bloc.Name = str_nom Then
                        Executer_plugin(Form_Verifier_doublon_bloc, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Tableur As New Dialog_Tableur
                    If Form_Tableur.Name = str_nom Then
                        Executer_plugin(Form_Tableur, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                ' The dialog is passed to Executer_plugin as a local and is never stored in a
                ' field of this form here, so after End Using no field set by this method refers
                ' to the disposed instance.
                Using Form_VBA_ouvrir_dossier As New Dialog_VBA_ouvrir_dossier
                    If Form_VBA_ouvrir_dossier.Name = str_nom Then
                        Executer_plugin(Form_VBA_ouvrir_dossier, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Save_DWG As New Dialog_Save_DWG
                    ' Position in this list matters only for cost and for which block wins when
                    ' two dialogs report the same Name. Moving a block up or down does not change
                    ' what runs for a name that only one dialog reports.
                    If Form_Save_DWG.Name = str_nom Then
                        Executer_plugin(Form_Save_DWG, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Etude_electrique_USER As New Dialog_Etude_electrique_USER
                    If Form_Etude_electrique_USER.Name = str_nom Then
                        Executer_plugin(Form_Etude_electrique_USER, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_supprimer_nettoyer_dwg As New Dialog_supprimer_nettoyer
                    If Form_supprimer_nettoyer_dwg.Name = str_nom Then
                        Executer_plugin(Form_supprimer_nettoyer_dwg, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using

                Using Form_Calque_dwg As New Dialog_Calques
                    If Form_Calque_dwg.Name = str_nom Then
                        Executer_plugin(Form_Calque_dwg, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Reperer_suivant_Info As New Dialog_Reperer_suivant_Info
                    If Form_Reperer_suivant_Info.Name = str_nom Then
                        Executer_plugin(Form_Reperer_suivant_Info, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Completer_Attributs_bloc_object_suivant_possition As New Dialog_Completer_Attributs_bloc_object_suivant_possition
                    If Form_Completer_Attributs_bloc_object_suivant_possition.Name = str_nom Then
                        Executer_plugin(Form_Completer_Attributs_bloc_object_suivant_possition, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_transferet_valeur_cellule_dessous As New Dialog_transferet_valeur_cellule_dessous
                    If Form_transferet_valeur_cellule_dessous.Name = str_nom Then
                        Executer_plugin(Form_transferet_valeur_cellule_dessous, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Insertion_Bloc As New Dialog_Insertion_Bloc
                    If Form_Insertion_Bloc.Name = str_nom Then
                        Executer_plugin(Form_Insertion_Bloc, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Doublon As New Dialog_Doublon
                    If Form_Doublon.Name = str_nom Then
                        Executer_plugin(Form_Doublon, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Rechercher As New Dialog_Rechercher
                    If Form_Rechercher.Name = str_nom Then
                        Executer_plugin(Form_Rechercher, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Insertion_Attributs_dans_blocs As New Dialog_Insertion_Attributs_dans_blocs
                    ' If Dispose of a candidate that did not match throws, the exception leaves
                    ' the method at End Using, and the remaining candidates are not tried.
                    If Form_Insertion_Attributs_dans_blocs.Name = str_nom Then
                        Executer_plugin(Form_Insertion_Attributs_dans_blocs, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Message_Colonne As New Dialog_Message_Colonne
                    If Form_Message_Colonne.Name = str_nom Then
                        Executer_plugin(Form_Message_Colonne, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using

                Using Form_rechercher_remplacer As New Dialog_rechercher_remplacer
                    If Form_rechercher_remplacer.Name = str_nom Then
                        Executer_plugin(Form_rechercher_remplacer, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Aditionner_Repere As New Dialog_Aditionner_Repere
                    If Form_Aditionner_Repere.Name = str_nom Then
                        Executer_plugin(Form_Aditionner_Repere, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using form_Creer_plan_temp_suppresion_blocs As New Dialog_Creer_plan_temp_suppresion_blocs
                    ' These identifiers begin with lower-case form_ where most others use Form_.
                    ' Visual Basic identifiers are not case-sensitive, so the prefix has no
                    ' effect, and only the dialog type decides the match.
                    If form_Creer_plan_temp_suppresion_blocs.Name = str_nom Then
                        Executer_plugin(form_Creer_plan_temp_suppresion_blocs, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using form_Importer_information_schema_elec As New Dialog_Importer_information_schema_elec
                    If form_Importer_information_schema_elec.Name = str_nom Then
                        Executer_plugin(form_Importer_information_schema_elec, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using form_Vérification_schema As New Dialog_Vérification_schema
                    If form_Vérification_schema.Name = str_nom Then
                        Executer_plugin(form_Vérification_schema, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Deplacer_blocs_sur_calques_DRANERO As New Dialog_Deplacer_blocs_sur_calques_DRANERO
                    If Form_Deplacer_blocs_sur_calques_DRANERO.Name = str_nom Then
                        Executer_plugin(Form_Deplacer_blocs_sur_calques_DRANERO, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Récuperer_informations_plan_exe As New Dialog_Récuperer_informations_plan_exe
                    ' Accented identifiers like this one are ordinary VB names. Accents matter
                    ' only in the Name string the dialog reports, which must match the cell
                    ' character for character, accents included.
                    If Form_Récuperer_informations_plan_exe.Name = str_nom Then
                        Executer_plugin(Form_Récuperer_informations_plan_exe, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_MAJ_Dossier_Nomenclature As New Dialog_MAJ_Dossier_Nomenclature
                    If Form_MAJ_Dossier_Nomenclature.Name = str_nom Then
                        Executer_plugin(Form_MAJ_Dossier_Nomenclature, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_insert_image_DRANERO As New Dialog_Insertion_image_bloc_DRANERO
                    If Form_insert_image_DRANERO.Name = str_nom Then
                        Executer_plugin(Form_insert_image_DRANERO, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_MAJ_Excel As New Dialog_MAJ_Excel
                    If Form_MAJ_Excel.Name = str_nom Then
                        Executer_plugin(Form_MAJ_Excel, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_creation_maj_dossier As New Dialog_creation_maj_dossier
                    If Form_creation_maj_dossier.Name = str_nom Then
                        Executer_plugin(Form_creation_maj_dossier, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using


                Using form_creer_fichier_dwg As New Dialog_creer_fichier_dwg
                    If form_creer_fichier_dwg.Name = str_nom Then
                        Executer_plugin(form_creer_fichier_dwg, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Version_DWG As New Dialog_Version_DWG
                    ' A dialog that reports an empty Name can never match here, because an empty
                    ' or Nothing cell returns before this list is reached.
                    If Form_Version_DWG.Name = str_nom Then
                        Executer_plugin(Form_Version_DWG, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                ' The local has the same name as its type, so inside this block Dialog_Réduire_DWG
                ' refers to the instance, not the type.
                Using Dialog_Réduire_DWG As New Dialog_Réduire_DWG
                    If Dialog_Réduire_DWG.Name = str_nom Then
                        Executer_plugin(Dialog_Réduire_DWG, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Propager_couleur As New Dialog_Propager_couleur
                    If Form_Propager_couleur.Name = str_nom Then
                        Executer_plugin(Form_Propager_couleur, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Importer_texte_bloc_dans_attributs As New Dialog_Importer_texte_bloc_dans_attributs
                    If Form_Importer_texte_bloc_dans_attributs.Name = str_nom Then
                        Executer_plugin(Form_Importer_texte_bloc_dans_attributs, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using

                Using Form_Transfert_Attributs_zone As New Dialog_Transfert_Attributs_zone
                    If Form_Transfert_Attributs_zone.Name = str_nom Then
                        Executer_plugin(Form_Transfert_Attributs_zone, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using

                Using Form_Bounding_box As New Dialog_Bounding_box
                    ' Worked count: a name matching Dialog_Bounding_box, the 78th candidate, costs
                    ' 77 constructions and disposals of earlier dialogs before this comparison
                    ' runs.
                    If Form_Bounding_box.Name = str_nom Then
                        Executer_plugin(Form_Bounding_box, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Calcul As New Dialog_Calcul
                    If Form_Calcul.Name = str_nom Then
                        Executer_plugin(Form_Calcul, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Zone_Impression_Dossier As New Dialog_Zone_Impression_Dossier
                    If Form_Zone_Impression_Dossier.Name = str_nom Then
                        Executer_plugin(Form_Zone_Impression_Dossier, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Synchroniser_Position_Attributs As New Dialog_Synchroniser_Position_Attributs
                    If Form_Synchroniser_Position_Attributs.Name = str_nom Then
                        Executer_plugin(Form_Synchroniser_Position_Attributs, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_QR_CODE As New Dialog_QR_CODE
                    If Form_QR_CODE.Name = str_nom Then
                        Executer_plugin(Form_QR_CODE, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                Using Form_Zones_Info As New Dialog_Zones_Info
                    If Form_Zones_Info.Name = str_nom Then
                        Executer_plugin(Form_Zones_Info, Type_exe, Int_row)
                        Exit Sub
                    End If
                End Using
                ' Last candidate. A node name that matches none of the dialogs ends here with
                ' nothing run and no message, while the modification flag set above stays True.
                Using Form_Elements_Groupes As New Dialog_Elements_Groupes
                    ' Worked count: a node name that matches only this dialog is reached after 83
                    ' earlier dialogs have each been constructed and disposed, and an unknown name
                    ' constructs and disposes all 84 in turn before the method returns normally.
                    If Form_Elements_Groupes.Name = str_nom Then
                        Executer_plugin(Form_Elements_Groupes, Type_exe, Int_row)
                        ' Nothing follows this block inside the method, so leaving through Exit
                        ' Sub here ends the method the same way that reaching End Sub would.
                        Exit Sub
                    End If
                End Using
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears the command information box and resets bool_red in the same call. After a reset
    ''' through this method, bool_red no longer carries over from the text that was just removed.
    ''' </summary>
    Public Sub RESET_texte_information_logiciel()
        ' Code that clears RichTextBox_Info_Commande_1 directly instead of calling this method
        ' leaves bool_red at its previous value.
        RichTextBox_Info_Commande_1.Text = ""
        ' Reset after the text is cleared, so if the Text assignment throws, bool_red keeps its
        ' old value.
        bool_red = False
    End Sub

End Class
