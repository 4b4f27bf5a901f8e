' Works with Teigha drawing databases and WinForms controls. It moves the entities of checked
' block definitions onto layer "0", and gathers the MText and DBText of one named block into a
' string. It fills DataGridView columns with block names, model-space bounding boxes and layer
' descriptions, lists xrefs and grid columns in combo boxes, copies one grid into another, and
' creates layers. Each database method opens and ends its own transaction. The grid methods share
' a naming convention: columns are named with a "DRANERO-" prefix and are added through
' Ajouter_colonne_datagridview before any cell is written by name. Rows tagged "DWG 1" or "DWG 2"
' in DRANERO-DWG are routed to Form_DRANERO_BrasaNix.DWG1 or DWG2. Progress text goes to
' Form_DRANERO_BrasaNix.Maj_texte_information_logiciel.
Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.GraphicsInterface
Imports Teigha.Colors

Partial Public Class Class_DRANERO_Teigha
    Implements IDisposable

#Region "Bloc"
    ''' <summary>
    ''' Walks every block definition and resolves its displayed name. Names containing "*" go
    ''' through Str_True_Name_Bloc_ANONYME_BLOC_TABLE_RECORD, dynamic blocks go through
    ''' Str_True_Name_Bloc_Dynamique_BLOC_TABLE_RECORD, and every other block keeps its own Name. A
    ''' block is edited only if its resolved name has no "*" and no "|", it is not from an external
    ''' reference, and it exactly equals the text of a checked list item. All edits share one
    ''' transaction and are committed together at the end.
    ''' </summary>
    Public Sub Bloc_passer_claque_en_0(ByRef db As Database, ByRef CheckedListBox_BLOC As CheckedListBox)
        Using mytransaction As Transaction = db.TransactionManager.StartTransaction
            Using myblocktable As BlockTable = mytransaction.GetObject(db.BlockTableId, OpenMode.ForWrite)
                For Each myblockTable_enfant As ObjectId In myblocktable
                    Using myblocktable_enfant_BlockTableRecord As BlockTableRecord = mytransaction.GetObject(myblockTable_enfant, OpenMode.ForWrite)
                        If CType(myblocktable_enfant_BlockTableRecord, Drawable).Bounds IsNot Nothing Then 'test si bloc null (bloc fantome avec CAD de maxi ... a ne pas prendre en compte)
                            'Avec cette condition on ne prend pas en compte les ANONYMOUS BLOCK TABLE RECORD
                            Dim Str_blockTableRecord_True_name As String = ""
                            If myblocktable_enfant_BlockTableRecord.IsDynamicBlock = False Then
                                If myblocktable_enfant_BlockTableRecord.Name.Contains("*") Then
                                    ' A throwaway instance is created only to call the name
                                    ' resolver, and it is disposed as soon as the string is
                                    ' returned.
                                    Using BlocDRANERO As New Class_DRANERO_Teigha
                                        Str_blockTableRecord_True_name = BlocDRANERO.Str_True_Name_Bloc_ANONYME_BLOC_TABLE_RECORD(db, mytransaction, myblocktable_enfant_BlockTableRecord)
                                    End Using
                                Else
                                    Str_blockTableRecord_True_name = myblocktable_enfant_BlockTableRecord.Name
                                End If
                            Else
                                Using BlocDRANERO As New Class_DRANERO_Teigha
                                    Str_blockTableRecord_True_name = BlocDRANERO.Str_True_Name_Bloc_Dynamique_BLOC_TABLE_RECORD(mytransaction, myblocktable_enfant_BlockTableRecord)
                                End Using
                            End If
                            ' InStr is 1-based and returns 0 when the text is absent, so 0 means
                            ' the resolved name has no "*". For example, a resolved name such as
                            ' "*U12" gives 1 and the block is skipped.
                            Dim int_etoile As Integer = InStr(Str_blockTableRecord_True_name, "*") 'on ne prend pas en compte les blocs dynamiques
                            ' VB's And evaluates both operands, so IsFromExternalReference is read
                            ' even when the name already failed the "*" test.
                            If int_etoile = 0 And myblocktable_enfant_BlockTableRecord.IsFromExternalReference = False Then
                                'Avec cette condition on ne prend pas en compte les ANONYMOUS BLOCK TABLE RECORD et les blocs externes
                                Dim int_pipe As Integer = InStr(Str_blockTableRecord_True_name, "|")
                                ' Names of symbols bound from an external drawing carry a "|", as
                                ' in "XREF1|PORTE", so any pipe excludes the block.
                                If int_pipe = 0 Then
                                    '--------------------- UNIQUE BLOC (pas de dynamique block) + pas de XREF-----------------------------------
                                    Dim bool_modifier_calque As Boolean = False
                                    ' The comparison is exact and case-sensitive on each item's
                                    ' ToString. The loop stops at the first match, so the block is
                                    ' logged once even if the same text is checked twice.
                                    For i As Integer = 0 To CheckedListBox_BLOC.CheckedItems.Count - 1
                                        If Str_blockTableRecord_True_name = CheckedListBox_BLOC.CheckedItems(i).ToString Then
                                            bool_modifier_calque = True
                                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Modification sur le calque 0 : " & Str_blockTableRecord_True_name, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                            Exit For
                                        End If
                                    Next
                                    If bool_modifier_calque Then
                                        ' At this point myblockTable_enfant still holds the block
                                        ' record's own id, so this reopens the same record for
                                        ' write inside the same transaction.
                                        Using myblocktable_enfant_BlockTableRecord_maj As BlockTableRecord = mytransaction.GetObject(myblockTable_enfant, OpenMode.ForWrite)
                                            For Each entity_enfant As ObjectId In myblocktable_enfant_BlockTableRecord_maj
                                                Try
                                                    ' The outer loop variable is reused to hold the
                                                    ' entity id. VB For Each reloads it from the
                                                    ' enumerator on each outer pass, so this does not
                                                    ' change which block record comes next.
                                                    myblockTable_enfant = entity_enfant
                                                    ' forceOpenOnLockedLayer is True, so entities lying
                                                    ' on locked layers are still opened for write.
                                                    ' Erased entities are not opened.
                                                    Using entity As Object = mytransaction.GetObject(myblockTable_enfant, OpenMode.ForWrite, False, True)
                                                        Dim Str_type_entity As String = ""
                                                        Try
                                                            Str_type_entity = entity.GetType.Name
                                                        Catch
                                                        End Try
                                                        Try
                                                            ' Layer is set through late binding on Object. A
                                                            ' Teigha rejection is swallowed here, and any other
                                                            ' failure is caught by the outer Catch, so one bad
                                                            ' entity never stops the rest.
                                                            entity.Layer = "0"
                                                        Catch ex As Teigha.Runtime.Exception

                                                        End Try


                                                    End Using
                                                Catch

                                                End Try
                                            Next
                                        End Using
                                    End If
                                Else
                                    'PAS DE MODIFICATION POUR LES BLOCS EXTERNES INSERE DANS LE DESSIN
                                End If
                            End If
                        End If
                    End Using
                Next
            End Using
            ' This is the only commit. If an exception escapes before this line, disposing the
            ' uncommitted transaction discards every layer change made so far.
            mytransaction.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Uses the same name resolution and filters as Bloc_passer_claque_en_0, then stops at the
    ''' first block whose resolved name exactly equals Str_nom_bloc. For that block it appends "-"
    ''' and then each MText Contents or DBText TextString, in the record's enumeration order. For
    ''' example, a block holding MText "A" then DBText "B" returns "/-A-B".
    ''' </summary>
    Public Function Bloc_recuperer_texte_ou_info_dans_blocs(ByRef db As Database, ByVal Str_nom_bloc As String) As String
        ' A result of "/" alone means that no block matched, or that the matching block held no
        ' MText or DBText.
        Dim Str_result As String = "/"
        Using mytransaction As Transaction = db.TransactionManager.StartTransaction
            Using myblocktable As BlockTable = mytransaction.GetObject(db.BlockTableId, OpenMode.ForWrite)
                For Each myblockTable_enfant As ObjectId In myblocktable
                    Using myblocktable_enfant_BlockTableRecord As BlockTableRecord = mytransaction.GetObject(myblockTable_enfant, OpenMode.ForWrite)
                        If CType(myblocktable_enfant_BlockTableRecord, Drawable).Bounds IsNot Nothing Then 'test si bloc null (bloc fantome avec CAD de maxi ... a ne pas prendre en compte)
                            'Avec cette condition on ne prend pas en compte les ANONYMOUS BLOCK TABLE RECORD
                            Dim Str_blockTableRecord_True_name As String = ""
                            If myblocktable_enfant_BlockTableRecord.IsDynamicBlock = False Then
                                If myblocktable_enfant_BlockTableRecord.Name.Contains("*") Then 'BLOC ANONYME
                                    Using BlocDRANERO As New Class_DRANERO_Teigha
                                        Str_blockTableRecord_True_name = BlocDRANERO.Str_True_Name_Bloc_ANONYME_BLOC_TABLE_RECORD(db, mytransaction, myblocktable_enfant_BlockTableRecord)
                                    End Using
                                Else
                                    Str_blockTableRecord_True_name = myblocktable_enfant_BlockTableRecord.Name
                                End If
                            Else
                                Using BlocDRANERO As New Class_DRANERO_Teigha
                                    Str_blockTableRecord_True_name = BlocDRANERO.Str_True_Name_Bloc_Dynamique_BLOC_TABLE_RECORD(mytransaction, myblocktable_enfant_BlockTableRecord)
                                End Using
                            End If
                            Dim int_etoile As Integer = InStr(Str_blockTableRecord_True_name, "*") 'on ne prend pas en compte les blocs dynamiques sans etoile (les blocs dynamiques avec etoile : les ANONYME BLOCK)
                            If int_etoile = 0 And myblocktable_enfant_BlockTableRecord.IsFromExternalReference = False Then
                                'Avec cette condition on ne prend pas en compte les ANONYMOUS BLOCK TABLE RECORD et les blocs externes
                                Dim int_pipe As Integer = InStr(Str_blockTableRecord_True_name, "|")
                                If int_pipe = 0 Then
                                    '--------------------- UNIQUE BLOC (pas de dynamique block) + pas de XREF-----------------------------------
                                    Dim Bool_ajouter_texte_info_blocs As Boolean = False
                                    ' The match is exact and case-sensitive, so "cadre" does not
                                    ' match a block resolved as "CADRE".
                                    If Str_blockTableRecord_True_name = Str_nom_bloc Then
                                        Bool_ajouter_texte_info_blocs = True
                                        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Récupére information : " & Str_blockTableRecord_True_name, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                    End If
                                    If Bool_ajouter_texte_info_blocs Then
                                        Using myblocktable_enfant_BlockTableRecord_texte_dans_blocs As BlockTableRecord = mytransaction.GetObject(myblockTable_enfant, OpenMode.ForWrite)
                                            For Each entity_enfant As ObjectId In myblocktable_enfant_BlockTableRecord_texte_dans_blocs
                                                Try
                                                    myblockTable_enfant = entity_enfant
                                                    Using entity As Object = mytransaction.GetObject(myblockTable_enfant, OpenMode.ForWrite, False, True)
                                                        Dim Str_type_entity As String = ""
                                                        Try
                                                            Str_type_entity = entity.GetType.Name
                                                        Catch
                                                        End Try

                                                        ' Types are chosen by their exact runtime class
                                                        ' name. Subclasses report their own names, so, for
                                                        ' example, attribute definitions derived from DBText
                                                        ' are not collected.
                                                        If Str_type_entity = "MText" Then
                                                            Using entity_mtext As MText = entity
                                                                ' Contents is the raw MText string, so any inline
                                                                ' formatting codes are appended as they are.
                                                                Str_result = Str_result & "-" & entity_mtext.Contents
                                                            End Using
                                                        End If
                                                        If Str_type_entity = "DBText" Then
                                                            Using entity_Text As DBText = entity
                                                                Str_result = Str_result & "-" & entity_Text.TextString
                                                            End Using
                                                        End If
                                                    End Using
                                                Catch

                                                End Try
                                            Next
                                        End Using
                                        ' Returning here ends the search at the first matching
                                        ' block. The enclosing Using blocks still dispose the
                                        ' record, the table and the transaction.
                                        Return Str_result
                                    End If
                                Else
                                    'PAS DE MODIFICATION POUR LES BLOCS EXTERNES INSERE DANS LE DESSIN
                                End If
                            End If
                        End If
                    End Using
                Next
            End Using
            mytransaction.Commit()
        End Using
        ' This line is reached only when no block matched, so it returns "/".
        Return Str_result
    End Function
#End Region

#Region "Datagridview"
    ''' <summary>
    ''' Does nothing unless the grid already has DRANERO-LAYER. DRANERO-DWG must also exist. Rows
    ''' from other drawings keep an empty description, and a layer name not found in the drawing
    ''' gives "".
    ''' </summary>
    Public Sub Mise_a_jour_DATAGRIDIVIEW_Description_layer(ByRef MyDataGridView As DataGridView)
        If Me.Verification_presence_colonne(MyDataGridView, "DRANERO-LAYER") Then
            ' The description column has to exist before the loop writes to it by name. Rows
            ' tagged with neither drawing keep whatever the column held.
            Ajouter_colonne_datagridview(MyDataGridView, "DRANERO-LAYER-DESCRIPTION", True)
            For i As Integer = 0 To MyDataGridView.Rows.Count - 1
                If MyDataGridView.Item("DRANERO-DWG", i).Value = "DWG 1" Then
                    Dim Str_layer As String = MyDataGridView.Item("DRANERO-LAYER", i).Value
                    ' Lettre_layer opens its own transaction and scans the whole layer table, once
                    ' for each matching row.
                    MyDataGridView.Item("DRANERO-LAYER-DESCRIPTION", i).Value = Lettre_layer(Form_DRANERO_BrasaNix.DWG1, Str_layer)
                End If
                If MyDataGridView.Item("DRANERO-DWG", i).Value = "DWG 2" Then
                    Dim Str_layer As String = MyDataGridView.Item("DRANERO-LAYER", i).Value
                    MyDataGridView.Item("DRANERO-LAYER-DESCRIPTION", i).Value = Lettre_layer(Form_DRANERO_BrasaNix.DWG2, Str_layer)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The six columns are added first so that the cell writes find them; adding is a no-op if they
    ''' already exist. DRANERO-HANDLE and DRANERO-DWG must already exist, or reading them throws.
    ''' Rows whose DRANERO-DWG is neither "DWG 1" nor "DWG 2" are skipped.
    ''' </summary>
    Public Sub Mise_a_jour_Bouding_BOX(ByRef MyDataGridView As DataGridView)
        Ajouter_colonne_datagridview(MyDataGridView, "DRANERO-BOUDING-BOX-MIN-X", True)
        Ajouter_colonne_datagridview(MyDataGridView, "DRANERO-BOUDING-BOX-MIN-Y", True)
        Ajouter_colonne_datagridview(MyDataGridView, "DRANERO-BOUDING-BOX-MAX-X", True)
        Ajouter_colonne_datagridview(MyDataGridView, "DRANERO-BOUDING-BOX-MAX-Y", True)
        Ajouter_colonne_datagridview(MyDataGridView, "DRANERO-BOUDING-BOX-CENTER-X", True)
        Ajouter_colonne_datagridview(MyDataGridView, "DRANERO-BOUDING-BOX-CENTER-Y", True)

        ' Each row triggers a full scan of that drawing's model space, so the cost grows with rows
        ' times entities.
        For i As Integer = 0 To MyDataGridView.Rows.Count - 1
            Dim Str_Handle As String = MyDataGridView.Item("DRANERO-HANDLE", i).Value
            If MyDataGridView.Item("DRANERO-DWG", i).Value = "DWG 1" Then
                Bloc_Informations_bouding_box(Form_DRANERO_BrasaNix.DWG1, Str_Handle, MyDataGridView, i)
            End If
            If MyDataGridView.Item("DRANERO-DWG", i).Value = "DWG 2" Then
                Bloc_Informations_bouding_box(Form_DRANERO_BrasaNix.DWG2, Str_Handle, MyDataGridView, i)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Looks only in the model space of db for a block reference whose handle text equals
    ''' Str_Handle. It writes that reference's extents and centre into row Int_row, so references
    ''' placed only in paper-space layouts are never found.
    ''' </summary>
    Public Sub Bloc_Informations_bouding_box(ByVal db As Database, ByVal Str_Handle As String, ByRef MyDataGridView As DataGridView, ByVal Int_row As Integer)
        Using myTransaction As Transaction = db.TransactionManager.StartTransaction()
            Using myblocktable As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite)
                Using myblocktablerecord As BlockTableRecord = myTransaction.GetObject(myblocktable.Item(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                    '"GetEnumerator" permet de lister tous les enfants de la boucle
                    For Each entity_enfant As ObjectId In myblocktablerecord 'on boucle sur tous les objects presents dans l'espace objet

                        ' Any failure while handling one entity is swallowed here, and the loop
                        ' moves on to the next entity.
                        Try
                            Dim myoject_enfant As ObjectId = entity_enfant

                            Using monbloc As DBObject = myTransaction.GetObject(myoject_enfant, OpenMode.ForWrite, False, True)
                                Dim Str_type As String = ""
                                Try
                                    Str_type = monbloc.GetType.Name
                                Catch
                                End Try

                                ' The exact class-name test excludes subclasses of BlockReference,
                                ' because they report their own type names.
                                If Str_type = "BlockReference" Then 'on ne prend que les blocs en compte
                                    Using monbloc_br As BlockReference = monbloc
                                        ' Handles are compared in their string form, so the
                                        ' DRANERO-HANDLE cell must hold exactly that text. If no
                                        ' model-space block reference matches, or its extents
                                        ' can't be computed, the row's box cells are left as they
                                        ' were.
                                        If monbloc_br.Handle.ToString = Str_Handle Then
                                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(monbloc_br.Handle.ToString & " - Mise à jour BOUDING BOX", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

                                            MyDataGridView.Item("DRANERO-BOUDING-BOX-MIN-X", Int_row).Value = monbloc_br.GeometricExtents.MinPoint.X
                                            MyDataGridView.Item("DRANERO-BOUDING-BOX-MIN-Y", Int_row).Value = monbloc_br.GeometricExtents.MinPoint.Y
                                            MyDataGridView.Item("DRANERO-BOUDING-BOX-MAX-X", Int_row).Value = monbloc_br.GeometricExtents.MaxPoint.X
                                            MyDataGridView.Item("DRANERO-BOUDING-BOX-MAX-Y", Int_row).Value = monbloc_br.GeometricExtents.MaxPoint.Y

                                            ' The centre is the midpoint of the extents. For
                                            ' example, MinPoint.X 10 and MaxPoint.X 30 give 10 +
                                            ' (30 - 10) / 2 = 20. The Y centre is derived the same
                                            ' way.
                                            MyDataGridView.Item("DRANERO-BOUDING-BOX-CENTER-X", Int_row).Value = monbloc_br.GeometricExtents.MinPoint.X + (monbloc_br.GeometricExtents.MaxPoint.X - monbloc_br.GeometricExtents.MinPoint.X) / 2
                                            MyDataGridView.Item("DRANERO-BOUDING-BOX-CENTER-Y", Int_row).Value = monbloc_br.GeometricExtents.MinPoint.Y + (monbloc_br.GeometricExtents.MaxPoint.Y - monbloc_br.GeometricExtents.MinPoint.Y) / 2
                                            ' The search stops at the first matching handle, and
                                            ' the transaction still reaches Commit below.
                                            Exit For
                                        End If
                                    End Using
                                End If
                            End Using
                        Catch
                        End Try

                    Next
                End Using
            End Using
            ' Nothing in the drawing was changed, so the commit only closes the transaction.
            myTransaction.Commit()
        End Using
    End Sub


    ''' <summary>
    ''' Appends one row per block definition that passes the filters. Each row holds the raw record
    ''' Name (no true-name resolution), Str_nom_DWG and the BLOC type. Existing rows are kept, so
    ''' calling this twice for the same drawing lists its blocks twice. The transaction is only read
    ''' from, so it ends without a commit.
    ''' </summary>
    Public Sub Liste_Blocks_BD_dans_DATAGRIDVIEW(ByRef MyDATAGRIDVIEW As DataGridView, ByVal db As Database, ByVal Str_texte_a_importer As String, ByVal Str_texte_a_ne_pas_importer As String, ByVal Str_nom_DWG As String, ByVal bool_check_allbloc As Boolean)
        'on bloque tout pour importation à un cadre bloc
        Ajouter_colonne_datagridview(MyDATAGRIDVIEW, "DRANERO-DWG", True)
        ' These columns are created before any Rows.Add so that the named cell writes below find
        ' them.
        Ajouter_colonne_datagridview(MyDATAGRIDVIEW, "DRANERO-TYPE", True)
        Ajouter_colonne_datagridview(MyDATAGRIDVIEW, "DRANERO-NOM_BLOC", True)

        Using myTransaction As Transaction = db.TransactionManager.StartTransaction()
            Using myblocktable As BlockTable = myTransaction.GetObject(db.BlockTableId, OpenMode.ForRead)
                For Each myblockTable_enfant As ObjectId In myblocktable
                    Using myblockTableRecord_enfant As BlockTableRecord = myTransaction.GetObject(myblockTable_enfant, OpenMode.ForRead)

                        If CType(myblockTableRecord_enfant, Drawable).Bounds Is Nothing Then
                            'On ne fait rien
                        Else

                            Dim int_etoile As Integer = InStr(myblockTableRecord_enfant.Name, "*")
                            ' bool_check_allbloc lifts only the "*" test. Xrefs and names
                            ' containing "|" are still excluded.
                            If bool_check_allbloc = True Then
                                int_etoile = 0
                            End If
                            If int_etoile = 0 And myblockTableRecord_enfant.IsFromExternalReference = False Then
                                'on ne prend pas en compte les XREF (dessin externe)
                                'Avec cette condition on ne prend pas en compte les ANONYMOUS BLOCK TABLE RECORD
                                Dim int_pipe As Integer = InStr(myblockTableRecord_enfant.Name, "|")
                                If int_pipe = 0 Then
                                    Dim bool_bon_texte As Boolean = True
                                    ' Both filters are case-sensitive substring tests, and an
                                    ' empty string disables a filter. For example, with "CADRE" to
                                    ' import and "OLD" to exclude, "CADRE_A3" is kept, while
                                    ' "CADRE_OLD" and "LOGO" are dropped.
                                    If Str_texte_a_importer <> "" Then
                                        If myblockTableRecord_enfant.Name.Contains(Str_texte_a_importer) = False Then
                                            bool_bon_texte = False
                                        End If
                                    End If
                                    If Str_texte_a_ne_pas_importer <> "" Then
                                        If myblockTableRecord_enfant.Name.Contains(Str_texte_a_ne_pas_importer) = True Then
                                            bool_bon_texte = False
                                        End If
                                    End If
                                    If bool_bon_texte Then
                                        ' Rows.Add returns the new row's index, which the three
                                        ' named writes then use.
                                        Dim ligne As Integer = MyDATAGRIDVIEW.Rows.Add
                                        MyDATAGRIDVIEW.Item("DRANERO-NOM_BLOC", ligne).Value = myblockTableRecord_enfant.Name
                                        MyDATAGRIDVIEW.Item("DRANERO-DWG", ligne).Value = Str_nom_DWG
                                        MyDATAGRIDVIEW.Item("DRANERO-TYPE", ligne).Value = Form_DRANERO_BrasaNix.Type_Importation.BLOC.ToString
                                    End If
                                End If

                            End If
                        End If
                    End Using
                Next
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Clears the combo box, then adds the name of every block record that comes from an external
    ''' reference, in block-table order. Only reading is done, so there is no commit.
    ''' </summary>
    Public Sub Liste_XREF_dans_ComboBox(ByRef MyComboBox As ComboBox, ByVal db As Database)
        MyComboBox.Items.Clear()
        Using myTransaction As Transaction = db.TransactionManager.StartTransaction()
            Using myblocktable As BlockTable = myTransaction.GetObject(db.BlockTableId, OpenMode.ForRead)
                For Each myblockTable_enfant As ObjectId In myblocktable
                    Using myblockTableRecord_enfant As BlockTableRecord = myTransaction.GetObject(myblockTable_enfant, OpenMode.ForRead)

                        If myblockTableRecord_enfant.IsFromExternalReference Then
                            'on  prend en compte les XREF (dessin externe)
                            MyComboBox.Items.Add(myblockTableRecord_enfant.Name)
                        End If
                    End Using
                Next
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Adds column Names, not header texts, so the "DRANERO-" prefix is kept.
    ''' </summary>
    Public Sub Liste_Colonne_dans_ComboBox(ByRef MyComboBox As ComboBox, ByVal Datagridview_model As DataGridView)
        MyComboBox.Items.Clear()
        For i As Integer = 0 To Datagridview_model.Columns.Count - 1
            MyComboBox.Items.Add(Datagridview_model.Columns(i).Name)
        Next
    End Sub
    ''' <summary>
    ''' Nothing is added when a column of that exact name already exists, so repeated calls are
    ''' harmless. The header drops every "DRANERO-" in the name; for example, "DRANERO-NOM_BLOC"
    ''' is shown as "NOM_BLOC".
    ''' </summary>
    Public Sub Ajouter_colonne_datagridview(ByRef MyDataGridView As DataGridView, ByVal Str_colonne As String, ByVal Bool_read_only As Boolean, Optional ByVal bool_visible As Boolean = True)
        Dim bool_presence_colonne As Boolean = False
        For int_colonne As Integer = 0 To MyDataGridView.ColumnCount - 1
            If MyDataGridView.Columns(int_colonne).Name = Str_colonne Then
                bool_presence_colonne = True
                Exit For
            End If
        Next

        If bool_presence_colonne = False Then
            Dim Newcolumn As Integer = MyDataGridView.Columns.Add(Str_colonne, Str_colonne.Replace("DRANERO-", ""))
            ' Turning off auto-sizing keeps column widths fixed as the row values change.
            MyDataGridView.Columns(Newcolumn).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            MyDataGridView.Columns(Newcolumn).DefaultCellStyle.BackColor = SystemColors.ControlLight
            If Bool_read_only Then
                ' Read-only columns replace the ControlLight background set just above with
                ' LightGray, so only editable columns keep ControlLight.
                MyDataGridView.Columns.Item(Str_colonne).DefaultCellStyle.BackColor = System.Drawing.Color.LightGray
                MyDataGridView.Columns.Item(Str_colonne).ReadOnly = True
            End If
            If bool_visible = False Then
                ' A hidden column still holds values and can still be addressed by name.
                MyDataGridView.Columns(Str_colonne).Visible = False
            End If


        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the target from the model. Only each column's Name and HeaderText are copied, not
    ''' its read-only flag, width or default style. After that, each cell's Value, ToolTipText and
    ''' style BackColor is copied.
    ''' </summary>
    Public Sub Transferer_datagridview(ByRef Datagridview_model As DataGridView, ByRef Datagridview_cible As DataGridView)
        ' Rows are cleared before columns so the target is empty before the model's columns are
        ' added.
        Datagridview_cible.Rows.Clear()
        Datagridview_cible.Columns.Clear()

        For int_col As Integer = 0 To Datagridview_model.Columns.Count - 1
            Datagridview_cible.Columns.Add(Datagridview_model.Columns(int_col).Name, Datagridview_model.Columns(int_col).HeaderText)
        Next

        ' An empty model leaves the target with its new columns and no rows.
        If Datagridview_model.Rows.Count = 0 Then
        Else
            ' Adding all rows at once gives the target the same row indices as the model, so the
            ' copy below can go by position.
            Datagridview_cible.Rows.Add(Datagridview_model.Rows.Count)
            For int_row As Integer = 0 To Datagridview_model.Rows.Count - 1

                For int_col As Integer = 0 To Datagridview_model.Columns.Count - 1
                    ' Copying by column index works because the target's columns were just created
                    ' in the model's order.
                    Datagridview_cible.Item(int_col, int_row).Value = Datagridview_model.Item(int_col, int_row).Value
                    Datagridview_cible.Item(int_col, int_row).ToolTipText = Datagridview_model.Item(int_col, int_row).ToolTipText
                    Datagridview_cible.Item(int_col, int_row).Style.BackColor = Datagridview_model.Item(int_col, int_row).Style.BackColor
                Next
            Next
        End If
    End Sub
#End Region

#Region "Control_mise_a_jour information"

    ''' <summary>
    ''' Uses the same exact, case-sensitive Name scan as Ajouter_colonne_datagridview. A grid with
    ''' no columns gives False.
    ''' </summary>
    Public Function Verification_presence_colonne(ByRef MyDataGridView As DataGridView, ByVal Str_colonne As String) As Boolean
        Verification_presence_colonne = False
        For int_colonne As Integer = 0 To MyDataGridView.ColumnCount - 1
            If MyDataGridView.Columns(int_colonne).Name = Str_colonne Then
                Verification_presence_colonne = True
                Exit For
            End If
        Next
    End Function

#End Region


#Region "CALQUE"
    ''' <summary>
    ''' Returns the Description of the first layer whose name exactly equals Str_layer. Exit
    ''' Function leaves through the Using blocks, which dispose the record, the table and the
    ''' transaction.
    ''' </summary>
    Private Function Lettre_layer(ByRef db As Database, ByVal Str_layer As String) As String
        Lettre_layer = ""
        Using myTransaction As Transaction = db.TransactionManager.StartTransaction()
            Using mylayertable As LayerTable = myTransaction.GetObject(db.LayerTableId, OpenMode.ForWrite, False, True)

                '"GetEnumerator" permet de lister tous les enfants de la boucle
                For Each entity_enfant As ObjectId In mylayertable

                    Using mylayerTableRecord As LayerTableRecord = myTransaction.GetObject(entity_enfant, OpenMode.ForWrite, False, True)
                        Dim int_presence_XREF As Integer = InStr(mylayerTableRecord.Name.ToUpper, "XREF")
                        If mylayerTableRecord.Name = Str_layer Then
                            Lettre_layer = mylayerTableRecord.Description
                            Exit Function
                        End If

                    End Using
                Next

            End Using
            myTransaction.Commit()
        End Using
    End Function

    ''' <summary>
    ''' Scans the layer table for an exact name match and, if none is found, adds a plottable layer
    ''' with ACI colour Int_Couleur, all within one transaction. An existing layer of that name is
    ''' left untouched, including its colour.
    ''' </summary>
    Public Sub Creer_layer(ByRef db As Database, ByVal Nom_du_calque As String, ByVal Int_Couleur As Integer)
        If db = Nothing = False Then
            Using myTransaction As Transaction = db.TransactionManager.StartTransaction()
                Dim bool_presence As Boolean = False
                Using mylayertable As LayerTable = myTransaction.GetObject(db.LayerTableId, OpenMode.ForWrite, False, True)
                    '"GetEnumerator" permet de lister tous les enfants de la boucle
                    For Each entity_enfant As ObjectId In mylayertable

                        Using mylayerTableRecord As LayerTableRecord = myTransaction.GetObject(entity_enfant, OpenMode.ForWrite, False, True)
                            If mylayerTableRecord.Name = Nom_du_calque Then
                                bool_presence = True
                                Exit For
                            End If

                        End Using
                    Next
                End Using

                ' When the layer already exists, no commit is made, and disposing the transaction
                ' leaves the drawing unchanged.
                If bool_presence = False Then
                    Using mylayertable As LayerTable = db.LayerTableId.GetObject(OpenMode.ForWrite, False, True)
                        Using mylayerTableRecord As New LayerTableRecord
                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Création calque :  " & Nom_du_calque, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                            ' A Teigha failure while setting the name or colour, or while adding
                            ' the record, is reported in a message box. The layer is then not
                            ' created.
                            Try
                                mylayerTableRecord.Name = Nom_du_calque 'MonCalque
                                mylayerTableRecord.Color = Color.FromColorIndex(ColorMethod.ByAci, Int_Couleur)  ' MaCouleur
                                mylayerTableRecord.IsPlottable = True
                                mylayertable.Add(mylayerTableRecord)
                            Catch ex As Teigha.Runtime.Exception
                                MsgBox("erreur création, lettre interdite")
                            End Try


                        End Using
                    End Using

                    ' The commit is reached only on the branch that tried to create the layer.
                    myTransaction.Commit()
                End If
            End Using
        End If
    End Sub
#End Region

End Class
