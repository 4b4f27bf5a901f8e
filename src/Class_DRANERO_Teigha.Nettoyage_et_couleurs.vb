' Prepares a Teigha drawing database for reuse by recolouring dimensions, turning multiline text
' into plain geometry, pointing text styles at one TrueType font, and erasing solid fills,
' wipeouts and entities on layers the user has unticked. Most public routines open their own
' transaction, walk either model space or each block table record that has bounds and is not from
' an xref, open each entity for write, pick it by its runtime class name, then commit. An empty
' Catch around each entity means a failing entity is skipped, the walk goes on, and the commit
' still keeps every change that worked. The routines share no state beyond the database passed in.
' The two layer-reduction entry points hand each entity to reduire_elements_DWG, which reads the
' two CheckedListBox controls.
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports Teigha.Geometry
Imports Teigha.Colors
Partial Public Class Class_DRANERO_Teigha
    Implements IDisposable


#Region "Modifier  "

    ''' <summary>
    ''' Sets the dimension line, extension line and text colours of rotated and aligned dimensions
    ''' in model space to ByBlock, so they follow the colour of whatever holds them. Other dimension
    ''' classes are left as they are because only these two class names are matched.
    ''' </summary>
    Public Sub Modifier_couleur_cotations_sur_ESCPACE_OBJECT(ByRef db As Database)

        '  Ouvrir l'espace objet du dessin
        Using tr As Transaction = db.TransactionManager.StartTransaction
            ' The block table is opened straight from its ObjectId rather than through tr. The two
            ' flags ask for erased objects not to be opened and for objects on locked layers to be
            ' opened anyway, so entities on locked layers can still be changed.
            Using BT As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)
                Using btr As BlockTableRecord = tr.GetObject(BT(BlockTableRecord.ModelSpace),
                                            OpenMode.ForWrite, False, True)
                    'Lire chaque objet dans l'espace objet du dessin
                    For Each objId As ObjectId In btr
                        ' An entity that cannot be opened or changed raises into this empty Catch
                        ' and is skipped, so one bad entity does not stop the walk.
                        Try

                            Using Obj As Object = tr.GetObject(objId, OpenMode.ForWrite, False, True)

                                Dim Nom_objet As String = ""

                                Try

                                    ' Matching uses the exact runtime class name. If reading it
                                    ' fails, the name stays empty and no branch below runs.
                                    Nom_objet = Obj.GetType.Name

                                Catch
                                End Try


                                If Nom_objet = "RotatedDimension" Then
                                    Dim D1 As RotatedDimension = Obj
                                    ' ColorMethod.ByBlock with index 0 builds the ByBlock colour.
                                    ' The same value goes to all three colour properties.
                                    D1.Dimclrd = Teigha.Colors.Color.FromColorIndex(ColorMethod.ByBlock, 0)
                                    D1.Dimclre = Teigha.Colors.Color.FromColorIndex(ColorMethod.ByBlock, 0)
                                    D1.Dimclrt = Teigha.Colors.Color.FromColorIndex(ColorMethod.ByBlock, 0)

                                End If

                                If Nom_objet = "AlignedDimension" Then
                                    Dim D1 As AlignedDimension = Obj
                                    D1.Dimclrd = Teigha.Colors.Color.FromColorIndex(ColorMethod.ByBlock, 0)
                                    D1.Dimclre = Teigha.Colors.Color.FromColorIndex(ColorMethod.ByBlock, 0)
                                    D1.Dimclrt = Teigha.Colors.Color.FromColorIndex(ColorMethod.ByBlock, 0)

                                End If

                            End Using

                        Catch

                        End Try


                    Next

                End Using
            End Using

            ' Reached even when some entities failed, so the changes that succeeded are kept.
            tr.Commit()
        End Using


    End Sub


    ''' <summary>
    ''' No colour is changed here. Each MText in model space is replaced by the geometry it draws,
    ''' so the text is no longer editable as text afterwards.
    ''' </summary>
    Public Sub Modifier_couleur_text_sur_ESPACE_OBJECT(ByRef db As Database)

        '  Ouvrir l'espace objet du dessin
        Using tr As Transaction = db.TransactionManager.StartTransaction
            Using BT As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)
                Using btr As BlockTableRecord = tr.GetObject(BT(BlockTableRecord.ModelSpace),
                                            OpenMode.ForWrite, False, True)
                    'Lire chaque objet dans l'espace objet du dessin
                    For Each objId As ObjectId In btr
                        Try

                            Using Obj As Object = tr.GetObject(objId, OpenMode.ForWrite, False, True)
                                Dim Nom_objet As String = ""

                                Try

                                    Nom_objet = Obj.GetType.Name

                                Catch

                                End Try

                                If Nom_objet = "MText" Then
                                    Dim MText1 As MText = Obj
                                    ' The explode comes first, so the visible content is copied
                                    ' into the owning space before the source text is erased.
                                    MText1.ExplodeGeometryToOwnerSpace()
                                    MText1.Erase()

                                End If

                            End Using

                        Catch

                        End Try


                    Next

                End Using
            End Using

            tr.Commit()
        End Using


    End Sub
    ''' <summary>
    ''' Replaces MText with its exploded geometry inside block table records, so the pieces land in
    ''' the block that owned the text. The block table also lists the model and paper space records,
    ''' so they are processed too when they have bounds.
    ''' </summary>
    Public Sub Modifier_texte_couleur_en_du_bloc_DANS_LES_BLOCS(ByRef db As Database)

        Using tr As Transaction = db.TransactionManager.StartTransaction

            Using bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForWrite)

                ' Récupère un Record pour chaque block de la Symboltable
                For Each OID As ObjectId In bt

                    ' Continue For below still leaves through End Using, so btr is disposed before
                    ' the next record.
                    Using btr As BlockTableRecord = tr.GetObject(OID, OpenMode.ForWrite)

                        ' si le block est vide on skip
                        If (btr.Bounds.HasValue = False) Then Continue For
                        ' si le block provient d'un xref on skip
                        If (btr.IsFromExternalReference = True) Then Continue For

                        ' La liste des entités contenues dans le block
                        Using AllObj As BlockTableRecord = tr.GetObject(OID, OpenMode.ForWrite)

                            ' AllObj is a second opening of the same record OID in the same
                            ' transaction. The entities are enumerated from it.
                            For Each objId As ObjectId In AllObj

                                Try
                                    ' Each entity is opened for write even when it is not an
                                    ' MText, because the type is only known once it is open.
                                    Using Obj As Object = tr.GetObject(objId, OpenMode.ForWrite, False, True)

                                        Dim Nom_objet As String = ""

                                        Try

                                            Nom_objet = Obj.GetType.Name

                                        Catch
                                        End Try

                                        If Nom_objet = "MText" Then

                                            Dim MText1 As MText = Obj
                                            MText1.ExplodeGeometryToOwnerSpace()
                                            MText1.Erase()

                                        End If

                                    End Using

                                Catch

                                End Try

                            Next

                        End Using ' fin entities

                    End Using ' block

                Next

            End Using ' BT

            tr.Commit()

        End Using ' tr

    End Sub
    ''' <summary>
    ''' Works on the text style table only. No block or entity is opened, so texts pick up the new
    ''' font through the style they already reference.
    ''' </summary>
    Public Sub Mise_a_jour_Texte_bloc_en_arial(ByRef db As Database)

        Using tr As Transaction = db.TransactionManager.StartTransaction

            Using bt As TextStyleTable = tr.GetObject(db.TextStyleTableId, OpenMode.ForWrite)

                ' Récupère un Record pour chaque style de texte de la Symboltable
                For Each OID As ObjectId In bt

                    Using btr As TextStyleTableRecord = tr.GetObject(OID, OpenMode.ForWrite)
                        ' Every text style now points to the same font file, including styles that
                        ' used shape fonts. Shape-file records, which draw linetype symbols, keep
                        ' theirs. Style names and the references from texts stay unchanged.
                        If Not btr.IsShapeFile Then
                            ' Only the font file name is set. Other style settings such as height,
                            ' width factor and any big font file are not touched here.
                            btr.FileName = "arial.ttf"
                        End If
                    End Using ' Record

                Next

            End Using ' BT

            tr.Commit()

        End Using ' tr

    End Sub
    ''' <summary>
    ''' In each block table record that has bounds and is not from an xref, erases every Solid
    ''' entity and every Hatch whose pattern name is SOLID. Patterned hatches are kept.
    ''' </summary>
    Public Sub Bloc_supprimer_hachure_Dans_BLOCS(ByRef db As Database)

        Using tr As Transaction = db.TransactionManager.StartTransaction

            Using bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForWrite)

                ' Récupère un Record pour chaque block de la Symboltable
                For Each OID As ObjectId In bt

                    Using btr As BlockTableRecord = tr.GetObject(OID, OpenMode.ForWrite)

                        ' si le block est vide on skip
                        If (btr.Bounds.HasValue = False) Then Continue For
                        ' si le block provient d'un xref on skip
                        If (btr.IsFromExternalReference = True) Then Continue For

                        ' La liste des entités contenues dans le block
                        Using AllObj As BlockTableRecord = tr.GetObject(OID, OpenMode.ForWrite)

                            For Each objId As ObjectId In AllObj

                                Try
                                    Using Obj As Object = tr.GetObject(objId, OpenMode.ForWrite, False, True)

                                        Dim Nom_objet As String = ""

                                        Try

                                            Nom_objet = Obj.GetType.Name

                                        Catch

                                        End Try
                                        ' A Solid is erased without a pattern check. A Hatch is
                                        ' first cast so its pattern name can be read.
                                        If Nom_objet = "Solid" Then
                                            Obj.Erase()

                                        ElseIf Nom_objet = "Hatch" Then

                                            Dim Hatch1 As Hatch = Obj
                                            ' Only the SOLID pattern name triggers removal. For
                                            ' example, a hatch using the ANSI31 pattern stays in
                                            ' the block.
                                            If Hatch1.PatternName = "SOLID" Then

                                                Obj.Erase()

                                            End If
                                        End If

                                    End Using

                                Catch

                                End Try


                            Next

                        End Using ' fin entities

                    End Using ' block

                Next

            End Using ' BT

            tr.Commit()

        End Using ' tr

    End Sub
    ''' <summary>
    ''' Erases every Wipeout inside block table records that have bounds and are not from an xref,
    ''' so whatever the wipeouts masked becomes visible.
    ''' </summary>
    Public Sub Bloc_supprimer_NETTOYER_Dans_BLOCS(ByRef db As Database)

        Using tr As Transaction = db.TransactionManager.StartTransaction

            Using bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForWrite)

                ' Récupère un Record pour chaque block de la Symboltable
                For Each OID As ObjectId In bt

                    Using btr As BlockTableRecord = tr.GetObject(OID, OpenMode.ForWrite)

                        ' si le block est vide on skip
                        If (btr.Bounds.HasValue = False) Then Continue For
                        ' si le block provient d'un xref on skip
                        If (btr.IsFromExternalReference = True) Then Continue For

                        ' La liste des entités contenues dans le block
                        Using AllObj As BlockTableRecord = tr.GetObject(OID, OpenMode.ForWrite)

                            For Each objId As ObjectId In AllObj

                                Try
                                    Using Obj As Object = tr.GetObject(objId, OpenMode.ForWrite, False, True)

                                        Dim Nom_objet As String = ""

                                        Try

                                            Nom_objet = Obj.GetType.Name

                                        Catch

                                        End Try

                                        If Nom_objet = "Wipeout" Then
                                            Obj.Erase()
                                        End If

                                    End Using

                                Catch

                                End Try


                            Next

                        End Using ' fin entities

                    End Using ' block

                Next

            End Using ' BT

            tr.Commit()

        End Using ' tr


    End Sub
    ''' <summary>
    ''' Decides, for one entity, whether it is erased. On Error Resume Next skips any failing
    ''' statement. If reading the layer fails, Retour_code stays Nothing, which compares equal to ""
    ''' in VB, so the routine exits without touching layers.
    ''' </summary>
    Private Sub reduire_elements_DWG(ByRef obj As Object, ByVal CheckedListBox_save_layer_ON_OFF As CheckedListBox, ByVal CheckedListBox_Save_Layer_Freez As CheckedListBox)
        On Error Resume Next
        '=============================================
        ' supprimer les calques couper de la sauvegarde
        '=============================================

        Dim Retour_code As String

        Dim Nom_type_objet As String = ""
        ' The class name is checked before the layer, so a wipeout is erased whatever layer it
        ' sits on.
        Nom_type_objet = obj.GetType.Name

        If Nom_type_objet = "Wipeout" Then
            obj.Erase()
        End If

        ' obj is late bound, so Layer is read at run time and yields the layer name used to match
        ' the list items.
        Retour_code = obj.layer.ToString
        If Retour_code = "" Then Exit Sub

        ' The same index i2 reads both lists. The code therefore relies on both lists holding the
        ' same layers in the same order, with the freeze list at least as long as the ON_OFF list.
        For i2 As Integer = 0 To CheckedListBox_save_layer_ON_OFF.Items.Count - 1
            '===============================
            ' effacer les calques décochés
            '===============================
            If Retour_code = CheckedListBox_save_layer_ON_OFF.Items.Item(i2).ToString Then

                ' Worked case: for a layer named COTES found unticked at index 3 of the ON_OFF
                ' list, the entity is erased, its handle is logged, and the loop ends.
                If CheckedListBox_save_layer_ON_OFF.GetItemChecked(i2) = False Then
                    obj.Erase()

                    ' Reports the erased entity's handle in the main form's information text, in
                    ' black.
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Réduction éléments  suppression calque masquée : " & obj.Handle.ToString, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                    ' Exit For stops the search after the first erase, so the same entity is not
                    ' erased a second time by the freeze check.
                    Exit For
                End If

            End If

            ' Runs only when the ON_OFF check did not erase the entity. The layer name is compared
            ' with the freeze list item at the same index.
            If Retour_code = CheckedListBox_Save_Layer_Freez.Items.Item(i2).ToString Then

                If CheckedListBox_Save_Layer_Freez.GetItemChecked(i2) = False Then
                    obj.Erase()

                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Réduction éléments suppression calque masquée : " & obj.Handle.ToString, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                    Exit For

                End If

            End If


        Next
    End Sub
    ''' <summary>
    ''' Same filter as the block version, applied to model space. Each solid-pattern Hatch is
    ''' reported in the form before it is erased. The message carries the class name, not the
    ''' handle, and plain Solid entities are erased silently.
    ''' </summary>
    Public Sub Bloc_supprimer_hachure_Dans_ESPACE_MODEL(ByRef db As Database)

        '  Ouvrir l'espace objet du dessin

        Using tr As Transaction = db.TransactionManager.StartTransaction
            Using BT As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)
                Using btr As BlockTableRecord = tr.GetObject(BT(BlockTableRecord.ModelSpace),
                                            OpenMode.ForWrite, False, True)
                    'Lire chaque objet dans l'espace objet du dessin
                    For Each objId As ObjectId In btr
                        Try

                            Using Obj As Object = tr.GetObject(objId, OpenMode.ForWrite, False, True)

                                Dim Nom_objet As String = ""

                                Try

                                    Nom_objet = Obj.GetType.Name

                                Catch

                                End Try

                                If Nom_objet = "Solid" Then
                                    Obj.Erase()
                                ElseIf Nom_objet = "Hatch" Then
                                    Dim Hatch1 As Hatch = Obj
                                    If Hatch1.PatternName = "SOLID" Then
                                        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Suppression hachure  : " & Nom_objet, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                        Obj.Erase()

                                    End If

                                End If

                            End Using

                        Catch

                        End Try


                    Next

                End Using
            End Using

            tr.Commit()
        End Using


    End Sub

    ''' <summary>
    ''' Erases each Wipeout found directly in model space. Wipeouts inside block definitions are
    ''' handled by Bloc_supprimer_NETTOYER_Dans_BLOCS.
    ''' </summary>
    Public Sub Bloc_supprimer_NETTOYER_Dans_ESPACE_MODEL(ByRef db As Database)

        '  Ouvrir l'espace objet du dessin

        Using tr As Transaction = db.TransactionManager.StartTransaction
            Using BT As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)
                Using btr As BlockTableRecord = tr.GetObject(BT(BlockTableRecord.ModelSpace),
                                            OpenMode.ForWrite, False, True)
                    'Lire chaque objet dans l'espace objet du dessin
                    For Each objId As ObjectId In btr
                        Try

                            Using Obj As Object = tr.GetObject(objId, OpenMode.ForWrite, False, True)

                                Dim Nom_objet As String = ""

                                Try

                                    Nom_objet = Obj.GetType.Name

                                Catch

                                End Try

                                If Nom_objet = "Wipeout" Then
                                    Obj.Erase()
                                End If

                            End Using

                        Catch

                        End Try


                    Next

                End Using
            End Using

            tr.Commit()
        End Using


    End Sub
    ''' <summary>
    ''' Runs the layer filter over model space. An entity is erased only if it is a wipeout or its
    ''' layer matches an unticked entry in either list.
    ''' </summary>
    Public Sub Réduire_DWG(ByRef db As Database, ByVal CheckedListBox_save_layer_ON_OFF As CheckedListBox, ByVal CheckedListBox_Save_Layer_Freez As CheckedListBox)

        '  Ouvrir l'espace objet du dessin
        Using tr As Transaction = db.TransactionManager.StartTransaction
            Using BT As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)
                Using btr As BlockTableRecord = tr.GetObject(BT(BlockTableRecord.ModelSpace), OpenMode.ForWrite, False, True)
                    'Lire chaque objet dans l'espace objet du dessin
                    For Each objId As ObjectId In btr
                        Try
                            Using Obj As Object = tr.GetObject(objId, OpenMode.ForWrite, False, True)
                                ' reduire_elements_DWG has its own On Error Resume Next, so most
                                ' of its failures never reach the Catch here.
                                reduire_elements_DWG(Obj, CheckedListBox_save_layer_ON_OFF, CheckedListBox_Save_Layer_Freez)
                            End Using
                        Catch

                        End Try


                    Next

                End Using
            End Using

            ' Commits every erase made by reduire_elements_DWG. Entities whose layer matched no
            ' list item are left untouched.
            tr.Commit()
        End Using


    End Sub
    ''' <summary>
    ''' Runs the same layer filter inside block table records that have bounds and are not from an
    ''' xref. Because the block table also lists the model and paper space records, their entities
    ''' pass through the filter here as well.
    ''' </summary>
    Public Sub Reduire_DWG_Dans_BLOCS(ByRef db As Database, ByVal CheckedListBox_save_layer_ON_OFF As CheckedListBox, ByVal CheckedListBox_Save_Layer_Freez As CheckedListBox)

        Using tr As Transaction = db.TransactionManager.StartTransaction

            Using bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForWrite)

                ' Récupère un Record pour chaque block de la Symboltable
                For Each OID As ObjectId In bt

                    Using btr As BlockTableRecord = tr.GetObject(OID, OpenMode.ForWrite)

                        ' si le block est vide on skip
                        If (btr.Bounds.HasValue = False) Then Continue For
                        ' si le block provient d'un xref on skip
                        If (btr.IsFromExternalReference = True) Then Continue For

                        ' La liste des entités contenues dans le block
                        Using AllObj As BlockTableRecord = tr.GetObject(OID, OpenMode.ForWrite)

                            For Each objId As ObjectId In AllObj

                                Try
                                    ' Each entity is opened for write because reduire_elements_DWG
                                    ' may erase it.
                                    Using Obj As Object = tr.GetObject(objId, OpenMode.ForWrite, False, True)

                                        reduire_elements_DWG(Obj, CheckedListBox_save_layer_ON_OFF, CheckedListBox_Save_Layer_Freez)

                                    End Using

                                Catch

                                End Try


                            Next

                        End Using ' fin entities

                    End Using ' block

                Next

            End Using ' BT

            tr.Commit()

        End Using ' tr


    End Sub

#End Region

End Class
