' Reads entities from a Teigha drawing database and writes what it finds into a DataGridView whose
' rows are keyed by the handle string in the "DRANERO-HANDLE" column. Each routine that reads the
' drawing opens its own transaction and walks model space, the current space or the group
' dictionary. It matches entities to grid rows by comparing handle strings, so the grid must
' already hold the rows before these routines run. Récupérer_information_groupe hands each fellow
' group member to Recupere_et_assemnble_les_donnes, while a ComboBox gathers the handles already
' read and Bool_verifier_presence checks it. Recréer_des_blocs_unitaires is the one routine whose
' shown code changes the drawing, and it commits its transaction.
Imports Teigha.DatabaseServices

Partial Public Class Class_Attributs
    Implements IDisposable

#Region "INFORMATIONS DYNAMIQUE "

    ''' <summary>
    ''' For each dynamic block reference in model space whose handle is found in the grid, this
    ''' writes a status line and passes the reference and its row index to
    ''' Importer_DYNAMIQUE_dans_datagridview. Rows are found by a linear scan per reference, so the
    ''' work grows with the number of entities times the number of rows.
    ''' </summary>
    Public Sub Importer_Information_Dynamique(db As Database, ByRef DataGridView_Blocs As DataGridView)
        Using Tr_03 As Transaction = db.TransactionManager.StartTransaction
            Using BlocTable1 As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                ' Only model space is walked; references in paper-space layouts are never matched,
                ' even when their handles are in the grid.
                Using btr As BlockTableRecord = Tr_03.GetObject(BlocTable1(BlockTableRecord.ModelSpace), OpenMode.ForRead)
                    For Each objid As ObjectId In btr
                        Try
                            ' The last argument forces entities on locked layers to open, and the
                            ' third keeps erased ones closed. Any failure for one entity is
                            ' swallowed by the surrounding Try, so the scan moves on to the next
                            ' entity.
                            Using obj As DBObject = Tr_03.GetObject(objid, OpenMode.ForRead, False, True)
                                Dim str_nom_bloc As String = ""
                                Try
                                    str_nom_bloc = obj.GetType().Name
                                Catch
                                End Try
                                ' Comparing the short type name keeps only objects whose exact
                                ' type is BlockReference; derived types such as Table or
                                ' MInsertBlock report another name and are skipped.
                                If str_nom_bloc = "BlockReference" Then
                                    Using obj_blk_ref As BlockReference = obj
                                        If obj_blk_ref.IsDynamicBlock = True Then
                                            Dim str_Handle_obj_blk_ref As String = obj_blk_ref.Handle.ToString
                                            For ligne_data As Integer = 0 To DataGridView_Blocs.Rows.Count - 1
                                                ' The cell Value is an Object compared with a
                                                ' String, so an empty cell never equals a handle.
                                                ' Exit For below stops at the first row with this
                                                ' handle, so later rows with the same handle are
                                                ' left untouched.
                                                If DataGridView_Blocs("DRANERO-HANDLE", ligne_data).Value = str_Handle_obj_blk_ref Then
                                                    Dim str_nom_bloc_ligne As String = DataGridView_Blocs("DRANERO-NOM_BLOC", ligne_data).Value
                                                    ' The status text shows the row's handle and its
                                                    ' DRANERO-NOM_BLOC value, for example "(1A3F) -
                                                    ' PORTE" for a row holding that handle and name.
                                                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importation info Dynamiques : (" & DataGridView_Blocs("DRANERO-HANDLE", ligne_data).Value & ") - " & str_nom_bloc_ligne, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                                    Importer_DYNAMIQUE_dans_datagridview(obj_blk_ref, DataGridView_Blocs, ligne_data)
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End Using
                                End If
                            End Using
                        Catch
                        End Try
                    Next
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Converts each model-space block reference whose handle is listed in the grid into a static
    ''' block named after its own handle string; for example, the reference with handle 2B4 gets a
    ''' block definition called "2B4". An exception from ConvertToStaticBlock or from any other step
    ''' is swallowed per entity, and the scan continues.
    ''' </summary>
    Public Sub Recréer_des_blocs_unitaires(db As Database, ByRef DataGridView_Blocs As DataGridView)
        Using Tr_03 As Transaction = db.TransactionManager.StartTransaction
            Using BlocTable1 As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                Using btr As BlockTableRecord = Tr_03.GetObject(BlocTable1(BlockTableRecord.ModelSpace), OpenMode.ForRead)
                    For Each objid As ObjectId In btr
                        Try
                            ' Opened for write because ConvertToStaticBlock modifies the
                            ' reference; every model-space object is opened this way, not only the
                            ' listed ones.
                            Using obj As DBObject = Tr_03.GetObject(objid, OpenMode.ForWrite, False, True)
                                Dim str_nom_bloc As String = ""
                                Try
                                    str_nom_bloc = obj.GetType().Name
                                Catch
                                End Try
                                ' The exact short type name is tested, so derived types such as
                                ' Table are never converted.
                                If str_nom_bloc = "BlockReference" Then
                                    Using obj_blk_ref As BlockReference = obj
                                        Dim str_Handle_obj_blk_ref As String = obj_blk_ref.Handle.ToString
                                        ' There is no Exit For here, so every row carrying this
                                        ' handle triggers its own conversion call and status line.
                                        For ligne_data As Integer = 0 To DataGridView_Blocs.Rows.Count - 1
                                            If DataGridView_Blocs("DRANERO-HANDLE", ligne_data).Value = str_Handle_obj_blk_ref Then
                                                obj_blk_ref.ConvertToStaticBlock(str_Handle_obj_blk_ref)
                                                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Création statique bloc: " + str_Handle_obj_blk_ref, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                            End If
                                        Next
                                    End Using
                                End If
                            End Using
                        Catch
                        End Try
                    Next
                End Using
            End Using
            ' The commit keeps the conversions; disposing the transaction without it would roll
            ' every ConvertToStaticBlock back.
            Tr_03.Commit()
        End Using
    End Sub

#End Region

#Region "RECUPERER INFO GROUPE"

    ''' <summary>
    ''' Appends the names of all groups containing each listed entity to that entity's
    ''' "DRANERO-GROUPE" cell.
    ''' </summary>
    Private Sub Ajouter_information_groupe(db_DWG As Database, ByRef DataGridView_Blocs As DataGridView, Bool_Plusieurs_groupes As Boolean, Bool_description_groupe As Boolean)
        ' Any runtime error skips the failing statement and execution continues with the next one
        ' instead of leaving the method, so no error ever reaches the caller.
        On Error Resume Next
        Dim int_numero_colonne_nom_bloc As Integer = -1
        Using Transaction_Group As TransactionManager = db_DWG.TransactionManager
            Using trans_Info_group As Transaction = Transaction_Group.StartTransaction()
                'Ouverture dictionaire groupe
                Using dictionnaireGroupe As DBDictionary = db_DWG.GroupDictionaryId.GetObject(OpenMode.ForWrite, False, True)
                    ' Each dictionary entry is one named group, visited in dictionary order; that
                    ' order decides the order of the names appended to a cell.
                    For Each obj As DBDictionaryEntry In dictionnaireGroupe
                        ' Recupere la reference du groupe actuel
                        Dim idref As ObjectId = obj.Value
                        Using obg As DBObject = trans_Info_group.GetObject(idref, OpenMode.ForWrite, False, True)
                            Dim grp As Group = obg
                            Dim Str_nom_groupe As String = ""
                            ' With descriptions enabled, a non-empty description replaces the
                            ' group name, and an empty or missing one falls back to the name. For
                            ' example, group "G1" described as "Façade nord" appends "Façade
                            ' nord"; with no description it appends "G1".
                            If Bool_description_groupe = True Then
                                If grp.Description = vbNullString Then
                                    Str_nom_groupe = grp.Name
                                Else
                                    If grp.Description = "" Then
                                        Str_nom_groupe = grp.Name
                                    Else
                                        Str_nom_groupe = grp.Description
                                    End If
                                End If
                            Else
                                Str_nom_groupe = grp.Name
                            End If
                            ' GetAllEntityIds gives the member ObjectIds; for an empty group
                            ' UBound returns -1 and the loop below does not run.
                            Dim Tableau_handle_groupe As Object = grp.GetAllEntityIds()
                            Dim handlegroupe As String
                            For i = 0 To UBound(Tableau_handle_groupe)
                                handlegroupe = Tableau_handle_groupe(i).handle.ToString
                                ' Finds the first row whose handle string equals this member's;
                                ' Exit For keeps one member from being written to several rows
                                ' that share its handle.
                                For ligne_data As Integer = 0 To DataGridView_Blocs.Rows.Count - 1
                                    Dim Str_handle_dangs_DataGridView_Blocs As String = DataGridView_Blocs("DRANERO-HANDLE", ligne_data).Value

                                    If handlegroupe = Str_handle_dangs_DataGridView_Blocs Then
                                        If Bool_Plusieurs_groupes = True Then
                                            ' Names are appended with a trailing "/#/", and an
                                            ' unset cell concatenates as an empty string. A block
                                            ' in groups G1 and G2 therefore ends with
                                            ' "G1/#/G2/#/". Nothing clears the cell first, so a
                                            ' second run appends the same names again.
                                            DataGridView_Blocs("DRANERO-GROUPE", ligne_data).Value = DataGridView_Blocs("DRANERO-GROUPE", ligne_data).Value & Str_nom_groupe & "/#/"
                                            Dim str_nom_bloc As String = DataGridView_Blocs("DRANERO-NOM_BLOC", ligne_data).Value
                                            ' This status line shows the row index, not the
                                            ' handle, followed by the block name.
                                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importation info Groupes : (" & ligne_data & ") - " & str_nom_bloc, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                        Else
                                            ' When Bool_Plusieurs_groupes is False, nothing is
                                            ' written to the cell and a message box appears for
                                            ' every matched member, blocking until it is
                                            ' dismissed.
                                            MsgBox("Fonctionnement 1 groupe supprimé, contacter DRANERO - ATT 574")
                                        End If
                                        Exit For
                                    End If
                                Next
                            Next
                        End Using
                    Next
                End Using
                ' The groups were opened for write, but nothing in this method changes them; the
                ' commit closes the transaction.
                trans_Info_group.Commit()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Gathers, into row Int_row, the attributes and texts of the other entities that share a group
    ''' with that row's handle. Member handles not yet in Liste_handle_save are passed to
    ''' Recupere_et_assemnble_les_donnes, which adds the handles it reads to that same list. An
    ''' entity that shares several groups with the row is therefore read only once.
    ''' </summary>
    Public Sub Récupérer_information_groupe(ByRef DataGridView_Blocs As DataGridView, Int_row As Integer, ByRef db As Database)

        ' This handle is the key for every group lookup below; an empty cell matches no member.
        Dim Str_Handle_bloc_pointe As String = DataGridView_Blocs("DRANERO-HANDLE", Int_row).Value

        ' Déclaration objet combobox pour sauvegarder la liste des handles déjà traités
        Dim Liste_handle_save As New ComboBox
        ' Recherche l'entité
        Using Transaction_Group As TransactionManager = db.TransactionManager
            Using trans_Info_group As Transaction = Transaction_Group.StartTransaction()
                'Ouverture dictionaire groupe
                Using dictionnaireGroupe As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite)
                    ' Every group in the drawing is scanned, because the pointed handle may belong
                    ' to several groups.
                    For Each entree As DBDictionaryEntry In dictionnaireGroupe
                        'Recupere la reference du groupe actuel
                        Dim idref As ObjectId = entree.Value
                        Using Groupe_dyn1 As DBObject = trans_Info_group.GetObject(idref, OpenMode.ForWrite, False, True)
                            Dim group1 As Group = Groupe_dyn1
                            Dim Tableau_handle_groupe As Object = group1.GetAllEntityIds()
                            ' The inner j loop runs only for a group that lists the row's own
                            ' handle among its members.
                            For i = 0 To UBound(Tableau_handle_groupe)
                                Dim Handle_bloc_dans_groupe As String = Tableau_handle_groupe(i).handle.ToString
                                If Str_Handle_bloc_pointe = Handle_bloc_dans_groupe Then
                                    For j = 0 To UBound(Tableau_handle_groupe)
                                        ' Checking the saved list first avoids re-reading members
                                        ' already collected through an earlier group.
                                        If Bool_verifier_presence(Liste_handle_save, Tableau_handle_groupe(j).handle.ToString) = False Then
                                            ' The row's own handle is excluded so its data is not
                                            ' copied back into its own row.
                                            If Tableau_handle_groupe(j).handle.ToString <> Str_Handle_bloc_pointe Then
                                                ' Each call starts its own transaction, nested
                                                ' inside trans_Info_group, and scans the whole
                                                ' current space to find this one handle.
                                                Recupere_et_assemnble_les_donnes(DataGridView_Blocs, Int_row, db, Liste_handle_save, Tableau_handle_groupe(j).handle.ToString)
                                            End If
                                        End If
                                    Next
                                End If
                            Next
                        End Using
                    Next
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Finds the entity with handle Str_Handle_bloc_dans_groupe in the current space and appends
    ''' its data to row Int_row. Attribute values of a block reference go to GROUPE-&lt;tag&gt;
    ''' columns, while MText contents and DBText strings go to GROUPE-TEXTE. Columns are created on
    ''' first use as read-only, light grey and not auto-sized, and entities of any other type are
    ''' ignored.
    ''' </summary>
    Private Sub Recupere_et_assemnble_les_donnes(ByRef DataGridView_Blocs As DataGridView, Int_row As Integer, ByRef db As Database, ByRef Liste_handle_save As ComboBox, Str_Handle_bloc_dans_groupe As String)
        Using Transaction_reccup_information As Transaction = db.TransactionManager.StartTransaction
            'On ouvre le BlocTable
            Using BlocTable1 As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)
                'BlockTable est model,   on ouvre le model space (block special) Block layout = espace dans lequel on dessine
                Dim btr As ObjectId = db.CurrentSpaceId
                Using btrr As BlockTableRecord = btr.GetObject(OpenMode.ForWrite, False, True)
                    Try
                        For Each Entity As ObjectId In btrr
                            Try
                                ' Every entity in the space is opened and its handle compared, and
                                ' the loop does not stop at the match, so each call costs a full
                                ' pass over the space.
                                Using obj As DBObject = Transaction_reccup_information.GetObject(Entity, OpenMode.ForRead, False, True)
                                    If obj.Handle.ToString = Str_Handle_bloc_dans_groupe Then
                                        '************************************************************************************
                                        '*************************  si c'est un BlockReference   ***************************
                                        '************************************************************************************
                                        If obj.GetType().ToString = "Teigha.DatabaseServices.BlockReference" Then
                                            Using Bk_update As BlockReference = obj
                                                Dim Str_name_Bloc As String = ""
                                                If Bk_update.IsDynamicBlock = False Then
                                                    ' Anonymous and dynamic references are resolved to a
                                                    ' true name by the helpers, so the "DRANERO" test
                                                    ' below applies to that resolved name.
                                                    If Bk_update.Name.Contains("*") Then ' car on vérifie avec le premier car 
                                                        Using clApp_dessin = New Class_DRANERO_Teigha
                                                            Str_name_Bloc = clApp_dessin.Str_True_Name_Bloc_ANONYME(db, Transaction_reccup_information, Bk_update)
                                                        End Using
                                                    Else
                                                        Str_name_Bloc = Bk_update.Name
                                                    End If
                                                Else
                                                    Using clApp_dessin = New Class_DRANERO_Teigha
                                                        Str_name_Bloc = clApp_dessin.Str_True_Name_Bloc_Dynamique(Transaction_reccup_information, Bk_update)
                                                    End Using
                                                End If

                                                ' References whose resolved name contains "DRANERO"
                                                ' are neither read nor added to the list of handles.
                                                If Not Str_name_Bloc.Contains("DRANERO") Then
                                                    ' Block references whose resolved name lacks
                                                    ' "DRANERO" are recorded as already read. Texts are
                                                    ' recorded in their own branches below.
                                                    Liste_handle_save.Items.Add(Bk_update.Handle.ToString)
                                                    ' Attributes are read in collection order. Each tag
                                                    ' maps to a column named "GROUPE-" plus the tag, so
                                                    ' members with the same tag share one column.
                                                    For Compteur_attrebutcollect = 0 To Bk_update.AttributeCollection.Count - 1
                                                        Using AttributeReference1 As AttributeReference = Bk_update.AttributeCollection(Compteur_attrebutcollect).GetObject(OpenMode.ForRead, False, True)
                                                            Dim Bool_trouver As Boolean = True
                                                            Dim Str_Tag = AttributeReference1.Tag
                                                            Dim Str_Valeur As String = AttributeReference1.TextString
                                                            Dim Bool_Existance As Boolean = False
                                                            ' on vérifie si la colone extraction atribut existe
                                                            If Bool_trouver = True Then
                                                                ' on vérifie si la colonne existe.
                                                                For Numero_column As Integer = 0 To DataGridView_Blocs.ColumnCount - 1
                                                                    ' A linear search over all columns by name decides
                                                                    ' whether the column must be created.
                                                                    If DataGridView_Blocs.Columns.Item(Numero_column).Name = "GROUPE-" + Str_Tag Then
                                                                        ' Si nom colonne déjà créé
                                                                        Bool_Existance = True
                                                                        Exit For
                                                                    End If
                                                                Next
                                                                If Bool_Existance = False Then
                                                                    ' Si colonne n'existe pas encore
                                                                    Dim int_numero_colonne As Integer
                                                                    ' Columns.Add with a name and a header returns the
                                                                    ' new column's index, which is then used to set its
                                                                    ' style.
                                                                    int_numero_colonne = DataGridView_Blocs.Columns.Add("GROUPE-" + Str_Tag, "GROUPE-" + Str_Tag)
                                                                    DataGridView_Blocs.Columns(int_numero_colonne).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                                                                    DataGridView_Blocs.Columns(int_numero_colonne).DefaultCellStyle.BackColor = System.Drawing.SystemColors.ControlLight
                                                                    DataGridView_Blocs.Columns(int_numero_colonne).ReadOnly = True
                                                                End If
                                                                ' An empty or unset cell takes the value as it is;
                                                                ' otherwise values are joined with " / ". For
                                                                ' example, tag REF read from two members holding "A"
                                                                ' and then "B" gives "A / B".
                                                                If DataGridView_Blocs.Item("GROUPE-" + Str_Tag, Int_row).Value = "" Then
                                                                    DataGridView_Blocs.Item("GROUPE-" + Str_Tag, Int_row).Value = Str_Valeur
                                                                Else
                                                                    DataGridView_Blocs.Item("GROUPE-" + Str_Tag, Int_row).Value = DataGridView_Blocs.Item("GROUPE-" + Str_Tag, Int_row).Value & " / " & Str_Valeur
                                                                End If
                                                            End If
                                                        End Using
                                                    Next
                                                End If
                                            End Using
                                        End If
                                        '************************************************************************************
                                        '*************************  si c'est un MText   ***************************
                                        '************************************************************************************
                                        If obj.GetType().ToString = "Teigha.DatabaseServices.MText" Then
                                            ' MText and DBText members share the GROUPE-TEXTE
                                            ' column, and whichever kind is met first creates it.
                                            Dim Bool_Existance As Boolean = False
                                            For Numero_column As Integer = 0 To DataGridView_Blocs.ColumnCount - 1
                                                If DataGridView_Blocs.Columns.Item(Numero_column).Name = "GROUPE-TEXTE" Then
                                                    ' Si nom colonne déjà créé
                                                    Bool_Existance = True
                                                    Exit For
                                                End If
                                            Next
                                            If Bool_Existance = False Then
                                                ' Si colonne n'existe pas encore
                                                Dim int_numero_colonne As Integer
                                                int_numero_colonne = DataGridView_Blocs.Columns.Add("GROUPE-TEXTE", "GROUPE-TEXTE")
                                                DataGridView_Blocs.Columns(int_numero_colonne).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                                                DataGridView_Blocs.Columns(int_numero_colonne).DefaultCellStyle.BackColor = System.Drawing.SystemColors.ControlLight
                                                DataGridView_Blocs.Columns(int_numero_colonne).ReadOnly = True
                                            End If
                                            Using MText1 As MText = obj
                                                ' The handle is recorded before the cell is written,
                                                ' so a text with empty content still counts as read.
                                                Liste_handle_save.Items.Add(MText1.Handle.ToString)
                                                If DataGridView_Blocs.Item("GROUPE-TEXTE", Int_row).Value = "" Then
                                                    ' Contents is the raw MText string, including any
                                                    ' formatting codes. Texts are joined with "/" and no
                                                    ' spaces, giving for example "T1/T2".
                                                    DataGridView_Blocs.Item("GROUPE-TEXTE", Int_row).Value = MText1.Contents
                                                Else
                                                    DataGridView_Blocs.Item("GROUPE-TEXTE", Int_row).Value = DataGridView_Blocs.Item("GROUPE-TEXTE", Int_row).Value & "/" & MText1.Contents
                                                End If
                                                ' The status line repeats the raw content of each
                                                ' MText read.
                                                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importations Textes : " + MText1.Contents, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                            End Using
                                        End If
                                        '************************************************************************************
                                        '*************************  si c'est un DBText   ***************************
                                        '************************************************************************************
                                        If obj.GetType().ToString = "Teigha.DatabaseServices.DBText" Then
                                            Dim Bool_Existance As Boolean = False
                                            For Numero_column As Integer = 0 To DataGridView_Blocs.ColumnCount - 1
                                                If DataGridView_Blocs.Columns.Item(Numero_column).Name = "GROUPE-TEXTE" Then
                                                    ' Si nom colonne déjà créé
                                                    Bool_Existance = True
                                                    Exit For
                                                End If
                                            Next
                                            If Bool_Existance = False Then
                                                ' Si colonne n'existe pas encore
                                                Dim int_numero_colonne As Integer
                                                int_numero_colonne = DataGridView_Blocs.Columns.Add("GROUPE-TEXTE", "GROUPE-TEXTE")
                                                DataGridView_Blocs.Columns(int_numero_colonne).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                                                DataGridView_Blocs.Columns(int_numero_colonne).DefaultCellStyle.BackColor = System.Drawing.SystemColors.ControlLight
                                                DataGridView_Blocs.Columns(int_numero_colonne).ReadOnly = True
                                            End If
                                            Using MText1 As DBText = obj
                                                Liste_handle_save.Items.Add(MText1.Handle.ToString)
                                                ' DBText values go into the same GROUPE-TEXTE cell
                                                ' as MText ones, read through TextString and joined
                                                ' with the same "/" separator.
                                                If DataGridView_Blocs.Item("GROUPE-TEXTE", Int_row).Value = "" Then
                                                    DataGridView_Blocs.Item("GROUPE-TEXTE", Int_row).Value = MText1.TextString
                                                Else
                                                    DataGridView_Blocs.Item("GROUPE-TEXTE", Int_row).Value = DataGridView_Blocs.Item("GROUPE-TEXTE", Int_row).Value & "/" & MText1.TextString
                                                End If
                                                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importations Textes : " + MText1.TextString, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                            End Using
                                        End If
                                    End If
                                End Using
                            Catch
                            End Try
                        Next Entity
                    Catch
                    End Try
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Linear search of the ComboBox items by their ToString text; an empty list gives False. The
    ''' ComboBox is used here only as a list of handle strings.
    ''' </summary>
    Private Function Bool_verifier_presence(Liste_handle_save As ComboBox, Str_test As String) As Boolean
        Dim Bool_reponse As Boolean = False
        For i As Integer = 0 To Liste_handle_save.Items.Count - 1
            If Liste_handle_save.Items(i).ToString = Str_test Then
                Bool_reponse = True
                Exit For
            End If
        Next
        Return Bool_reponse
    End Function

#End Region

#Region "Rechercher ATTRIBUT le long d'une polyligne PolyQuadrilatère"

    ''' <summary>
    ''' Sorting needs the "DRANERO-POSITION_X" column to exist; otherwise Sort receives Nothing and
    ''' throws. After the sort, row indexes taken earlier no longer point at the same blocks. The
    ''' two complement columns are added before any checked block name is imported.
    ''' </summary>
    Public Sub Importation_Attribut_en_complement(ByRef My_DataGridView As DataGridView, ByRef DWG As Database, ByRef My_CheckedListBox As CheckedListBox, Str_valeur_dwg As String, Double_distance As Integer)
        ' Tri par position X croissante
        My_DataGridView.Sort(My_DataGridView.Columns("DRANERO-POSITION_X"), System.ComponentModel.ListSortDirection.Ascending)

        ' This helper instance only adds the two complement columns, and it is disposed before the
        ' import loop starts.
        Using Classe_DRANERO = New Class_DRANERO_Teigha
            Classe_DRANERO.Ajouter_colonne_datagridview(My_DataGridView, "DRANERO-COMPLEMENT-ATT", True, True)
            Classe_DRANERO.Ajouter_colonne_datagridview(My_DataGridView, "DRANERO-COMPLEMENT-VISU", True, True)
        End Using

        ' Checked entries are processed in list order against the already sorted grid; unchecked
        ' entries are skipped.
        For Int_li_box = 0 To My_CheckedListBox.Items.Count - 1
            If My_CheckedListBox.GetItemChecked(Int_li_box) Then
                ' Permet de renseigner l'utilisateur sur le processus en cours
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importations Attributs : " & My_CheckedListBox.Items(Int_li_box), Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                ' Instance de la classe attribut (car fonction pour attribut non static donc il faut passer pas une instance d'objet)
                Dim calasse_attrb As New Class_Attributs
                ' A new Class_Attributs instance is made for each checked entry and handed the
                ' grid, the database, the entry itself, Str_valeur_dwg, True and Double_distance.
                calasse_attrb.Ajouter_ATTRIBUT_Datagrdiview__ESPACE_MODEL(My_DataGridView, DWG, My_CheckedListBox.Items(Int_li_box), Str_valeur_dwg, True, Double_distance)
            End If
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Returns True as soon as a model-space block reference's resolved name equals Str_name_bloc.
    ''' Anonymous names are resolved through Str_True_Name_Bloc_ANONYME and dynamic references
    ''' through Str_True_Name_Bloc_Dynamique. The caller must therefore pass the resolved name, not
    ''' an anonymous name containing "*".
    ''' </summary>
    Public Function Presence_bloc_ESPACE_MODEL(database As Database, ByRef Str_name_bloc As String) As Boolean
        ' The result stays False when model space holds no block reference, or when every
        ' reference fails to open, resolve or match.
        Presence_bloc_ESPACE_MODEL = False
        Using Tr_03 As Transaction = database.TransactionManager.StartTransaction
            Using BlocTable1 As BlockTable = database.BlockTableId.GetObject(OpenMode.ForRead)
                Using btr As BlockTableRecord = Tr_03.GetObject(BlocTable1(BlockTableRecord.ModelSpace), OpenMode.ForRead)
                    For Each objid As ObjectId In btr
                        ' A failure while opening or resolving one entity is swallowed, and that
                        ' entity simply counts as no match.
                        Try
                            Using obj As DBObject = Tr_03.GetObject(objid, OpenMode.ForRead, False, True)
                                Dim str_nom_bloc As String = ""
                                Try
                                    str_nom_bloc = obj.GetType().Name
                                Catch
                                End Try
                                If str_nom_bloc = "BlockReference" Then
                                    Using obj_blk_ref As BlockReference = obj
                                        Dim Bool_import_info As Boolean = True
                                        Dim str_name_bloc_tmp As String = ""
                                        If obj_blk_ref.IsDynamicBlock = False Then
                                            If obj_blk_ref.Name.Contains("*") Then ' car on vérifie avec le premier car 
                                                Using clApp_dessin = New Class_DRANERO_Teigha
                                                    str_name_bloc_tmp = clApp_dessin.Str_True_Name_Bloc_ANONYME(database, Tr_03, obj_blk_ref)
                                                End Using
                                            Else
                                                str_name_bloc_tmp = obj_blk_ref.Name
                                            End If
                                        Else
                                            Using clApp_dessin = New Class_DRANERO_Teigha
                                                str_name_bloc_tmp = clApp_dessin.Str_True_Name_Bloc_Dynamique(Tr_03, obj_blk_ref)
                                            End Using
                                        End If
                                        ' An exact string comparison against the resolved name;
                                        ' Str_name_bloc is never changed despite being passed
                                        ' ByRef.
                                        If Str_name_bloc = str_name_bloc_tmp Then
                                            ' Returning from inside the Using blocks disposes the
                                            ' reference, the record, the table and the transaction
                                            ' on the way out.
                                            Return True
                                        End If
                                    End Using
                                End If
                            End Using
                        Catch
                        End Try
                    Next
                End Using
            End Using
        End Using
    End Function


End Class
