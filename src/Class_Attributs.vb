' Provides Windows Forms helpers around Teigha drawing databases: it lists a drawing's layers into
' list controls, removes block rows from a grid according to layers the user ticks, and compares
' the block grids of two drawings. The comparison runs through Vérifier_Deux_datagridview. It
' builds the attribute pairs to compare, normalises texts with Mise_en_form_texte_pour_verif,
' colours the cells of both grids, and appends one result row per finding through
' Ajouter_Erreur_datagridview_verification. Mise_en_forme_verification then turns those rows into
' readable text. The comparison options and grids all live on the Dialog_Vérifications_Plans form
' passed in, so the only instance state is the disposal flag and handle.
Imports Teigha.Colors
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports System.Data.SqlClient
Imports Teigha.Runtime
Imports office = Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Partial Public Class Class_Attributs
    Implements IDisposable

    ''' <summary>
    ''' Set once the first Dispose call has run, so repeated calls skip the release step.
    ''' </summary>
    Dim disposed As Boolean = False
    ''' <summary>
    ''' Wraps a zero pointer and owns it; it is the only resource released by Dispose(True).
    ''' </summary>
    Dim handle As SafeHandle = New Microsoft.Win32.SafeHandles.SafeFileHandle(IntPtr.Zero, True)

    '' Implement IDisposable.
    '' Do not make this method virtual.
    '' A derived class should not be able to override this method.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Take yourself off the Finalization queue 
        GC.SuppressFinalize(Me)
    End Sub

    '' Dispose(ByVal disposing As Boolean) executes in two distinct scenarios.
    '' If disposing equals true, the method has been called directly
    '' or indirectly by a user's code. Managed and unmanaged resources
    '' can be disposed.
    '' If disposing equals false, the method has been called by the
    '' runtime from inside the finalizer and you should not reference
    '' other objects. Only unmanaged resources can be disposed.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        '' Check to see if Dispose has already been called.
        If Not Me.disposed Then
            If disposing Then
                handle.Dispose()
                '' Release disposable objects used by this instance here.
            End If
            '' Release unmanaged resources. If disposing is false,
            '' only the following code is executed.
            '' Note that this is not thread safe.
        End If
        ' Set even when disposing is False, so a later explicit Dispose will not dispose the
        ' handle again.
        Me.disposed = True
    End Sub

    ''' <summary>
    ''' Removes rows from DataGridView_DWG according to the layers ticked in a dialog. It works on
    ''' the grid in place, and a row's layer is read from its "DRANERO-LAYER" column. When
    ''' bool_supprimer_calques_selectionnne is True, rows on ticked layers go; when False, rows on
    ''' unticked layers go. Rows whose layer is not in the list are always kept. Example: A ticked,
    ''' B unticked, rows [A, B, A]: True leaves [B]; False leaves [A, A].
    ''' </summary>
    Public Sub Outils_calques_form(db As Database, ByRef DataGridView_DWG As DataGridView, bool_supprimer_calques_selectionnne As Boolean, Str_texte_a_afficher_dans_fenetre_calque As String)

        Dim My_form_Calque As New Dialog_boite_de_dialogue_Calques
        'Si '' bool_supprimer_calques_selectionnne = true alors supprime les calques sélectionnée dans la fenètre calque sinon supprime tout sauf les calques sélectionnés
        Liste_les_layer(db, False, My_form_Calque.CheckedListBox_liste_calques)
        My_form_Calque.Label_texte.Text = Str_texte_a_afficher_dans_fenetre_calque

        ' Nothing is removed if the dialog is cancelled or if no layer is ticked.
        If My_form_Calque.ShowDialog = DialogResult.OK And My_form_Calque.CheckedListBox_liste_calques.CheckedItems.Count > 0 Then
            ' The For upper bound is fixed when the loop starts, while rows are removed inside it.
            ' The check on the next lines keeps i within the shrinking row count.
            For i As Integer = 0 To DataGridView_DWG.Rows.Count - 1
                If i >= 0 Then
                    If i <= DataGridView_DWG.Rows.Count - 1 Then
                        Dim STR_Calque As String = DataGridView_DWG.Item("DRANERO-LAYER", i).Value
                        ' Layer names are compared with the list items by plain string equality,
                        ' so case must match.
                        For ii As Integer = 0 To My_form_Calque.CheckedListBox_liste_calques.Items.Count - 1
                            If STR_Calque = My_form_Calque.CheckedListBox_liste_calques.Items(ii) Then
                                If bool_supprimer_calques_selectionnne = True Then
                                    If My_form_Calque.CheckedListBox_liste_calques.GetItemCheckState(ii) = CheckState.Checked Then

                                        DataGridView_DWG.Rows.RemoveAt(i)
                                        ' Stepping back one index makes the row that slid into
                                        ' position i be examined on the next pass instead of being
                                        ' skipped.
                                        i -= 1
                                        ' Stops scanning the layer list once this row has been
                                        ' removed, because the row at index i is now a different
                                        ' one.
                                        Exit For
                                    End If
                                Else

                                    If My_form_Calque.CheckedListBox_liste_calques.GetItemCheckState(ii) <> CheckState.Checked Then
                                        DataGridView_DWG.Rows.RemoveAt(i)
                                        i -= 1
                                        Exit For
                                    End If

                                End If


                            End If
                        Next
                    End If
                End If

            Next

        End If
        ' The dialog is created here, so it is released here after the grid has been filtered.
        My_form_Calque.Dispose()
    End Sub

    ''' <summary>
    ''' Adds each layer name of db to CheckedListBox_layer, skipping names containing "XREF|" in any
    ''' case. When Bool_check_en_fonction_affichage is True, a layer is ticked only if it is neither
    ''' off nor frozen; otherwise every item is added unticked. Existing items are not cleared
    ''' first, so calling it twice lists each layer twice.
    ''' </summary>
    Friend Sub Liste_les_layer(db As Database, Bool_check_en_fonction_affichage As Boolean, CheckedListBox_layer As CheckedListBox)
        Using Tr = db.TransactionManager.StartTransaction()
            ' The last argument opens objects even on locked layers, and erased objects are not
            ' opened. Every object is opened for read only.
            Using ltr As LayerTable = CType(Tr.GetObject(db.LayerTableId, OpenMode.ForRead, False, True), LayerTable)
                For Each layerId As ObjectId In ltr
                    Using ltr_record1 As LayerTableRecord = CType(Tr.GetObject(layerId, OpenMode.ForRead, False, True), LayerTableRecord)
                        Dim BoolOk As Boolean = True
                        If ltr_record1.Name.ToUpper.Contains("XREF|") Then
                            BoolOk = False
                        End If
                        If BoolOk Then
                            Dim Bool_check As Boolean = False
                            If Bool_check_en_fonction_affichage = True Then
                                If ltr_record1.IsOff = False And ltr_record1.IsFrozen = False Then
                                    Bool_check = True
                                End If
                            End If
                            CheckedListBox_layer.Items.Add(ltr_record1.Name, Bool_check)


                        End If


                    End Using
                Next

            End Using

            ' Committing a read-only transaction ends it normally instead of aborting it.
            Tr.Commit()
        End Using
        db = Nothing
    End Sub
    ''' <summary>
    ''' Lists layer names into ListBox_layer without ticks. The filter is broader than in the
    ''' CheckedListBox overload: any name containing "|" is skipped, not only "XREF|". For example
    ''' "plan|murs" is left out here.
    ''' </summary>
    Public Sub Liste_les_layer_LISTBOX(db As Database, ListBox_layer As ListBox)
        ' With no database the list box is left untouched.
        If db = Nothing Then
            Exit Sub
        End If
        Using Tr = db.TransactionManager.StartTransaction()
            Using ltr As LayerTable = CType(Tr.GetObject(db.LayerTableId, OpenMode.ForRead, False, True), LayerTable)
                For Each layerId As ObjectId In ltr
                    Using ltr_record1 As LayerTableRecord = CType(Tr.GetObject(layerId, OpenMode.ForRead, False, True), LayerTableRecord)
                        Dim BoolOk As Boolean = True
                        If ltr_record1.Name.ToUpper.Contains("|") Then
                            BoolOk = False
                        End If
                        If BoolOk Then
                            Dim Bool_check As Boolean = False
                            ListBox_layer.Items.Add(ltr_record1.Name)


                        End If


                    End Using
                Next

            End Using

            Tr.Commit()
        End Using
        db = Nothing
    End Sub


    ''' <summary>
    ''' Writes the ten user-chosen attribute pairs into DataGridView_Attributs_Correspondance. Row k
    ''' pairs ComboBox_Colonne_1_k (a first-drawing column) with ComboBox_Colonne_2_k (a
    ''' second-drawing column), for k from 0 to 9. Pairs left blank stay in the grid and are skipped
    ''' later during the comparison.
    ''' </summary>
    Private Sub Création_datagridview_coresponance(ByRef My_form_Dialog_Vérifications_Plans As Dialog_Vérifications_Plans)

        ' Ten rows are appended so that indexes 0 to 9 exist for the assignments below on a grid
        ' that starts empty.
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance.Rows.Add(10)
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG1", 0).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_1_0.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG1", 1).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_1_1.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG1", 2).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_1_2.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG1", 3).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_1_3.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG1", 4).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_1_4.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG1", 5).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_1_5.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG1", 6).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_1_6.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG1", 7).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_1_7.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG1", 8).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_1_8.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG1", 9).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_1_9.Text

        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG2", 0).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_2_0.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG2", 1).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_2_1.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG2", 2).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_2_2.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG2", 3).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_2_3.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG2", 4).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_2_4.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG2", 5).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_2_5.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG2", 6).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_2_6.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG2", 7).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_2_7.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG2", 8).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_2_8.Text
        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG2", 9).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_2_9.Text

    End Sub
    ''' <summary>
    ''' Compares two block grids row by row using a key attribute: the column named in
    ''' ComboBox_attributs_DWG_1 for the first grid and in ComboBox_attributs_DWG_2 for the second.
    ''' Results go to DataGridView_Vérification and to cell colours and tooltips in both grids.
    ''' Salmon means a compared value differs, green means it matches, and yellow means the key is
    ''' absent from the other grid.
    ''' </summary>
    Public Sub Vérifier_Deux_datagridview(ByRef Mydatagridview_DWG1 As DataGridView, ByRef Mydatagridview_DWG2 As DataGridView, ByRef My_form_Dialog_Vérifications_Plans As Dialog_Vérifications_Plans)
        ' From here on, any runtime error (for example a key column name absent from a grid) skips
        ' the failing statement and execution carries on.
        On Error Resume Next
        Création_datagridview_coresponance(My_form_Dialog_Vérifications_Plans)
        ' The four combo texts are passed through the main form's converter and written back
        ' before being read, so the names used below are the converted ones.
        My_form_Dialog_Vérifications_Plans.ComboBox_attributs_DWG_1.Text = My.Forms.Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(My_form_Dialog_Vérifications_Plans.ComboBox_attributs_DWG_1.Text)
        My_form_Dialog_Vérifications_Plans.ComboBox_attributs_DWG_2.Text = My.Forms.Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(My_form_Dialog_Vérifications_Plans.ComboBox_attributs_DWG_2.Text)
        My_form_Dialog_Vérifications_Plans.ComboBox_Bloc_DWG_1.Text = My.Forms.Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(My_form_Dialog_Vérifications_Plans.ComboBox_Bloc_DWG_1.Text)
        My_form_Dialog_Vérifications_Plans.ComboBox_Bloc_DWG_2.Text = My.Forms.Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(My_form_Dialog_Vérifications_Plans.ComboBox_Bloc_DWG_2.Text)

        Dim Str_ComboBox_attributs_DWG_1 As String = My_form_Dialog_Vérifications_Plans.ComboBox_attributs_DWG_1.Text
        Dim Str_ComboBox_attributs_DWG_2 As String = My_form_Dialog_Vérifications_Plans.ComboBox_attributs_DWG_2.Text
        Dim Str_ComboBox_Bloc_DWG_1 As String = My_form_Dialog_Vérifications_Plans.ComboBox_Bloc_DWG_1.Text
        Dim Str_ComboBox_Bloc_DWG_2 As String = My_form_Dialog_Vérifications_Plans.ComboBox_Bloc_DWG_2.Text
        ' When ticked, the hand-made pairs are replaced by every attribute name that appears in
        ' both ComboBox_Colonne_1_0 and ComboBox_Colonne_2_0. Each such name is paired with
        ' itself.
        If My_form_Dialog_Vérifications_Plans.CheckBox_attribut_identique.Checked = True Then
            My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance.Rows.Clear()
            For i As Integer = 0 To My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_1_0.Items.Count - 1
                Dim Attibut1 As String = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_1_0.Items.Item(i)
                For ii As Integer = 0 To My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_2_0.Items.Count - 1
                    If My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_2_0.Items.Item(ii) = Attibut1 Then
                        Dim index As Integer = My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance.Rows.Add()
                        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG1", index).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_1_0.Items.Item(i)
                        My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance("Column_attributs_DWG2", index).Value = My_form_Dialog_Vérifications_Plans.ComboBox_Colonne_2_0.Items.Item(ii)
                    End If
                Next

            Next

        End If
        ' First pass: each first-grid row with a non-empty normalised key is matched against every
        ' second-grid row. Attribute values are compared only here.
        For i As Integer = 0 To Mydatagridview_DWG1.Rows.Count - 1

            Dim STR_Att_DWG_1 As String = Mydatagridview_DWG1.Item(Str_ComboBox_attributs_DWG_1, i).Value
            STR_Att_DWG_1 = Mise_en_form_texte_pour_verif(STR_Att_DWG_1, My_form_Dialog_Vérifications_Plans)
            Dim STR_HANDLE_DWG_1 As String = Mydatagridview_DWG1.Item("DRANERO-HANDLE", i).Value
            If STR_Att_DWG_1 <> "" Then


                Dim bool_Trouver As Boolean = False

                ' The search does not stop at the first match, so a key repeated in the second
                ' grid produces one set of comparisons and result rows per duplicate.
                For ii As Integer = 0 To Mydatagridview_DWG2.Rows.Count - 1

                    Dim STR_Att_DWG_2 As String = Mydatagridview_DWG2.Item(Str_ComboBox_attributs_DWG_2, ii).Value
                    STR_Att_DWG_2 = Mise_en_form_texte_pour_verif(STR_Att_DWG_2, My_form_Dialog_Vérifications_Plans)
                    If STR_Att_DWG_1 = STR_Att_DWG_2 Then


                        For iii As Integer = 0 To My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance.Rows.Count - 1
                            Dim Attribut_DWG1 As String = My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance.Item("Column_attributs_DWG1", iii).Value
                            Dim Attribut_DWG2 As String = My_form_Dialog_Vérifications_Plans.DataGridView_Attributs_Correspondance.Item("Column_attributs_DWG2", iii).Value
                            If Attribut_DWG1 <> "" Then
                                ' A pair is compared only when both names are set and both columns
                                ' exist in their grids; otherwise it is skipped silently.
                                If Attribut_DWG2 <> "" AndAlso Mydatagridview_DWG1.Columns.Contains(Attribut_DWG1) AndAlso Mydatagridview_DWG2.Columns.Contains(Attribut_DWG2) Then

                                    Dim Str_valeur_att_DWG1 As String = Mydatagridview_DWG1.Item(Attribut_DWG1, i).Value
                                    Dim Str_valeur_att_DWG2 As String = Mydatagridview_DWG2.Item(Attribut_DWG2, ii).Value
                                    ' Values are normalised with the same options as the keys.
                                    ' With spaces and punctuation ignored, "1 200,5" and "1200.5"
                                    ' both become "12005" and count as equal.
                                    Str_valeur_att_DWG1 = Mise_en_form_texte_pour_verif(Str_valeur_att_DWG1, My_form_Dialog_Vérifications_Plans)
                                    Str_valeur_att_DWG2 = Mise_en_form_texte_pour_verif(Str_valeur_att_DWG2, My_form_Dialog_Vérifications_Plans)
                                    If Str_valeur_att_DWG1 <> Str_valeur_att_DWG2 Then
                                        Mydatagridview_DWG2.Item(Attribut_DWG2, ii).Style.BackColor = Drawing.Color.LightSalmon
                                        Mydatagridview_DWG1.Item(Attribut_DWG1, i).Style.BackColor = Drawing.Color.LightSalmon
                                        ' The tooltip on each cell shows the row's raw key and the
                                        ' raw, not normalised, value found in the other drawing.
                                        Mydatagridview_DWG1.Item(Attribut_DWG1, i).ToolTipText = "Valeur de l'autre fichier " & vbNewLine & Mydatagridview_DWG1.Item(Str_ComboBox_attributs_DWG_1, i).Value & vbNewLine & Mydatagridview_DWG2.Item(Attribut_DWG2, ii).Value
                                        Mydatagridview_DWG2.Item(Attribut_DWG2, ii).ToolTipText = "Valeur de l'autre fichier " & vbNewLine & Mydatagridview_DWG1.Item(Str_ComboBox_attributs_DWG_1, i).Value & vbNewLine & Mydatagridview_DWG1.Item(Attribut_DWG1, i).Value

                                        Ajouter_Erreur_datagridview_verification(My_form_Dialog_Vérifications_Plans, STR_HANDLE_DWG_1, STR_Att_DWG_1, Type_erreur_verification.Vérification_Erreur, Attribut_DWG1, Attribut_DWG2, Str_valeur_att_DWG1, Str_valeur_att_DWG2)

                                    Else
                                        Mydatagridview_DWG2.Item(Attribut_DWG2, ii).Style.BackColor = Drawing.Color.LightGreen
                                        Mydatagridview_DWG1.Item(Attribut_DWG1, i).Style.BackColor = Drawing.Color.LightGreen
                                        Mydatagridview_DWG1.Item(Attribut_DWG1, i).ToolTipText = "Valeur présente et identique"
                                        Mydatagridview_DWG2.Item(Attribut_DWG2, ii).ToolTipText = "Valeur présente et identique"
                                        Ajouter_Erreur_datagridview_verification(My_form_Dialog_Vérifications_Plans, STR_HANDLE_DWG_1, STR_Att_DWG_1, Type_erreur_verification.Verification_OK, Attribut_DWG1, Attribut_DWG2, Str_valeur_att_DWG1, Str_valeur_att_DWG2)

                                    End If
                                End If
                            End If
                        Next
                        ' The key counts as found even if no attribute pair could be compared for
                        ' this match.
                        bool_Trouver = True
                    End If
                Next
                If bool_Trouver = False Then
                    Mydatagridview_DWG1.Item(Str_ComboBox_attributs_DWG_1, i).Style.BackColor = Drawing.Color.LightYellow
                    Mydatagridview_DWG1.Item(Str_ComboBox_attributs_DWG_1, i).ToolTipText = "Valeur introuvable dans l'autre fichier"
                    ' "BLOC INTROUVABLE" is placed in the second-drawing name and value so
                    ' Mise_en_forme_verification rewrites that side into a missing-block message.
                    Ajouter_Erreur_datagridview_verification(My_form_Dialog_Vérifications_Plans, STR_HANDLE_DWG_1, STR_Att_DWG_1, Type_erreur_verification.Vérification_Non_present, "", "BLOC INTROUVABLE", "", "BLOC INTROUVABLE")

                End If
            End If

        Next
        ' Second pass: only reports second-grid keys absent from the first grid. Matching rows
        ' were already compared in the first pass, so the search exits at the first hit.
        For i As Integer = 0 To Mydatagridview_DWG2.Rows.Count - 1

            Dim STR_Att_DWG_2 As String = Mydatagridview_DWG2.Item(Str_ComboBox_attributs_DWG_2, i).Value
            STR_Att_DWG_2 = Mise_en_form_texte_pour_verif(STR_Att_DWG_2, My_form_Dialog_Vérifications_Plans)
            Dim STR_HANDLE_DWG_2 As String = Mydatagridview_DWG2.Item("DRANERO-HANDLE", i).Value
            If STR_Att_DWG_2 <> "" Then


                Dim bool_Trouver As Boolean = False

                For ii As Integer = 0 To Mydatagridview_DWG1.Rows.Count - 1

                    Dim STR_Att_DWG_1 As String = Mydatagridview_DWG1.Item(Str_ComboBox_attributs_DWG_1, ii).Value
                    STR_Att_DWG_1 = Mise_en_form_texte_pour_verif(STR_Att_DWG_1, My_form_Dialog_Vérifications_Plans)
                    If STR_Att_DWG_1 = STR_Att_DWG_2 Then


                        bool_Trouver = True
                        Exit For
                    End If
                Next
                If bool_Trouver = False Then
                    Mydatagridview_DWG2.Item(Str_ComboBox_attributs_DWG_2, i).Style.BackColor = Drawing.Color.LightYellow
                    Mydatagridview_DWG2.Item(Str_ComboBox_attributs_DWG_2, i).ToolTipText = "Valeur introuvable dans l'autre fichier"
                    ' The placement is mirrored here, so the missing-block message appears on the
                    ' first-drawing side.
                    Ajouter_Erreur_datagridview_verification(My_form_Dialog_Vérifications_Plans, STR_HANDLE_DWG_2, STR_Att_DWG_2, Type_erreur_verification.Vérification_Non_present, "BLOC INTROUVABLE", "", "BLOC INTROUVABLE", "")

                End If
            End If
        Next
        ' Formats every row of the verification grid, including any that were already there before
        ' this call.
        For i As Integer = 0 To My_form_Dialog_Vérifications_Plans.DataGridView_Vérification.Rows.Count - 1
            Mise_en_forme_verification(My_form_Dialog_Vérifications_Plans.DataGridView_Vérification, i)

        Next
    End Sub
    ''' <summary>
    ''' Builds the two display columns of one verification row as "name = value". Empty sides are
    ''' blanked, and the "BLOC INTROUVABLE" marker becomes a sentence naming the row's repère.
    ''' Example: name "" and value "" give " = ", which is cleared; marker name and value give "BLOC
    ''' INTROUVABLE = BLOC INTROUVABLE", which becomes "Le bloc avec le repère R12 est introuvable
    ''' sur ce plan ".
    ''' </summary>
    Public Sub Mise_en_forme_verification(ByRef DataGridView_Vérification As DataGridView, Int_row As Integer)
        '' MISE EN FORME VERIFICATION DES ATTRIBUTS ( RAJOUTER LE NOM DES ATTRIBUTS DEVAND LA VALEUR)
        Dim Str_Nom_attribut_DWG1 As String = DataGridView_Vérification.Item("Column_Att_DWG1", Int_row).Value
        Dim Str_Nom_attribut_DWG2 As String = DataGridView_Vérification.Item("Column_Att_DWG2", Int_row).Value
        Dim Str_Valeur_attribut_DWG1 As String = DataGridView_Vérification.Item("Column_Valeur_Att_DWG1", Int_row).Value
        Dim Str_Valeur_attribut_DWG2 As String = DataGridView_Vérification.Item("Column_Valeur_Att_DWG2", Int_row).Value

        ' A Nothing cell value concatenates as an empty string, so a side with neither name nor
        ' value yields exactly " = ".
        DataGridView_Vérification.Item("Column_Valeur_afficher_1", Int_row).Value = Str_Nom_attribut_DWG1 & " = " & Str_Valeur_attribut_DWG1
        DataGridView_Vérification.Item("Column_Valeur_afficher_2", Int_row).Value = Str_Nom_attribut_DWG2 & " = " & Str_Valeur_attribut_DWG2

        If DataGridView_Vérification.Item("Column_Valeur_afficher_1", Int_row).Value = " = " Then
            DataGridView_Vérification.Item("Column_Valeur_afficher_1", Int_row).Value = ""
        End If
        If DataGridView_Vérification.Item("Column_Valeur_afficher_2", Int_row).Value = " = " Then
            DataGridView_Vérification.Item("Column_Valeur_afficher_2", Int_row).Value = ""
        End If
        If DataGridView_Vérification.Item("Column_Valeur_afficher_2", Int_row).Value = "BLOC INTROUVABLE = BLOC INTROUVABLE" Then
            DataGridView_Vérification.Item("Column_Valeur_afficher_2", Int_row).Value = "Le bloc avec le repère " & DataGridView_Vérification.Item("Column_Repere", Int_row).Value & " est introuvable sur ce plan "

        End If
        If DataGridView_Vérification.Item("Column_Valeur_afficher_1", Int_row).Value = "BLOC INTROUVABLE = BLOC INTROUVABLE" Then
            DataGridView_Vérification.Item("Column_Valeur_afficher_1", Int_row).Value = "Le bloc avec le repère " & DataGridView_Vérification.Item("Column_Repere", Int_row).Value & " est introuvable sur ce plan "

        End If
    End Sub
    ''' <summary>
    ''' Appends one row to DataGridView_Vérification holding the handle, the key value (repère),
    ''' both attribute names and both normalised values. The row is coloured by result type: green
    ''' for OK, salmon for a mismatch, yellow for not present. Any other type value leaves the
    ''' default row colour.
    ''' </summary>
    Private Sub Ajouter_Erreur_datagridview_verification(ByRef My_form_Dialog_Vérifications_Plans As Dialog_Vérifications_Plans, Str_Handle As String, Str_Repere As String, Type_erruer_verif As Type_erreur_verification, Str_attributs_DWG1 As String, Str_attributs_DWG2 As String, Str_valeur_att_DWG1 As String, Str_valeur_att_DWG2 As String)

        ' The block count column is always filled with this fixed placeholder text.
        Dim Str_Nbre_Bloc As String = "xxx"
        Dim index As Integer = My_form_Dialog_Vérifications_Plans.DataGridView_Vérification.Rows.Add()

        My_form_Dialog_Vérifications_Plans.DataGridView_Vérification("Column_Handle", index).Value = Str_Handle
        My_form_Dialog_Vérifications_Plans.DataGridView_Vérification("Column_Repere", index).Value = Str_Repere
        My_form_Dialog_Vérifications_Plans.DataGridView_Vérification("Column_Valeur_Att_DWG1", index).Value = Str_valeur_att_DWG1
        My_form_Dialog_Vérifications_Plans.DataGridView_Vérification("Column_Valeur_Att_DWG2", index).Value = Str_valeur_att_DWG2
        My_form_Dialog_Vérifications_Plans.DataGridView_Vérification("Column_Att_DWG1", index).Value = Str_attributs_DWG1
        My_form_Dialog_Vérifications_Plans.DataGridView_Vérification("Column_Att_DWG2", index).Value = Str_attributs_DWG2
        My_form_Dialog_Vérifications_Plans.DataGridView_Vérification("Column_Nbre_Bloc", index).Value = Str_Nbre_Bloc

        If Type_erruer_verif = Type_erreur_verification.Verification_OK Then
            My_form_Dialog_Vérifications_Plans.DataGridView_Vérification.Rows(index).DefaultCellStyle.BackColor = Drawing.Color.LightGreen
        End If

        If Type_erruer_verif = Type_erreur_verification.Vérification_Erreur Then
            My_form_Dialog_Vérifications_Plans.DataGridView_Vérification.Rows(index).DefaultCellStyle.BackColor = Drawing.Color.LightSalmon
        End If

        If Type_erruer_verif = Type_erreur_verification.Vérification_Non_present Then
            My_form_Dialog_Vérifications_Plans.DataGridView_Vérification.Rows(index).DefaultCellStyle.BackColor = Drawing.Color.LightYellow

        End If
    End Sub
    ''' <summary>
    ''' Normalises a value before comparison according to the dialog's check boxes. The steps run in
    ''' a fixed order: remove spaces, convert to upper case, then remove "." and ",". Nothing and ""
    ''' both return "". For example "Ab 1.2" with all three options ticked becomes "AB12".
    ''' </summary>
    Private Function Mise_en_form_texte_pour_verif(Str_Texte As String, My_form_Dialog_Vérifications_Plans As Dialog_Vérifications_Plans) As String

        Mise_en_form_texte_pour_verif = ""
        ' In Visual Basic, comparing a string with vbNullString is also true for "", so empty
        ' input returns "".
        If Str_Texte <> vbNullString Then
            Mise_en_form_texte_pour_verif = Str_Texte

            If My_form_Dialog_Vérifications_Plans.CheckBox_espaces.Checked = True Then
                Mise_en_form_texte_pour_verif = Mise_en_form_texte_pour_verif.Replace(" ", "")
            End If
            If My_form_Dialog_Vérifications_Plans.CheckBox_Minuscule.Checked = True Then
                Mise_en_form_texte_pour_verif = Mise_en_form_texte_pour_verif.ToUpper
            End If
            If My_form_Dialog_Vérifications_Plans.CheckBox_point_et_virgule.Checked = True Then
                Mise_en_form_texte_pour_verif = Mise_en_form_texte_pour_verif.Replace(".", "")
                Mise_en_form_texte_pour_verif = Mise_en_form_texte_pour_verif.Replace(",", "")
            End If

        End If


    End Function

    ''' <summary>
    ''' Refills a grid combo-box column with the drawing's layer names. The filter excludes any name
    ''' containing "XREF" anywhere, in any case. "XREF_GRILLE" is dropped here but kept by the
    ''' CheckedListBox overload, which only excludes "XREF|".
    ''' </summary>
    Public Sub Liste_les_layer(db As Database, ByRef LAYER As DataGridViewComboBoxColumn)
        ' Clears the column first, so repeated calls do not duplicate entries.
        LAYER.Items.Clear()
        Using Tr = db.TransactionManager.StartTransaction()
            Using ltr As LayerTable = CType(Tr.GetObject(db.LayerTableId, OpenMode.ForRead, False, True), LayerTable)
                For Each layerId As ObjectId In ltr
                    Using ltr_record1 As LayerTableRecord = CType(Tr.GetObject(layerId, OpenMode.ForRead, False, True), LayerTableRecord)

                        ' InStr is 1-based and returns 0 when the text is absent, so only names
                        ' without "XREF" pass.
                        Dim k As Integer = InStr(ltr_record1.Name.ToUpper, "XREF")
                        If k = 0 Then
                            LAYER.Items.Add(ltr_record1.Name)
                        End If


                    End Using
                Next

            End Using

            Tr.Commit()
        End Using
    End Sub
    ''' <summary>
    ''' Makes sure the grid has a "DRANERO-GROUPE" column, then fills group information for its
    ''' blocks from db_DWG. The two flags are passed on unchanged.
    ''' </summary>
    Public Sub Importer_Information_groupe(db_DWG As Database, ByRef DataGridView_Blocs As DataGridView, Bool_Plusieurs_groupes As Boolean, Bool_description_groupe As Boolean)
        'Ajout colonne DRANERO-GROUPE s'il n'esiste pas déjà
        Using Teigha As New Class_DRANERO_Teigha
            ' The DRANERO-GROUPE column must exist before Ajouter_information_groupe runs, so
            ' this call comes first.
            Teigha.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-GROUPE", True, True)
        End Using

        ' Runs after the Teigha helper has been disposed; only the column it added to the grid is
        ' needed here.
        Ajouter_information_groupe(db_DWG, DataGridView_Blocs, Bool_Plusieurs_groupes, Bool_description_groupe)


    End Sub


End Class
