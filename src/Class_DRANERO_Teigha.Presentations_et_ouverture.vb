' Lists the paper-space layouts of a Teigha drawing database into a grid or combo box, opens DWG
' files, attaches a WinGDI preview device to a panel and zooms it, reads the true name of
' anonymous dynamic blocks, and builds one layout per block listed in a grid. Open_DWG reads the
' file, makes it the working database and hands back LayoutManager.Current, which the
' layout-building methods then use. Layout building runs in a fixed order: the template layout is
' renamed to DRANERO-TEMP-SAVE and every other deletable layout is removed, each block then gets a
' copy of the template recentred and rescaled on its bounding box, and finally the template is
' deleted. The template's name is passed between these steps through the dialog's
' ComboBox_présentation_MODEL text, so each step reads what the previous one wrote there.
Imports Teigha.Runtime
Imports System.IO
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports LanraRel.Form_DRANERO_BrasaNix

Partial Public Class Class_DRANERO_Teigha
    Implements IDisposable

    ''' <summary>
    ''' Adds one grid row per paper-space layout of db, optionally only those the user ticks in a
    ''' dialog. The dialog is loaded from db before it is shown, so its checked list holds that
    ''' drawing's layout names. If the dialog is shown and not closed with OK, it is disposed and
    ''' the method returns before any column is added. Each row gets the layout's TabOrder, its
    ''' dictionary key, its handle as a string, Str_Nom_DWG and the LAYOUT import type.
    ''' </summary>
    Sub Liste_Layout_dans_DATAGRIDVIEW(ByRef MyDatagridview As DataGridView, ByRef db As Database, ByVal Str_Nom_DWG As String, ByVal Bool_proposer_fenetre As Boolean)

        Dim boite_de_dialogue_liste_presentation As Dialog_boite_de_dialogue_liste_presentation
        Dim lays As DBDictionary
        Dim de As DBDictionaryEntry
        Dim e As DbDictionaryEnumerator = Nothing

        ' A Nothing database stops the method before the dialog is even created, so the grid is
        ' left untouched.
        If db = Nothing Then Exit Sub
        boite_de_dialogue_liste_presentation = New Dialog_boite_de_dialogue_liste_presentation
        boite_de_dialogue_liste_presentation.Load_DWG(db)
        If Bool_proposer_fenetre Then
            If boite_de_dialogue_liste_presentation.ShowDialog <> DialogResult.OK Then boite_de_dialogue_liste_presentation.Dispose() : Exit Sub
        End If
        Ajouter_colonne_datagridview(MyDatagridview, "DRANERO-DWG", True, True)
        Ajouter_colonne_datagridview(MyDatagridview, "DRANERO-TYPE", True, True)
        Ajouter_colonne_datagridview(MyDatagridview, "DRANERO-HANDLE", True, True)
        Ajouter_colonne_datagridview(MyDatagridview, "DRANERO-NOM_PRESENTATION", False, True)
        Ajouter_colonne_datagridview(MyDatagridview, "DRANERO-ORDRE_PRESENTATION", True, True)


        ' Layout entries are read from the layout dictionary inside this transaction and nothing
        ' is written, so no Commit is needed.
        Using ta As Transaction = db.TransactionManager.StartTransaction
            lays = CType(db.LayoutDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)
            Try
                Try
                    e = lays.GetEnumerator
                    While e.MoveNext
                        de = e.Current
                        Dim id As ObjectId = de.Value
                        Using db.TransactionManager
                            ' The last two arguments ask GetObject not to open erased objects and
                            ' to open objects even on locked layers.
                            Using o As DBObject = ta.GetObject(id, OpenMode.ForRead, False, True)
                                Dim lay As Layout = CType(o, Layout)
                                ' Any key containing "MODEL" in any letter case is skipped, not
                                ' only the model-space layout, so a layout named e.g. "Remodel" is
                                ' never listed.
                                If de.Key.ToUpper.Contains("MODEL") = False Then
                                    Dim Bool_PRESENTATION_a_garder As Boolean = False
                                    If Bool_proposer_fenetre Then
                                        ' The checked list is scanned for an item equal to the
                                        ' layout name: a checked match keeps the layout, while an
                                        ' unchecked match ends the scan at once and leaves it
                                        ' excluded. A name absent from the list is excluded too.
                                        For I = 0 To boite_de_dialogue_liste_presentation.CheckedListBox_liste_presentation.Items.Count - 1
                                            If boite_de_dialogue_liste_presentation.CheckedListBox_liste_presentation.Items(I) = de.Key Then
                                                If boite_de_dialogue_liste_presentation.CheckedListBox_liste_presentation.GetItemChecked(I) Then
                                                    Bool_PRESENTATION_a_garder = True
                                                Else
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    Else
                                        ' Without the dialog every paper-space layout is kept.
                                        Bool_PRESENTATION_a_garder = True
                                    End If
                                    If Bool_PRESENTATION_a_garder Then
                                        Dim NewRow = MyDatagridview.Rows.Add()

                                        'O devrait stocker soit l'ordre du folio soit un index
                                        MyDatagridview.Item("DRANERO-ORDRE_PRESENTATION", NewRow).Value = lay.TabOrder
                                        MyDatagridview.Item("DRANERO-NOM_PRESENTATION", NewRow).Value = de.Key
                                        MyDatagridview.Item("DRANERO-NOM_PRESENTATION", NewRow).Style.BackColor = Color.White

                                        ' The handle is stored as text so the row can later be
                                        ' tied back to this exact layout object.
                                        MyDatagridview.Item("DRANERO-HANDLE", NewRow).Value = o.Handle.ToString
                                        MyDatagridview.Item("DRANERO-DWG", NewRow).Value = Str_Nom_DWG

                                        MyDatagridview.Item("DRANERO-TYPE", NewRow).Value = Type_Importation.LAYOUT.ToString
                                    End If
                                End If
                            End Using
                        End Using
                    End While
                Finally
                    If e IsNot Nothing Then CType(e, IDisposable).Dispose()
                End Try
            Finally
                lays?.Dispose()
            End Try
        End Using
        ' The dialog is disposed only here on the normal path; the early exit above disposes it
        ' itself.
        boite_de_dialogue_liste_presentation.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the combo box with the names of every layout whose key does not contain "MODEL" in any
    ''' letter case, in dictionary enumeration order.
    ''' </summary>
    Sub Liste_Layout_dans_Combobox(ByRef MyComboBox As ComboBox, ByRef db As Database)

        ' This example lists all the Layout names in the current
        ' drawing by going through the "Layouts" dictionary in the
        ' drawing's NOD.

        MyComboBox.Items.Clear()

        ' The box is cleared before this test, so a Nothing database leaves it empty rather than
        ' holding stale names.
        If db = Nothing Then Exit Sub
        Using ta As Transaction = db.TransactionManager.StartTransaction
            Dim lays As DBDictionary = CType(db.LayoutDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)
            Dim e As DbDictionaryEnumerator = Nothing
            Try
                Try
                    e = lays.GetEnumerator
                    While e.MoveNext
                        Dim de As DBDictionaryEntry = e.Current
                        Dim id As ObjectId = de.Value
                        Using db.TransactionManager
                            Using o As DBObject = ta.GetObject(id, OpenMode.ForRead, False, True)
                                Dim lay As Layout = CType(o, Layout)
                                If de.Key.ToUpper.Contains("MODEL") = False Then
                                    MyComboBox.Items.Add(de.Key)
                                End If
                            End Using
                        End Using
                    End While
                Finally
                    If e IsNot Nothing Then CType(e, IDisposable).Dispose()
                End Try
            Finally
                lays?.Dispose()
            End Try
        End Using

    End Sub

    ''' <summary>
    ''' Deletes a folder and everything under it for good, skipping the recycle bin. An empty path,
    ''' or a path that names an existing file, does nothing, and On Error Resume Next makes any
    ''' failure, such as a missing folder, pass silently.
    ''' </summary>
    Sub Effacer_dossier_temp(ByVal Str_adresse_dossier As String)
        On Error Resume Next
        If Not Str_adresse_dossier = "" Then
            If Not File.Exists(Str_adresse_dossier) Then
                My.Computer.FileSystem.DeleteDirectory(Str_adresse_dossier, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one layout per row of MyDataGridView_blocs, using the block handle in each row's
    ''' "DRANERO-HANDLE" cell to find the block's bounding box. The template named in
    ''' ComboBox_présentation_MODEL is prepared first and deleted last, so each copy in between can
    ''' be cloned from it.
    ''' </summary>
    Sub Création_des_presentations_en_fonction_block_modele_space(ByVal My_dialog_cree_pres As Dialog_Nœud_creer_presentation_suivant_liste_bloc, ByVal db As Database, ByRef lm As LayoutManager, ByRef MyDataGridView_blocs As DataGridView)
        Dim I As Integer
        Dim Nbr_presentation As Integer
        Dim Tableau_bouding() As Double
        Dim str_nom_folio As String

        'Si le nom de la présentation contient %Folio alors on met le numéro du folio
        My_dialog_cree_pres.ComboBox_presentation_a_ne_pas_toucher.Text = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(My_dialog_cree_pres.ComboBox_presentation_a_ne_pas_toucher.Text)
        ' Both layout names are expanded before Creation_modele_presentation uses them, so the
        ' protected layout and the template are matched under their final names.
        My_dialog_cree_pres.ComboBox_présentation_MODEL.Text = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(My_dialog_cree_pres.ComboBox_présentation_MODEL.Text)

        '*********************
        Call Creation_modele_presentation(My_dialog_cree_pres, db, lm)
        '********************************************************

        Nbr_presentation = 0

        ' Rows whose box is skipped do not advance Nbr_presentation, so sheet names stay
        ' contiguous: with boxes valid, empty and valid, the sheets are "Folio 0" and "Folio 1".
        For I = 0 To MyDataGridView_blocs.RowCount - 1

            str_nom_folio = "Folio " & Nbr_presentation

            Dim Handle_bloc As String = MyDataGridView_blocs.Item("DRANERO-HANDLE", I).Value

            Using Trt As New Class_DRANERO_Teigha
                ' Boundig_bloc_Handle returns at least four values, read here and in
                ' Création_une_presentation as X min, Y min, X max and Y max.
                Tableau_bouding = Trt.Boundig_bloc_Handle(db, Handle_bloc)
            End Using
            ' Only a box whose four values are all zero is taken as empty and skipped; a box such
            ' as -5, -5, 5, 5 still gets a sheet.
            If Not (Tableau_bouding(0) = 0 AndAlso Tableau_bouding(1) = 0 AndAlso Tableau_bouding(2) = 0 AndAlso Tableau_bouding(3) = 0) Then

                ' The sheet is cloned from the template, which still exists at this point because
                ' it is deleted only after the loop.
                Création_une_presentation(My_dialog_cree_pres, db, lm, str_nom_folio, Tableau_bouding)
                Nbr_presentation += 1

            End If
        Next

        '***************************************************
        Call Suppresion_modele_presentation(My_dialog_cree_pres, lm)


    End Sub

    ''' <summary>
    ''' Prepares the template layout. It picks the template name, renames that layout to
    ''' "DRANERO-TEMP-SAVE" and then deletes every layout other than model space, the protected
    ''' layout and the template, so later copies start from a drawing holding only those.
    ''' </summary>
    Private Sub Creation_modele_presentation(ByVal My_dialog_cree_pres As Dialog_Nœud_creer_presentation_suivant_liste_bloc, ByRef db As Database, ByRef lm As LayoutManager)

        Using Trt As New Class_DRANERO_Teigha
            ' Refilling the combo box replaces its item list with the drawing's current
            ' paper-space layouts; its Text, the chosen template name, is what the steps below
            ' read.
            Call Trt.Liste_Layout_dans_Combobox(My_dialog_cree_pres.ComboBox_présentation_MODEL, db)
        End Using

        'Si la case à cocher "présentation MODEL peut être modifiée" est cochée alors dans ce cas on prend la présentation suivante
        If My_dialog_cree_pres.CheckBox_présentation_model_pas_importante.Checked Then
            ' When the box is ticked, Text is set to each item that differs from the protected
            ' name in turn, so the last such item wins. With items "A", "B", "C" and "C"
            ' protected, the template becomes "B".
            For I = 0 To My_dialog_cree_pres.ComboBox_présentation_MODEL.Items.Count - 1
                If Not My_dialog_cree_pres.ComboBox_présentation_MODEL.Items(I) = My_dialog_cree_pres.ComboBox_presentation_a_ne_pas_toucher.Text Then
                    My_dialog_cree_pres.ComboBox_présentation_MODEL.Text = My_dialog_cree_pres.ComboBox_présentation_MODEL.Items(I)
                End If
            Next
        End If
        ' The template gets a fixed name so the deletion test below and the later CopyLayout and
        ' DeleteLayout calls can find it; Text is updated to match because those steps read it
        ' from there.
        lm.RenameLayout(My_dialog_cree_pres.ComboBox_présentation_MODEL.Text, "DRANERO-TEMP-SAVE")
        My_dialog_cree_pres.ComboBox_présentation_MODEL.Text = "DRANERO-TEMP-SAVE"


        '*****************************************
        'Supprimer toutes les présentations sauf la présentation temporaire et 
        'la présentation MY_dialog_cree_pres.ComboBox_presentation_a_ne_pas_toucher.Text
        '*****************************************

        Using ta As Transaction = db.TransactionManager.StartTransaction
            Dim lays As DBDictionary = CType(db.LayoutDictionaryId.GetObject(OpenMode.ForWrite), DBDictionary)
            Try
                ' A VB array declared with bound lays.Count has Count + 1 slots; unused slots stay
                ' Nothing, which the "" test below also skips.
                Dim Liste_layout_a_supprimer(lays.Count) As String
                Dim I As Integer = 0
                Dim e As DbDictionaryEnumerator = Nothing
                Try
                    e = lays.GetEnumerator
                    While e.MoveNext
                        Dim de As DBDictionaryEntry = e.Current
                        Dim id As ObjectId = de.Value

                        ' Unlike the listing methods, this test is an exact match on "MODEL", so a
                        ' layout such as "Remodel" is put on the deletion list.
                        If Not de.Key.ToUpper = "MODEL" Then
                            If Not de.Key = My_dialog_cree_pres.ComboBox_presentation_a_ne_pas_toucher.Text Then
                                If Not de.Key = My_dialog_cree_pres.ComboBox_présentation_MODEL.Text Then
                                    Liste_layout_a_supprimer(I) = de.Key
                                    I += 1
                                End If

                            End If
                        End If
                    End While
                Finally
                    If e IsNot Nothing Then CType(e, IDisposable).Dispose()
                End Try
                ' Names are gathered first and deleted only after the enumerator is disposed, so
                ' the dictionary is not changed while it is being walked.
                For index = 0 To UBound(Liste_layout_a_supprimer)
                    If Not Liste_layout_a_supprimer(index) = "" Then
                        Try
                            ' A layout that cannot be deleted shows its error and the loop goes on
                            ' with the next name.
                            lm.DeleteLayout(Liste_layout_a_supprimer(index))
                        Catch ex As Teigha.Runtime.Exception
                            MsgBox(ex.Message)
                        End Try
                    End If
                Next
            Finally
                lays?.Dispose()
            End Try
            ' Committing keeps the changes made in this transaction; without it they would be
            ' rolled back when the Using block ends.
            ta.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Removes the template layout once every sheet has been cloned from it; a failure is only
    ''' shown in a message box.
    ''' </summary>
    Private Sub Suppresion_modele_presentation(ByVal My_dialog_cree_pres As Dialog_Nœud_creer_presentation_suivant_liste_bloc, ByRef lm As LayoutManager)
        Try
            lm.DeleteLayout(My_dialog_cree_pres.ComboBox_présentation_MODEL.Text)
        Catch ex As Teigha.Runtime.Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Creates layout Str_Nom_Folio as a copy of the template, then updates every Viewport in it in
    ''' two transactions: the first moves each view centre to the middle of the block's box, the
    ''' second sets each view's scale so the box fits the viewport. Bounding_bloc holds X min, Y
    ''' min, X max and Y max in indexes 0 to 3.
    ''' </summary>
    Private Sub Création_une_presentation(ByVal My_dialog_cree_pres As Dialog_Nœud_creer_presentation_suivant_liste_bloc, ByVal db As Database, ByRef lm As LayoutManager, ByVal Str_Nom_Folio As String, ByVal Bounding_bloc() As Double)
        Dim Dim_bouding_bloc_X_min, Dim_bouding_bloc_X_max, Dim_bouding_bloc_Y_min, Dim_bouding_bloc_Y_max As Double
        Dim Dim_milieu_X, Dim_milieu_Y As Double
        Dim Dim_hauteur_fenetre_AutoCAD, Dim_largeur_fenetre_AutoCAD As Double
        Dim Dim_pourcentrage_de_zoom_bloc As Double
        '**************************
        Try
            ' If the copy fails, the message is shown and execution continues, so the passes below
            ' find no layout of that name and change nothing.
            lm.CopyLayout(My_dialog_cree_pres.ComboBox_présentation_MODEL.Text, Str_Nom_Folio)

        Catch ex As Teigha.Runtime.Exception
            MsgBox("Présentation MODEL introuvable " & ex.Message)
        End Try

        Using ta As Transaction = db.TransactionManager.StartTransaction
            Dim lays As DBDictionary = CType(ta.GetObject(db.LayoutDictionaryId, OpenMode.ForRead), DBDictionary)
            Dim e As DbDictionaryEnumerator = Nothing
            Try
                Try
                    e = lays.GetEnumerator
                    While e.MoveNext
                        Dim de As DBDictionaryEntry = e.Current
                        ' Layout names are unique dictionary keys, so at most one entry matches
                        ' and Exit While below stops the scan after it.
                        If de.Key = Str_Nom_Folio Then

                            'Centrer les fenêtres de la présentation sur le bloc
                            Dim id As ObjectId = de.Value
                            Using db.TransactionManager


                                ' The layout object is opened ForWrite, but its block record is
                                ' only opened ForRead because only the viewports it holds are
                                ' changed.
                                Using o As DBObject = ta.GetObject(id, OpenMode.ForWrite, False, True)
                                    Dim lay As Layout = CType(o, Layout)

                                    Using btr As BlockTableRecord = lay.BlockTableRecordId.GetObject(OpenMode.ForRead)
                                        Using iter As BlockTableRecordEnumerator = btr.GetEnumerator()
                                            While iter.MoveNext
                                                Dim idx As ObjectId = CType(iter.Current, ObjectId)
                                                Using obj As DBObject = ta.GetObject(idx, OpenMode.ForWrite, False, True)
                                                    'Verifier si c'est un Viewport
                                                    Dim Str_Type_Objet As String = ""
                                                    Try
                                                        ' Viewports are recognised by their .NET type name
                                                        ' rather than a type check; any object whose name
                                                        ' cannot be read stays "" and is ignored.
                                                        Str_Type_Objet = obj.GetType.Name
                                                    Catch
                                                    End Try
                                                    Dim_bouding_bloc_Y_min = Bounding_bloc(1)
                                                    Dim_bouding_bloc_Y_max = Bounding_bloc(3)
                                                    Dim_bouding_bloc_X_min = Bounding_bloc(0)
                                                    Dim_bouding_bloc_X_max = Bounding_bloc(2)

                                                    If Str_Type_Objet = "Viewport" Then
                                                        'Changer le centre de la vue
                                                        Using vport As Viewport = obj
                                                            'Utiliser la bounding box

                                                            Try
                                                                ' Unlocking first lets the view centre be changed on
                                                                ' a viewport whose display was locked.
                                                                vport.Locked = False
                                                                ' Worked example: a box from (0, 0) to (100, 50)
                                                                ' gives a view centre of (50, 25) in model
                                                                ' coordinates.
                                                                Dim_milieu_X = (Dim_bouding_bloc_X_min + Dim_bouding_bloc_X_max) / 2
                                                                Dim_milieu_Y = (Dim_bouding_bloc_Y_min + Dim_bouding_bloc_Y_max) / 2
                                                                Dim NewPoint2D As Point2d
                                                                NewPoint2D = New Point2d(Dim_milieu_X, Dim_milieu_Y)
                                                                vport.ViewCenter = NewPoint2D
                                                            Catch ex As Teigha.Runtime.Exception
                                                                MsgBox(ex.Message)
                                                            End Try

                                                        End Using
                                                    End If
                                                End Using
                                            End While
                                        End Using
                                    End Using
                                End Using

                                ' This commit runs once, for the one matching layout, so the
                                ' recentred views are saved before the scaling pass opens the
                                ' layout again.
                                ta.Commit()
                            End Using

                            Exit While
                        End If
                    End While
                Finally
                    If e IsNot Nothing Then CType(e, IDisposable).Dispose()
                End Try
            Finally
                lays.Dispose()
            End Try
        End Using

        '*************************************************************************************************

        Using ta As Transaction = db.TransactionManager.StartTransaction

            'Définir les fenêtres d'aperçu

            Dim objId = db.LayoutDictionaryId
            ' The second pass walks the layouts again to find the same sheet and now changes each
            ' viewport's scale.
            Using lays As DBDictionary = objId.GetObject(OpenMode.ForRead)

                Dim iter As DbDictionaryEnumerator = Nothing
                Try
                    'Parcourir les présentations
                    iter = lays.GetEnumerator
                    ' No Exit While is used here, but dictionary keys are unique, so only one
                    ' entry reaches the commit below.
                    While iter.MoveNext
                        Dim de As DBDictionaryEntry = iter.Current
                        If de.Key = Str_Nom_Folio Then
                            Dim idx As ObjectId = de.Value
                            Using db.TransactionManager
                                Using o As DBObject = ta.GetObject(idx, OpenMode.ForWrite, False, True)
                                    Dim lay As Layout = CType(o, Layout)

                                    Using btr As BlockTableRecord = lay.BlockTableRecordId.GetObject(OpenMode.ForWrite)
                                        Using iter1 As BlockTableRecordEnumerator = btr.GetEnumerator()
                                            While iter1.MoveNext
                                                'On itère sur toutes les fenètres

                                                Dim idx1 As ObjectId = CType(iter1.Current, ObjectId)
                                                Using obj As DBObject = ta.GetObject(idx1, OpenMode.ForWrite, False, True)
                                                    'Verifier si c'est un Viewport
                                                    Dim Str_Type_Objet As String = ""
                                                    Try
                                                        Str_Type_Objet = obj.GetType.Name
                                                    Catch
                                                    End Try

                                                    Dim_bouding_bloc_Y_min = Bounding_bloc(1)
                                                    Dim_bouding_bloc_Y_max = Bounding_bloc(3)
                                                    Dim_bouding_bloc_X_min = Bounding_bloc(0)
                                                    Dim_bouding_bloc_X_max = Bounding_bloc(2)

                                                    If Str_Type_Objet = "Viewport" Then
                                                        'Changer l'échelle
                                                        Using vport As Viewport = obj

                                                            Try
                                                                vport.Locked = False
                                                                Dim_milieu_X = (Dim_bouding_bloc_X_min + Dim_bouding_bloc_X_max) / 2
                                                                Dim_milieu_Y = (Dim_bouding_bloc_Y_min + Dim_bouding_bloc_Y_max) / 2
                                                                Dim NewPoint2D As Point2d
                                                                NewPoint2D = New Point2d(Dim_milieu_X, Dim_milieu_Y)
                                                                ' Height and Width are the viewport's size on the
                                                                ' sheet, in paper units.
                                                                Dim_hauteur_fenetre_AutoCAD = vport.Height
                                                                Dim_largeur_fenetre_AutoCAD = vport.Width

                                                                Dim Dim_Hauteur_bloc_X_min_Max As Double
                                                                Dim Dim_Largeur_bloc_X_min_Max As Double
                                                                Dim Rapport_Largeur_bloc_X_min_Max As Double
                                                                Dim Rapport_Hauteur_bloc_X_min_Max As Double

                                                                Dim_Largeur_bloc_X_min_Max = Dim_bouding_bloc_X_max - Dim_bouding_bloc_X_min
                                                                Dim_Hauteur_bloc_X_min_Max = Dim_bouding_bloc_Y_max - Dim_bouding_bloc_Y_min
                                                                'Comparer le rapport Largeur / Hauteur
                                                                Rapport_Largeur_bloc_X_min_Max = Dim_Largeur_bloc_X_min_Max / Dim_largeur_fenetre_AutoCAD
                                                                Rapport_Hauteur_bloc_X_min_Max = Dim_Hauteur_bloc_X_min_Max / Dim_hauteur_fenetre_AutoCAD

                                                                'Changer le rapport largeur hauteur
                                                                Rapport_Largeur_bloc_X_min_Max = Dim_largeur_fenetre_AutoCAD / Dim_Largeur_bloc_X_min_Max
                                                                Rapport_Hauteur_bloc_X_min_Max = Dim_hauteur_fenetre_AutoCAD / Dim_Hauteur_bloc_X_min_Max

                                                                ' The percentage is turned into a factor, so 90
                                                                ' gives 0.9 and a value above 100 makes the block
                                                                ' overflow the viewport.
                                                                Dim_pourcentrage_de_zoom_bloc = Convert.ToDouble(My_dialog_cree_pres.NumericUpDown_pourcentrage.Value / 100)

                                                                ' The smaller ratio is chosen so both sides fit.
                                                                ' Example: a 200 × 100 viewport and a 400 × 100 box
                                                                ' give width ratio 0.5 and height ratio 1, so at 90
                                                                ' % the scale is 0.5 × 0.9 = 0.45.
                                                                If Rapport_Largeur_bloc_X_min_Max < Rapport_Hauteur_bloc_X_min_Max Then
                                                                    vport.CustomScale = Rapport_Largeur_bloc_X_min_Max * Dim_pourcentrage_de_zoom_bloc
                                                                Else
                                                                    vport.CustomScale = Rapport_Hauteur_bloc_X_min_Max * Dim_pourcentrage_de_zoom_bloc
                                                                End If

                                                            Catch ex As Teigha.Runtime.Exception
                                                                MsgBox(ex.Message)
                                                            End Try

                                                        End Using
                                                    End If

                                                End Using
                                            End While
                                        End Using

                                    End Using


                                End Using
                                ' Committing after the viewport loop saves every scale change made
                                ' to this layout.
                                ta.Commit()
                            End Using
                        End If
                    End While
                Finally
                    If iter IsNot Nothing Then CType(iter, IDisposable).Dispose()
                End Try
            End Using

        End Using

    End Sub

    ''' <summary>
    ''' Reads a DWG into a new database that is not made the working database and gets no
    ''' LayoutManager. The database is assigned before reading, so after a failure db still holds a
    ''' new, unread database, and the error is only shown in a message box.
    ''' </summary>
    Sub Open_Lite_DWG_Database(ByRef db As Database, ByVal Str_adresse_fichier_dwg As String)
        'Open_dwg_database
        Try
            db = New Database(False, False)
            db.ReadDwgFile(Str_adresse_fichier_dwg, FileOpenMode.OpenForReadAndAllShare, False, Nothing)

        Catch ex As Teigha.Runtime.Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Reads a DWG, makes it the working database and returns its LayoutManager in lm. The result
    ''' is True only if the read and every step after it finish without a Teigha exception; any
    ''' Teigha failure shows a message and returns False.
    ''' </summary>
    Function Open_DWG(ByRef db As Database, ByVal Str_adresse_fichier_dwg As String, ByRef lm As LayoutManager, Optional ByRef Bool_partial_load As Boolean = False) As Boolean
        Dim BOOl_open_DWG_OK As Boolean = False
        Try
            db = New Database(False, False)
            ' An empty password is passed, and Bool_partial_load is handed to ReadDwgFile
            ' unchanged.
            db.ReadDwgFile(Str_adresse_fichier_dwg, FileOpenMode.OpenForReadAndAllShare, False, "", Bool_partial_load)

            BOOl_open_DWG_OK = True

            '***************************************
            HostApplicationServices.WorkingDatabase = db
            ' LayoutManager.Current follows the working database, which is why the working
            ' database is set on the line above; otherwise lm would refer to another drawing.
            lm = LayoutManager.Current
            '***************************************
            'Grace à cette ligne, on charge en mémoire le DWG, et On récupère le nom des blocs et on charge les blocs dynamiques ******************************************
            'Ne pas enlever cette ligne, elle permet de lister les blocs et gere correctement le blocs dynamique
            Using Trt As New Class_DRANERO_Teigha
                Call Trt.Creation_Bac_DRANERO_File_DWG(Str_adresse_fichier_dwg)
            End Using
            '**************************************************************
            'Changer la présentation actuelle sur la présentation Model
            Try
                Dim lm2 = LayoutManager.Current
                ' The switch to "Model" is best effort: any error is ignored and the call still
                ' counts as a success.
                lm2.CurrentLayout = "Model"
            Catch
            End Try
        Catch ex As Teigha.Runtime.Exception
            MsgBox(ex.Message)
            BOOl_open_DWG_OK = False
        End Try
        Return BOOl_open_DWG_OK
    End Function


    ''' <summary>
    ''' Binds a WinGDI drawing device to panel1 and returns in hDevice a device showing db's active
    ''' layout. Each property is set only when the device exposes it, so a missing property is
    ''' skipped rather than raising. Any exception is shown as full text in a message box, and
    ''' hDevice may then be left unset.
    ''' </summary>
    Sub initializeGraphics(ByRef panel1 As Panel, ByRef db As Database, ByRef hDevice As Teigha.GraphicsSystem.LayoutHelperDevice)
        Dim ctxGs As Teigha.GraphicsInterface.ContextForDbDatabase
        Try

            Using gs As Teigha.GraphicsSystem.GsModule = CType(SystemObjects.DynamicLinker.LoadModule("WinGDI.txv", False, True), Teigha.GraphicsSystem.GsModule)
                Using pDevice As Teigha.GraphicsSystem.Device = gs.CreateDevice()
                    ' Initialize graphics with WinGDI device
                    Using props As Teigha.Runtime.Dictionary = pDevice.Properties
                        If props.Contains("WindowHWND") Then
                            ' The panel's window handle is passed as a 32-bit integer so the
                            ' device draws into that panel.
                            props.AtPut("WindowHWND", New RxVariant(panel1.Handle.ToInt32()))
                        End If
                        If props.Contains("DoubleBufferEnabled") Then
                            props.AtPut("DoubleBufferEnabled", New RxVariant(True))
                        End If
                        If props.Contains("EnableSoftwareHLR") Then
                            props.AtPut("EnableSoftwareHLR", New RxVariant(True))
                        End If
                        If props.Contains("DiscardBackFaces") Then
                            props.AtPut("DiscardBackFaces", New RxVariant(True))
                        End If

                    End Using
                    ctxGs = New Teigha.GraphicsInterface.ContextForDbDatabase(db)
                    ' UseGsModel asks the context to keep a cached graphics model of the drawing
                    ' for redraws.
                    ctxGs.UseGsModel = True
                    hDevice = Teigha.GraphicsSystem.LayoutHelperDevice.SetupActiveLayoutViews(pDevice, ctxGs)

                    ' The logical palette is set through the ImpDevice view of the helper device,
                    ' and the dark palette matches a black background.
                    CType(hDevice, Teigha.GraphicsSystem.ImpDevice).SetLogicalPalette(Teigha.GraphicsSystem.Device.DarkPalette)

                End Using
            End Using

            Dim clientRect As Rectangle = panel1.Bounds
            ' The device is sized to the panel's bounds after creation, then zoomed by 1 and
            ' dollied 10 units along the view's X axis.
            CType(hDevice, Teigha.GraphicsSystem.ImpDevice).OnSize(clientRect)
            hDevice.ActiveView.Zoom(1)
            hDevice.ActiveView.Dolly(10, 0, 0)

        Catch ex As System.Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Fits the window spanned by pt1 and pt2 into the active view by moving the camera to the
    ''' window's centre and zooming so both sides fit.
    ''' </summary>
    Sub ZoomWindow(ByRef hDevice As Teigha.GraphicsSystem.LayoutHelperDevice, pt1 As Point3d, pt2 As Point3d)

        Using view As Teigha.GraphicsSystem.View = hDevice.ActiveView
            Using ppView As AbstractViewPE = New AbstractViewPE(view)
                'transform the input points to eye space
                pt1 = pt1.TransformBy(ppView.WorldToEye)
                ' Both corners are moved into eye space so their difference is measured along the
                ' screen's X and Y.
                pt2 = pt2.TransformBy(ppView.WorldToEye)
                'get the x,y vector between them
                Dim delta As Vector3d = pt2 - pt1
                ' A window narrower than 1e-10 in either X or Y returns without change, which also
                ' keeps the ratios below from dividing by zero.
                If delta.X >= -0.0000000001 AndAlso delta.X <= 0.0000000001 OrElse delta.Y >= -0.0000000001 AndAlso delta.Y <= 0.0000000001 Then
                    Return
                End If
                ' View (=Camera) target is center of window in eye coordinats
                Dim tgt As Point3d = pt1 + delta / 2.0
                ' Dollying by the centre's eye-space vector moves the camera so that point becomes
                ' the middle of the view.
                view.Dolly(tgt.GetAsVector())
                'determin which coordinate is most important to fit in the screen
                Dim xRatio As Double = view.FieldWidth / Math.Abs(delta.X)
                Dim yRatio As Double = view.FieldHeight / Math.Abs(delta.Y)
                'pick the most important coordinate
                Dim zoom As Double = If(xRatio < yRatio, xRatio, yRatio)
                view.Zoom(zoom)
            End Using 'AbstractViewPE
        End Using 'GraphicsSystem.View
    End Sub

    ''' <summary>
    ''' Returns the name of the block definition behind a reference, reaching through
    ''' DynamicBlockTableRecord so a dynamic block's own definition is read rather than its
    ''' anonymous copy.
    ''' </summary>
    Function Str_True_Name_Bloc_Dynamique(ByRef ta As Transaction, ByRef Bloc_en_cours As BlockReference) As String
        Dim Str_Nom_bloc As String = ""
        Dim id As ObjectId = Bloc_en_cours.DynamicBlockTableRecord
        Using btr As BlockTableRecord = CType(ta.GetObject(id, OpenMode.ForRead), BlockTableRecord)
            Str_Nom_bloc = btr.Name
            ' InStr returns the position of "*", so any nonzero result counts as True and marks an
            ' anonymous name; other names are returned as they are.
            If InStr(Str_Nom_bloc, "*") Then
                Dim rb As ResultBuffer = btr.XData
                If rb IsNot Nothing Then
                    'ce sera important de pouvoir les trier 
                    Dim values As ResultBufferEnumerator = rb.GetEnumerator()
                    While values.MoveNext()
                        ' The XData value right after the "AcDbDynamicBlockTrueName" marker is
                        ' taken as the real name. If reading that next value throws, the error is
                        ' swallowed and the anonymous name is kept.
                        If values.Current.Value.ToString() = "AcDbDynamicBlockTrueName" Then
                            Try
                                values.MoveNext()
                                Str_Nom_bloc = values.Current.Value.ToString()
                                Exit While
                            Catch tq As System.Exception
                            End Try
                        End If
                    End While
                End If
            End If
        End Using
        Return Str_Nom_bloc
    End Function

    ''' <summary>
    ''' Does the same lookup as Str_True_Name_Bloc_Dynamique but starts from a block definition
    ''' already in hand, so ta is not used.
    ''' </summary>
    Function Str_True_Name_Bloc_Dynamique_BLOC_TABLE_RECORD(ByRef ta As Transaction, ByRef Bloc_en_cours As BlockTableRecord) As String
        Dim Str_Nom_bloc As String = ""
        Str_Nom_bloc = Bloc_en_cours.Name
        If InStr(Str_Nom_bloc, "*") Then
            Dim rb As ResultBuffer = Bloc_en_cours.XData
            If rb IsNot Nothing Then
                'ce sera important de pouvoir les trier 
                Dim values As ResultBufferEnumerator = rb.GetEnumerator()
                While values.MoveNext()
                    ' The value that follows the marker becomes the name; a name without "*", or
                    ' one with no marker in its XData, is returned unchanged.
                    If values.Current.Value.ToString() = "AcDbDynamicBlockTrueName" Then
                        Try
                            values.MoveNext()
                            Str_Nom_bloc = values.Current.Value.ToString()
                            Exit While
                        Catch tq As System.Exception
                        End Try
                    End If
                End While
            End If
        End If
        Return Str_Nom_bloc
    End Function

End Class
