' Part of the Teigha helper class: sums grouped values held in a DataGridView into the rows of a
' receiving block, fills DataGridView combo columns with block names and attribute tags, inserts a
' block in model space, refreshes attribute references from their block definitions, copies a
' drawing file and shuts down Teigha objects. The two model-space walks resolve each reference's
' block name the same way: anonymous and dynamic references go through Str_True_Name_Bloc_ANONYME
' and Str_True_Name_Bloc_Dynamique, and a match is then either read for its tags or passed to
' Maj_Positions_Attribut_Deplacement inside the caller's transaction.
' Actualisation_attribut_Specifique always works on the shared Form_DRANERO_BrasaNix.DWG1
' database.
Imports Teigha.DatabaseServices
Imports Teigha.GraphicsSystem
Imports Teigha.Geometry
Imports Teigha.BoundaryRepresentation
Imports System.Windows.Forms

Partial Public Class Class_DRANERO_Teigha
    Implements IDisposable

    ''' <summary>
    ''' Makes three passes over the grid: reset every receiver cell to the default, sum each
    ''' receiver's groups into it, then repaint the summed column white. Example: a receiver row
    ''' with DRANERO-GROUPE "A/B" collects a row holding "A/#/" with value "3" and a row holding
    ''' "B/#/" with value "4", so it gets "7" followed by Texte_fin.
    ''' </summary>
    Public Sub ADDITIONNER_repere_groupe(ByVal DWG As Database, ByRef MyDATAGRIDVIEW As DataGridView, ByVal Str_Colonne_a_additionner As String, ByVal Str_nom_bloc_recepteur As String, ByVal Str_attribut_bloc_recepteur As String, ByVal Str_valeur_par_défaut As String, ByVal bool_supprimer_dernier_caractere As Boolean, ByVal Texte_fin As String)
        ' The shared import flag is saved and cleared while cells are written, then put back at
        ' the end, so any code that reads it sees False during the whole update.
        Dim Bool_tempo As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = False

        ' Receivers are matched on the DRANERO-NOM_BLOC column; every receiver starts from the
        ' default, so a receiver whose groups sum to nothing keeps that default.
        For ii As Integer = 0 To MyDATAGRIDVIEW.Rows.Count - 1
            If MyDATAGRIDVIEW.Item("DRANERO-NOM_BLOC", ii).Value = Str_nom_bloc_recepteur Then
                MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, ii).Value = Str_valeur_par_défaut
            End If
        Next
        For ii As Integer = 0 To MyDATAGRIDVIEW.Rows.Count - 1
            If MyDATAGRIDVIEW.Item("DRANERO-NOM_BLOC", ii).Value = Str_nom_bloc_recepteur Then
                ' A receiver's DRANERO-GROUPE lists the group identifiers to collect, separated by
                ' "/", where "#" entries and empty entries are ignored.
                Dim Str_plusieurs_GROUPES As String = MyDATAGRIDVIEW.Item("DRANERO-GROUPE", ii).Value
                Dim Str_total_ADDITIONNER As Integer = 0
                If Not Str_plusieurs_GROUPES = Nothing Then
                    If Not Str_plusieurs_GROUPES = "" Then
                        Dim Array_identifiant() As String = Str_plusieurs_GROUPES.Split("/")
                        For jj As Integer = 0 To UBound(Array_identifiant)
                            ' Line feeds are removed so identifiers typed over several lines still
                            ' match.
                            Dim Valeur As String = Array_identifiant(jj).Replace(ControlChars.Lf, "")
                            If Not Valeur = "#" Then
                                If Not Valeur = "" Then
                                    For kk As Integer = 0 To MyDATAGRIDVIEW.Rows.Count - 1
                                        If Not MyDATAGRIDVIEW.Item("DRANERO-GROUPE", kk).Value = Nothing Then
                                            ' A row belongs to group Valeur when its own
                                            ' DRANERO-GROUPE text contains Valeur followed by
                                            ' "/#/".
                                            If MyDATAGRIDVIEW.Item("DRANERO-GROUPE", kk).Value.ToString.Contains(Valeur & "/#/") Then
                                                If Not ii = kk Then
                                                    ' LightGreen marks a cell already added during this
                                                    ' call, so each source cell is counted once: when
                                                    ' two receivers name the same group, only the first
                                                    ' receiver in row order gets that cell.
                                                    If Not MyDATAGRIDVIEW.Item(Str_Colonne_a_additionner, kk).Style.BackColor = Color.LightGreen Then
                                                        Dim Str_valeur_GROUPE As String = MyDATAGRIDVIEW.Item(Str_Colonne_a_additionner, kk).Value
                                                        If Not Str_valeur_GROUPE = Nothing Then
                                                            If Not Str_valeur_GROUPE = "" Then
                                                                ' Spaces are dropped and dots turned into commas
                                                                ' before the numeric test. When
                                                                ' bool_supprimer_dernier_caractere is set, one
                                                                ' trailing character (such as a unit) is cut, so "12
                                                                ' m" becomes "12"; a one-character value becomes
                                                                ' empty and is reported as not numeric.
                                                                Str_valeur_GROUPE = Str_valeur_GROUPE.Replace(" ", "")
                                                                Str_valeur_GROUPE = Str_valeur_GROUPE.Replace(".", ",")
                                                                If bool_supprimer_dernier_caractere = True Then
                                                                    Str_valeur_GROUPE = Str_valeur_GROUPE.Substring(0, Str_valeur_GROUPE.Length - 1)
                                                                End If
                                                                If IsNumeric(Str_valeur_GROUPE) Then
                                                                    ' The text is read with the invariant culture, and
                                                                    ' assigning it to an Integer rounds to the nearest
                                                                    ' whole number, with halves going to the even
                                                                    ' number. So "2,5" adds 2, "3,5" adds 4, and
                                                                    ' fractions are never summed.
                                                                    Dim Val_additionner As Integer = Double.Parse(Str_valeur_GROUPE.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)
                                                                    Str_total_ADDITIONNER = Str_total_ADDITIONNER + Val_additionner
                                                                    MyDATAGRIDVIEW.Item(Str_Colonne_a_additionner, kk).Style.BackColor = Color.LightGreen
                                                                Else
                                                                    ' Non-numeric source values are skipped and reported
                                                                    ' in red in the information text; they do not stop
                                                                    ' the sum.
                                                                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("La valeur " & MyDATAGRIDVIEW.Item(Str_Colonne_a_additionner, kk).Value & " dans le bloc " & MyDATAGRIDVIEW.Item("DRANERO-NOM_BLOC", kk).Value & " n'est pas numérique ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        Next
                    End If
                End If
                ' A total of exactly zero is never written, so the default stays even when the
                ' matched values really add up to 0.
                If Not Str_total_ADDITIONNER = 0 Then
                    MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, ii).Value = Str_total_ADDITIONNER & Texte_fin
                End If
            End If
        Next

        ' Every cell of the summed column is repainted white, which clears the LightGreen marks
        ' and any other back colour that column had.
        For ii As Integer = 0 To MyDATAGRIDVIEW.Rows.Count - 1
            MyDATAGRIDVIEW.Item(Str_Colonne_a_additionner, ii).Style.BackColor = Color.White
        Next

        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_tempo
    End Sub

    ''' <summary>
    ''' Fills the combo column with the attribute tags of the first model-space reference whose
    ''' resolved name equals Str_name_bloc_a_importer. The tags come from that reference's own
    ''' attribute collection, not from the block definition.
    ''' </summary>
    Public Sub Lister_Attributs_dans_DATAGRIDVIEWcomobobox(ByRef MyComboBox As DataGridViewComboBoxColumn, ByVal db As Database, ByVal Str_name_bloc_a_importer As String)
        MyComboBox.Items.Clear()
        ' The empty first item is always present; it is the only item when no matching reference
        ' is found.
        MyComboBox.Items.Add("")
        Dim Bool As Boolean = False
        Using tm As Transaction = db.TransactionManager.StartTransaction
            Using bt As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                Using btr As BlockTableRecord = tm.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForRead)
                    For Each id As Teigha.DatabaseServices.ObjectId In btr
                        Try
                            ' Erased entities are not opened, and entities on locked layers are
                            ' still read. Any failure on one entity is swallowed by the
                            ' surrounding Try, so that entity is skipped and the walk goes on.
                            Using curEtt As Teigha.DatabaseServices.DBObject = tm.GetObject(id, OpenMode.ForRead, False, True)
                                Dim curTyp As String = ""
                                Try
                                    curTyp = curEtt.GetType.Name
                                Catch
                                End Try
                                ' The exact runtime type name is compared, so only objects whose
                                ' class is BlockReference itself are examined, not classes derived
                                ' from it.
                                If curTyp = "BlockReference" Then
                                    Using bRef As Teigha.DatabaseServices.BlockReference = curEtt
                                        Dim Bool2 As Boolean = True 'True:attributs variables ; False:attributs constants
                                        Dim Str_Name_bloc As String = ""
                                        ' A name containing "*" marks an anonymous block, whose
                                        ' real name is looked up through the helper; dynamic
                                        ' references are resolved separately.
                                        If bRef.IsDynamicBlock = False Then
                                            If bRef.Name.Contains("*") Then
                                                Using Cl As New Class_DRANERO_Teigha
                                                    Str_Name_bloc = Cl.Str_True_Name_Bloc_ANONYME(db, tm, bRef)
                                                End Using
                                            Else
                                                Str_Name_bloc = bRef.Name
                                            End If
                                        Else 'BLOC DYNAMIQUE
                                            Using Cl As New Class_DRANERO_Teigha
                                                Str_Name_bloc = Cl.Str_True_Name_Bloc_Dynamique(tm, bRef)
                                            End Using
                                        End If
                                        If Str_name_bloc_a_importer = Str_Name_bloc Then
                                            For zz As Integer = 0 To bRef.AttributeCollection.Count - 1
                                                Using attRef As AttributeReference = bRef.AttributeCollection(zz).GetObject(OpenMode.ForRead, False, True)
                                                    Dim tag As String = attRef.Tag
                                                    MyComboBox.Items.Add(tag)
                                                End Using
                                            Next
                                            ' Leaving here ends every Using block, so the
                                            ' transaction is disposed without a commit; nothing
                                            ' was opened for write.
                                            Exit Sub
                                        End If
                                    End Using 'Using bRef
                                End If
                            End Using
                        Catch
                        End Try
                    Next
                End Using 'Using BlockTableRecord
            End Using    'Using BlockTable
        End Using 'using tm
    End Sub

    ''' <summary>
    ''' Lists the names of block definitions that can be offered for insertion, after an empty first
    ''' item.
    ''' </summary>
    Public Sub Liste_Blocks_BD_dans_DataGridViewComboBoxColumn(ByRef MyComboBox As DataGridViewComboBoxColumn, ByVal db As Database)
        MyComboBox.Items.Clear()
        MyComboBox.Items.Add("")
        Using tm As Transaction = db.TransactionManager.StartTransaction
            Using bt As BlockTable = tm.GetObject(db.BlockTableId, OpenMode.ForRead)
                For Each id As Teigha.DatabaseServices.ObjectId In bt
                    Using btr As BlockTableRecord = tm.GetObject(id, OpenMode.ForRead)
                        ' Definitions with no bounds (nothing drawn in them) are left out.
                        If btr.Bounds.HasValue Then
                            Dim iPos As Integer = InStr(btr.Name, "*")
                            ' InStr returns a 1-based position or 0, and False converts to 0, so
                            ' these tests mean "no '*' in the name" and, below, "no '|' in the
                            ' name". This drops model and paper space, anonymous blocks and
                            ' definitions from external references.
                            If iPos = False And btr.IsFromExternalReference = False Then
                                iPos = InStr(btr.Name, "|")
                                If iPos = False Then
                                    MyComboBox.Items.Add(btr.Name)
                                End If
                            End If
                        End If
                    End Using
                Next
            End Using    'Using BlockTable
        End Using 'using tm
    End Sub

    ''' <summary>
    ''' Inserts Str_nom_bloc in model space at the whole-number point (ptIns_X, ptIns_Y). When a
    ''' zone is given, it also scales the block to fit the zone's size and centres its extents on
    ''' that point; the zone's location is not used. Any error, such as an unknown block name, is
    ''' swallowed, and the transaction then ends without a commit, so nothing is inserted.
    ''' </summary>
    Public Sub Insertion_Bloc_Model_Space(ByRef db As Database, ByVal Str_nom_bloc As String, ByVal ptIns_X As Integer, ByVal ptIns_Y As Integer, Optional ByVal Zone_Point1 As Point3d = Nothing, Optional ByVal Zone_Point2 As Point3d = Nothing)
        Try
            Using lock As Transaction = db.TransactionManager.StartTransaction()
                Using bt As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                    Using bt2 As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)

                        Dim pos As Point3d = New Point3d(ptIns_X, ptIns_Y, 0) ' position du bloc
                        ' Looking up a name that is not in the block table throws, which lands in
                        ' the outer Catch.
                        Dim btid As ObjectId = bt2.Item(Str_nom_bloc)

                        Dim db2 As Database = bt2.Database
                            ' Connection au block
                            Using ms As BlockTableRecord _
                                    = lock.GetObject(bt(BlockTableRecord.ModelSpace),
                                            OpenMode.ForWrite, False, True)

                                ' Creation de l'instance du block
                                Using bref As New BlockReference(pos, btid)
                                    ' creation de l'instance du block
                                    Dim obj_bref As Object = ms.AppendEntity(bref)
                                    ' Omitted points default to (0,0,0), so fitting only happens
                                    ' when both corners differ from the origin; a zone corner
                                    ' exactly at the origin counts as not given.
                                    If Zone_Point1 <> Nothing And Zone_Point2 <> Nothing Then


                                        Using bref2 As BlockReference = obj_bref.GetObject(OpenMode.ForWrite, False, True)

                                            ' Width and height are taken from the unscaled extents
                                            ' of the reference just appended.
                                            Dim Distance_largeur As Double = bref2.GeometricExtents.MaxPoint.X - bref2.GeometricExtents.MinPoint.X
                                            Dim Distance_hauteur As Double = bref2.GeometricExtents.MaxPoint.Y - bref2.GeometricExtents.MinPoint.Y

                                            Dim Hauteur_Zone As Double
                                            If Zone_Point1.Y < Zone_Point2.Y Then
                                                Hauteur_Zone = Zone_Point2.Y - Zone_Point1.Y
                                            Else
                                                Hauteur_Zone = Zone_Point1.Y - Zone_Point2.Y
                                            End If

                                            Dim Largeur_Zone As Double
                                            If Zone_Point1.X < Zone_Point2.X Then
                                                Largeur_Zone = Zone_Point2.X - Zone_Point1.X
                                            Else
                                                Largeur_Zone = Zone_Point1.X - Zone_Point2.X
                                            End If

                                            ' The scale is chosen to fill the zone height, then
                                            ' reduced if the width would overflow. Example: a 10×5
                                            ' block in a 15×10 zone gives 10/5 = 2, but 2×10 = 20
                                            ' > 15, so the ratio becomes 15/10 = 1.5.
                                            Dim Ratio As Double = Hauteur_Zone / Distance_hauteur
                                            If Ratio * Distance_largeur > Largeur_Zone Then
                                                Ratio = Largeur_Zone / Distance_largeur
                                            End If

                                            ' A scale the engine refuses is shown in a message
                                            ' box, and the block stays unscaled but is still
                                            ' centred.
                                            Try
                                                bref2.ScaleFactors = New Scale3d(Ratio, Ratio, Ratio)
                                            Catch ex As Teigha.Runtime.Exception
                                                MsgBox(ex.Message)
                                            End Try


                                            ' pt_bas_gauche actually holds the centre of the
                                            ' scaled extents.
                                            Dim pt_bas_gauche(2) As Double
                                            pt_bas_gauche(0) = ((bref2.GeometricExtents.MaxPoint.X - bref2.GeometricExtents.MinPoint.X) / 2) + bref2.GeometricExtents.MinPoint.X
                                            pt_bas_gauche(1) = ((bref2.GeometricExtents.MaxPoint.Y - bref2.GeometricExtents.MinPoint.Y) / 2) + bref2.GeometricExtents.MinPoint.Y
                                            pt_bas_gauche(2) = 0
                                            Dim pt_bas_gauche_BIS(2) As Double
                                            ' The position is reflected through itself by the
                                            ' centre offset, so the centre of the extents lands on
                                            ' the requested point. Example: position (100,50) with
                                            ' centre (110,60) gives new position (90,40), which
                                            ' moves the centre to (100,50).
                                            pt_bas_gauche_BIS(0) = bref2.Position.X - (pt_bas_gauche(0) - bref2.Position.X)
                                            pt_bas_gauche_BIS(1) = bref2.Position.Y - (pt_bas_gauche(1) - bref2.Position.Y)
                                            pt_bas_gauche_BIS(2) = 0
                                            Dim pt_REEL As New Point3d(pt_bas_gauche_BIS(0), pt_bas_gauche_BIS(1), 0)
                                            bref2.Position = pt_REEL
                                        End Using
                                    End If
                                End Using
                            End Using
                    End Using
                End Using
                lock.Commit()
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Adds to the reference one new attribute reference for every attribute definition in its
    ''' block, constant or not, each placed with the reference's transform. Existing attribute
    ''' references are kept, so each call appends a full new set.
    ''' </summary>
    Public Sub Actualisation_attribut(ByVal brefId As ObjectId)
        Using bref As BlockReference = brefId.GetObject(OpenMode.ForWrite, False, True)
            ' The definition is opened directly rather than through a transaction and is disposed
            ' in the Finally block, which also runs when adding an attribute fails.
            Dim btr As BlockTableRecord = bref.BlockTableRecord.GetObject(OpenMode.ForWrite, False, True)
            Try
                If btr.HasAttributeDefinitions = True Then
                    For Each attDefId As ObjectId In btr
                        Using attDef As DBObject = attDefId.GetObject(OpenMode.ForRead)
                            If TypeOf (attDef) Is AttributeDefinition Then
                                Using attDef2 As AttributeDefinition = attDef
                                    Using attRef As AttributeReference = New AttributeReference
                                        attRef.SetAttributeFromBlock(attDef2, bref.BlockTransform)
                                        bref.AttributeCollection.AppendAttribute(attRef)
                                    End Using
                                End Using
                            End If
                        End Using
                    Next
                End If
            Finally
                If Not btr Is Nothing Then btr.Dispose()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Opens every model-space entity of DWG1 for write and, for each reference whose resolved name
    ''' equals Str_name_bloc_a_importer, realigns its attributes with the definition. All changes
    ''' are committed together at the end.
    ''' </summary>
    Public Sub Actualisation_attribut_Specifique(ByVal Str_name_bloc_a_importer As String, ByVal My_attribut As AttributeDefinition)
        Using tm As Transaction = Form_DRANERO_BrasaNix.DWG1.TransactionManager.StartTransaction
            Using bt As BlockTable = Form_DRANERO_BrasaNix.DWG1.BlockTableId.GetObject(OpenMode.ForWrite)
                Using btr As BlockTableRecord = tm.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                    ' A failure on one entity is swallowed, so the rest of model space is still
                    ' processed and the commit still happens.
                    For Each id As Teigha.DatabaseServices.ObjectId In btr
                        Try
                            Using curEtt As Teigha.DatabaseServices.DBObject = tm.GetObject(id, OpenMode.ForWrite, False, True)
                                Dim curTyp As String = ""
                                Try
                                    curTyp = curEtt.GetType.Name
                                Catch
                                End Try
                                If curTyp = "BlockReference" Then
                                    Using bRef As Teigha.DatabaseServices.BlockReference = curEtt
                                        Dim Bool2 As Boolean = True 'True:attributs variables ; False:attributs constants
                                        Dim Str_Name_bloc As String = ""
                                        If bRef.IsDynamicBlock = False Then
                                            If bRef.Name.Contains("*") Then
                                                Using Cl As New Class_DRANERO_Teigha
                                                    Str_Name_bloc = Cl.Str_True_Name_Bloc_ANONYME(Form_DRANERO_BrasaNix.DWG1, tm, bRef)
                                                End Using
                                            Else
                                                Str_Name_bloc = bRef.Name
                                            End If
                                        Else 'BLOC DYNAMIQUE
                                            Using Cl As New Class_DRANERO_Teigha
                                                Str_Name_bloc = Cl.Str_True_Name_Bloc_Dynamique(tm, bRef)
                                            End Using
                                        End If
                                        If Str_name_bloc_a_importer = Str_Name_bloc Then
                                            Maj_Positions_Attribut_Deplacement(bRef, tm)
                                        End If
                                    End Using 'Using bRef
                                End If
                            End Using
                        Catch
                        End Try
                    Next
                End Using
            End Using
            ' The commit covers every reference updated in the loop; without it the attribute
            ' changes would be discarded when the transaction is disposed.
            tm.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Re-applies each attribute definition to the reference's attribute of the same tag through
    ''' the reference's current transform. Position and style follow the definition, while the saved
    ''' text keeps the value shown in the drawing.
    ''' </summary>
    Private Sub Maj_Positions_Attribut_Deplacement(ByRef bRef As BlockReference, ByRef tm As Transaction)
        'mise à jour des positions 
        ' déplacement des attributs quelle que soit la méthode de déplacement de l'attribut
        On Error Resume Next
        ' With On Error Resume Next, a failing statement is skipped rather than stopping the loop,
        ' so one bad attribute does not block the others.
        Dim attCol As AttributeCollection = bRef.AttributeCollection
        ' Si ce block dispose d'attributs
        If attCol.Count > 0 Then
            ' Ouverture en écriture du BlockTableRecord
            Using btr As BlockTableRecord = tm.GetObject(bRef.BlockTableRecord, OpenMode.ForWrite)
                ' Parcours de chacune des références d'attributs
                For Each attId As ObjectId In attCol
                    ' Ouverture en écriture de l'attribut
                    Using attRef As AttributeReference = tm.GetObject(attId, OpenMode.ForWrite)
                        ' Ouverture en lecture de la définition de l'attribut
                        ' on va rechercher la définition de l'attribut dans le block (BlockTablerecord)
                        For Each objId As ObjectId In btr
                            ' The whole definition is scanned for each attribute reference, so the
                            ' work grows with attributes times entities in the block.
                            Using obj As DBObject = tm.GetObject(objId, OpenMode.ForRead)
                                If TypeOf (obj) Is AttributeDefinition Then
                                    Dim attDef As AttributeDefinition = obj
                                    ' Si les tags des attributs (définition et reférence) sont identiques
                                    If attRef.Tag = attDef.Tag Then
                                        Dim Valeur_Tempo As String = attRef.TextString ' Cette ligne est une rustine. Elle vient en résolution d'un problème d'actualisation des valeurs de champline
                                        attRef.SetAttributeFromBlock(attDef, bRef.BlockTransform)
                                        attRef.TextString = Valeur_Tempo ' Cette ligne est une rustine. Elle vient en résolution d'un problème d'actualisation des valeurs de champline
                                    End If
                                End If
                            End Using
                        Next
                    End Using
                Next
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Copies the file beside itself with its last four characters replaced by ".plsbak" (for
    ''' example plan.dwg becomes plan.plsbak), overwriting any earlier copy. The copy is then sent
    ''' to the recycle bin, so none stays beside the file. All errors, including paths shorter than
    ''' four characters, are swallowed.
    ''' </summary>
    Public Sub Creation_Bac_DRANERO_File_DWG(ByVal Str_File_path As String)
        Try
            Dim Bac_DRANERO_file As String = Mid(Str_File_path, 1, Str_File_path.Length - 4) & ".plsbak"
            My.Computer.FileSystem.CopyFile(Str_File_path, Bac_DRANERO_file, True)
            My.Computer.FileSystem.DeleteFile(Bac_DRANERO_file, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Releases the display device, both databases, both layout managers and finally the Teigha
    ''' services, each only when it is set. A failing Dispose is swallowed, so the later objects are
    ''' still released.
    ''' </summary>
    Public Sub Arret_Teigha(ByRef hDevice As LayoutHelperDevice, ByRef db1 As Database, ByRef db2 As Database, ByRef Lm1 As LayoutManager, ByRef Lm2 As LayoutManager, ByRef svcs As Teigha.Runtime.Services)
        'GESTION DE L'ARRET DU SERVCICE TEIGHA
        GC.Collect()
        ' Garbage collection and pending finalizers run before the explicit disposals, so
        ' finalizable objects no longer referenced are finished while the services still exist.
        GC.WaitForPendingFinalizers()
        If hDevice IsNot Nothing Then
            Try
                hDevice.Dispose()
            Catch
            End Try
        End If
        If db1 IsNot Nothing Then
            Try
                db1.Dispose()
            Catch
            End Try
        End If
        If db2 IsNot Nothing Then
            Try
                db2.Dispose()
            Catch
            End Try
        End If

        If Lm1 IsNot Nothing Then
            Try
                Lm1.Dispose()
            Catch
            End Try
        End If
        If Lm2 IsNot Nothing Then
            Try
                Lm2.Dispose()
            Catch
            End Try
        End If
        ' The services object is disposed last, after every device, database and layout manager
        ' passed in.
        If svcs IsNot Nothing Then
            Try
                svcs.Dispose()
            Catch
            End Try
        End If
        ' A second collection after all disposals finalizes whatever those disposals released.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

End Class
