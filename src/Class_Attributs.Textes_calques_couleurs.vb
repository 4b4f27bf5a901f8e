' Links DataGridView grids to Teigha drawing databases. It fills a grid with the MText and DBText
' entities found in model space or in each paper-space layout, and with block attributes and
' dynamic block properties. It writes back one kind of edit, a layout rename. Each imported text
' row carries bookkeeping columns (drawing, import type, handle, position, colour, layer) that tie
' it to its source entity, and colours are shown as French names through Couleur_en_texte, which
' Color_Index reverses. Column names are the shared contract: the import methods create them, and
' LAYOUT_ValueChanged reads DRANERO-DWG and the edited column by name.
Imports Teigha.DatabaseServices
Imports Teigha.Colors
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Teigha.Runtime

Partial Public Class Class_Attributs
    Implements IDisposable

    ''' <summary>
    ''' Applies a layout rename typed into the grid, using str_Attributs_value_save_temp as the
    ''' layout's old name and the cell's new value as the new name. For example, editing "Layout1"
    ''' to "Plan A" on a "DWG 1" row calls RenameLayout("Layout1", "Plan A"). If that throws, the
    ''' cell goes back to "Layout1" and a red message is shown.
    ''' </summary>
    Private Sub LAYOUT_ValueChanged(ByRef DataGridView_Attributs As DataGridView, str_Attributs_value_save_temp As String, db As Database, Int_Row As Integer, Int_column As Integer)
        Try
            ' A negative row index means the event did not come from a data row, so nothing is
            ' done.
            If Int_Row >= 0 Then
                ' Only the DRANERO-NOM_PRESENTATION column triggers a rename, and edits in any
                ' other column pass through untouched.
                Select Case DataGridView_Attributs.Columns(Int_column).Name
                    Case "DRANERO-NOM_PRESENTATION"
                        ' The row's DRANERO-DWG cell picks which drawing's layout manager does
                        ' the rename. Any value other than "DWG 1" or "DWG 2" leaves the edited
                        ' cell as typed and renames nothing.
                        If DataGridView_Attributs("DRANERO-DWG", Int_Row).Value = "DWG 1" Then
                            Try
                                ' The cell value is read again here after the edit, so it is the
                                ' new name, and the success message echoes that same value.
                                Form_DRANERO_BrasaNix.lm1.RenameLayout(str_Attributs_value_save_temp, DataGridView_Attributs(DataGridView_Attributs.Columns(Int_column).Name, Int_Row).Value)
                                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Présentation renommée : " & DataGridView_Attributs(DataGridView_Attributs.Columns(Int_column).Name, Int_Row).Value, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                            Catch ex As Teigha.Runtime.Exception
                                ' Restoring the saved old name keeps the grid in step with the
                                ' drawing when the rename is refused.
                                DataGridView_Attributs(DataGridView_Attributs.Columns(Int_column).Name, Int_Row).Value = str_Attributs_value_save_temp
                                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Erreur impossible de renommer : " & str_Attributs_value_save_temp, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                            End Try
                        ElseIf DataGridView_Attributs("DRANERO-DWG", Int_Row).Value = "DWG 2" Then
                            Try
                                Form_DRANERO_BrasaNix.lm2.RenameLayout(str_Attributs_value_save_temp, DataGridView_Attributs(DataGridView_Attributs.Columns(Int_column).Name, Int_Row).Value)
                                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Présentation renommé : " & DataGridView_Attributs(DataGridView_Attributs.Columns(Int_column).Name, Int_Row).Value, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                            Catch ex As Teigha.Runtime.Exception
                                DataGridView_Attributs(DataGridView_Attributs.Columns(Int_column).Name, Int_Row).Value = str_Attributs_value_save_temp
                                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Erreur impossible de renommer : " & str_Attributs_value_save_temp, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                            End Try
                        End If
                End Select
            End If
        Catch ex As Teigha.Runtime.Exception
            ' This outer fallback addresses the cell by column index rather than by name, and it
            ' only handles Teigha exceptions. Other exception types propagate to the caller.
            DataGridView_Attributs(Int_column, Int_Row).Value = str_Attributs_value_save_temp
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when a layer whose name equals Str_layer_a_tester exists in db, and False
    ''' otherwise, including when the layer table is empty.
    ''' </summary>
    Public Function Bool_test_layer(db As Teigha.DatabaseServices.Database, Str_layer_a_tester As String) As Boolean
        Bool_test_layer = False
        Using tr As Teigha.DatabaseServices.Transaction = db.TransactionManager.StartTransaction()
            ' GetObject is called with openErased False and forceOpenOnLockedLayer True. Nothing
            ' is modified, so ending the transaction without Commit leaves the drawing unchanged.
            Using BlkTable As LayerTable = tr.GetObject(db.LayerTableId, OpenMode.ForWrite, False, True)

                For Each btrId As ObjectId In BlkTable
                    Using btr As LayerTableRecord = tr.GetObject(btrId, OpenMode.ForWrite, False, True)
                        ' The comparison is on the whole name with =, so a partial name does not
                        ' count as a match.
                        If btr.Name = Str_layer_a_tester Then
                            Bool_test_layer = True
                            Exit For
                        End If
                    End Using
                Next
            End Using
        End Using

    End Function

    ''' <summary>
    ''' Maps a French colour name to its colour index as a string, and is the reverse of
    ''' Couleur_en_texte. Input is upper-cased first, so "vert" gives "3". An unknown name such as
    ''' "orange" comes back upper-cased as "ORANGE" instead of as a number.
    ''' </summary>
    Function Color_Index(Couleur_en_texte As String) As String
        Color_Index = Couleur_en_texte.ToUpper

        ' The Select tests the already upper-cased value held in the function's own return
        ' variable, so each Case only needs to list the upper-case spelling.
        Select Case Color_Index
            Case "ROUGE"
                Color_Index = "1"
            Case "JAUNE"
                Color_Index = "2"
            Case "VERT"
                Color_Index = "3"
            Case "CYAN"
                Color_Index = "4"
            Case "BLEU"
                Color_Index = "5"
            Case "MAGENTA"
                Color_Index = "6"
            ' DUCALQUE and DUBLOC map to 256 and 0, the indexes used for ByLayer and ByBlock
            ' colour.
            Case "DUCALQUE"
                Color_Index = "256"
            Case "DUBLOC"
                Color_Index = "0"
        End Select


    End Function

    'TOUCHES ECRITURES : KEY PRESS 
    Sub Key_press_Datagridview(ByRef DataGridView_Attributs As DataGridView, ByVal e As KeyPressEventArgs, ByRef nbre_de_copie_attributs As Integer, ByRef liste_copier_attributs As Object, str_Attributs_value_save_temp As String)
        ' RefreshEdit reloads the current cell's stored value while it is in edit mode, so a copy
        ' or paste works on committed values rather than on half-typed text.
        DataGridView_Attributs.RefreshEdit()
        ' Chr(3) is the character a key press produces for Ctrl+C.
        If e.KeyChar = Chr(3) Then
            Dim Cls_out = New Class_Outils
            Cls_out.Copier_Datagridview(DataGridView_Attributs, nbre_de_copie_attributs, liste_copier_attributs)
        End If

        ' Chr(22) is the character a key press produces for Ctrl+V. The paste helper also receives
        ' str_Attributs_value_save_temp, and both helpers share nbre_de_copie_attributs and
        ' liste_copier_attributs through ByRef, so a copy feeds a later paste.
        If e.KeyChar = Chr(22) Then
            Dim Cls_out = New Class_Outils
            Cls_out.Coller_Datagridview(DataGridView_Attributs, nbre_de_copie_attributs, liste_copier_attributs, str_Attributs_value_save_temp)
        End If
    End Sub


    'Importation des textes dans un DataGrid type DBTEXT OU Mtext
    Public Sub Importer_Datagrdiview_TEXTE(ByRef DataGridView_Texte As DataGridView, DB As Database, ByRef Str_texte_a_importer As String, ByRef Str_texte_calque As String, Str_Name_DWG As String)
        ' Makes sure every bookkeeping column exists before any row is added, because the rows
        ' below write to these columns by name.
        Using CLS_DRANERO_teigha = New Class_DRANERO_Teigha
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "DRANERO-DWG", True, True)
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "DRANERO-TYPE", True, True)
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "DRANERO-HANDLE", True, True)
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "DRANERO-POSITION_X", True, True)
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "DRANERO-POSITION_Y", True, True)
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "DRANERO-COULEUR", False, True)
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "DRANERO-LAYER", False, True)
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "TEXTE", False, True)
        End Using

        ' Read-only pass over model space. The transaction is never committed, because nothing is
        ' changed.
        Using tr As Teigha.DatabaseServices.Transaction = DB.TransactionManager.StartTransaction()


            ' Obtenez la table de blocs pour accéder à toutes les tables de blocs.
            Dim BlkTbl As Teigha.DatabaseServices.BlockTable
            BlkTbl = tr.GetObject(DB.BlockTableId, Teigha.DatabaseServices.OpenMode.ForRead)


            ' Lister tous les objets du dessin
            Using blkrec As BlockTableRecord = CType(tr.GetObject(BlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForRead), BlockTableRecord)
                ' objId keeps the current entity's id so that its handle can be written into the
                ' row.
                Dim objId As ObjectId
                Dim btrecEnumerator As BlockTableRecordEnumerator =
                blkrec.GetEnumerator

                ' Each entity is handled inside its own Try with an empty Catch, so an entity that
                ' fails to open or convert is skipped and the loop goes on to the next one.
                While btrecEnumerator.MoveNext
                    Try
                        objId = btrecEnumerator.Current
                        ' Opens the entity with openErased False and forceOpenOnLockedLayer True,
                        ' so text on locked layers is still read.
                        Using dbObj As DBObject = tr.GetObject(objId,
                                            OpenMode.ForRead, False, True)
                            Dim Str_type_objet As String = ""
                            Try
                                ' The type is picked by the exact runtime class name, so only
                                ' objects whose class is named exactly MText or DBText are
                                ' imported.
                                Str_type_objet = dbObj.GetType.Name
                                'Activité sur les Mtexte
                            Catch ex As System.Exception
                            End Try

                            Dim Bool_objet_ligne_modif As Boolean = False
                            If Str_type_objet = "MText" Then
                                Using entMTEXT As MText = CType(dbObj, MText)
                                    ' Both filters use String.Contains, so an empty text or layer
                                    ' filter matches every entity, and "A1" also matches "PLAN
                                    ' A12".
                                    If entMTEXT.Contents.ToString.Contains(Str_texte_a_importer) Then
                                        If entMTEXT.Layer.ToString.Contains(Str_texte_calque) Then
                                            ' Rows.Add returns the new row's index, and every
                                            ' following write targets that index.
                                            Dim int_ligne As Integer = DataGridView_Texte.Rows.Add()
                                            DataGridView_Texte("TEXTE", int_ligne).Value = entMTEXT.Contents 'Texte du mtext
                                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importations Textes : " + entMTEXT.Contents, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                            DataGridView_Texte("TEXTE", int_ligne).Style.BackColor = System.Drawing.Color.White

                                            ' The integer colour index is turned into a string and
                                            ' then into a name. For example, 3 becomes "VERT", 256
                                            ' becomes "DUCALQUE", and an unmapped index such as 7
                                            ' stays "7".
                                            DataGridView_Texte("DRANERO-COULEUR", int_ligne).Value = Couleur_en_texte(entMTEXT.Color.ColorIndex.ToString) 'Couleur du mtext
                                            DataGridView_Texte("DRANERO-COULEUR", int_ligne).Style.BackColor = System.Drawing.Color.White

                                            DataGridView_Texte("DRANERO-LAYER", int_ligne).Value = entMTEXT.Layer.ToString 'Calque du mtext
                                            DataGridView_Texte("DRANERO-LAYER", int_ligne).Style.BackColor = System.Drawing.Color.White

                                            ' The handle identifies the entity within this
                                            ' drawing, and together with DRANERO-DWG it says which
                                            ' drawing to look in.
                                            DataGridView_Texte("DRANERO-HANDLE", int_ligne).Value = objId.Handle.ToString 'Handle mtext
                                            ' MText gets "/" for both coordinates, so the position
                                            ' columns can hold either a number or this marker.
                                            DataGridView_Texte("DRANERO-POSITION_X", int_ligne).Value = "/" 'Position x du mtext

                                            DataGridView_Texte("DRANERO-POSITION_Y", int_ligne).Value = "/" 'Position y du mtext

                                            DataGridView_Texte("DRANERO-DWG", int_ligne).Value = Str_Name_DWG 'dwg
                                            ' The TEXTE type tag marks the row as coming from
                                            ' model space, whereas paper-space rows get
                                            ' TEXTE_PAPIER.
                                            DataGridView_Texte("DRANERO-TYPE", int_ligne).Value = Form_DRANERO_BrasaNix.Type_Importation.TEXTE.ToString 'type
                                        End If
                                    End If
                                End Using
                            End If


                            ' The DBText branch matches the MText branch, except that it reads
                            ' TextString and stores real coordinates.
                            If Str_type_objet = "DBText" Then
                                Using obj_txt As DBText = CType(dbObj, DBText)
                                    If obj_txt.TextString.ToString.Contains(Str_texte_a_importer) Then
                                        If obj_txt.Layer.ToString.Contains(Str_texte_calque) Then
                                            Dim int_ligne As Integer = DataGridView_Texte.Rows.Add()
                                            DataGridView_Texte("TEXTE", int_ligne).Value = obj_txt.TextString  'Texte du dbtext
                                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importations Textes : " + obj_txt.TextString, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                            DataGridView_Texte("TEXTE", int_ligne).Style.BackColor = System.Drawing.Color.White

                                            DataGridView_Texte("DRANERO-COULEUR", int_ligne).Value = Couleur_en_texte(obj_txt.Color.ColorIndex.ToString) 'Couleur du dbtext
                                            DataGridView_Texte("DRANERO-COULEUR", int_ligne).Style.BackColor = System.Drawing.Color.White

                                            DataGridView_Texte("DRANERO-LAYER", int_ligne).Value = obj_txt.Layer.ToString 'Calque du dbtext
                                            DataGridView_Texte("DRANERO-LAYER", int_ligne).Style.BackColor = System.Drawing.Color.White

                                            DataGridView_Texte("DRANERO-HANDLE", int_ligne).Value = objId.Handle.ToString 'Handle dbtext
                                            ' Position(0) and Position(1) are the X and Y of the
                                            ' text's Point3d position, stored as numbers rather
                                            ' than strings.
                                            DataGridView_Texte("DRANERO-POSITION_X", int_ligne).Value = obj_txt.Position(0) 'Position x du dbtext

                                            DataGridView_Texte("DRANERO-POSITION_Y", int_ligne).Value = obj_txt.Position(1) 'Position y du dbtext

                                            DataGridView_Texte("DRANERO-DWG", int_ligne).Value = Str_Name_DWG 'dwg
                                            DataGridView_Texte("DRANERO-TYPE", int_ligne).Value = Form_DRANERO_BrasaNix.Type_Importation.TEXTE.ToString 'type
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
    End Sub

    'Importation des textes dans un DataGrid type DBTEXT OU Mtext
    Public Sub Importer_Datagrdiview_TEXTE_ESPACE_PAPIER(ByRef DataGridView_Texte As DataGridView, DB As Database, ByRef Str_texte_a_importer As String, ByRef Str_texte_calque As String, Str_Name_DWG As String)

        ' Same column setup as for model space, plus DRANERO-PRESENTATION, which records which
        ' layout each text was found in.
        Using CLS_DRANERO_teigha = New Class_DRANERO_Teigha
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "DRANERO-DWG", True, True)
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "DRANERO-TYPE", True, True)
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "DRANERO-HANDLE", True, True)
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "DRANERO-POSITION_X", True, True)
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "DRANERO-POSITION_Y", True, True)
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "DRANERO-COULEUR", False, True)
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "DRANERO-LAYER", False, True)
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "TEXTE", False, True)
            CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Texte, "DRANERO-PRESENTATION", False, True)
        End Using

        ' Paper-space texts are reached through the layout dictionary, because each layout owns
        ' its own block table record.
        Using tr As Transaction = DB.TransactionManager.StartTransaction
            ' Obtenez le dictionnaire de présentations.
            Dim acLyrDict As DBDictionary
            acLyrDict = tr.GetObject(DB.LayoutDictionaryId, OpenMode.ForRead)
            ' Répétez l'opération pour chaque entrée du dictionnaire de
            ' présentations
            For Each acDBDictEntry As DBDictionaryEntry In acLyrDict
                ' Each dictionary entry maps a layout name to the layout object's id.
                Dim acObjId As ObjectId = acDBDictEntry.Value
                ' The "Model" entry is skipped so that model-space texts, which
                ' Importer_Datagrdiview_TEXTE handles, are not listed here.
                If acDBDictEntry.Key <> "Model" Then
                    ' Ouvrez la présentation.
                    Using obj As DBObject = tr.GetObject(acObjId, OpenMode.ForRead)
                        Using acLyrTblRec As Layout = obj

                            ' The layout's own block table record holds the entities drawn on that
                            ' sheet, and it is enumerated entity by entity below.
                            Using btr As BlockTableRecord = tr.GetObject(acLyrTblRec.BlockTableRecordId, OpenMode.ForWrite)
                                Using Btr_espace_papier As BlockTableRecordEnumerator = btr.GetEnumerator
                                    While Btr_espace_papier.MoveNext
                                        ' Only Teigha exceptions are swallowed per entity here.
                                        ' Any other exception type leaves the whole import, unlike
                                        ' the model-space loop, which catches everything.
                                        Try
                                            ' Parcourez les objets de cette présentation.
                                            Dim objId As ObjectId = Btr_espace_papier.Current
                                            Using dbObj As DBObject = tr.GetObject(objId, OpenMode.ForRead, False, True)
                                                Dim Str_type_objet As String = ""
                                                Try
                                                    Str_type_objet = dbObj.GetType.Name
                                                    'Activité sur les Mtexte
                                                Catch ex As System.Exception
                                                End Try

                                                Dim Bool_objet_ligne_modif As Boolean = False
                                                If Str_type_objet = "MText" Then

                                                    ' The DBObject is assigned to an MText variable
                                                    ' without CType, which relies on the type-name test
                                                    ' just above.
                                                    Using entMTEXT As MText = dbObj
                                                        If entMTEXT.Contents.ToString.Contains(Str_texte_a_importer) Then
                                                            If entMTEXT.Layer.ToString.Contains(Str_texte_calque) Then
                                                                Dim int_ligne As Integer = DataGridView_Texte.Rows.Add()
                                                                DataGridView_Texte("TEXTE", int_ligne).Value = entMTEXT.Contents 'Texte du mtext
                                                                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importations Textes : " + entMTEXT.Contents, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                                                DataGridView_Texte("TEXTE", int_ligne).Style.BackColor = System.Drawing.Color.White


                                                                DataGridView_Texte("DRANERO-COULEUR", int_ligne).Value = Couleur_en_texte(entMTEXT.Color.ColorIndex.ToString) 'Couleur du mtext
                                                                DataGridView_Texte("DRANERO-COULEUR", int_ligne).Style.BackColor = System.Drawing.Color.White

                                                                DataGridView_Texte("DRANERO-LAYER", int_ligne).Value = entMTEXT.Layer.ToString 'Calque du mtext
                                                                DataGridView_Texte("DRANERO-LAYER", int_ligne).Style.BackColor = System.Drawing.Color.White


                                                                ' The layout name lets rows with the same handle
                                                                ' pattern be told apart by sheet when several
                                                                ' layouts are scanned.
                                                                DataGridView_Texte("DRANERO-PRESENTATION", int_ligne).Value = acLyrTblRec.LayoutName 'presentation

                                                                DataGridView_Texte("DRANERO-HANDLE", int_ligne).Value = objId.Handle.ToString 'Handle mtext
                                                                DataGridView_Texte("DRANERO-POSITION_X", int_ligne).Value = "/" 'Position x du mtext

                                                                DataGridView_Texte("DRANERO-POSITION_Y", int_ligne).Value = "/" 'Position y du mtext

                                                                DataGridView_Texte("DRANERO-DWG", int_ligne).Value = Str_Name_DWG 'dwg
                                                                ' TEXTE_PAPIER is the type tag that distinguishes
                                                                ' these rows from model-space rows in DRANERO-TYPE.
                                                                DataGridView_Texte("DRANERO-TYPE", int_ligne).Value = Form_DRANERO_BrasaNix.Type_Importation.TEXTE_PAPIER.ToString 'type
                                                            End If
                                                        End If
                                                    End Using
                                                End If


                                                ' The DBText branch matches the MText branch, but
                                                ' stores real X and Y positions.
                                                If Str_type_objet = "DBText" Then
                                                    Using obj_txt As DBText = CType(dbObj, DBText)
                                                        If obj_txt.TextString.ToString.Contains(Str_texte_a_importer) Then
                                                            If obj_txt.Layer.ToString.Contains(Str_texte_calque) Then
                                                                Dim int_ligne As Integer = DataGridView_Texte.Rows.Add()
                                                                DataGridView_Texte("TEXTE", int_ligne).Value = obj_txt.TextString 'Texte du dbtext
                                                                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importations Textes : " + obj_txt.TextString, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                                                DataGridView_Texte("TEXTE", int_ligne).Style.BackColor = System.Drawing.Color.White

                                                                DataGridView_Texte("DRANERO-COULEUR", int_ligne).Value = Couleur_en_texte(obj_txt.Color.ColorIndex.ToString) 'Couleur du dbtext
                                                                DataGridView_Texte("DRANERO-COULEUR", int_ligne).Style.BackColor = System.Drawing.Color.White

                                                                DataGridView_Texte("DRANERO-LAYER", int_ligne).Value = obj_txt.Layer.ToString 'Calque du dbtext
                                                                DataGridView_Texte("DRANERO-LAYER", int_ligne).Style.BackColor = System.Drawing.Color.White

                                                                DataGridView_Texte("DRANERO-HANDLE", int_ligne).Value = objId.Handle.ToString 'Handle dbtext
                                                                DataGridView_Texte("DRANERO-POSITION_X", int_ligne).Value = obj_txt.Position(0) 'Position x du dbtext

                                                                DataGridView_Texte("DRANERO-POSITION_Y", int_ligne).Value = obj_txt.Position(1) 'Position y du dbtext

                                                                DataGridView_Texte("DRANERO-DWG", int_ligne).Value = Str_Name_DWG 'dwg
                                                                DataGridView_Texte("DRANERO-TYPE", int_ligne).Value = Form_DRANERO_BrasaNix.Type_Importation.TEXTE_PAPIER.ToString 'type
                                                                ' DRANERO-PRESENTATION is written last here, whereas
                                                                ' the MText branch writes it before the handle; the
                                                                ' resulting row content is the same.
                                                                DataGridView_Texte("DRANERO-PRESENTATION", int_ligne).Value = acLyrTblRec.LayoutName 'presentation
                                                            End If
                                                        End If
                                                    End Using

                                                End If

                                            End Using
                                        Catch ex As Teigha.Runtime.Exception

                                        End Try

                                    End While
                                End Using
                            End Using
                        End Using
                    End Using
                End If


            Next
            ' Commit ends the transaction once every layout has been read. No entity is changed by
            ' this pass.
            tr.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Turns a colour index string into the French name shown in the grid, and is the reverse of
    ''' Color_Index. An index with no name, such as "7", is returned unchanged.
    ''' </summary>
    Private Function Couleur_en_texte(Color_Index As String) As String
        Couleur_en_texte = Color_Index
        ' The tests are independent If statements rather than an ElseIf chain; at most one can
        ' match, because the values compared are distinct.
        If Color_Index = "1" Then Couleur_en_texte = "ROUGE"
        If Color_Index = "2" Then Couleur_en_texte = "JAUNE"
        If Color_Index = "3" Then Couleur_en_texte = "VERT"
        If Color_Index = "4" Then Couleur_en_texte = "CYAN"
        If Color_Index = "5" Then Couleur_en_texte = "BLEU"
        If Color_Index = "6" Then Couleur_en_texte = "MAGENTA"
        ' "256" and "0" become DUCALQUE and DUBLOC, the names Color_Index maps back to 256 and 0.
        If Color_Index = "256" Then Couleur_en_texte = "DUCALQUE"
        If Color_Index = "0" Then Couleur_en_texte = "DUBLOC"

    End Function


    'Importation bloc dynamique
    Private Sub Importer_DYNAMIQUE_dans_datagridview(ByRef BRef_Description As BlockReference, ByRef DataGridView_Attributs As DataGridView, Int_row As Integer)
        ' Copies every dynamic property of the block reference into row Int_row, one column per
        ' property name.
        Using dynProps As DynamicBlockReferencePropertyCollection = BRef_Description.DynamicBlockReferencePropertyCollection
            ' Properties are read by position from 0 to Count - 1, so a block with no dynamic
            ' properties leaves the row untouched.
            For ipd As Integer = 0 To dynProps.Count() - 1
                'Ajout de la colonne si elle n'est pas déjà présente
                Using CLS_DRANERO_teigha = New Class_DRANERO_Teigha
                    ' The column name is the property name itself, so the same property on
                    ' different blocks lands in the same column.
                    CLS_DRANERO_teigha.Ajouter_colonne_datagridview(DataGridView_Attributs, dynProps.Item(ipd).PropertyName, True, True)
                End Using

                ' The value is stored as text through ToString, whatever the property's underlying
                ' type.
                DataGridView_Attributs(dynProps.Item(ipd).PropertyName, Int_row).Value = dynProps.Item(ipd).Value.ToString
            Next
        End Using
    End Sub

    'Importation des attributs
    Private Sub Importer_Attribut_dans_datagridview(ByRef BRef_Description As BlockReference, ByRef DataGridView_Attributs As DataGridView, Int_row As Integer, ByRef Read_only As Boolean, Optional Str_only_texte_att As String = "")
        ' Copies the block reference's attributes into row Int_row, with one column per attribute
        ' tag. Str_only_texte_att, when given, limits the import to tags containing it.
        For iatt As Integer = 0 To BRef_Description.AttributeCollection.Count - 1

            ' Each attribute is opened through its ObjectId with openErased False and
            ' forceOpenOnLockedLayer True.
            Using attr As AttributeReference = CType(BRef_Description.AttributeCollection(iatt).GetObject(OpenMode.ForRead, False, True), AttributeReference)
                Dim bool_header As Boolean = True
                Dim str_header As String = attr.Tag
                ' An AttributeReference is a DBText, so its displayed value is read through
                ' TextString.
                Dim str_valeur_texte_attribut As String = CType(attr, DBText).TextString
                Dim Bool_att_present As Boolean = False

                'Si recherche d'un attribut spécifique
                If Not Str_only_texte_att = "" Then
                    ' The tag is upper-cased but the filter is not. With filter "NUM", the tag
                    ' "Num_plan" becomes "NUM_PLAN" and matches, while a lowercase filter such as
                    ' "num" never matches any tag.
                    bool_header = False
                    If str_header.ToString.ToUpper.Contains(Str_only_texte_att) Then
                        bool_header = True
                    End If
                End If

                If bool_header Then
                    'Test si l'attribut est déjà présent ou non
                    For icle As Integer = 0 To DataGridView_Attributs.ColumnCount - 1
                        ' Columns are matched by exact name, so tags differing only in case create
                        ' separate columns.
                        If DataGridView_Attributs.Columns(icle).Name = str_header Then
                            Bool_att_present = True
                            Exit For
                        End If
                    Next

                    ' If two attributes of one block share a tag, the column is created once and
                    ' the later attribute's value overwrites the earlier one in the same cell.
                    If Bool_att_present = False Then
                        ' Columns.Add(name, header text) returns the new column's index, which is
                        ' used to set its display options.
                        Dim Int_nveau As Integer = DataGridView_Attributs.Columns.Add(str_header, str_header)
                        'Pas de dimensionnement automatique
                        DataGridView_Attributs.Columns(Int_nveau).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                        'Couleur grise sur la colonne en "lecture seul"
                        DataGridView_Attributs.Columns(Int_nveau).DefaultCellStyle.BackColor = System.Drawing.SystemColors.ControlLight
                        'Interdiction de modifier certaines ligne 
                        If Read_only = True Then
                            ' Read_only only affects columns created during this call, so a column
                            ' first created as editable stays editable later.
                            DataGridView_Attributs.Columns(Int_nveau).ReadOnly = True
                        End If
                    End If
                    'Interdiction de modifier certaines ligne 
                    If Read_only = False Then
                        ' For editable imports the cell's white background overrides the column's
                        ' grey default, so editable cells show white and read-only ones stay grey.
                        DataGridView_Attributs(str_header, Int_row).Style.BackColor = System.Drawing.Color.White
                    End If

                    ' The attribute's text becomes the cell value, replacing any value already in
                    ' that cell for this row.
                    DataGridView_Attributs(str_header, Int_row).Value = str_valeur_texte_attribut
                End If
            End Using
        Next

    End Sub


End Class
