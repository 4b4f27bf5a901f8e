' Turns the blocks of the open drawing into a bill of quantities or a legend held in a
' DataGridView, then into new DWG files. Creer_nomenclature_suivant_BD feeds each row of a source
' grid to Ajouter_bloc_a_nomenclature, which merges rows by displayed name into the grid of
' My_Dialog_Nomenclature_USER; that grid, addressed by fixed column names, is the state the other
' methods share. Previews come from a copy of the drawing in which only the references listed in
' Column_HANDLE remain, each zoomed on and rasterised into Column_IMAGE.
' Creation_Nomenclature_ou_Legende_DWG and Generer_Dossier_Nomenclature then build drawings from
' template blocks, and block-record Comments carry the descriptions.
Imports System.IO
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.GraphicsSystem
Imports Teigha.GraphicsInterface
Imports Teigha.Runtime

''' <summary>
''' Disposing an instance only releases the handle field; the dialog in My_Dialog_Nomenclature_USER
''' is not disposed. Several methods create short-lived instances in Using blocks just to call
''' Couper_Texte_en_2 or the preview code, and each such instance builds its own dialog as well.
''' </summary>
Public Class Class_DRANERO_Nomenclature
    Implements IDisposable

    ''' <summary>
    ''' Created with every instance. Ajouter_bloc_a_nomenclature adds and updates rows in its
    ''' DataGridView_Nomenclature, and Creer_nomenclature_suivant_BD hides columns, stores file
    ''' paths and shows it, so rows collected by one call stay in the grid for the next call on the
    ''' same instance.
    ''' </summary>
    Public My_Dialog_Nomenclature_USER As Dialog_Nomenclature_USER = New Dialog_Nomenclature_USER
    Private disposed As Boolean = False
    ''' <summary>
    ''' Wraps IntPtr.Zero and owns it; it is the only resource that Dispose(True) releases.
    ''' </summary>
    Private handle As System.Runtime.InteropServices.SafeHandle = New Microsoft.Win32.SafeHandles.SafeFileHandle(IntPtr.Zero, True)

    ''' <summary>
    ''' Runs the disposing path once and tells the runtime that no finalizer call is needed
    ''' afterwards.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' The disposed flag makes a second call return at once. With disposing False only the flag is
    ''' set and the handle is left alone.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If disposed Then Return
        If disposing Then
            handle.Dispose()
        End If
        disposed = True
    End Sub

    'CREATION QUANTITE / LEGENDE AUTOCAD OU BRICAD
    Public Sub Creation_Nomenclature_ou_Legende_DWG(Str_SaveFileDialog_DWG As String, Str_Path_bloc_dwg As String, ByRef Datagridview_Nomenclature As DataGridView, Bool_Quantite As Boolean)
        ' Writes the grid as a table into a copy of the current drawing. The steps run in order:
        ' copy and open, attach a graphics device, save in the newest format, unlock layers, erase
        ' model space, import the template blocks, build one block holding the title and every
        ' row, insert it at the origin, zoom to extents, delete layouts, save, then open the file
        ' with the shell. Bool_Quantite picks the quantity templates when True and the legend
        ' templates when False.
        Dim int_resultat_nomenclature = DialogResult.OK

        ' This helper instance serves Open_DWG, the model-space erase, the view update, the layout
        ' deletion and Save_DB, so it lives for the whole method.
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' Declared before the Try so the Finally block can dispose whatever was actually
            ' created, even when a step in between fails.
            Dim MyDB As Database = Nothing
            Dim LayoutHlpDevice As LayoutHelperDevice = Nothing
            Dim m_panel As Panel = Nothing
            Try
                '-------------CREATION DU FICHIER DWG PRINCIPAL------------
                File.Copy(Form_DRANERO_BrasaNix.DWG1.Filename, Str_SaveFileDialog_DWG, True)
                ' The copy just made overwrites any existing file at the target path; the new
                ' Database is then loaded from that copy, so the open drawing itself is never
                ' written.
                MyDB = New Database
                'Ouverture du fichier DWG
                My_Class_DRANERO_Teigha.Open_DWG(MyDB, Str_SaveFileDialog_DWG, Nothing, False)
                '-------------INITIALISATION DWG PRINCIPAL------------
                m_panel = New Panel()
                ' The panel is never shown; its 428 by 664 bounds only give the graphics device a
                ' window rectangle for sizing the view.
                m_panel.Width = 428
                m_panel.Height = 664
                ' Fills LayoutHlpDevice by reference;
                ' Modification_View_Extents_et_save_localisation_view uses it further on to set
                ' the saved view.
                initializeGraphics(m_panel, MyDB, LayoutHlpDevice)
                '----------SAVE ET MODIFICATION VERSION-----------
                MyDB.SaveAs(Str_SaveFileDialog_DWG, DwgVersion.Newest)
                '--------DEVERROUILLAGE DES CALQUES VERROUILLES-------
                Layer_Dévrouiller_All_calque(MyDB)
                '------------------------------------------------
                ' DWG temporaire contenant les images et les blocs
                My_Class_DRANERO_Teigha.Effacer_all_espace_object_DB(MyDB)
                '------------------------------------------------
                Importation_BLoc_Modele_Nomenclature_et_legende(MyDB, Str_Path_bloc_dwg)
                '------------------------------------------------
                Dim str_nom_nouveau_bloc_dwg As String = Nouveau_nom_bloc_dwg(MyDB)
                '------------------------------------------------
                Dim str_nouveau_nom_nomenclature As String = ""
                ' The same generated name is used to build the block and, further on, to insert
                ' it, so both steps refer to one definition.
                str_nouveau_nom_nomenclature = str_nom_nouveau_bloc_dwg

                ' Layout in drawing units: a 100 high title band, a 500 wide preview column and
                ' 130 high rows. Row n starts at y = -100 - 130n, so row 0 sits at -100 and row 2
                ' at -360.
                Dim int_hauteur_titre As Double = 100
                Dim int_larg_colonne As Double = 500
                Dim int_hauteur_ligne As Double = 130

                ' Creation_DWG commits its own transaction, so the new block definition exists
                ' before the insertion below looks it up by name.
                Creation_DWG(MyDB, Datagridview_Nomenclature, Bool_Quantite, int_hauteur_titre, int_larg_colonne, int_hauteur_ligne, str_nom_nouveau_bloc_dwg)

                'Ecrire l'état de nomenclature dans le dwg
                'Ajouter table nomenclature
                Using My_Class_DRANERO_Teigha_Insertion = New Class_DRANERO_Teigha
                    ' The finished table enters model space as one reference at (0, 0).
                    My_Class_DRANERO_Teigha_Insertion.Insertion_Bloc_Model_Space(MyDB, str_nouveau_nom_nomenclature, 0, 0, Nothing, Nothing)
                End Using
                ' Zooming runs after the insertion so the saved view takes in the new table, and
                ' layouts are deleted before the final save.
                My_Class_DRANERO_Teigha.Modification_View_Extents_et_save_localisation_view(MyDB, LayoutHlpDevice)
                My_Class_DRANERO_Teigha.Effacer_All_presentation(MyDB)
                My_Class_DRANERO_Teigha.Save_DB(MyDB, True, Nothing)
                ' Opens the saved file with whatever program the shell associates with .dwg, then
                ' reports the path in the main form's status text.
                Process.Start(Str_SaveFileDialog_DWG)
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Ouverture du fichier  DWG" & Str_SaveFileDialog_DWG, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
            Catch ex As Teigha.Runtime.Exception
                ' Only Teigha exceptions are reported here; a failing File.Copy or Process.Start
                ' raises a different type and leaves the method after the Finally block runs.
                MsgBox("Erreur lors de la création du fichier DWG " & vbNewLine & ex.Message, vbInformation, "DRANERO-BrasaNix")
            Finally
                ' The device is disposed before the database it views, and the panel last.
                If LayoutHlpDevice IsNot Nothing Then LayoutHlpDevice.Dispose()
                If MyDB IsNot Nothing Then MyDB.Dispose()
                If m_panel IsNot Nothing Then m_panel.Dispose()
            End Try
        End Using
    End Sub


    ''' <summary>
    ''' Copies the four template definitions, title and description for both quantity and legend,
    ''' from the template DWG into db, each keeping its name. The template file must define all
    ''' four, because Creation_DWG and DWG_Insertion_Titre_Nomenclature_et_Legende look them up by
    ''' these exact names.
    ''' </summary>
    Private Sub Importation_BLoc_Modele_Nomenclature_et_legende(ByRef db As Database, Str_Path_bloc_dwg As String)
        '-----------------------------------
        '--Importation des block legende---
        '-----------------------------------

        'Récupération des blocs legende
        Using DB_model_legende As New Database(False, False)
            ' The template is opened for read with full sharing, no code-page conversion and an
            ' empty password.
            DB_model_legende.ReadDwgFile(Str_Path_bloc_dwg, FileOpenMode.OpenForReadAndAllShare, False, "", False)

            'Nomenclature Titre
            db.Insert("DRANERO_Nomenclature_Titre", "DRANERO_Nomenclature_Titre", DB_model_legende, True)

            'Nomenclature Description
            db.Insert("DRANERO_Nomenclature_Description", "DRANERO_Nomenclature_Description", DB_model_legende, True)

            'Legende Titre
            db.Insert("DRANERO_Legende_Titre", "DRANERO_Legende_Titre", DB_model_legende, True)

            'Legende Description
            db.Insert("DRANERO_Legende_Description", "DRANERO_Legende_Description", DB_model_legende, True)

        End Using
    End Sub

    ''' <summary>
    ''' Builds one new block record named Str_Nom_Bloc_DWG holding a title reference at its origin
    ''' and one line per grid row below it. str_Titre here names the description block that each row
    ''' repeats, not a title: the quantity one when bool_quantite is True, the legend one otherwise.
    ''' </summary>
    Private Sub Creation_DWG(ByRef db As Database, ByRef DataGridView_Nomenclature As DataGridView, bool_quantite As Boolean, int_hauteur_titre As Double, int_larg_colonne As Double, int_hauteur_ligne As Double, Str_Nom_Bloc_DWG As String)

        Dim str_Titre As String = ""
        If bool_quantite Then
            str_Titre = "DRANERO_Nomenclature_Description"
        Else
            str_Titre = "DRANERO_Legende_Description"
        End If

        ' One transaction covers the new record and everything appended to it; nothing becomes
        ' permanent until the Commit after both helpers return.
        Using Tr As Transaction = db.TransactionManager.StartTransaction()

            ' Opened for write because Add changes the table.
            Using blockTbl As BlockTable = DirectCast(db.BlockTableId.GetObject(OpenMode.ForWrite, False, True), BlockTable)

                Using NewBlocTableR As New BlockTableRecord

                    NewBlocTableR.Name = Str_Nom_Bloc_DWG
                    ' The record is added to the table before any entity is appended, so the
                    ' references created by the two helpers land in a record already owned by db.
                    Dim objid As ObjectId = blockTbl.Add(NewBlocTableR)

                    'Ajout du titre dans le bloc
                    DWG_Insertion_Titre_Nomenclature_et_Legende(db, NewBlocTableR, bool_quantite)

                    'Ajout des lignes descriptives nomenclature dans le bloc
                    Création_DWG_Insertion_Ligne_DWG(db, DataGridView_Nomenclature, bool_quantite, int_hauteur_titre, int_larg_colonne, int_hauteur_ligne, str_Titre, NewBlocTableR)

                End Using
            End Using

            Tr.Commit()
        End Using
    End Sub


    ''' <summary>
    ''' Appends a reference to the quantity or legend title block at the origin of btr. Any error,
    ''' such as the title block missing from the table, is swallowed and the table block is then
    ''' built without a title.
    ''' </summary>
    Private Sub DWG_Insertion_Titre_Nomenclature_et_Legende(ByRef db As Database, btr As BlockTableRecord, Bool_Quantite As Boolean)

        Dim str_Titre As String = ""
        If Bool_Quantite Then
            str_Titre = "DRANERO_Nomenclature_Titre"
        Else
            str_Titre = "DRANERO_Legende_Titre"
        End If

        Try
            ' Open the block table for read

            Using blockTbl As BlockTable = DirectCast(db.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)

                ' Get the block definition from its name
                Dim objid As ObjectId = blockTbl(str_Titre)

                Dim pt_insertion As New Point3d(0, 0, Convert.ToDouble(0))

                Dim mat As Matrix3d

                mat = Matrix3d.Displacement(pt_insertion.GetAsVector())

                Using br As New BlockReference(pt_insertion, objid)

                    ' The reference is appended to the new table record, not to model space, so it
                    ' moves with the table.
                    btr.AppendEntity(br)

                End Using
            End Using
        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Appends, for each grid row, a description block with filled attributes and a scaled preview
    ''' of the row's block, both inside btr. int_ligne counts every row, failed ones included, so a
    ''' row whose blocks cannot be found leaves an empty 130-unit gap instead of shifting later rows
    ''' up.
    ''' </summary>
    Private Sub Création_DWG_Insertion_Ligne_DWG(ByRef db As Database, ByRef DataGridView_Nomenclature As DataGridView, bool_quantite As Boolean, int_hauteur_titre As Double, int_larg_colonne As Double, int_hauteur_ligne As Double, str_Titre As String, ByRef btr As BlockTableRecord)
        Dim int_ligne As Integer = 0

        Dim Double_scale As Double
        For Int As Integer = 0 To DataGridView_Nomenclature.RowCount - 1
            ' Column_True_name_bloc names the block to preview; it must exist in db's block table.
            ' Erasing model space leaves block definitions in place, so the blocks of the copied
            ' drawing are still available here.
            Dim str_nom_bloc_visualisation_dans_DWG As String = DataGridView_Nomenclature("Column_True_name_bloc", Int).Value

            Try
                'creation colonne
                Using blkTbl_inserted As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)

                    ' Both indexer lookups throw when the name is missing; the outer Catch then
                    ' skips the whole row.
                    Dim obj_id_titre As ObjectId = blkTbl_inserted(str_Titre)
                    Dim obj_id_block_visualisation As ObjectId = blkTbl_inserted(str_nom_bloc_visualisation_dans_DWG)
                    ' Top-left of row int_ligne: with a 100 title and 130 rows, row 3 starts at y
                    ' = -100 - 390 = -490.
                    Dim pt_insertion_titre As New Point3d(0, -int_hauteur_titre - int_hauteur_ligne * int_ligne, Convert.ToDouble(0))
                    Using blkref As New BlockReference(pt_insertion_titre, obj_id_titre)

                        Dim obj_id_blkref As ObjectId = btr.AppendEntity(blkref)


                        '------------------------------------
                        '----------Actualisation attribute-----
                        '------------------------------------
                        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                            ' Runs on the just-appended reference before its attributes are read
                            ' back and filled in below.
                            My_Class_DRANERO_Teigha.Actualisation_attribut(obj_id_blkref)
                        End Using

                        Using blkref2 As BlockReference = obj_id_blkref.GetObject(OpenMode.ForWrite, False, True)
                            ' Attributes are matched by tag; a tag not listed below keeps its
                            ' current text.
                            For int_attribut = 0 To blkref2.AttributeCollection.Count - 1
                                Using AttRef As AttributeReference = blkref2.AttributeCollection(int_attribut).GetObject(OpenMode.ForWrite, False, True)
                                    If AttRef.Tag = "DESCRIPTION-LIGNE1" Then
                                        Using My_Class_DRANERO_NOMENCLATURE As New Class_DRANERO_Nomenclature
                                            ' The visible description is split over two attribute
                                            ' lines by Couper_Texte_en_2, index 0 for the first
                                            ' and 1 for the second; text of 52 characters or fewer
                                            ' stays whole on the first line and leaves the second
                                            ' empty.
                                            AttRef.TextString = My_Class_DRANERO_NOMENCLATURE.Couper_Texte_en_2(DataGridView_Nomenclature("Column_Nomenclature_Description_Visible", Int).Value, 0)
                                        End Using
                                        ' AdjustAlignment recomputes the attribute's placement
                                        ' after its text changes, so aligned or centred attributes
                                        ' line up with the new string.
                                        AttRef.AdjustAlignment(db)
                                    Else
                                        If AttRef.Tag = "DESCRIPTION-LIGNE2" Then
                                            Using My_Class_DRANERO_NOMENCLATURE As New Class_DRANERO_Nomenclature
                                                AttRef.TextString = My_Class_DRANERO_NOMENCLATURE.Couper_Texte_en_2(DataGridView_Nomenclature("Column_Nomenclature_Description_Visible", Int).Value, 1)
                                            End Using
                                            AttRef.AdjustAlignment(db)
                                        Else
                                            If AttRef.Tag = "FABRICANT" Then
                                                AttRef.TextString = DataGridView_Nomenclature("Column_Fabricant", Int).Value
                                                AttRef.AdjustAlignment(db)
                                            Else
                                                If AttRef.Tag = "REFERENCE" Then
                                                    AttRef.TextString = DataGridView_Nomenclature("Column_REFERENCE", Int).Value
                                                    AttRef.AdjustAlignment(db)
                                                Else
                                                    If AttRef.Tag = "QUANTITE" Then
                                                        AttRef.TextString = DataGridView_Nomenclature("Column_QUANTITE", Int).Value
                                                        AttRef.AdjustAlignment(db)
                                                    Else
                                                        If AttRef.Tag = "NOM_BLOC" Then
                                                            AttRef.TextString = DataGridView_Nomenclature("Column_Nom_Bloc", Int).Value
                                                            AttRef.AdjustAlignment(db)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End Using
                            Next
                        End Using

                        ' Centre of the preview cell: half the column width across and half a row
                        ' down. Row 0 gives (250, -165), row 1 gives (250, -295).
                        Dim pt_insertion_bloc As New Point3d(int_larg_colonne / 2, -int_hauteur_titre - int_hauteur_ligne * int_ligne - int_hauteur_ligne / 2, Convert.ToDouble(0))

                        Dim mat2 As Matrix3d = Matrix3d.Displacement(pt_insertion_bloc.GetAsVector())
                        Using blkref3 As New BlockReference(pt_insertion_bloc, obj_id_block_visualisation)

                            Dim obj_id_blkref_description As ObjectId = btr.AppendEntity(blkref3)
                            Using bref_Description As BlockReference = obj_id_blkref_description.GetObject(OpenMode.ForWrite, False, True)

                                '-------------------------------------------------
                                '----Mise à l'échelle du bloc dans la ligne----
                                '------------------------------------------------

                                Dim DoubleX As Double = bref_Description.GeometricExtents.MaxPoint.Coordinate(0) - bref_Description.GeometricExtents.MinPoint.Coordinate(0)
                                Dim DoubleY As Double = bref_Description.GeometricExtents.MaxPoint.Coordinate(1) - bref_Description.GeometricExtents.MinPoint.Coordinate(1)
                                ' The scale first makes the block two thirds of the row height:
                                ' 130 / 1.5 = 86.7 units. A 10 by 2 block gets 43.3 and ends 433
                                ' wide, which fits the 500 column.
                                Double_scale = int_hauteur_ligne / 1.5 / DoubleY
                                ' A block that would overflow the column is refitted on width
                                ' instead: a 20 by 2 block would be 867 wide at 43.3, so it gets
                                ' 500 / 1.5 / 20 = 16.7 and ends 333 wide and 33 high.
                                If Double_scale * DoubleX > int_larg_colonne Then
                                    Double_scale = int_larg_colonne / 1.5 / DoubleX
                                End If

                                ' A rejected scale is reported in a message box and the reference
                                ' keeps its previous scale; the row still continues.
                                Try
                                    bref_Description.ScaleFactors = New Scale3d(Double_scale, Double_scale, Double_scale)
                                Catch ex As Teigha.Runtime.Exception
                                    MsgBox(ex.Message)
                                End Try

                                'deplacement
                                Dim valeurs As Double() = New Double(2) {}
                                ' Centre C of the scaled reference's best-fit extents, computed
                                ' after scaling so the new size counts.
                                valeurs(0) = (bref_Description.GeometryExtentsBestFit().MaxPoint.Coordinate(0) - bref_Description.GeometryExtentsBestFit().MinPoint.Coordinate(0)) / 2 + bref_Description.GeometryExtentsBestFit().MinPoint.Coordinate(0)
                                valeurs(1) = (bref_Description.GeometryExtentsBestFit().MaxPoint.Coordinate(1) - bref_Description.GeometryExtentsBestFit().MinPoint.Coordinate(1)) / 2 + bref_Description.GeometryExtentsBestFit().MinPoint.Coordinate(1)
                                valeurs(2) = 0
                                Dim valeurs_inverse As Double() = New Double(2) {}
                                ' The position P becomes P + (P - C), which moves the extents
                                ' centre onto P. With P = (250, -165) and C = (260, -160) the
                                ' reference moves to (240, -170), and its geometry is then centred
                                ' on the cell.
                                valeurs_inverse(0) = bref_Description.Position.Coordinate(0) - (valeurs(0) - bref_Description.Position.Coordinate(0))
                                valeurs_inverse(1) = bref_Description.Position.Coordinate(1) - (valeurs(1) - bref_Description.Position.Coordinate(1))
                                valeurs_inverse(2) = 0
                                Dim pointInverse As Point3d = New Point3d(valeurs_inverse(0), valeurs_inverse(1), 0)
                                bref_Description.Position = pointInverse

                            End Using
                        End Using
                    End Using
                End Using
            Catch ex As System.Exception

            End Try
            ' Advanced after the Try, so rows that threw still take their slot.
            int_ligne = int_ligne + 1
        Next
    End Sub

    ''' <summary>
    ''' Sets the first visibility-type dynamic property of BRef_Description to
    ''' str_nom_visiblite_bloc with its first two characters and its last one removed, so "xxOPENy"
    ''' selects the state OPEN.
    ''' </summary>
    Public Sub Modifier_Visiblite_bloc_dynamqiue(BRef_Description As BlockReference, str_nom_visiblite_bloc As String)
        ' Mid from position 3 drops two characters; a string shorter than three characters becomes
        ' empty and the next line then asks for a negative length, which makes Mid throw.
        str_nom_visiblite_bloc = Mid(str_nom_visiblite_bloc, 3)
        str_nom_visiblite_bloc = Mid(str_nom_visiblite_bloc, 1, str_nom_visiblite_bloc.Length - 1)
        Using props As DynamicBlockReferencePropertyCollection = BRef_Description.DynamicBlockReferencePropertyCollection
            For j As Integer = 0 To props.Count - 1

                ' Les propriétés de visibilité ont un property type de 1
                If props(j).PropertyTypeCode.ToString = "1" Then
                    props(j).Value = str_nom_visiblite_bloc
                    ' Only the first visibility property is set; later ones keep their value.
                    Exit For
                End If

            Next
        End Using
    End Sub

    Function Couper_Texte_en_2(texte As String, ByVal int_numero_ligne As Integer) As String
        'Sépare le texte en 2 a partir de cette longueur
        If texte = Nothing Then
            texte = ""
        End If

        If texte.Length > 52 Then
            '------------------------------------
            'VARIABLES DOIVENT ÊTRE EN VARIANT
            '    CAD NE RECONNAIT PAS UN TABLEAU EN STRING
            Dim E
            '-----------------------------------
            Dim I, G, K, L As Integer
            Dim D(1) As String
            '-----------------------------------
            E = Split(texte, " ")
            If UBound(E) + 1 > 2 Then
                ' G is an Integer, so the Double quotient is rounded to even: 6 words give 3, 5
                ' words give 2 (2.5 rounds down), 7 words give 4 (3.5 rounds up).
                G = (UBound(E) + 1) / 2
            Else
                G = 1
            End If
            K = G
            L = 0

            ' Words before index G go to D(0); at I = G, L switches to 1 and stays there because
            ' the guard below caps it, so all remaining words go to D(1). Eight words split 4 and
            ' 4, five words split 2 and 3.
            For I = 0 To UBound(E)
                If I = G And I <> 0 Then
                    G = G + K
                    If L + 1 < 2 Then
                        L = L + 1
                    End If
                End If

                D(L) = D(L) & " " & E(I)
            Next
            ' An index other than 0 or 1 is outside D and throws.
            texte = D(int_numero_ligne)
        Else
            If int_numero_ligne = 1 Then
                texte = ""
            End If
        End If
        'Créer le deuxieme attribut pour les descriptions supérieur à 52 caractères
        Return texte
    End Function

    ''' <summary>
    ''' Imports the same four template blocks from Str_Path_bloc_dwg as
    ''' Importation_BLoc_Modele_Nomenclature_et_legende, keeping their names.
    ''' </summary>
    Private Sub Importatiion_BLoc_Modele_Nomenclature_et_legende(ByRef db As Database, Str_Path_bloc_dwg As String)
        '----------------------------------------
        '--Importation des block nomenclature---
        '----------------------------------------
        'Récupération des blocs legende
        Using DB_model_legende As New Database(False, False)
            DB_model_legende.ReadDwgFile(Str_Path_bloc_dwg, FileOpenMode.OpenForReadAndAllShare, False, "", False)

            'Nomenclature Titre
            db.Insert("DRANERO_Nomenclature_Titre", "DRANERO_Nomenclature_Titre", DB_model_legende, True)

            'Nomenclature Description
            db.Insert("DRANERO_Nomenclature_Description", "DRANERO_Nomenclature_Description", DB_model_legende, True)

            'Legende Titre
            db.Insert("DRANERO_Legende_Titre", "DRANERO_Legende_Titre", DB_model_legende, True)

            'Legende Description
            db.Insert("DRANERO_Legende_Description", "DRANERO_Legende_Description", DB_model_legende, True)


        End Using
    End Sub


    ''' <summary>
    ''' Returns "DRANERO_NOMENCLATURE_LEGENDE_" followed by one more than the highest number
    ''' already used. Numbers 1 and 4 give _5; a drawing without such blocks gives _1.
    ''' </summary>
    Private Function Nouveau_nom_bloc_dwg(ByRef db As Database) As String
        '----------------------------------------------
        'Recherche de numeros non utilisés pour les DWG
        '----------------------------------------------

        Dim Str_nouveau_nom_bloc_dwg As String = ""

        ' Starting at 0 makes a drawing with no numbered block yield suffix 1.
        Dim Int_numero_bloc_temporaire = 0


        Using tr As Transaction = db.TransactionManager.StartTransaction()

            Using Bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)

                ' Chaque bloc dans la table doit être utilisé
                For Each btrId As ObjectId In Bt

                    Using btr As BlockTableRecord = tr.GetObject(btrId, OpenMode.ForRead)

                        '-----------------------------
                        '---RECHERCHE DU PLUS GRAND NUMERO
                        '-----------------------------
                        Dim InStr_bloc_dyn As Integer = InStr(btr.Name, "DRANERO_NOMENCLATURE_LEGENDE_")
                        ' InStr finds the marker anywhere in the name, not only at its start.
                        If InStr_bloc_dyn <> 0 Then
                            ' Removing the marker leaves the number text, converted implicitly to
                            ' Integer. A name whose remainder is not a whole number, for example
                            ' one with other text around the marker, makes the conversion throw
                            ' out of this method.
                            Dim int_nombre_temp As Integer = Replace(btr.Name, "DRANERO_NOMENCLATURE_LEGENDE_", "")
                            If int_nombre_temp > Int_numero_bloc_temporaire Then
                                Int_numero_bloc_temporaire = int_nombre_temp
                            End If
                        End If
                    End Using
                Next
            End Using
        End Using
        ' In Visual Basic + binds tighter than &, so the number is incremented before it is
        ' appended: a highest number of 4 gives DRANERO_NOMENCLATURE_LEGENDE_5.
        Str_nouveau_nom_bloc_dwg = "DRANERO_NOMENCLATURE_LEGENDE_" & Int_numero_bloc_temporaire + 1
        Return Str_nouveau_nom_bloc_dwg

    End Function

    ''' <summary>
    ''' Clears IsLocked on every layer, layer 0 included, and commits.
    ''' Creation_Nomenclature_ou_Legende_DWG calls it before erasing model space, so the erase can
    ''' also open entities that sit on layers that were locked.
    ''' </summary>
    Private Sub Layer_Dévrouiller_All_calque(ByRef db As Database)

        Using tr As Transaction = db.TransactionManager.StartTransaction()

            Using lyt As LayerTable = tr.GetObject(db.LayerTableId, OpenMode.ForWrite, False, True)

                ' Chaque calque dans la table doit être déverrouillé
                For Each lytId As ObjectId In lyt

                    Using lytRcd As LayerTableRecord = tr.GetObject(lytId, OpenMode.ForWrite, False, True)
                        lytRcd.IsLocked = False
                    End Using
                Next
            End Using
            tr.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Copies the edited row's description, visible description and every column whose name
    ''' contains "A_DRANERO_" to all other rows with the same Column_Nom_Bloc.
    ''' </summary>
    Public Sub MAJ_ALL_BLOC_similaire_Info_descrption(ByRef DataGridView_Nomenclature As DataGridView, ByRef int_Row_edit As Integer)
        ' The block name of the edited row is the key; every other row with the same key receives
        ' the edited row's values.
        Dim Str_nom_bloc_calcule_datagridview As String

        '---------------------------------------------------------
        '--------- Séléction de la bonne ligne-------------------
        '---------------------------------------------------------
        Str_nom_bloc_calcule_datagridview = DataGridView_Nomenclature("Column_Nom_Bloc", int_Row_edit).Value
        ' Function_True_Name_Block reads Column_Nom_Bloc of the given row again, so the key is the
        ' plain cell value.
        Str_nom_bloc_calcule_datagridview = Function_True_Name_Block(DataGridView_Nomenclature, Str_nom_bloc_calcule_datagridview, int_Row_edit)
        '---------------------------------------------------------
        '---------remplacer DESCRIPTION------
        '---------------------------------------------------------
        For Int_Row As Integer = 0 To DataGridView_Nomenclature.Rows.Count - 1
            ' The edited row is the source and is not rewritten.
            If Int_Row <> int_Row_edit Then
                '-------------------------------------
                '------Verification nom_bloc----------
                '-------------------------------------

                Dim Str_nom_bloc_boucle As String = DataGridView_Nomenclature("Column_Nom_Bloc", Int_Row).Value
                Str_nom_bloc_boucle = Function_True_Name_Block(DataGridView_Nomenclature, Str_nom_bloc_boucle, Int_Row)
                If Str_nom_bloc_boucle = Str_nom_bloc_calcule_datagridview Then
                    DataGridView_Nomenclature("Column_Nomenclature_Description", Int_Row).Value = DataGridView_Nomenclature("Column_Nomenclature_Description", int_Row_edit).Value
                    DataGridView_Nomenclature("Column_Nomenclature_Description_Visible", Int_Row).Value = DataGridView_Nomenclature("Column_Nomenclature_Description_Visible", int_Row_edit).Value

                    For int_colonnes As Integer = 0 To DataGridView_Nomenclature.Columns.Count - 1
                        ' Column names are checked with Contains, so any column whose name
                        ' includes A_DRANERO_ anywhere is copied.
                        If DataGridView_Nomenclature.Columns(int_colonnes).Name.Contains("A_DRANERO_") Then
                            DataGridView_Nomenclature(int_colonnes, Int_Row).Value = DataGridView_Nomenclature(int_colonnes, int_Row_edit).Value
                        End If
                    Next
                End If
            End If
            '---------------------------------------------
        Next
    End Sub



    ''' <summary>
    ''' Commits the pending grid edit, then stores the edited row's Column_Nomenclature_Description
    ''' as Comments on every non-xref block record whose resolved name equals that row's
    ''' Column_Nom_Bloc. Liste_Description_bloc_dans_Datagridview_nomenclature reads those Comments
    ''' back with the same name resolution.
    ''' </summary>
    Public Sub Save_description_bloc(ByRef db As Database, ByRef DataGridView_Nomenclature As DataGridView, ByRef int_Row_edit As Integer)
        '---------------------------------------------------------
        '------------Validation des données   Datagridview_Nomenclature-->DWG-----------------
        '---------------------------------------------------------
        DataGridView_Nomenclature.EndEdit()

        ' The transaction is committed after the loop, so all matching records are updated
        ' together.
        Using tr As Transaction = db.TransactionManager.StartTransaction()

            Using Bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForWrite)

                ' Chaque bloc dans la table doit être utilisé
                For Each btrId As ObjectId In Bt

                    Using btr As BlockTableRecord = tr.GetObject(btrId, OpenMode.ForWrite, False, True)

                        ' Records from external references are skipped, so descriptions are
                        ' written only into definitions owned by this drawing.
                        If btr.IsFromExternalReference = False Then

                            Dim Str_nom_bloc_datagridview As String = ""

                            Dim Str_nom_bloc_calcule_dwg = ""

                            '-----------------------------
                            '---NOM REEL DU BLOC
                            '-----------------------------
                            If btr.IsDynamicBlock = False Then
                                ' Anonymous records, whose names contain *, get their name from
                                ' Str_True_Name_Bloc_ANONYME_BLOC_TABLE_RECORD; dynamic records
                                ' use the dynamic variant; every other record uses its own Name.
                                If btr.Name.Contains("*") Then

                                    Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                        Str_nom_bloc_calcule_dwg = My_Class_DRANERO_Teigha.Str_True_Name_Bloc_ANONYME_BLOC_TABLE_RECORD(db, tr, btr)
                                    End Using
                                Else
                                    Str_nom_bloc_calcule_dwg = btr.Name
                                End If
                            Else
                                Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                    Str_nom_bloc_calcule_dwg = My_Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique_BLOC_TABLE_RECORD(tr, btr)
                                End Using
                            End If
                            '------------------------------------------------------
                            '-- MODIFICATION DESCRIPTION GRACE AU NOM DU BLOC------
                            '------------------------------------------------------
                            Str_nom_bloc_datagridview = DataGridView_Nomenclature("Column_Nom_Bloc", int_Row_edit).Value
                            ' Read inside the loop for every record, though the value is the same
                            ' each time.
                            Str_nom_bloc_datagridview = Function_True_Name_Block(DataGridView_Nomenclature, Str_nom_bloc_datagridview, int_Row_edit)
                            '------------------------------------
                            If Str_nom_bloc_calcule_dwg = Str_nom_bloc_datagridview Then
                                ' Several records can resolve to the same name; each of them
                                ' receives the description.
                                Dim str_description As String = DataGridView_Nomenclature("Column_Nomenclature_Description", int_Row_edit).Value
                                Using My_DRANERO_NOMENCLATURE As New Class_DRANERO_Nomenclature
                                    str_description = str_description

                                End Using
                                btr.Comments = str_description

                                '----------------------------------------
                            End If
                            '----------------------------------------

                        End If
                    End Using
                Next
            End Using
            tr.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Returns the Column_Nom_Bloc value of row int_row; the incoming string is replaced by it, so
    ''' the result depends only on the row.
    ''' </summary>
    Function Function_True_Name_Block(ByRef DataGridView_Nomenclature As DataGridView, ByVal Str_Nom_bloc_dans_datagridview As String, ByVal int_row As Integer) As String
        '-----------------------
        '----Dynamqiue block----
        '-----------------------
        Str_Nom_bloc_dans_datagridview = DataGridView_Nomenclature("Column_Nom_Bloc", int_row).Value
        Return Str_Nom_bloc_dans_datagridview
    End Function


    ''' <summary>
    ''' Builds the nomenclature grid from the source grid Datagridview_BD using the column choices
    ''' of My_form_Dialog_Nomenclature, then adds previews or hides the image column, records the
    ''' file paths, and either exports the grid to the main form's second grid or shows the dialog
    ''' when Bool_afficher is True. Rows whose visible description is still blank afterwards get the
    ''' block name as description.
    ''' </summary>
    Public Sub Creer_nomenclature_suivant_BD(Datagridview_BD As DataGridView, My_form_Dialog_Nomenclature As Dialog_Nomenclature, Bool_afficher As Boolean)
        ' Automatic sizing is switched off for every column of the source grid before its rows are
        ' read.
        For int_colonnes = 0 To Datagridview_BD.Columns.Count - 1
            Datagridview_BD.Columns(int_colonnes).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        Next


        '---------------------------------------------
        '-------------RECUPERATION DES COLONNES-------------
        '---------------------------------------------

        Dim Str_nom_colonne_quantite As String = My_form_Dialog_Nomenclature.ComboBox_Colonne.Text
        ' The three combo-box texts are source-grid column names; an empty text means the option
        ' is not used.
        Dim Str_nom_colonne_differencier As String = My_form_Dialog_Nomenclature.ComboBox_Differencier_blocs.Text
        Dim Str_nom_colonne_additionner As String = My_form_Dialog_Nomenclature.ComboBox_aditionner_colonne.Text
        For int_Ligne As Integer = 0 To Datagridview_BD.Rows.Count - 1
            ' The value of the column chosen in ComboBox_Colonne is what
            ' Ajouter_bloc_a_nomenclature receives as its first argument, the name rows are
            ' grouped under.
            Dim int_quantite As String = Datagridview_BD(Str_nom_colonne_quantite, int_Ligne).Value
            Dim Str_nom_Handle1 As String = Datagridview_BD("DRANERO-HANDLE", int_Ligne).Value
            Dim Str_Layer_1 As String = Datagridview_BD("DRANERO-LAYER", int_Ligne).Value
            Dim bool_additionner_quantite As Boolean = False
            Dim dbl_additionner_quantite As Double
            '------------------

            If Str_nom_colonne_additionner <> "" Then
                ' A blank cell in the sum column leaves bool_additionner_quantite False, so the
                ' row later counts as 1. A text that is not a number makes Double.Parse throw.
                If Not Datagridview_BD(Str_nom_colonne_additionner, int_Ligne).Value = Nothing Then
                    ' The comma is turned into a point and the text is parsed with the invariant
                    ' culture, so "2.5" and "2,5" both read as 2.5 whatever the current culture.
                    dbl_additionner_quantite = Double.Parse(Datagridview_BD(Str_nom_colonne_additionner, int_Ligne).Value.ToString.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)
                    ' A cell holding 0 still sets the flag, but 0 then reaches
                    ' Ajouter_bloc_a_nomenclature, where it means count one.
                    bool_additionner_quantite = True
                End If
            End If
            Dim Str_Attributs_differencier As String = ""
            ' Without a distinguishing column every row of a block groups under its plain name.
            If Str_nom_colonne_differencier <> "" Then
                Str_Attributs_differencier = Convert.ToString(Datagridview_BD(Str_nom_colonne_differencier, int_Ligne).Value)
                ' Upper-casing makes values that differ only in case, such as red and RED, land in
                ' one row.
                Str_Attributs_differencier = UCase(Str_Attributs_differencier)
            End If
            '----------------------

            If bool_additionner_quantite Then
                ' The source grid must have the columns DRANERO-HANDLE, DRANERO-LAYER and
                ' DRANERO-NOM_BLOC.
                Ajouter_bloc_a_nomenclature(int_quantite, Str_Attributs_differencier, Str_nom_Handle1, dbl_additionner_quantite, Str_Layer_1, Datagridview_BD("DRANERO-NOM_BLOC", int_Ligne).Value)
            Else
                ' Passing 0 makes Ajouter_bloc_a_nomenclature count this row as one item.
                Ajouter_bloc_a_nomenclature(int_quantite, Str_Attributs_differencier, Str_nom_Handle1, 0, Str_Layer_1, Datagridview_BD("DRANERO-NOM_BLOC", int_Ligne).Value)
            End If
        Next

        ' With previews requested, Mise_a_jour_image_datagridview renders them into the dialog
        ' grid; otherwise the image column is hidden and rows shrink to 20 pixels.
        If My_form_Dialog_Nomenclature.CheckBox_creer_image_blocs.Checked Then
            Mise_a_jour_image_datagridview(My_Dialog_Nomenclature_USER.DataGridView_Nomenclature)
        Else
            My_Dialog_Nomenclature_USER.DataGridView_Nomenclature.Columns.Item("Column_IMAGE").Visible = False
            For int_taille_datagridview As Integer = 0 To My_Dialog_Nomenclature_USER.DataGridView_Nomenclature.Rows.Count - 1
                My_Dialog_Nomenclature_USER.DataGridView_Nomenclature.Rows(int_taille_datagridview).Height = 20
            Next
        End If
        '----------------------

        If My_form_Dialog_Nomenclature.ComboBox_Differencier_blocs.Text = "" Then
            ' The distinguishing column is hidden when no distinguishing column was chosen.
            My_Dialog_Nomenclature_USER.DataGridView_Nomenclature.Columns.Item("Column_Attributs_diff").Visible = False
        End If

        '----------ENREGISTRER LES LOCALISATIONS---------
        My_Dialog_Nomenclature_USER.Str_adresse_fichier_excel = My_form_Dialog_Nomenclature.TextBox_fichier_excel.Text
        My_Dialog_Nomenclature_USER.Str_adresse_fichier_DWG = My_form_Dialog_Nomenclature.TextBox_fichier_DWG.Text
        My_Dialog_Nomenclature_USER.Bool_importation_nomenclature = False
        '---------------------------------------

        My_Dialog_Nomenclature_USER.DataGridView_Nomenclature.AutoResizeColumns()


        ' Exporting to BD2 replaces showing the dialog; either way the loop below runs afterwards,
        ' once ShowDialog has returned.
        If My_form_Dialog_Nomenclature.CheckBox_exporter_vers_BD2.Checked Then
            transferer_nomenclature_vers_bd2(My_Dialog_Nomenclature_USER.DataGridView_Nomenclature)
        Else
            If Bool_afficher Then
                ' Modal: execution waits here until the user closes the dialog.
                My_Dialog_Nomenclature_USER.ShowDialog()
            End If
        End If
        For y As Integer = 0 To My_Dialog_Nomenclature_USER.DataGridView_Nomenclature.Rows.Count - 1

            ' A cell holding Nothing compares equal to an empty string in Visual Basic, so unset
            ' and empty descriptions both get the block name. Rows added without a distinguishing
            ' value start with an empty description and end up here.
            If My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_Nomenclature_Description_Visible", y).Value = "" Then
                My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_Nomenclature_Description_Visible", y).Value = My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_Nom_Bloc", y).Value
            End If
        Next
    End Sub

    ''' <summary>
    ''' Inserts a reference to block Str_nom_bloc into model space at (ptIns_X, ptIns_Y, 0) on layer
    ''' 0 and returns its handle as text. Any failure, including an unknown block name, is swallowed
    ''' and the empty string is returned.
    ''' </summary>
    Public Function Str_HANDLE_Insertion_Bloc_DYNAMIQUE_Model_Space(ByRef DB As Database, ByVal Str_nom_bloc As String, ptIns_X As Double, ptIns_Y As Double) As String
        Dim ptIns As Point3d = New Point3d(ptIns_X, ptIns_Y, 0)


        SystemObjects.DynamicLinker.LoadApp("GripPoints", False, False)

        ' Default result, kept when the insertion fails.
        Str_HANDLE_Insertion_Bloc_DYNAMIQUE_Model_Space = ""
        '-----------------------------------

        Try

            'start a transaction
            Dim Trans_linker As Transaction = DB.TransactionManager.StartTransaction()
            Using Trans_linker


                Using blockTbl As BlockTable = DirectCast(DB.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)

                    'insérer le bloc dynamique dans le plan
                    Using blockTbl_inserted As BlockTable = DirectCast(DB.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)

                        Dim Objid_bloc_dynamqieu As ObjectId

                        Dim objid As ObjectId = blockTbl_inserted(Str_nom_bloc)

                        Dim db_inserted As Database = blockTbl_inserted.Database

                            ' Model space is opened for write through the transaction because the
                            ' new reference is appended to it.
                            Using curSpace As BlockTableRecord = Trans_linker.GetObject(blockTbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite, False, True)


                                Using blkref As New BlockReference(ptIns, objid)

                                    Objid_bloc_dynamqieu = curSpace.AppendEntity(blkref)
                                    ' The layer is set after AppendEntity, once the reference
                                    ' belongs to the database.
                                    blkref.Layer = "0"

                                    Using bref_Description As BlockReference = Objid_bloc_dynamqieu.GetObject(OpenMode.ForWrite, False, True)
                                        ' Handle.ToString gives the hexadecimal handle text that
                                        ' Modifier_Bloc compares against, so the caller can find
                                        ' this reference again.
                                        Str_HANDLE_Insertion_Bloc_DYNAMIQUE_Model_Space = bref_Description.Handle.ToString
                                        '------------------------------------
                                        '----------Actualisation attribute-----
                                        '------------------------------------

                                        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                            My_Class_DRANERO_Teigha.Actualisation_attribut(Objid_bloc_dynamqieu)
                                        End Using

                                        Dim int_print_bref As Integer = 0
                                    End Using

                                End Using
                            End Using
                    End Using
                End Using


                ' Without this Commit the insertion is discarded when the Using ends.
                Trans_linker.Commit()
            End Using
        Catch

        End Try

    End Function
    ''' <summary>
    ''' Builds a folder drawing from the MODEL-Dossier-Nomenclature.dwg template at
    ''' Str_path_file_save_dwg: a cover FDP_PDG at the origin, FDP_FOLIO pages from x = 10000, and
    ''' one DRANERO-NOMENCLATURE-ARTICLE block with a preview per grid row. It then runs
    ''' Information_load and Reperer of Dialog_creation_maj_dossier on the result, saves it and
    ''' opens it with the shell.
    ''' </summary>
    Public Sub Generer_Dossier_Nomenclature(ByRef DataGridView_Nomenclature As DataGridView, Str_path_file_save_dwg As String)
        Dim nomenclature_modele_db As New Database
        Dim Layout_Manager_dossier_nomenclature As LayoutManager = Nothing
        Dim nb_folio As Integer = 0
        ' Articles on a page are 450 units apart; the first page is at x = 10000 and each further
        ' page 5000 to the right.
        Dim decallage_ligne_colonne_Y As Integer = 450
        Dim decallage_ligne_colonne_X As Integer = 10000
        ' position_bloc_x serves only as the y of a page's first article; position_bloc_y returns
        ' to it at every new page.
        Dim position_bloc_x As Integer = 675
        Dim position_bloc_y As Integer = position_bloc_x
        Dim largeur_rectangle As Integer = 200

        'Copie du fichier DWG modèle
        Try
            ' The token in this path is resolved by
            ' Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable before the copy.
            Dim Str_path_file_open_dwg = "#DRANERO-PATH-PLUGINS#$-FICHIERS\" & "MODEL-Dossier-Nomenclature.dwg"

            Str_path_file_open_dwg = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(Str_path_file_open_dwg)

            File.Copy(Str_path_file_open_dwg, Str_path_file_save_dwg, True)
        Catch

            MsgBox("Erreur copie fichier model")
            ' When the template cannot be copied the method stops after the message and builds
            ' nothing.
            Exit Sub
        End Try

        Dim LayoutHlpDevice As LayoutHelperDevice = Nothing

        'Charger la nomenclature 
        'obtenir la base de données AutoCAD
        Using My_Class_DRANERO_Teigha = New Class_DRANERO_Teigha
            ' Open_DWG loads the copied template into nomenclature_modele_db and fills the layout
            ' manager by reference; both are disposed at the end.
            My_Class_DRANERO_Teigha.Open_DWG(nomenclature_modele_db, Str_path_file_save_dwg, Layout_Manager_dossier_nomenclature, False)
        End Using

        ' The current drawing is read into a side database that is disposed as soon as its content
        ' has been inserted.
        Using nomenclature_modele As New Database(False, False)
            ' Read the DWG into a side database
            nomenclature_modele.ReadDwgFile(Form_DRANERO_BrasaNix.DWG1.Filename, FileOpenMode.OpenForReadAndAllShare, False, "", False)
            ' Brings the current drawing in as block "DRANERO", which also brings its block
            ' definitions, so every row's block can be inserted below.
            nomenclature_modele_db.Insert("DRANERO", nomenclature_modele, True)

        End Using
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()

        ' Everything in the template's model space is erased; the cover, pages and articles are
        ' then inserted afresh from block definitions.
        Effacer_all_espace_object_DB(nomenclature_modele_db)

        '--------------------------------------
        '--------Insertion des blocs---CARTOUCHE
        '--------------------------------------
        Str_HANDLE_Insertion_Bloc_DYNAMIQUE_Model_Space(nomenclature_modele_db, "FDP_PDG", 0, 0)
        ' The first page goes in before the loop, so the article counter starts at zero with a
        ' page already placed.
        Str_HANDLE_Insertion_Bloc_DYNAMIQUE_Model_Space(nomenclature_modele_db, "FDP_FOLIO", decallage_ligne_colonne_X, 0)

        ' Each row fills one article slot, and a page is added whenever the current one is full.
        For ligne = 0 To DataGridView_Nomenclature.RowCount - 1


            Dim Str_nom_bloc As String = DataGridView_Nomenclature("Column_Nom_Bloc", ligne).Value
            Dim Str_quantite As String = DataGridView_Nomenclature("Column_QUANTITE", ligne).Value
            Dim Str_description As String = DataGridView_Nomenclature("Column_Nomenclature_Description_Visible", ligne).Value
            Dim Str_true_Name As String = DataGridView_Nomenclature("Column_True_name_bloc", ligne).Value
            ' A row without a visible description shows its block name instead.
            If Str_description = "" Then
                Str_description = Str_nom_bloc

            End If
            ' After six articles the counter exceeds 5: the next row opens a new page 5000 units
            ' to the right and restarts at y = 675. Rows 0 to 5 land on the page at 10000, rows 6
            ' to 11 on the one at 15000.
            If nb_folio > 5 Then
                nb_folio = 0
                decallage_ligne_colonne_X += 5000
                Str_HANDLE_Insertion_Bloc_DYNAMIQUE_Model_Space(nomenclature_modele_db, "FDP_FOLIO", decallage_ligne_colonne_X, 0)
                position_bloc_y = position_bloc_x
            End If

            ' Articles sit 50 units inside the page's x origin, and the row's preview is then
            ' centred 200 to the right of and 160 below that point.
            Dim Str_bloc_handle As String = Str_HANDLE_Insertion_Bloc_DYNAMIQUE_Model_Space(nomenclature_modele_db, "DRANERO-NOMENCLATURE-ARTICLE", decallage_ligne_colonne_X + 50, position_bloc_y)
            'trouver bloc image

            Insertion_Image_Bloc(nomenclature_modele_db, decallage_ligne_colonne_X + 50, position_bloc_y, Str_true_Name)

            ' The description goes to the first line; the second line, TEXTE and PLAN are set
            ' empty. The handle returned by the insertion identifies the article, and an empty
            ' handle matches no reference.
            Modifier_Bloc(nomenclature_modele_db, Str_bloc_handle, Str_description, "", Str_quantite, Str_nom_bloc, "", "")


            ' Computed from nb_folio before it is incremented, so article k of a page lands at y =
            ' 675 + 450k: 675, 1125, 1575, 2025, 2475, 2925.
            position_bloc_y = position_bloc_x + decallage_ligne_colonne_Y * (nb_folio + 1)
            nb_folio += 1


        Next

        Dim Dialog_creation_maj_dossier1 = New Dialog_creation_maj_dossier


        'Information_load
        Dialog_creation_maj_dossier1.Information_load(nomenclature_modele_db)
        'Reperer_doublon
        Dialog_creation_maj_dossier1.Reperer(nomenclature_modele_db)


        ' Saved after the dialog steps, so whatever they change in the database is written too.
        nomenclature_modele_db.Save()


        ' The saved folder drawing opens in whatever program the shell associates with .dwg.
        Process.Start(Str_path_file_save_dwg)


        If LayoutHlpDevice IsNot Nothing Then
            LayoutHlpDevice.Dispose()
            LayoutHlpDevice = Nothing
        End If
        If nomenclature_modele_db IsNot Nothing Then
            nomenclature_modele_db.Dispose()
            nomenclature_modele_db = Nothing
        End If
        If Layout_Manager_dossier_nomenclature IsNot Nothing Then
            Layout_Manager_dossier_nomenclature.Dispose()
            Layout_Manager_dossier_nomenclature = Nothing
        End If

        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
    End Sub

    ''' <summary>
    ''' Returns True whatever the file name.
    ''' </summary>
    Private Function Ouvrir_fichier_dwg_verification(Str_file_name As String) As Boolean

        Return True


    End Function


    ''' <summary>
    ''' Places a preview of Str_nom_bloc beside an article whose insertion point is
    ''' (Position_Etiquette_X, Position_Etiquette_Y): the preview is centred 200 to the right and
    ''' 160 below. An empty name inserts nothing, and any failure is swallowed.
    ''' </summary>
    Private Sub Insertion_Image_Bloc(ByRef DWG_TEMP As Database, Position_Etiquette_X As Double, Position_Etiquette_Y As Double, Str_nom_bloc As String)
        If Str_nom_bloc = "" Then
            Exit Sub
        End If
        Try

            Dim ptins_image As Point3d
            ptins_image = New Point3d(Position_Etiquette_X + 200, Position_Etiquette_Y - 160, 0)

            Insertion_Bloc_DYNAMIQUE_Model_Space(DWG_TEMP, Str_nom_bloc, "0", "0", 1, ptins_image, "")
        Catch

        End Try


    End Sub

    ''' <summary>
    ''' Inserts Str_nom_bloc into model space at ptIns, scales it to fit a 500 by 400 box with the
    ''' same two-thirds rule as the nomenclature rows, and moves it so its extents are centred on
    ''' ptIns. Any failure before the Commit is swallowed and nothing is inserted.
    ''' </summary>
    Public Sub Insertion_Bloc_DYNAMIQUE_Model_Space(ByRef DB As Database, ByVal Str_nom_bloc As String, ByVal Str_Layer As String, Str_color As String, Double_Scale As Double, ptIns As Point3d, Str_nom_groupe As String)

        SystemObjects.DynamicLinker.LoadApp("GripPoints", False, False)

        Dim double_scale_calcule As Double
        ' Fitting box for the preview: 500 wide, 400 high.
        Dim Longueur_X_bloc As Double = 500
        Dim largeur_Y_bloc As Double = 400

        Try

            'start a transaction
            Dim Trans_linker As Transaction = DB.TransactionManager.StartTransaction()
            Using Trans_linker


                Using blockTbl As BlockTable = DirectCast(DB.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)

                    'insérer le bloc dynamique dans le plan
                    Using blockTbl_inserted As BlockTable = DirectCast(DB.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)

                        Dim Objid_bloc_dynamqieu As ObjectId

                        Dim objid As ObjectId = blockTbl_inserted(Str_nom_bloc)

                        Dim db_inserted As Database = blockTbl_inserted.Database

                            Using curSpace As BlockTableRecord = Trans_linker.GetObject(blockTbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite, False, True)

                                Dim mat As Matrix3d
                                mat = Matrix3d.Displacement(ptIns.GetAsVector())

                                Using blkref As New BlockReference(ptIns, objid)

                                    Objid_bloc_dynamqieu = curSpace.AppendEntity(blkref)

                                    Using bref_Description As BlockReference = Objid_bloc_dynamqieu.GetObject(OpenMode.ForWrite, False, True)

                                        '-------------------------------------------------
                                        '----Mise à l'échelle du bloc----
                                        '------------------------------------------------

                                        Dim DoubleX As Double = bref_Description.GeometricExtents.MaxPoint.Coordinate(0) - bref_Description.GeometricExtents.MinPoint.Coordinate(0)
                                        Dim DoubleY As Double = bref_Description.GeometricExtents.MaxPoint.Coordinate(1) - bref_Description.GeometricExtents.MinPoint.Coordinate(1)
                                        ' Height first: 400 / 1.5 = 266.7 units. A 2 by 1 block
                                        ' gets 266.7 and would be 533 wide, over 500, so the next
                                        ' test refits it to 500 / 1.5 / 2 = 166.7, giving 333 by
                                        ' 167.
                                        double_scale_calcule = largeur_Y_bloc / 1.5 / DoubleY
                                        If double_scale_calcule * DoubleX > Longueur_X_bloc Then
                                            double_scale_calcule = Longueur_X_bloc / 1.5 / DoubleX
                                        End If

                                        Try
                                            bref_Description.ScaleFactors = New Scale3d(double_scale_calcule, double_scale_calcule, double_scale_calcule)
                                        Catch ex As Teigha.Runtime.Exception
                                            MsgBox(ex.Message)
                                        End Try

                                        'deplacement
                                        Dim valeurs As Double() = New Double(2) {}
                                        valeurs(0) = (bref_Description.GeometryExtentsBestFit().MaxPoint.Coordinate(0) - bref_Description.GeometryExtentsBestFit().MinPoint.Coordinate(0)) / 2 + bref_Description.GeometryExtentsBestFit().MinPoint.Coordinate(0)
                                        valeurs(1) = (bref_Description.GeometryExtentsBestFit().MaxPoint.Coordinate(1) - bref_Description.GeometryExtentsBestFit().MinPoint.Coordinate(1)) / 2 + bref_Description.GeometryExtentsBestFit().MinPoint.Coordinate(1)
                                        valeurs(2) = 0
                                        Dim valeurs_inverse As Double() = New Double(2) {}
                                        ' Same shift as in the nomenclature rows: P becomes P + (P
                                        ' - C), which puts the extents centre C on the requested
                                        ' point.
                                        valeurs_inverse(0) = bref_Description.Position.Coordinate(0) - (valeurs(0) - bref_Description.Position.Coordinate(0))
                                        valeurs_inverse(1) = bref_Description.Position.Coordinate(1) - (valeurs(1) - bref_Description.Position.Coordinate(1))
                                        valeurs_inverse(2) = 0
                                        Dim pointInverse As Point3d = New Point3d(valeurs_inverse(0), valeurs_inverse(1), 0)
                                        bref_Description.Position = pointInverse
                                    End Using
                                End Using
                            End Using
                    End Using
                End Using

                ' Commit is reached only when every step above succeeded.
                Trans_linker.Commit()
            End Using
        Catch

        End Try

    End Sub
    ''' <summary>
    ''' Finds the model-space reference whose handle text equals Str_handle and writes the given
    ''' strings into its attributes by tag. Every model-space entity is visited, and a failure on
    ''' one entity is swallowed so the scan goes on.
    ''' </summary>
    Private Sub Modifier_Bloc(ByRef db As Database, Str_handle As String, Str_description1 As String, Str_description2 As String, Str_Quantite As String, Str_nom_bloc As String, Str_Texte As String, Str_Plan As String)
        Using tr As Transaction = db.TransactionManager.StartTransaction()
            Using blockTbl As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite)
                Using block As BlockTableRecord = tr.GetObject(blockTbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite)

                    For Each objID As ObjectId In block


                        Try
                            Using obj As DBObject = tr.GetObject(objID, OpenMode.ForWrite, False, True)

                                Dim Type_object As String = ""
                                Try
                                    Type_object = obj.[GetType]().Name
                                Catch

                                End Try
                                ' The exact runtime type name is compared, so only plain
                                ' BlockReference objects are considered, not types derived from
                                ' it.
                                If Type_object = "BlockReference" Then

                                    Using blkRef As BlockReference = DirectCast(obj, BlockReference)

                                        ' The scan does not stop at the match, but handles are
                                        ' unique within a database, so only one reference is
                                        ' changed.
                                        If blkRef.Handle.ToString = Str_handle Then
                                            For i = 0 To blkRef.AttributeCollection.Count - 1
                                                Using attRef As AttributeReference = blkRef.AttributeCollection(i).GetObject(OpenMode.ForWrite, False, True)
                                                    If attRef.Tag = "DESCRIPTION-LIGNE1" Then
                                                        attRef.TextString = Str_description1
                                                    Else
                                                        If attRef.Tag = "DESCRIPTION-LIGNE2" Then
                                                            attRef.TextString = Str_description2
                                                        Else
                                                            If attRef.Tag = "QUANTITE" Then
                                                                attRef.TextString = Str_Quantite
                                                            Else
                                                                If attRef.Tag = "NOM_BLOC" Then
                                                                    attRef.TextString = Str_nom_bloc
                                                                Else
                                                                    If attRef.Tag = "TEXTE" Then
                                                                        attRef.TextString = Str_Texte
                                                                    Else
                                                                        If attRef.Tag = "PLAN" Then
                                                                            attRef.TextString = Str_Plan
                                                                        End If

                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If


                                                End Using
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
            tr.Commit()
        End Using
    End Sub
    ''' <summary>
    ''' Erases every entity in model space and commits; layouts, block definitions and tables stay.
    ''' Each erase has its own Try, so an entity that cannot be opened or erased is left in place
    ''' and the others still go.
    ''' </summary>
    Public Sub Effacer_all_espace_object_DB(ByRef db As Database)
        Using tr As Transaction = db.TransactionManager.StartTransaction()

            Using blockTbl As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)

                Using msBlockTabRcd As BlockTableRecord = tr.GetObject(blockTbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite, False, True)
                    For Each oid As ObjectId In msBlockTabRcd

                        Try
                            Using obj As DBObject = tr.GetObject(oid, OpenMode.ForWrite, False, True)

                                obj.Erase()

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
    ''' Replaces the contents of the main form's DataGridView_BD2 with a copy of the nomenclature
    ''' grid: columns first, then values, tooltips and background colours cell by cell.
    ''' </summary>
    Private Sub transferer_nomenclature_vers_bd2(ByRef DataGridView_Nomenclature As DataGridView)
        Form_DRANERO_BrasaNix.DataGridView_BD2.Rows.Clear()
        Form_DRANERO_BrasaNix.DataGridView_BD2.Columns.Clear()
        ' Ajouter_colonne_datagridview is called once per source column name; cells are copied by
        ' index below, so BD2 column i receives source column i.
        For colonne As Integer = 0 To DataGridView_Nomenclature.Columns.Count - 1
            Using Class_DRANERO_Teigha_BD2 = New Class_DRANERO_Teigha
                Class_DRANERO_Teigha_BD2.Ajouter_colonne_datagridview(Form_DRANERO_BrasaNix.DataGridView_BD2, DataGridView_Nomenclature.Columns(colonne).Name, True, True)
            End Using
        Next
        ' Rows.Add with a count of 0 throws, so an empty grid gets columns but no rows.
        If DataGridView_Nomenclature.Rows.Count <> 0 Then
            Form_DRANERO_BrasaNix.DataGridView_BD2.Rows.Add(DataGridView_Nomenclature.Rows.Count)

            For ligne As Integer = 0 To DataGridView_Nomenclature.Rows.Count - 1
                For colonne As Integer = 0 To DataGridView_Nomenclature.Columns.Count - 1
                    Form_DRANERO_BrasaNix.DataGridView_BD2(colonne, ligne).Value = DataGridView_Nomenclature(colonne, ligne).Value
                    Form_DRANERO_BrasaNix.DataGridView_BD2(colonne, ligne).ToolTipText = DataGridView_Nomenclature(colonne, ligne).ToolTipText

                    Form_DRANERO_BrasaNix.DataGridView_BD2(colonne, ligne).Style.BackColor = DataGridView_Nomenclature(colonne, ligne).Style.BackColor

                Next

            Next
        End If

    End Sub

    ''' <summary>
    ''' Expands every structured description containing "#DRANERO#" into columns. Other
    ''' descriptions are copied as they are into the visible description.
    ''' </summary>
    Public Sub Analyser_les_descriptions_pour_creer_les_colonnes(ByRef DataGridView_Nomenclature As DataGridView, bool_read_only As Boolean)
        Try
            For I_lignes_datagridview As Integer = 0 To DataGridView_Nomenclature.RowCount - 1
                Dim str_description As String = DataGridView_Nomenclature("Column_Nomenclature_Description", I_lignes_datagridview).Value
                ' String comparison with Nothing treats empty as Nothing, so unset and empty
                ' descriptions are both skipped and those rows keep their visible description.
                If str_description <> Nothing Then
                    ' Structured descriptions are decoded into columns; the visible description is
                    ' then set only if they contain a DESC line.
                    If str_description.Contains("#DRANERO#") Then
                        Ajouter_colonne_et_valeur_au_tableau_suivant_description_bloc(DataGridView_Nomenclature, str_description, I_lignes_datagridview, bool_read_only)
                    Else
                        DataGridView_Nomenclature("Column_Nomenclature_Description_Visible", I_lignes_datagridview).Value = DataGridView_Nomenclature("Column_Nomenclature_Description", I_lignes_datagridview).Value
                    End If
                End If
            Next
        Catch ex As Teigha.Runtime.Exception

            ' Only Teigha exceptions are caught here; others from the grid reach the caller.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Decodes a description of the form "#DRANERO##DESC#Pump#FIN##COLOUR#Red". "#FIN#" becomes a
    ''' line break and the marker is removed, which leaves the lines "#DESC#Pump" and "#COLOUR#Red".
    ''' Each line yields a column name and a value.
    ''' </summary>
    Private Sub Ajouter_colonne_et_valeur_au_tableau_suivant_description_bloc(ByRef DataGridView_Nomenclature As DataGridView, Str_description As String, Int_Row As Integer, bool_read_only As Boolean)
        ' #FIN# must become a line break before the reader below splits the text into lines.
        Str_description = Str_description.Replace("#FIN#", vbNewLine)
        Str_description = Str_description.Replace("#DRANERO#", "")

        ' The text is wrapped in a UTF-8 stream only so StreamReader.ReadLine can hand it out one
        ' line at a time.
        Dim y_array As Byte() = System.Text.Encoding.UTF8.GetBytes(Str_description)
        Using x_stream As New MemoryStream(y_array)
            Using reader As New StreamReader(x_stream)

                Dim s As String
                Do
                    ' ReadLine returns Nothing after the last line, which ends the loop.
                    s = reader.ReadLine()
                    Dim bool_nom_colonne_trouvé As Boolean = False

                    Dim Str_nom_colonne As String = ""
                    Dim Str_valeur_colonne As String = ""
                    ' Empty lines compare equal to Nothing and are skipped.
                    If s <> Nothing Then
                        ' Reading starts at index 1, skipping the leading #. Characters up to the
                        ' next # form the name; every later # is dropped and the rest forms the
                        ' value, so #DESC#Pump gives DESC and Pump, and #A#B#C gives A and BC.
                        For int_caractère_lcture As Integer = 1 To s.Count - 1
                            If s(int_caractère_lcture) <> "#" Then

                                If bool_nom_colonne_trouvé = False Then
                                    Str_nom_colonne = Str_nom_colonne & s(int_caractère_lcture)
                                Else
                                    Str_valeur_colonne = Str_valeur_colonne & s(int_caractère_lcture)
                                End If
                            Else
                                bool_nom_colonne_trouvé = True
                            End If
                        Next
                        'ajouter_colonne et valeurs
                        If Str_nom_colonne = "DESC" Then
                            DataGridView_Nomenclature("Column_Nomenclature_Description_Visible", Int_Row).Value = Str_valeur_colonne
                        Else
                            ' A name with an empty value adds no column.
                            If Str_valeur_colonne <> "" Then
                                If Ajouter_colonne(DataGridView_Nomenclature, Str_nom_colonne, bool_read_only) = True Then

                                    ' The value is written only to an editable, visible column.
                                    ' With bool_read_only True new columns are created read-only,
                                    ' so their cells stay empty here.
                                    If DataGridView_Nomenclature.Columns.Item(Str_nom_colonne).ReadOnly = False Then
                                        If DataGridView_Nomenclature.Columns.Item(Str_nom_colonne).Visible = True Then
                                            DataGridView_Nomenclature(Str_nom_colonne, Int_Row).Value = Str_valeur_colonne
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Loop Until s Is Nothing
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Returns True when a column named STR_NAME_CLONNE exists or has just been added, and False
    ''' for an empty name or when adding throws.
    ''' </summary>
    Private Function Ajouter_colonne(ByRef DataGridView_Nomenclature As DataGridView, STR_NAME_CLONNE As String, bool_read_only As Boolean) As Boolean
        Dim bool_colonne_trouvé As Boolean = False

        If STR_NAME_CLONNE = "" Then


        Else


            Try
                ' Existing columns are found by Name; an existing one is returned as is, without
                ' changing its read-only state.
                For int_lecture_titre As Integer = 0 To DataGridView_Nomenclature.Columns.Count - 1
                    If DataGridView_Nomenclature.Columns.Item(int_lecture_titre).Name = STR_NAME_CLONNE Then
                        bool_colonne_trouvé = True
                        Return bool_colonne_trouvé
                    End If
                Next

                'Ajouter nom_colonne
                DataGridView_Nomenclature.Columns.Add(STR_NAME_CLONNE, STR_NAME_CLONNE)
                ' Read-only columns are shaded light grey.
                If bool_read_only Then
                    DataGridView_Nomenclature.Columns.Item(STR_NAME_CLONNE).DefaultCellStyle.BackColor = Color.LightGray
                    DataGridView_Nomenclature.Columns.Item(STR_NAME_CLONNE).ReadOnly = True
                End If
                bool_colonne_trouvé = True
            Catch

            End Try
        End If
        Return bool_colonne_trouvé
    End Function

    ''' <summary>
    ''' Renders a preview of every row into Column_IMAGE. It works on a copy named Temp_DRANERO.dwg
    ''' in the _DRANERO_Images folder next to the current drawing, so the drawing itself is not
    ''' modified.
    ''' </summary>
    Public Sub Mise_a_jour_image_datagridview(DataGridView_Nomenclature As DataGridView)
        ' With On Error Resume Next any failing statement in this method is skipped and execution
        ' goes on with the next one.
        On Error Resume Next


        Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha


            ' A separate instance runs the rendering loop; it builds its own dialog too.
            Dim My_Class_DRANERO_Nomenclature = New Class_DRANERO_Nomenclature


            '----------------------------------------
            '-------sauvegarde ancien dwg--------
            '----------------------------------------
            Dim Str_path_file = IO.Path.GetDirectoryName(Form_DRANERO_BrasaNix.DWG1.Filename) & "\_DRANERO_Images\"
            If Not System.IO.File.Exists(Str_path_file) Then
                System.IO.Directory.CreateDirectory(Str_path_file)
            End If
            Dim Str_path_file_save_dwg As String = Str_path_file & "Temp_DRANERO.dwg"

            ' The copy overwrites any earlier Temp_DRANERO.dwg, so each run starts from the
            ' current drawing.
            File.Copy(Form_DRANERO_BrasaNix.DWG1.Filename, Str_path_file_save_dwg, True)

            '----------------------------------------
            'Création du nouveau dwg avec image
            Dim DB_new_dwg_nomenclature = New Database
            Dim My_Layout_Manager As LayoutManager = Nothing

            Dim LayoutHlpDevice As LayoutHelperDevice = Nothing
            ' The copy is opened and a graphics device is attached through a panel that is never
            ' shown, of the same size as in Creation_Nomenclature_ou_Legende_DWG.
            Class_DRANERO_Teigha.Open_DWG(DB_new_dwg_nomenclature, Str_path_file_save_dwg, My_Layout_Manager, True)
            Dim m_panel As Panel = New Panel()
            m_panel.Width = 428
            m_panel.Height = 664
            initializeGraphics(m_panel, DB_new_dwg_nomenclature, LayoutHlpDevice)

            ' Spacing for the kept references: Extmax X if it exceeds Extmax Y, otherwise Extmax
            ' Y, but never below 1000. Extmax (3500, 1200) gives 3500.
            Dim Double_Zoom As Double = 1000
            If DB_new_dwg_nomenclature.Extmax.Coordinate(0) > DB_new_dwg_nomenclature.Extmax.Coordinate(1) Then
                If Double_Zoom < DB_new_dwg_nomenclature.Extmax.Coordinate(0) Then
                    Double_Zoom = DB_new_dwg_nomenclature.Extmax.Coordinate(0)
                End If
            Else
                If Double_Zoom < DB_new_dwg_nomenclature.Extmax.Coordinate(1) Then
                    Double_Zoom = DB_new_dwg_nomenclature.Extmax.Coordinate(1)
                End If
            End If

            ' Keeps only the references whose handle is in Column_HANDLE and lines them up at x =
            ' spacing × (row + 2): with 3500, row 0 goes to 7000 and row 1 to 10500, each keeping
            ' its y.
            Effacer_all_espace_object_DB_SAUF_BLOC(DB_new_dwg_nomenclature, DataGridView_Nomenclature, Double_Zoom)
            Using tm As Transaction = DB_new_dwg_nomenclature.TransactionManager.StartTransaction()
                '----------------------------------
                'liste des calques
                '-------
                Using lyt As LayerTable = tm.GetObject(DB_new_dwg_nomenclature.LayerTableId, OpenMode.ForWrite, False, True)
                    For Each lteID As ObjectId In lyt
                        Using ltr As LayerTableRecord = tm.GetObject(lteID, OpenMode.ForWrite, False, True)
                            Dim Str_Nom_calque As String = ltr.Name
                            'affiche le calque 0
                            If Str_Nom_calque = "0" Then
                                ' Layer 0 is thawed and switched on because every kept reference
                                ' was just moved onto it; a frozen or switched-off layer would
                                ' leave the previews empty.
                                ltr.IsFrozen = False
                                ltr.IsOff = False
                            End If
                        End Using
                    Next
                End Using

                ' After this commit, Insertion_Image_Bloc_Dans_datagridview zooms on each kept
                ' reference by handle and stores its bitmap in Column_IMAGE.
                tm.Commit()
            End Using
            '----------------------------------------------------------------

            My_Class_DRANERO_Nomenclature.Insertion_Image_Bloc_Dans_datagridview(DB_new_dwg_nomenclature, m_panel, LayoutHlpDevice, DataGridView_Nomenclature)

            '--------------------------------------------------------
            'fermeture fichier

            If LayoutHlpDevice IsNot Nothing Then
                LayoutHlpDevice.Dispose()
                LayoutHlpDevice = Nothing

            End If

            If DB_new_dwg_nomenclature IsNot Nothing Then
                DB_new_dwg_nomenclature.Dispose()
                DB_new_dwg_nomenclature = Nothing
            End If

            If My_Layout_Manager IsNot Nothing Then
                My_Layout_Manager.Dispose()
                My_Layout_Manager = Nothing
            End If

            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Using

    End Sub


    ''' <summary>
    ''' Attaches a WinGDI device to panel1's window, sets up views for db's active layout with a
    ''' dark palette, and returns the helper through hDevice. Any exception is swallowed; if it
    ''' happens before SetupActiveLayoutViews, hDevice stays as it came in.
    ''' </summary>
    Public Sub initializeGraphics(ByRef panel1 As Panel, ByRef db As Database, ByRef hDevice As LayoutHelperDevice)
        Try
            ' obtain background target
            Using gsModule As GsModule = DirectCast(SystemObjects.DynamicLinker.LoadModule("WinGDI.txv", False, True), GsModule)
                ' create graphics device
                Using gsDev1 As Device = gsModule.CreateDevice()
                    ' apply device properties
                    Using devProps As Dictionary = gsDev1.Properties

                        ' Each property is set only if the device offers it.
                        If devProps.Contains("WindowHWND") Then
                            ' The window handle is passed as a 32-bit value.
                            devProps.AtPut("WindowHWND", New RxVariant(panel1.Handle.ToInt32()))
                        End If

                        If devProps.Contains("DoubleBufferEnabled") Then
                            devProps.AtPut("DoubleBufferEnabled", New RxVariant(True))
                        End If

                        If devProps.Contains("EnableSoftwareHLR") Then
                            devProps.AtPut("EnableSoftwareHLR", New RxVariant(True))
                        End If

                        If devProps.Contains("DiscardBackFaces") Then
                            devProps.AtPut("DiscardBackFaces", New RxVariant(True))
                        End If
                    End Using

                    ' setup device viewports
                    Dim pCtx As New ContextForDbDatabase(db)
                    pCtx.UseGsModel = True
                    hDevice = LayoutHelperDevice.SetupActiveLayoutViews(gsDev1, pCtx)
                    hDevice.SetLogicalPalette(Device.DarkPalette)
                End Using
            End Using

            ' do the same size with a window rectangle 
            Dim drect As Drawing.Rectangle = panel1.Bounds
            ' The device is sized to the panel bounds, 428 by 664 for both callers in this class,
            ' before the first zoom.
            hDevice.OnSize(drect)

            ' A fixed zoom and a small dolly give an initial view; ZoomWindow later replaces it
            ' for each preview.
            hDevice.ActiveView.Zoom(1)
            hDevice.ActiveView.Dolly(10, 0, 0)

        Catch

        End Try

    End Sub


    ''' <summary>
    ''' Scans the current space for references whose resolved name equals str_nom_blocs and writes
    ''' the handle of a match into Column_HANDLE of row Int_line. If several references match, the
    ''' last one visited wins. Exceptions on single entities and on the whole scan are swallowed.
    ''' </summary>
    Public Sub MAJ_COLONNE_HANDLE_ZOOM_IMAGE(ByRef db As Database, str_nom_blocs As String, str_bloc_dynamique_visiblite As String, DatagridView_Nomenclature As DataGridView, Int_line As Integer)
        Try


            Using tm As Transaction = db.TransactionManager.StartTransaction()

                ' Open block table
                Using blockTbl As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                    ' Open entities in the open space (Model or Layout)
                    Using block As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True)

                        For Each objID2 As ObjectId In block
                            Try
                                Using obj As DBObject = tm.GetObject(objID2, OpenMode.ForRead, False, True)
                                    Dim Type_object As String = ""
                                    Try
                                        Type_object = obj.[GetType]().Name
                                    Catch

                                    End Try
                                    If Type_object = "BlockReference" Then
                                        '-----------------------
                                        Using Bref_nomenclature As BlockReference = DirectCast(obj, BlockReference)
                                            '--------------------
                                            Dim Str_nom_bloc_trouve_dans_DWG As String = ""
                                            ' Names are resolved as elsewhere in this class:
                                            ' anonymous names through Str_True_Name_Bloc_ANONYME,
                                            ' dynamic references through
                                            ' Str_True_Name_Bloc_Dynamique, others by Name.
                                            If Not Bref_nomenclature.IsDynamicBlock Then
                                                If Bref_nomenclature.Name.Contains("*") Then

                                                    Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                        Str_nom_bloc_trouve_dans_DWG = My_Class_DRANERO_Teigha.Str_True_Name_Bloc_ANONYME(db, tm, Bref_nomenclature)
                                                    End Using
                                                Else
                                                    Str_nom_bloc_trouve_dans_DWG = Bref_nomenclature.Name
                                                End If
                                            Else
                                                Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                    Str_nom_bloc_trouve_dans_DWG = My_Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(tm, Bref_nomenclature)
                                                End Using

                                            End If
                                            '---------------------
                                            If Str_nom_bloc_trouve_dans_DWG = str_nom_blocs Then
                                                '----------------------------------------------------------------------
                                                '---REMPLISSAGE DE LA COLONNE HANDLE------
                                                DatagridView_Nomenclature("Column_HANDLE", Int_line).Value = Bref_nomenclature.Handle.ToString
                                            End If
                                        End Using
                                    End If
                                    '------------------------
                                End Using
                            Catch

                            End Try

                        Next

                    End Using
                End Using
            End Using
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Renders each grid row's reference, found by Column_HANDLE, into its Column_IMAGE cell
    ''' through Inserer_image_bloc_HDEVICE, reporting each block name in the main form's status
    ''' text.
    ''' </summary>
    Public Sub Insertion_Image_Bloc_Dans_datagridview(ByRef db As Database, ByRef Panel1 As Panel, ByRef hdevice As LayoutHelperDevice, DataGridView_Nomenclature As DataGridView)
        On Error Resume Next
        Dim int_Ligne_boucle As Integer = 0
        Dim bool_premiere_ligne = False
        For Ligne As Integer = 0 To DataGridView_Nomenclature.RowCount - 1

            Dim Str_handle_mise_a_jour_image As String = DataGridView_Nomenclature("Column_HANDLE", Ligne).Value

            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Création Image : " & DataGridView_Nomenclature("Column_Nom_Bloc_Visible", Ligne).Value, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
            ' The cell's Value property is passed ByRef, so Visual Basic copies the bitmap written
            ' by the callee back into the cell when the call returns.
            Inserer_image_bloc_HDEVICE(DataGridView_Nomenclature("Column_IMAGE", Ligne).Value, hdevice, db, Panel1, Str_handle_mise_a_jour_image, True, "", DataGridView_Nomenclature) 'actualisation taille

            int_Ligne_boucle += 1
            ' On the first pass Ligne is set to -1, so Next brings it back to 0 and row 0 is
            ' rendered twice: the order is 0, 0, 1, 2 and so on.
            If Ligne = 0 And bool_premiere_ligne = False Then
                Ligne = -1
                bool_premiere_ligne = True
            End If
        Next
        '--------------------------
        Exit Sub

    End Sub
    ''' <summary>
    ''' Finds the reference with handle str_handle in the current space, sizes hDevice to the panel,
    ''' zooms on the reference's extents and, when Bool_Creer_image is True, renders a 210 by 96
    ''' bitmap into MyBitmap_Colonne. No match leaves MyBitmap_Colonne unchanged.
    ''' </summary>
    Public Sub Inserer_image_bloc_HDEVICE(ByRef MyBitmap_Colonne As Bitmap, ByRef hDevice As Teigha.GraphicsSystem.LayoutHelperDevice, ByRef db As Database, ByRef Panel1 As Panel, ByVal str_handle As String, Bool_Creer_image As Boolean, str_bloc_dynamique_visiblite As String, DatagridView_Nomenclature As DataGridView)
        Try


            Using tm As Transaction = db.TransactionManager.StartTransaction()

                ' Open block table
                Using blockTbl As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)


                    ' Open entities in the open space (Model or Layout)
                    Using block As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForRead, False, True)

                        For Each objID2 As ObjectId In block
                            Try
                                Using obj As DBObject = tm.GetObject(objID2, OpenMode.ForWrite, False, True)
                                    Dim Type_object As String = ""
                                    Try
                                        Type_object = obj.[GetType]().Name
                                    Catch

                                    End Try
                                    If Type_object = "BlockReference" Then
                                        '-----------------------
                                        Using Bref_nomenclature As BlockReference = DirectCast(obj, BlockReference)
                                            '--------------------
                                            Dim Str_nom_bloc_trouve_dans_DWG As String = ""
                                            If Not Bref_nomenclature.IsDynamicBlock Then
                                                Str_nom_bloc_trouve_dans_DWG = Bref_nomenclature.Name
                                            Else
                                                Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                    Str_nom_bloc_trouve_dans_DWG = My_Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(tm, Bref_nomenclature)
                                                End Using

                                            End If
                                            '---------------------
                                            If Bref_nomenclature.Handle.ToString = str_handle Then

                                                ' The device is resized before every zoom so the
                                                ' view's field matches the panel.
                                                Dim drect As Drawing.Rectangle = Panel1.Bounds
                                                hDevice.OnSize(drect)
                                                Try
                                                    ' A zoom failure is ignored and the bitmap is taken
                                                    ' from the view as it stands.
                                                    ZoomWindow(hDevice, Bref_nomenclature.GeometricExtents.MinPoint, Bref_nomenclature.GeometricExtents.MaxPoint)
                                                Catch

                                                End Try


                                                If Bool_Creer_image Then

                                                    ' 210 by 96 pixels is the size of every preview
                                                    ' stored in the grid.
                                                    Image_dans_datagridview(MyBitmap_Colonne, db, hDevice, 210, 96)

                                                End If

                                                ' Stops at the first reference with that handle.
                                                Exit For
                                            End If
                                        End Using
                                    End If
                                    '------------------------
                                End Using
                            Catch

                            End Try

                        Next
                    End Using
                End Using
            End Using
        Catch

        End Try

    End Sub
    ''' <summary>
    ''' Renders the views of helperDevice into an off-screen WinDirectX bitmap device of pWidth by
    ''' pHeight on a white background and returns the picture through MyBitmap_Colonne. Each view of
    ''' the bitmap device copies the view with the same index in helperDevice, so the picture shows
    ''' the zoom set by ZoomWindow. A failure before the assignment leaves MyBitmap_Colonne
    ''' unchanged.
    ''' </summary>
    Public Sub Image_dans_datagridview(ByRef MyBitmap_Colonne As Bitmap, ByRef database As Database, helperDevice As LayoutHelperDevice, pWidth As Integer, pHeight As Integer)
        '----------------
        On Error Resume Next
        '-------------------
        ' create bitmap device
        Using gsModule As GsModule = DirectCast(SystemObjects.DynamicLinker.LoadModule("WinDirectX.txv", False, True), GsModule)
            Using gsDev As Device = gsModule.CreateBitmapDevice()
                ' setup device viewports
                Using pCtx As New ContextForDbDatabase(database)
                    Using activeLayoutHelperDevice As LayoutHelperDevice = LayoutHelperDevice.SetupActiveLayoutViews(gsDev, pCtx)

                        activeLayoutHelperDevice.SetLogicalPalette(Device.LightPalette)
                        activeLayoutHelperDevice.BackgroundColor = Drawing.Color.White

                        ' set bitmap dimensions
                        Dim drect As New Drawing.Rectangle(0, 0, pWidth, pHeight)
                        ' Sizing the device to the bitmap rectangle sets the number of pixels
                        ' produced.
                        activeLayoutHelperDevice.OnSize(drect)

                        Dim nViews As Integer = activeLayoutHelperDevice.NumViews
                        ' Views of the two devices are paired by index.
                        For I As Integer = 0 To nViews - 1

                            Using viewPE As AbstractViewPE = New AbstractViewPE(activeLayoutHelperDevice.ViewAt(I))
                                viewPE.SetView(helperDevice.ViewAt(I))
                            End Using
                        Next
                        ' Update renders the copied views into the bitmap device.
                        activeLayoutHelperDevice.Update(drect)

                        ' fetch bitmap data
                        Using dictionary As Dictionary = gsDev.Properties
                            ' The rendered picture is read from the device property RasterImage.
                            Dim property_ As RxObject = dictionary.At("RasterImage")
                            If TypeOf property_ Is GIRasterImage Then
                                Dim rasterImage As GIRasterImage = TryCast(property_, GIRasterImage)

                                ' Pixels go into a 24-bit RGB bitmap of the requested size.
                                Dim bitmap As Bitmap = New Bitmap(pWidth, pHeight, System.Drawing.Imaging.PixelFormat.Format24bppRgb)

                                Dim data() As Byte = rasterImage.ScanLines()
                                Dim d As System.Drawing.Imaging.BitmapData = bitmap.LockBits(New Rectangle(0, 0, pWidth, pHeight), System.Drawing.Imaging.ImageLockMode.[ReadWrite], bitmap.PixelFormat)
                                ' data.Length bytes are copied from the start of the locked pixel
                                ' buffer.
                                Runtime.InteropServices.Marshal.Copy(data, 0, d.Scan0, data.Length)
                                bitmap.UnlockBits(d)

                                ' Rotate180FlipX equals a vertical flip, so the first scan line
                                ' copied ends up as the bottom row.
                                bitmap.RotateFlip(RotateFlipType.Rotate180FlipX)
                                MyBitmap_Colonne = bitmap
                            End If
                            ' The property object is disposed whether or not it was a raster
                            ' image.
                            property_.Dispose()
                        End Using
                    End Using
                End Using
            End Using

            '----------------------------------------------------------------
        End Using
    End Sub

    ''' <summary>
    ''' Zooms the active view so the box between pt1 and pt2 fills it: both corners go to eye
    ''' coordinates, the view is dollied to the box centre and zoomed by the smaller of the width
    ''' and height ratios.
    ''' </summary>
    Public Sub ZoomWindow(ByRef hDevice As Teigha.GraphicsSystem.LayoutHelperDevice, pt1 As Point3d, pt2 As Point3d)
        Using View1 As View = hDevice.ActiveView
            Using viewPE As AbstractViewPE = New AbstractViewPE(View1)
                pt1 = pt1.TransformBy(viewPE.WorldToEye)
                pt2 = pt2.TransformBy(viewPE.WorldToEye)
                Dim VectorTemp As Vector3d = pt2 - pt1

                ' A box with almost no width or height (within 1e-10 in eye coordinates) would
                ' give an unbounded zoom, so the view is left as it is.
                If (VectorTemp.X >= -0.0000000001 AndAlso VectorTemp.X <= 0.0000000001) OrElse (VectorTemp.Y >= -0.0000000001 AndAlso VectorTemp.Y <= 0.0000000001) Then
                    Exit Sub
                End If
                ' Centre of the box in eye coordinates; the dolly moves the view by that vector.
                Dim screenCenter As Point3d = pt1 + (VectorTemp / 2.0)
                View1.Dolly(screenCenter.GetAsVector())

                ' calculate and set the required zoom factor
                Dim dWidthFactor As Double = View1.FieldWidth / Math.Abs(VectorTemp.X)
                ' Example: a 100 by 50 field and a 20 by 20 box give factors 5 and 2.5.
                Dim dHeightFactor As Double = View1.FieldHeight / Math.Abs(VectorTemp.Y)

                ' The smaller factor wins, 2.5 in that example, so the whole box stays visible
                ' along the tighter axis.
                View1.Zoom(If((dWidthFactor < dHeightFactor), dWidthFactor, dHeightFactor))
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Erases every model-space entity except the references whose handle is in Column_HANDLE. Each
    ''' kept reference moves to x = Int_decallage_bloc × (row + 2), keeping y and z, goes onto layer
    ''' 0 and gets its attributes re-placed. Failures on single entities are swallowed.
    ''' </summary>
    Public Sub Effacer_all_espace_object_DB_SAUF_BLOC(ByRef db As Database, DataGridView_Nomenclature As DataGridView, Int_decallage_bloc As Double)
        Using tr As Transaction = db.TransactionManager.StartTransaction()

            Using blockTbl As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)

                Using msBlockTabRcd As BlockTableRecord = tr.GetObject(blockTbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite, False, True)
                    For Each oid As ObjectId In msBlockTabRcd
                        Try

                            Using obj As DBObject = tr.GetObject(oid, OpenMode.ForWrite, False, True)

                                Dim Type_object As String = ""
                                Try
                                    Type_object = obj.[GetType]().Name
                                Catch

                                End Try
                                If Type_object = "BlockReference" Then
                                    '----------------------
                                    '----CONSERVER LES BLOCS DE LA NOMENCLATURE
                                    '----------------------
                                    Using Bref As BlockReference = DirectCast(obj, BlockReference)
                                        ' Set True when the reference is kept.
                                        Dim bool_supprimer_bloc As Boolean = False
                                        For Ligne As Integer = 0 To DataGridView_Nomenclature.RowCount - 1
                                            Dim Str_handle_mise_a_jour_image As String = DataGridView_Nomenclature("Column_HANDLE", Ligne).Value
                                            If obj.Handle.ToString = Str_handle_mise_a_jour_image Then
                                                bool_supprimer_bloc = True
                                                ' Row 0 lands at twice the spacing, row 1 at three
                                                ' times, so the first kept reference is one spacing
                                                ' clear of the origin.
                                                Bref.Position = New Point3d(Int_decallage_bloc * (Ligne + 2), Bref.Position.Coordinate(1), Bref.Position.Coordinate(2))
                                                Bref.Layer = "0"
                                                ' Attributes are re-placed after the move so they
                                                ' follow the reference's new transform.
                                                Maj_Positions_Attribut_Deplacement(Bref, tr)
                                                Exit For
                                            End If
                                        Next

                                        If bool_supprimer_bloc = False Then
                                            obj.Erase()
                                        End If
                                    End Using
                                Else
                                    ' Anything that is not a plain BlockReference is erased.
                                    obj.Erase()
                                    '------------------------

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
    ''' For each attribute of bRef, finds the attribute definition with the same tag in its block
    ''' record and reapplies that definition under bRef's current BlockTransform, keeping the
    ''' attribute's text. A reference without attributes is left untouched, and On Error Resume Next
    ''' skips any step that fails.
    ''' </summary>
    Private Sub Maj_Positions_Attribut_Deplacement(ByRef bRef As BlockReference, ByRef tm As Transaction)
        ' Verify we have attributes.  If so, we use this opportunity
        ' to reset their  details to match those of their
        ' corresponding attdefs in the block.
        On Error Resume Next
        Dim atc As AttributeCollection = bRef.AttributeCollection
        If atc.Count > 0 Then
            Using btr As BlockTableRecord = CType(tm.GetObject(bRef.BlockTableRecord, OpenMode.ForWrite), BlockTableRecord)
                For Each arId As ObjectId In atc
                    Using ar As AttributeReference = CType(tm.GetObject(arId, OpenMode.ForWrite), AttributeReference)
                        ' Loop through the attdefs in the block and set the attributes
                        ' according to the corresponding properties of such
                        For Each id As ObjectId In btr
                            Using obj As DBObject = tm.GetObject(id, OpenMode.ForRead)
                                If TypeOf (obj) Is AttributeDefinition Then
                                    Dim ad As AttributeDefinition = CType(obj, AttributeDefinition)
                                    If ar.Tag = ad.Tag Then
                                        Dim Str_Textstring As String = ar.TextString
                                        ' SetAttributeFromBlock also replaces the text with the
                                        ' definition's, which is why the text is saved first and
                                        ' written back on the next line.
                                        ar.SetAttributeFromBlock(ad, bRef.BlockTransform)
                                        ar.TextString = Str_Textstring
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
    ''' Adds one occurrence of block Str_Nom_bloc to the dialog grid. Rows are keyed by the
    ''' displayed name in Column_Nom_Bloc_Visible: a match has its quantity raised, otherwise a new
    ''' row is created with handle, names, layer, distinguishing value and any preview image already
    ''' on disk.
    ''' </summary>
    Private Sub Ajouter_bloc_a_nomenclature(Str_Nom_bloc As String, str_differencier As String, Str_Handle As String, Double_quantite As Double, Str_layer As String, Str_true_name_bloc As String)
        Dim Str_Nom_bloc_visualisation_datagridview As String = Str_Nom_bloc
        '-------------------------------------
        '------Mise en forme nom bloc-------
        '-------------------------------------
        If str_differencier <> "" Then

            ' With a distinguishing value the key becomes name + "# " + value + " #" with
            ' underscores removed: VANNE_A and DN50 give VANNEA# DN50 #. Column_Nom_Bloc keeps the
            ' name with its underscores.
            Str_Nom_bloc_visualisation_datagridview = Str_Nom_bloc & "# " & str_differencier & " #"
            Str_Nom_bloc_visualisation_datagridview = Str_Nom_bloc_visualisation_datagridview.Replace("_", "")
        End If
        '-------------------------------------
        Dim Bool_nom_bloc_trouvé As Boolean = False

        ' Only the first matching row is updated.
        For Int_row_blocs_trouves As Integer = 0 To My_Dialog_Nomenclature_USER.DataGridView_Nomenclature.Rows.Count - 1
            Dim str_nom_bloc_trouve As String = My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_Nom_Bloc_Visible", Int_row_blocs_trouves).Value
            If str_nom_bloc_trouve = Str_Nom_bloc_visualisation_datagridview Then


                '----Additionner de la quantite-------
                If Double_quantite = 0 Then
                    ' Double_quantite 0 means count one; any other value is added as is, so 2.5
                    ' added to 3 gives 5.5.
                    My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_QUANTITE", Int_row_blocs_trouves).Value = My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_QUANTITE", Int_row_blocs_trouves).Value + 1
                Else
                    My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_QUANTITE", Int_row_blocs_trouves).Value = My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_QUANTITE", Int_row_blocs_trouves).Value + Double_quantite
                End If
                Bool_nom_bloc_trouvé = True
                Exit For
            End If

        Next

        If Bool_nom_bloc_trouvé = False Then
            'Enregistrer la nouvelle ligne dans Datagridview_Nomenclature
            Dim int_number_row As Integer = My_Dialog_Nomenclature_USER.DataGridView_Nomenclature.Rows.Add()
            '------------REGISTRATION DES INFORMATIONS
            My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_HANDLE", int_number_row).Value = Str_Handle
            ' The first reference seen for a key supplies the handle, so the preview shows that
            ' reference.
            My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_Nom_Bloc_Visible", int_number_row).Value = Str_Nom_bloc_visualisation_datagridview
            My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_Nom_Bloc", int_number_row).Value = Str_Nom_bloc
            My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_Attributs_diff", int_number_row).Value = str_differencier
            My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_Calque", int_number_row).Value = Str_layer
            ' The visible description starts as the distinguishing value; an empty one is later
            ' replaced with the block name by Creer_nomenclature_suivant_BD.
            My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_Nomenclature_Description_Visible", int_number_row).Value = str_differencier
            My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_True_name_bloc", int_number_row).Value = Str_true_name_bloc
            'Insérer les images
            Try
                ' A preview saved earlier as <name>.jpg in _DRANERO_Images is reused. Only Teigha
                ' exceptions are caught here, so other errors from loading the image reach the
                ' caller.
                Dim Str_path_file = IO.Path.Combine(IO.Path.GetDirectoryName(Form_DRANERO_BrasaNix.DWG1.Filename), "_DRANERO_Images", Str_Nom_bloc & ".jpg")
                If System.IO.File.Exists(Str_path_file) Then
                    Dim MyBitmap_image As New Bitmap(Str_path_file)
                    My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_IMAGE", int_number_row).Value = MyBitmap_image
                End If
            Catch ex As Teigha.Runtime.Exception
                MsgBox(ex.Message)
            End Try

            '----Additionner de la quantite-------
            If Double_quantite = 0 Then
                ' A new row starts at 1, or at Double_quantite when that is not zero.
                My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_QUANTITE", int_number_row).Value = 1
            Else
                My_Dialog_Nomenclature_USER.DataGridView_Nomenclature("Column_QUANTITE", int_number_row).Value = Double_quantite
            End If

        End If

    End Sub
    ''' <summary>
    ''' Copies each block record's Comments into Column_Nomenclature_Description for every row whose
    ''' Str_colonne value equals the record's resolved name. Line breaks become spaces.
    ''' </summary>
    Public Sub Liste_Description_bloc_dans_Datagridview_nomenclature(ByRef DataGridView_Nomenclature As DataGridView, db As Database, Str_colonne As String)

        ' Only reads the drawing: block records are opened for read and the grid alone changes.
        Using tr As Transaction = db.TransactionManager.StartTransaction()

            Using blockTbl As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)

                For Each btrId As ObjectId In blockTbl

                    Using btr As BlockTableRecord = tr.GetObject(btrId, OpenMode.ForRead)

                        '-----------------------------
                        '---NOM REEL DU BLOC
                        '-----------------------------
                        Dim str_bloc_nom As String = ""
                        ' Record names are resolved as in Save_description_bloc, so descriptions
                        ' written there are found again here.
                        If Not btr.IsDynamicBlock Then
                            If btr.Name.Contains("*") Then

                                Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                    str_bloc_nom = My_Class_DRANERO_Teigha.Str_True_Name_Bloc_ANONYME_BLOC_TABLE_RECORD(db, tr, btr)
                                End Using
                            Else
                                str_bloc_nom = btr.Name
                            End If
                        Else
                            Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                str_bloc_nom = My_Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique_BLOC_TABLE_RECORD(tr, btr)
                            End Using
                        End If
                        '------------------------------------------------------
                        '-- RECUPERATION DESCRIPTION GRACE AU NOM DU BLOC------
                        '------------------------------------------------------

                        For int_row_datagridview As Integer = 0 To DataGridView_Nomenclature.Rows.Count - 1
                            ' A record whose resolved name is empty matches no row.
                            If str_bloc_nom <> "" Then
                                ' Rows with an empty key cell are skipped.
                                If Not DataGridView_Nomenclature(Str_colonne, int_row_datagridview).Value = "" Then
                                    ' This is an exact test, so "VALVE" does not match "VALVE_2".
                                    ' When several records match, the last one in block-table
                                    ' order wins.
                                    If str_bloc_nom = Convert.ToString(DataGridView_Nomenclature(Str_colonne, int_row_datagridview).Value) Then
                                        DataGridView_Nomenclature("Column_Nomenclature_Description", int_row_datagridview).Value = Replace(btr.Comments, vbNewLine, " ")
                                    End If
                                End If
                                '----------------------------------------
                            End If
                            '----------------------------------------
                        Next
                    End Using
                Next
            End Using
        End Using

    End Sub

End Class
