''' <summary>
''' Gathers helpers for the forms' DataGridView controls and a few file tasks: copy and paste of
''' cell blocks, row deletion and clearing, row swaps, two sorts, plugin discovery into a grid and a
''' tree, splitting text at "#" signs, fitting an image into a canvas and testing whether a file is
''' locked. Copier_Datagridview fills a three-row array of value, row and column. The
''' Coller_Datagridview overloads replay that array at an offset from the selected cell, and the
''' caller must keep the array and its last index between the two calls. Both sort methods add a
''' helper rank column through Ajouter_colonne_datagridview, fill it and then sort the grid on it.
''' Several methods read and write the main form's controls directly. The class implements
''' IDisposable so callers can release it with Using.
''' </summary>
Public Class Class_Outils
    Implements IDisposable

    ''' <summary>
    ''' Set once Dispose(Boolean) has run, so every later call returns at once and the handle is
    ''' released a single time.
    ''' </summary>
    Private disposed As Boolean = False
    ''' <summary>
    ''' Wraps a zero pointer that it owns (second argument True), so it holds no open file; it is
    ''' the only resource the Dispose methods release.
    ''' </summary>
    Private handle As Runtime.InteropServices.SafeHandle = New Microsoft.Win32.SafeHandles.SafeFileHandle(IntPtr.Zero, True)

    ' Public implementation of Dispose pattern callable by consumers. 
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Passes True so managed resources are released, then SuppressFinalize tells the runtime
        ' this object needs no finalization.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ' Protected implementation of Dispose pattern. 
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' A second Dispose does nothing, which keeps handle.Dispose from being reached twice.
        If disposed Then
            Return
        End If

        ' Only an explicit Dispose (disposing True) touches the handle; with False nothing is
        ' released, but the object is still marked disposed.
        If disposing Then
            handle.Dispose()
        End If

        disposed = True
    End Sub

    ''' <summary>
    ''' Collects the distinct rows that hold a selected cell and have a non-empty key in the named
    ''' column, then asks for confirmation with a list of those rows. Each chosen row is then
    ''' removed by searching the grid for its key value rather than by its original index, so a
    ''' removal that shifts later rows does not make the next one remove the wrong row. With no
    ''' selection nothing happens.
    ''' </summary>
    Public Sub Delete_row_selectionner(ByRef DataGridView_Nomenclature As DataGridView,
                                       Str_Nom_colonne_unique As String)
        'Suppression des cellules selectionnés avec conservation des ID, afin de les supprimer dans la base de données
        'avec les conditions suivante, ne pas avoir de doublons (ligne qui serait selectionné plusieur foir comme une cellule de la colonne sybmbole)
        '"IDENTIFICATION" n'est pas vide
        If DataGridView_Nomenclature.SelectedCells.Count > 0 Then
            ' Both arrays are sized to the number of selected cells, the most rows there can be.
            ' Slots past Int_suppression_row stay Nothing and are skipped later.
            Dim ARRAY_ID(DataGridView_Nomenclature.SelectedCells.Count - 1) As String
            Dim ARRAY_Value_ID(DataGridView_Nomenclature.SelectedCells.Count - 1) As String
            Dim Str_message_lignes_a_supprimer As String = ""
            Dim Int_suppression_row As Integer = 0
            Dim int_row As Integer
            Dim iNT_valeur_str As Integer
            For I = 0 To DataGridView_Nomenclature.SelectedCells.Count - 1
                ' Tests the key cell of the selected cell's row, not the selected cell itself;
                ' cells in rows with an empty key add nothing.
                If Not DataGridView_Nomenclature(Str_Nom_colonne_unique, DataGridView_Nomenclature.SelectedCells(I).RowIndex).Value = Nothing Then
                    int_row = DataGridView_Nomenclature.SelectedCells(I).RowIndex
                    Dim Bool_row_deja_presente As Boolean = False
                    ' Several selected cells can share a row. Under late binding the padded string
                    ' in ARRAY_ID is compared numerically with the integer row, so "007" matches
                    ' row 7.
                    For II = 0 To UBound(ARRAY_ID)
                        If int_row = ARRAY_ID(II) And Not ARRAY_ID(II) = Nothing Then
                            Bool_row_deja_presente = True
                            Exit For
                        End If
                    Next
                    If Bool_row_deja_presente = False Then
                        ' Pads the row index to three digits: row 7 gives "007", row 42 gives
                        ' "042" and row 123 stays "123". Rows of 1000 and above keep all their
                        ' digits.
                        If int_row < 10 Then
                            ARRAY_ID(Int_suppression_row) = "00" & int_row
                        Else
                            If int_row < 100 Then
                                ARRAY_ID(Int_suppression_row) = 0 & int_row
                            Else
                                ARRAY_ID(Int_suppression_row) = int_row
                            End If
                        End If
                        ' Each entry is the fixed 7-character prefix, then the padded row, then
                        ' the key text, for example prefix + "042" + "A12". The key is cut back
                        ' out of this entry before deletion.
                        ARRAY_Value_ID(Int_suppression_row) = "DRANERO" & ARRAY_ID(Int_suppression_row) & DataGridView_Nomenclature(Str_Nom_colonne_unique, DataGridView_Nomenclature.SelectedCells(I).RowIndex).Value.ToString
                        Dim Str_texte_cellule As String = ""
                        ' Converting the selected cell's value to String can throw; the empty
                        ' Catch then leaves that line of the message without cell text.
                        Try
                            Str_texte_cellule = DataGridView_Nomenclature.SelectedCells(I).Value
                        Catch
                        End Try
                        ' Adds one line per distinct row to the confirmation text.
                        Str_message_lignes_a_supprimer = Str_message_lignes_a_supprimer & vbCrLf & " Ligne : " & int_row & " : " & Str_texte_cellule
                        Int_suppression_row += 1
                    End If
                End If
            Next
            ' Sorts both arrays in ascending order; the unused slots still hold Nothing.
            Array.Sort(ARRAY_ID) : Array.Sort(ARRAY_Value_ID) 'il faut les trier pour supprimer des la dernière ligne.
            iNT_valeur_str = Str_message_lignes_a_supprimer.Count
            ' Shortens long lists for the message box. Beyond 300 characters it keeps the first
            ' 200, a line with "à", and the text from position Count-100 to the end. For a
            ' 450-character list that is characters 1 to 200 and 350 to 450, so the last 101
            ' characters.
            If iNT_valeur_str > 300 Then
                'on veut afficher le debut du texte + ......../ à .................. + la fin du texte
                Dim str As String = Str_message_lignes_a_supprimer
                Str_message_lignes_a_supprimer = Mid(str, 1, 200) & vbCrLf & "à" & vbCrLf & Mid(str,
                                                                                    Str_message_lignes_a_supprimer.Count -
                                                                                    100, Str_message_lignes_a_supprimer.
                                                                                    Count)
            End If

            ' No prompt is shown when no selected row had a key.
            If Not Int_suppression_row = 0 Then
                Dim MSGB As MsgBoxResult = MsgBox("Etes vous sûr de supprimer, " & Int_suppression_row & "Lignes : " &
                                                  vbCrLf &
                                                  Str_message_lignes_a_supprimer, MsgBoxStyle.OkCancel, "DRANERO-BrasaNix")
                If MSGB = MsgBoxResult.Ok Then
                    ' Each stored entry deletes at most one grid row, because the inner loop stops
                    ' at the first row whose key matches.
                    For I = 0 To UBound(ARRAY_Value_ID)
                        If Not ARRAY_ID(I) = Nothing Then 'ceci pour pas que les vides soient consideré
                            For II = 0 To DataGridView_Nomenclature.RowCount - 1
                                If Not ARRAY_Value_ID(I) = Nothing Then
                                    ' The "DRANERO" prefix and the padded row of the stored entry
                                    ' are dropped before comparing with the key column.
                                    Dim ARRAY_VALUE As String = Right(ARRAY_Value_ID(I), ARRAY_Value_ID(I).Length - 7 - ARRAY_ID(I).Length)
                                    ' Rows with an empty key are passed over without comparing;
                                    ' the comparison uses the key's text form.
                                    If Not DataGridView_Nomenclature(Str_Nom_colonne_unique, II).Value = Nothing Then
                                        If DataGridView_Nomenclature(Str_Nom_colonne_unique, II).Value.ToString = ARRAY_VALUE Then
                                            ' Removing a row shifts the later rows up. This does
                                            ' not matter here, because the next entry is looked up
                                            ' again by key from row 0.
                                            DataGridView_Nomenclature.Rows.RemoveAt(II)
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If
            End If
        Else
            'pas de selection
        End If
    End Sub

    ''' <summary>
    ''' Handles a click on a button column of a two-list grid; the clicked column's name picks the
    ''' action. Moving up or down swaps only the value in Column_DWG_1 or Column_DWG_2 with the
    ''' neighbouring row, and the rest of the row stays in place. A delete button removes the whole
    ''' row. Any other column name does nothing.
    ''' </summary>
    Public Sub DataGridView_DWG_Fichier_DWG(ByRef DataGridView_DWG As DataGridView, Int_Column As Integer,
                                            Int_Row As Integer)
        Dim Str_nom_bouton As String
        Str_nom_bouton = DataGridView_DWG.Columns(Int_Column).Name
        'on fait descendre le Dwg dans la liste
        If Int_Row < DataGridView_DWG.Rows.Count - 1 Then
            ' Moving down needs a row below, so the guard above only admits rows up to Rows.Count
            ' - 2.
            If Str_nom_bouton = "Column_Descendre_DWG1" Then
                ' Both values are read before either is written, which makes the two assignments a
                ' swap.
                Dim str_Avant_DWG_1 As String = DataGridView_DWG.Item("Column_DWG_1", Int_Row).Value
                Dim str_Apres_DWG_1 As String = DataGridView_DWG.Item("Column_DWG_1", Int_Row + 1).Value
                DataGridView_DWG.Item("Column_DWG_1", Int_Row).Value = str_Apres_DWG_1
                DataGridView_DWG.Item("Column_DWG_1", Int_Row + 1).Value = str_Avant_DWG_1
            End If
            If Str_nom_bouton = "Column_Descendre_DWG2" Then
                Dim str_Avant_DWG_2 As String = DataGridView_DWG.Item("Column_DWG_2", Int_Row).Value
                Dim str_Apres_DWG_2 As String = DataGridView_DWG.Item("Column_DWG_2", Int_Row + 1).Value
                DataGridView_DWG.Item("Column_DWG_2", Int_Row).Value = str_Apres_DWG_2
                DataGridView_DWG.Item("Column_DWG_2", Int_Row + 1).Value = str_Avant_DWG_2
            End If
        End If
        'on Supprime le dwg dans la liste
        If Str_nom_bouton = "Column_Supprimer" Then
            ' Both delete buttons remove the entire row, not just one column's value.
            DataGridView_DWG.Rows.RemoveAt(Int_Row)
        End If
        If Str_nom_bouton = "Column_Supprimer_DWG_2" Then
            DataGridView_DWG.Rows.RemoveAt(Int_Row)
        End If
        'on fait Monter le Dwg dans la liste
        If Int_Row > 0 Then
            ' Row 0 has no row above it. These checks run after the delete branch, but a delete
            ' button name never matches an up button, so a removed row is not touched again.
            If Str_nom_bouton = "Column_Monter_DWG1" Then
                Dim str_Avant_DWG_1 As String = DataGridView_DWG.Item("Column_DWG_1", Int_Row).Value
                Dim str_Apres_DWG_1 As String = DataGridView_DWG.Item("Column_DWG_1", Int_Row - 1).Value
                DataGridView_DWG.Item("Column_DWG_1", Int_Row).Value = str_Apres_DWG_1
                DataGridView_DWG.Item("Column_DWG_1", Int_Row - 1).Value = str_Avant_DWG_1
            End If
            If Str_nom_bouton = "Column_Monter_DWG2" Then
                Dim str_Avant_DWG_2 As String = DataGridView_DWG.Item("Column_DWG_2", Int_Row).Value
                Dim str_Apres_DWG_2 As String = DataGridView_DWG.Item("Column_DWG_2", Int_Row - 1).Value
                DataGridView_DWG.Item("Column_DWG_2", Int_Row).Value = str_Apres_DWG_2
                DataGridView_DWG.Item("Column_DWG_2", Int_Row - 1).Value = str_Avant_DWG_2
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pastes a block recorded by Copier_Datagridview so that its entry 0 lands on the single
    ''' selected cell and the other entries keep their relative layout. Entries that fall outside
    ''' the grid, gray cells and read-only cells are skipped. Before each write, this overload
    ''' stores the cell's previous value in str_Attributs_value_save_temp, so on return it holds the
    ''' old value of the last cell pasted.
    ''' </summary>
    Public Sub Coller_Datagridview(ByRef MyDatagridview As DataGridView,
                                   ByRef nbre_de_copie As Integer, ByRef liste_copier As Object,
                                   ByRef str_Attributs_value_save_temp As String)
        'vérification selectionner une seule cellule
        If MyDatagridview.SelectedCells.Count = 1 And liste_copier IsNot Nothing Then
            ' Runs only with exactly one selected cell and a prior copy; otherwise it only shows
            ' the message. `And` evaluates both sides.
            Dim int_delta_row As Integer = 0
            Dim int_delta_column As Integer = 0
            Dim Int_Row_select As Integer = MyDatagridview.SelectedCells(0).RowIndex
            Dim int_Column_select As Integer = MyDatagridview.SelectedCells(0).ColumnIndex

            ' liste_copier is indexed through late binding, in the layout Copier_Datagridview
            ' writes: index 0 holds values, 1 row indexes and 2 column indexes. Entry 0 is the
            ' anchor.
            Dim int_Column_First_copy As Integer = liste_copier(2, 0)
            Dim Int_Row_First_copy As Integer = liste_copier(1, 0)
            'on souhiate connaitre si nous sommes sur Column_DWG_1 ou Column_DWG_2
            int_delta_column = int_Column_select - int_Column_First_copy
            ' Offset from the anchor to the selection. Example: copied cells at row 3 col 2 and
            ' row 4 col 2, with the selected cell at row 10 col 5, give a row offset of 7 and a
            ' column offset of 3. The targets are then row 10 col 5 and row 11 col 5.
            int_delta_row = Int_Row_select - Int_Row_First_copy
            ' nbre_de_copie is the last index (count - 1), so the loop bound is inclusive.
            For i = 0 To nbre_de_copie
                Dim LIGNE_COPIER As Integer = liste_copier(2, i) + int_delta_column
                Dim LIGNE_MyDatagridview As Integer = liste_copier(1, i) + int_delta_row
                Dim Valeur_from_liste As String = liste_copier(0, i)
                'vérification de toutes erreur
                If LIGNE_MyDatagridview < MyDatagridview.RowCount And LIGNE_MyDatagridview >= 0 And LIGNE_COPIER < MyDatagridview.ColumnCount And LIGNE_COPIER >= 0 Then
                    ' Targets outside the grid are skipped silently, so a block that hangs over
                    ' the grid's edge is pasted only in part.
                    Dim mytype As Type
                    mytype = MyDatagridview.Columns(LIGNE_COPIER).CellType
                    ' Text box columns accept a value at any offset. Other cell types accept it
                    ' only when the column offset is zero, that is, in the same column it was
                    ' copied from.
                    If mytype.Name = "DataGridViewTextBoxCell" Then
                        '   si cellule grisé = ignore
                        If Not MyDatagridview(LIGNE_COPIER, LIGNE_MyDatagridview).Style.BackColor = Color.Gray Then
                            '   si cellule = lecture seule = ignore
                            If Not MyDatagridview(LIGNE_COPIER, LIGNE_MyDatagridview).ReadOnly Then
                                str_Attributs_value_save_temp = MyDatagridview(LIGNE_COPIER, LIGNE_MyDatagridview).Value
                                MyDatagridview(LIGNE_COPIER, LIGNE_MyDatagridview).Value = Valeur_from_liste
                            End If
                        End If
                    Else
                        'dataGridView as liste déroulante il faut etre sur Row_source
                        If int_delta_column = 0 Then
                            If Not MyDatagridview(LIGNE_COPIER, LIGNE_MyDatagridview).Style.BackColor = Color.Gray Then
                                If Not MyDatagridview(LIGNE_COPIER, LIGNE_MyDatagridview).ReadOnly Then
                                    str_Attributs_value_save_temp = MyDatagridview(LIGNE_COPIER, LIGNE_MyDatagridview).Value
                                    MyDatagridview(LIGNE_COPIER, LIGNE_MyDatagridview).Value = Valeur_from_liste
                                End If
                            End If
                        Else
                            ' This message appears once for each entry that would land in a
                            ' non-text column at a column offset, so a wide block can raise it
                            ' several times.
                            MsgBox("Impossible de coller dans une liste déroulante ", MsgBoxStyle.MsgBoxSetForeground, "DRANERO-BrasaNix")
                        End If
                    End If
                End If
            Next
        Else
            MsgBox("Merci de sélectionner une seule cellule", MsgBoxStyle.MsgBoxSetForeground, "COPIER/COLLER")
        End If
    End Sub

    ''' <summary>
    ''' Same paste rules as the other overload, but the overwritten values are not recorded.
    ''' </summary>
    Public Sub Coller_Datagridview(ByRef MyDatagridview As DataGridView,
                                   ByRef nbre_de_copie As Integer, ByRef liste_copier As Object)
        'vérification selectionner une seule cellule
        If MyDatagridview.SelectedCells.Count = 1 And liste_copier IsNot Nothing Then
            Dim int_delta_row As Integer = 0
            Dim int_delta_column As Integer = 0
            Dim Int_Row_select As Integer = MyDatagridview.SelectedCells(0).RowIndex
            Dim int_Column_select As Integer = MyDatagridview.SelectedCells(0).ColumnIndex

            Dim int_Column_First_copy As Integer = liste_copier(2, 0)
            Dim Int_Row_First_copy As Integer = liste_copier(1, 0)
            'on souhiate connaitre si nous sommes sur Column_DWG_1 ou Column_DWG_2
            int_delta_column = int_Column_select - int_Column_First_copy
            int_delta_row = Int_Row_select - Int_Row_First_copy
            ' Same inclusive bound and the same offset arithmetic as the first overload.
            For i = 0 To nbre_de_copie
                Dim LIGNE_COPIER As Integer = liste_copier(2, i) + int_delta_column
                Dim LIGNE_MyDatagridview As Integer = liste_copier(1, i) + int_delta_row
                Dim Valeur_from_liste As String = liste_copier(0, i)
                'vérification de toutes erreur
                If LIGNE_MyDatagridview < MyDatagridview.RowCount And LIGNE_MyDatagridview >= 0 And LIGNE_COPIER < MyDatagridview.ColumnCount And LIGNE_COPIER >= 0 Then
                    Dim mytype As Type
                    mytype = MyDatagridview.Columns(LIGNE_COPIER).CellType
                    If mytype.Name = "DataGridViewTextBoxCell" Then
                        '   si cellule grisé = ignore
                        If Not MyDatagridview(LIGNE_COPIER, LIGNE_MyDatagridview).Style.BackColor = Color.Gray Then
                            '   si cellule = lecture seule = ignore
                            If Not MyDatagridview(LIGNE_COPIER, LIGNE_MyDatagridview).ReadOnly Then
                                MyDatagridview(LIGNE_COPIER, LIGNE_MyDatagridview).Value = Valeur_from_liste
                            End If
                        End If
                    Else
                        'dataGridView as liste déroulante il faut etre sur Row_source
                        If int_delta_column = 0 Then
                            If Not MyDatagridview(LIGNE_COPIER, LIGNE_MyDatagridview).Style.BackColor = Color.Gray Then
                                If Not MyDatagridview(LIGNE_COPIER, LIGNE_MyDatagridview).ReadOnly Then
                                    MyDatagridview(LIGNE_COPIER, LIGNE_MyDatagridview).Value = Valeur_from_liste

                                End If
                            End If
                        Else
                            ' Shown once per entry that would land in a non-text column when the
                            ' column offset is not zero.
                            MsgBox("Impossible de modifier la liste déroulante", MsgBoxStyle.MsgBoxSetForeground,
                                   "DRANERO-BrasaNix")
                        End If
                    End If
                End If
            Next
        Else

            MsgBox("Veuillez sélectionner une seul cellule", MsgBoxStyle.MsgBoxSetForeground, "COPIER/COLLER")
        End If
    End Sub

    ''' <summary>
    ''' Records the selected cells row by row, left to right; entry 0 is the first of them.
    ''' </summary>
    Public Sub Copier_Datagridview(ByRef MyDatagridview As DataGridView, ByRef nbre_de_copie As Integer,
                                   ByRef liste_copier As Object)
        'This procedure it's for copy/paste
        If MyDatagridview.SelectedCells.Count - 1 = -1 Then Exit Sub


        ' Three rows and one column per selected cell: row 0 holds the value, row 1 the row index
        ' and row 2 the column index, the layout both paste overloads read.
        Dim Str_1(2, MyDatagridview.SelectedCells.Count - 1) As String
        ' Stores the last index, not the count; the paste loops use it as an inclusive bound.
        nbre_de_copie = MyDatagridview.SelectedCells.Count - 1
        'In this part we need to find the select cells
        Dim int_row_bottom As Integer = 0
        ' Top and leftmost start at the row and column counts, one past any valid index, and
        ' bottom and rightmost start at 0, so the first selected cell always sets all four.
        Dim Int_row_top As Integer = MyDatagridview.Rows.Count
        Dim Int_column_leftest As Integer = MyDatagridview.Columns.Count
        Dim Int_column_rightest As Integer = 0
        'in this part we will choose the far column et row
        If MyDatagridview.SelectedCells.Count > 0 Then
            For i = 0 To MyDatagridview.SelectedCells.Count - 1
                If Int_row_top > MyDatagridview.SelectedCells(i).RowIndex Then
                    Int_row_top = MyDatagridview.SelectedCells(i).RowIndex
                End If
                If int_row_bottom < MyDatagridview.SelectedCells(i).RowIndex Then
                    int_row_bottom = MyDatagridview.SelectedCells(i).RowIndex
                End If
                If Int_column_leftest > MyDatagridview.SelectedCells(i).ColumnIndex Then
                    Int_column_leftest = MyDatagridview.SelectedCells(i).ColumnIndex
                End If
                If Int_column_rightest < MyDatagridview.SelectedCells(i).ColumnIndex Then
                    Int_column_rightest = MyDatagridview.SelectedCells(i).ColumnIndex
                End If
            Next
        End If
        Dim compteur_loop As Integer = 0
        'Dans cette partie on va enregistrer les elements dans une liste "Duplicate" ou cela va faire office de copier
        For I = Int_row_top To int_row_bottom
            ' Scans the bounding rectangle row by row and keeps only the selected cells, which
            ' gives row-major order whatever order SelectedCells has. Example: cells (row 2, col
            ' 3), (row 2, col 1) and (row 4, col 1) give rows 2 to 4 and columns 1 to 3, stored as
            ' (2,1), (2,3), (4,1).
            For u = Int_column_leftest To Int_column_rightest
                If MyDatagridview(u, I).Selected Then
                    'Value/Rowindex/Columnindex (Ordre)
                    Str_1(0, compteur_loop) = MyDatagridview(u, I).Value
                    Str_1(1, compteur_loop) = I
                    Str_1(2, compteur_loop) = u
                    'Incrementation du compteur 
                    compteur_loop = compteur_loop + 1
                End If
            Next
        Next
        ' The caller's variable receives the array by reference. When nothing is selected, the
        ' early exit leaves both it and nbre_de_copie unchanged.
        liste_copier = Str_1
    End Sub

    ''' <summary>
    ''' Returns True when every non-empty cell of the column is numeric, and also when the column
    ''' has no rows or only empty cells. It stops at the first non-numeric value.
    ''' </summary>
    Private Function Verifier_colonne_numeric(ByRef My_DataGridView As DataGridView,
                                              Str_Nom_colonne_a_aditionner As String) As Boolean
        Dim Bool_numeric As Boolean = True
        For i = 0 To My_DataGridView.Rows.Count - 1
            Dim Valeur_Str_horiz_bois As String = My_DataGridView(Str_Nom_colonne_a_aditionner, i).Value
            If Not Valeur_Str_horiz_bois = Nothing Then
                ' Points become commas before IsNumeric, which parses with the current culture, so
                ' "2.5" is tested as "2,5".
                Valeur_Str_horiz_bois = Valeur_Str_horiz_bois.Replace(".", ",")
                If IsNumeric(Valeur_Str_horiz_bois) Then
                    Bool_numeric = True
                Else
                    Bool_numeric = False
                    Exit For
                End If
            End If
        Next
        Verifier_colonne_numeric = Bool_numeric
    End Function

    ''' <summary>
    ''' Sorts the grid by two columns, numerically where a column is all numeric. It copies the
    ''' pairs into a typed DataTable, sorts the table's view on X and then Y, and turns that order
    ''' into a rank in a helper column. Finally it sorts the grid on the rank in the requested
    ''' direction. Any failure is reported in a message box, and the steps that already ran stay in
    ''' effect.
    ''' </summary>
    Public Sub Trier_Datagridview_Deux_Colonnes(ByRef My_DataGridView As DataGridView,
                                                 Str_colonne_First_tri As String, Str_colonne_Second_tri As String,
                                                 My_ListSortDirection As ComponentModel.ListSortDirection)
        Try
            Dim Dt As New DataTable 'First Create a table like excel table with double column, integer or strings
            ' A Double column makes "10" sort after "9"; a String column would sort it before.
            If Verifier_colonne_numeric(My_DataGridView, Str_colonne_First_tri) Then
                Dt.Columns.Add("X", GetType(Double))
            Else
                Dt.Columns.Add("X", GetType(String))
            End If
            If Verifier_colonne_numeric(My_DataGridView, Str_colonne_Second_tri) Then
                Dt.Columns.Add("Y", GetType(Double))
            Else
                Dt.Columns.Add("Y", GetType(String))
            End If
            'now we fill the datatable with datas of datagridview
            For I = 0 To My_DataGridView.RowCount - 1
                Dim VAR_Valeur_X As String = My_DataGridView(Str_colonne_First_tri, I).Value
                Dim VAR_Valeur_Y As String = My_DataGridView(Str_colonne_Second_tri, I).Value
                ' Empty text is stored as no value, because an empty string cannot go into a
                ' Double column.
                Dt.Rows.Add(If(VAR_Valeur_X = "", Nothing, VAR_Valeur_X), If(VAR_Valeur_Y = "", Nothing, VAR_Valeur_Y))
            Next
            'And now we sort the table
            Dt.DefaultView.Sort = "X, Y"
            'we create new columns in the datagridview to replace there and to have the possibility to return
            Using NEW_Teigha As New Class_DRANERO_Teigha
                ' Adds the rank column through Ajouter_colonne_datagridview; the Using block
                ' disposes the helper instance right after the call.
                NEW_Teigha.Ajouter_colonne_datagridview(My_DataGridView, "DRANERO-Sort", True, True)
            End Using
            'and we put an empty value in all of this new column
            For i = 0 To My_DataGridView.RowCount - 1
                ' Empty text marks a row as not yet ranked, and the matching loop below relies on
                ' that.
                My_DataGridView("DRANERO-Sort", i).Value = ""
            Next
            'putting the values of datatable (sorted) in the datagridview_sort
            Dim Form_Trier_2_colonnes As New Dialog_Nœud_trier_2_colonnes
            ' The sorted view is read back through the grid bound to the table, one row at a time
            ' in sorted order.
            Form_Trier_2_colonnes.DataGridView_Sort.DataSource = Dt
            ' Ranks start at 0 and rise by one for each matched pair, so the final sort on the
            ' rank column reproduces the table's order, or reverses it when Descending is passed.
            Dim int_numéro_ligne As Integer = 0
            For i = 0 To Form_Trier_2_colonnes.DataGridView_Sort.RowCount - 1
                ' Prefixing "" turns a missing value into "" and a Double into its text, so it
                ' compares with the CStr form of the grid cells.
                Dim VAR_Valeur_X As String = "" & Form_Trier_2_colonnes.DataGridView_Sort("X", i).Value
                Dim VAR_Valeur_Y As String = "" & Form_Trier_2_colonnes.DataGridView_Sort("Y", i).Value
                For u = 0 To My_DataGridView.RowCount - 1
                    If CStr(My_DataGridView(Str_colonne_First_tri, u).Value) = VAR_Valeur_X Then
                        If CStr(My_DataGridView(Str_colonne_Second_tri, u).Value) = VAR_Valeur_Y Then
                            'this means my value is right
                            Dim ValeurDRANERO_Sort As String = My_DataGridView("DRANERO-Sort", u).Value
                            ' Only unranked rows take a rank, so rows with the same pair get
                            ' consecutive, distinct ranks instead of all matching the first such
                            ' row. Example: pairs (1,a), (1,a), (2,b) get ranks 0, 1 and 2.
                            If ValeurDRANERO_Sort = "" Then
                                My_DataGridView("DRANERO-Sort", u).Value = int_numéro_ligne
                                int_numéro_ligne = int_numéro_ligne + 1
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next
            'And this is it, now we need to sort the datagridview as "DRANERO-Sort"
            My_DataGridView.Sort(My_DataGridView.Columns("DRANERO-Sort"), My_ListSortDirection)
        Catch ex As Exception
            MsgBox("Trie 2 colonnes" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Numbers the rows by grouping positions into horizontal bands of Int_hauteur_element height
    ''' and reading each band left to right, starting with the band of greatest Y, then sorts the
    ''' grid by that number. Three helper columns hold the number, the copied X and the band's Y. It
    ''' needs the position X and Y columns, and any error goes to a message box.
    ''' </summary>
    Public Sub Trier_Datagridview_Gauche_droite_vas_haut(ByRef DataGridView_Sort As DataGridView,
                                                         Int_hauteur_element As Integer)
        Try
            ' Count - 1 > 0 means the method acts only when there are at least two rows.
            If DataGridView_Sort.Rows.Count - 1 > 0 Then
                'ajouter une colonne DRANERO-Sort.
                Using NEW_Teigha As New Class_DRANERO_Teigha
                    NEW_Teigha.Ajouter_colonne_datagridview(DataGridView_Sort, "DRANERO-Sort", True, True)
                End Using
                For i = 0 To DataGridView_Sort.RowCount - 1
                    DataGridView_Sort("DRANERO-Sort", i).Value = ""
                Next
                'Ajouter une colonne DRANERO-X et Y et copier les valeur en faisant un +/- une élévation.
                Using NEW_Teigha As New Class_DRANERO_Teigha
                    NEW_Teigha.Ajouter_colonne_datagridview(DataGridView_Sort, "DRANERO-X", True, True)
                End Using
                Using NEW_Teigha As New Class_DRANERO_Teigha
                    NEW_Teigha.Ajouter_colonne_datagridview(DataGridView_Sort, "DRANERO-Y", True, True)
                End Using
                ' After this ascending sort on Y, row 0 holds the lowest Y, which becomes the base
                ' of the first band.
                DataGridView_Sort.Sort(DataGridView_Sort.Columns("DRANERO-POSITION_Y"), ComponentModel.ListSortDirection.Ascending)
                Dim VAR_numeric_Y As Double = DataGridView_Sort("DRANERO-POSITION_Y", 0).Value
                Dim VAR_numeric_y_Max As Double = VAR_numeric_Y + Int_hauteur_element

                ' Each outer pass marks the rows with base <= Y < base + height, then raises the
                ' base by one height; there are as many passes as rows. Example: with height 100
                ' and lowest Y 12, Y 12 to 111.99 get band 12 and Y 150 gets band 112. Positions
                ' beyond RowCount bands above the lowest get no band.
                For I = 0 To DataGridView_Sort.RowCount - 1
                    For u = 0 To DataGridView_Sort.RowCount - 1

                        If VAR_numeric_Y <= DataGridView_Sort("DRANERO-POSITION_Y", u).Value Then
                            If DataGridView_Sort("DRANERO-POSITION_Y", u).Value < VAR_numeric_y_Max Then
                                ' X is copied so that the later left-to-right sort runs on the
                                ' helper column.
                                DataGridView_Sort("DRANERO-X", u).Value = DataGridView_Sort("DRANERO-POSITION_X", u).Value
                                DataGridView_Sort("DRANERO-Y", u).Value = VAR_numeric_Y
                            End If
                        End If
                    Next
                    VAR_numeric_Y += Int_hauteur_element
                    VAR_numeric_y_Max = VAR_numeric_Y + Int_hauteur_element
                Next

                'Déterminer le nombre de sous platine par ligne.
                'trier les sous platine de la ligne N°  de la gauche vers la droite
                'incrementer le numéro de sous platine
                'afficher le numéro de sous platine dans la colonne "DRANERO-SORT"
                Dim Int_Sort_num_Element As Integer = 0
                For ii = 0 To DataGridView_Sort.RowCount - 1
                    ' Reports progress in the main form's status text for each row visited.
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Tri ligne " & ii, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                    ' Re-sorted on every pass because the inner sort on X reorders the rows; after
                    ' this sort, index ii walks down from the band with the greatest Y.
                    DataGridView_Sort.Sort(DataGridView_Sort.Columns("DRANERO-Y"), ComponentModel.ListSortDirection.Descending)
                    Dim Int_Row_select_y As Double = 0
                    ' Rows already numbered are skipped, so each band is numbered only once.
                    If DataGridView_Sort("DRANERO-Sort", ii).Value.ToString = "" Then
                        Int_Row_select_y = DataGridView_Sort("DRANERO-Y", ii).Value
                        'chercher pour chaque sous platine de la ligne le numéro le plus petit 
                        For u = 0 To DataGridView_Sort.RowCount - 1
                            ' Every row's X stays the same, so this sort gives the same order on
                            ' each pass; the rows are visited left to right, and each row in the
                            ' chosen band takes the next number. Example: X values 30, 10, 20 in
                            ' one band are numbered n for 10, n+1 for 20 and n+2 for 30.
                            DataGridView_Sort.Sort(DataGridView_Sort.Columns("DRANERO-X"), ComponentModel.ListSortDirection.Ascending)
                            ' Rows of one band compare equal because their band Y was copied from
                            ' the same running base value.
                            If DataGridView_Sort("DRANERO-Y", u).Value = Int_Row_select_y Then
                                DataGridView_Sort("DRANERO-Sort", u).Value = Int_Sort_num_Element
                                Int_Sort_num_Element += 1
                            End If
                        Next
                    End If
                Next
                ' Final order: highest band first, each band left to right.
                DataGridView_Sort.Sort(DataGridView_Sort.Columns("DRANERO-Sort"), ComponentModel.ListSortDirection.Ascending)
            End If

        Catch ex As Exception
            MsgBox("Tri gauche droite bas haut" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Applies each model row's option to the variable of the same name in the main form's variable
    ''' grid. The option's first character picks the action: reset to "0", add 1, add 2, or set the
    ''' value to the converted text of column 2. Both grids are read up to Rows.Count - 2, which
    ''' leaves out their last row.
    ''' </summary>
    Public Sub Mise_a_jour_variables_suivnat_datagridview(My_datagridview_MODEL As DataGridView)
        '0 = variable, 1 = option, 2 = Valeur
        For I = 0 To My_datagridview_MODEL.Rows.Count - 2
            Dim str_v0 As String = My_datagridview_MODEL(0, I).Value
            Dim str_v1 As String = My_datagridview_MODEL(1, I).Value
            Dim str_v2 As String = My_datagridview_MODEL(2, I).Value
            For u = 0 To Form_DRANERO_BrasaNix.DataGridView_les_variables.Rows.Count - 2
                If Not Form_DRANERO_BrasaNix.DataGridView_les_variables("Column_Variables", u).Value = Nothing Then
                    ' Every variable row with that name is updated, not just the first.
                    If Form_DRANERO_BrasaNix.DataGridView_les_variables("Column_Variables", u).Value = str_v0 Then
                        ' The option must hold at least one character, because its first character
                        ' is read outside any Try. Characters other than 1 to 4 leave the value as
                        ' it was.
                        If str_v1(0) = "1" Then 'remettre a zero
                            Form_DRANERO_BrasaNix.DataGridView_les_variables("Column_Valeur", u).Value = "0"
                        End If
                        If str_v1(0) = "2" Then  'ajouter un
                            Try
                                ' Late-bound addition turns a value of "5" into 6. A value that
                                ' cannot be added throws, and the empty Catch keeps the old value.
                                Form_DRANERO_BrasaNix.DataGridView_les_variables("Column_Valeur", u).Value = Form_DRANERO_BrasaNix.DataGridView_les_variables("Column_Valeur", u).Value + 1
                            Catch
                            End Try
                        End If
                        If str_v1(0) = "3" Then  'ajouter deux
                            Try
                                Form_DRANERO_BrasaNix.DataGridView_les_variables("Column_Valeur", u).Value = Form_DRANERO_BrasaNix.DataGridView_les_variables("Column_Valeur", u).Value + 2
                            Catch
                            End Try
                        End If
                        If str_v1(0) = "4" Then 'convertir le texte en variable
                            Try
                                ' The main form's Str_Convertir_texte_en_variable produces the
                                ' stored value from the text; on any error the previous value
                                ' stays.
                                Form_DRANERO_BrasaNix.DataGridView_les_variables("Column_Valeur", u).Value = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(str_v2)
                            Catch
                            End Try
                        End If
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Returns True when the combo box text is empty or equals one of its items, and False for
    ''' typed text that matches none.
    ''' </summary>
    Public Function Verifier_si_texte_present_dans_combobox(Combobox_Colonne As System.Windows.Forms.ComboBox) _
        As Boolean
        ' Text that is Nothing or "" counts as valid.
        If Combobox_Colonne.Text = Nothing Then
            Verifier_si_texte_present_dans_combobox = True
            Exit Function
        End If
        If Combobox_Colonne.Text = "" Then
            Verifier_si_texte_present_dans_combobox = True
            Exit Function
        End If
        Verifier_si_texte_present_dans_combobox = False
        For i = 0 To Combobox_Colonne.Items.Count - 1
            ' Items are compared to the text one by one through late binding, stopping at the
            ' first match.
            If Combobox_Colonne.Items.Item(i) = Combobox_Colonne.Text Then
                Verifier_si_texte_present_dans_combobox = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns True as soon as a column with exactly this Name is found; header text plays no part.
    ''' </summary>
    Public Function Verifier_si_colonne_present_dans_le_datagridview(Mydatagridview As DataGridView,
                                                                     Str_Nom_colonne As String) As Boolean
        Verifier_si_colonne_present_dans_le_datagridview = False
        For i = 0 To Mydatagridview.Columns.Count - 1
            If Mydatagridview.Columns(i).Name = Str_Nom_colonne Then
                Verifier_si_colonne_present_dans_le_datagridview = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Rebuilds the plugin list. It clears the grid and the tree, then imports plugin files under a
    ''' root node named "\MES PLUGINS", but only if the folder shown in the main form's label
    ''' exists.
    ''' </summary>
    Public Sub Lister_les_Plugins_DEV(ByRef DataGridView_traitement_a_effectuer As DataGridView, ByRef Treeview_Path As TreeView)
        Dim FFCI As New Class_Fichier_Ini
        DataGridView_traitement_a_effectuer.Rows.Clear()
        Treeview_Path.Nodes.Clear()
        ' A missing folder leaves both controls empty.
        If IO.Directory.Exists(Form_DRANERO_BrasaNix.Label_mon_dossier.Text) Then
            Importer_les_Plugins_DEV(DataGridView_traitement_a_effectuer, Treeview_Path, "\MES PLUGINS", Form_DRANERO_BrasaNix.Label_mon_dossier.Text)
        End If
        Try
            ' Expands the root node; with no nodes, Item(0) throws and the empty Catch ignores it.
            Treeview_Path.Nodes.Item(0).Expand()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Adds one tree node for Str_path and imports its plugin files, then does the same for each
    ''' subfolder and each sub-subfolder. Three levels are scanned and deeper folders are ignored.
    ''' Folder names containing "$" are skipped at both lower levels.
    ''' </summary>
    Public Sub Importer_les_Plugins_DEV(ByRef DataGridView_traitement_a_effectuer As DataGridView, ByRef Treeview_Path As TreeView, Str_Nom_dossier As String, Str_path As String)
        Dim FFCI As New Class_Fichier_Ini
        Dim DIRE_Dossier As New IO.DirectoryInfo(Str_path)
        Dim NODE_Dossier As TreeNode = Treeview_Path.Nodes.Add(Str_Nom_dossier)
        Importer_Plugins_DWG_Du_Dossier(DIRE_Dossier, DataGridView_traitement_a_effectuer, NODE_Dossier)
        For Each element As IO.DirectoryInfo In DIRE_Dossier.GetDirectories
            If Not element.Name.Contains("$") Then
                ' The path is rebuilt from Str_path and the child's name, so it names the same
                ' folder as element.
                Dim dire_sous_dossier As New IO.DirectoryInfo(Str_path & "\" & element.Name)
                Dim NODE_sous_dossier As TreeNode = NODE_Dossier.Nodes.Add(element.Name)
                Importer_Plugins_DWG_Du_Dossier(dire_sous_dossier, DataGridView_traitement_a_effectuer, NODE_sous_dossier)
                'on verifie si il y a un petit fils
                For Each element_bis As IO.DirectoryInfo In dire_sous_dossier.GetDirectories
                    If Not element_bis.Name.Contains("$") Then
                        Dim dire_sous_dossier_bis As New IO.DirectoryInfo(Str_path & "\" & element.Name + "\" & element_bis.Name)
                        Dim NODE_sous_dossier_bis As TreeNode = NODE_sous_dossier.Nodes.Add(element_bis.Name)
                        Importer_Plugins_DWG_Du_Dossier(dire_sous_dossier_bis, DataGridView_traitement_a_effectuer, NODE_sous_dossier_bis)
                    End If
                Next
            End If
        Next
        ' Selects the first root node; it exists because this method has just added one.
        Treeview_Path.SelectedNode = Treeview_Path.Nodes(0)

        ' Groups the rows by their category text, sorted in descending order.
        DataGridView_traitement_a_effectuer.Sort(DataGridView_traitement_a_effectuer.Columns("Column_Categorie"), ComponentModel.ListSortDirection.Descending)

    End Sub

    ''' <summary>
    ''' Adds one grid row for each plugin file directly in the given folder, not in its subfolders.
    ''' Each row gets the name, the description (kept in the name cell's Tag), the full path, the
    ''' folder name, the help link, the icon and the category.
    ''' </summary>
    Public Sub Importer_Plugins_DWG_Du_Dossier(Dossier As System.IO.DirectoryInfo,
                                               ByRef DataGridView_traitement_a_effectuer As DataGridView,
                                               ByRef treenode_Dossier As TreeNode)
        Dim FFIC As New Class_Fichier_Ini
        For Each acFileFound As System.IO.FileInfo In Dossier.GetFiles()
            ' ToUpper makes the extension test case-insensitive.
            If acFileFound.Extension.ToUpper = ".DRANERO" Then
                Dim Str_Adress_fichier As String = acFileFound.FullName
                Dim FFCI As New Class_Fichier_Ini
                Dim str_nom_traitement As String = FFCI.Function_Read_Valeur_Fichier_DRANERO(Str_Adress_fichier, "NOM")
                ' The shown name comes from the file name; the value read just before is replaced.
                str_nom_traitement = acFileFound.Name.ToString
                Dim int_row As Integer = DataGridView_traitement_a_effectuer.Rows.Add
                Dim str_texte_bulle As String = FFIC.Function_Read_Valeur_Fichier_DRANERO(Str_Adress_fichier, "Description")
                ' Line feeds in the description become spaces.
                str_texte_bulle = str_texte_bulle.Replace(vbLf, " ")
                DataGridView_traitement_a_effectuer.Rows(int_row).Height = 40
                Dim Str_lien_HTML As String = FFIC.Function_Read_Valeur_Fichier_DRANERO(Str_Adress_fichier, "HTML")
                ' CInt sits outside any Try, so an IMAGE entry that is not a number raises out of
                ' the method, with the earlier rows already added.
                Dim Int_numero_logo As Integer = CInt(FFIC.Function_Read_Valeur_Fichier_DRANERO(Str_Adress_fichier, "IMAGE"))
                Dim Cr As Char = Convert.ToChar(13)
                ' Replace is case-sensitive, so only the lower-case form of the extension is
                ' removed from the shown name.
                DataGridView_traitement_a_effectuer.Item("Column_Plugin", int_row).Value = str_nom_traitement.Replace(".dranero", "")
                DataGridView_traitement_a_effectuer.Item("Column_Plugin", int_row).Tag = str_texte_bulle
                DataGridView_traitement_a_effectuer.Item("Column_Adresse", int_row).Value = Str_Adress_fichier
                DataGridView_traitement_a_effectuer.Item("Column_Treeview_Path", int_row).Value = Dossier.Name
                DataGridView_traitement_a_effectuer.Item("Column_Nom_plugin", int_row).Value = str_nom_traitement
                DataGridView_traitement_a_effectuer.Item("Column_lien_HTML", int_row).Value = Str_lien_HTML
                ' The video logo is set only when a link is present; other rows keep the column's
                ' default.
                If Not Str_lien_HTML = "" Then
                    DataGridView_traitement_a_effectuer.Item("Column_HTML", int_row).Value = My.Resources.Logo_video_petit
                End If

                ' An icon number outside the image list falls back to image 0 and its key. The key
                ' becomes the category that Importer_les_Plugins_DEV sorts on.
                Try 'on verifie si l'element existe pour eviter de faire planter le logiciel
                    DataGridView_traitement_a_effectuer.Item("Column_Logo", int_row).Value = Form_DRANERO_BrasaNix.ImageList_Icone.Images.Item(Int_numero_logo)
                    DataGridView_traitement_a_effectuer.Item("Column_Categorie", int_row).Value = Form_DRANERO_BrasaNix.ImageList_Icone.Images.Keys(Int_numero_logo).ToString
                Catch
                    DataGridView_traitement_a_effectuer.Item("Column_Logo", int_row).Value = Form_DRANERO_BrasaNix.ImageList_Icone.Images.Item(0)
                    DataGridView_traitement_a_effectuer.Item("Column_Categorie", int_row).Value = Form_DRANERO_BrasaNix.ImageList_Icone.Images.Keys(0).ToString
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Splits the text at its first two "#" signs and returns the trimmed part chosen by
    ''' int_numero_ligne (1, 2 or 3); any other number gives "". Example: "Pump # 12 kW # spare#A"
    ''' gives "Pump", "12 kW" and "spare#A", because signs after the second one stay in the third
    ''' part.
    ''' </summary>
    Public Function Couper_Texte_en_3_en_fonction_hastag(texte As String,
                                                         int_numero_ligne As Integer) As String
        Couper_Texte_en_3_en_fonction_hastag = ""
        ' Nothing is treated as "", which gives "" for every part.
        If texte = Nothing Then texte = ""
        Dim Str_texte_1 As String = "" 'Texte de la premiere ligne
        Dim Str_texte_2 As String = "" 'Texte de la deuxieme ligne
        Dim Str_texte_3 As String = "" 'Texte de la troisieme ligne
        Dim bool_Stop_premiere_Ligne As Boolean = True 'on cherche le HASTAG
        Dim bool_Stop_deuxieme_Ligne As Boolean = True 'on cherche le HASTAG
        'cette boucle va transférer une partie du texte dans le texte de la premiere ligne. Et ainsi de suite....
        For I = 0 To texte.Length - 1
            ' Two flags act as a small state machine: the first "#" closes part 1, the second "#"
            ' closes part 2, and every later character goes to part 3.
            If bool_Stop_premiere_Ligne Then
                If texte(I) = "#" Then
                    bool_Stop_premiere_Ligne = False
                Else
                    Str_texte_1 = Str_texte_1 & texte(I)
                End If
            Else
                If bool_Stop_deuxieme_Ligne Then
                    If texte(I) = "#" Then
                        bool_Stop_deuxieme_Ligne = False
                    Else
                        Str_texte_2 = Str_texte_2 & texte(I)
                    End If
                Else
                    Str_texte_3 = Str_texte_3 & texte(I)
                End If
            End If
        Next
        If int_numero_ligne = 1 Then
            Str_texte_1 = Epurage_texte(Str_texte_1)
            Couper_Texte_en_3_en_fonction_hastag = Str_texte_1
        Else
            If int_numero_ligne = 2 Then
                Str_texte_2 = Epurage_texte(Str_texte_2)
                Couper_Texte_en_3_en_fonction_hastag = Str_texte_2
            Else
                If int_numero_ligne = 3 Then
                    Str_texte_3 = Epurage_texte(Str_texte_3)
                    Couper_Texte_en_3_en_fonction_hastag = Str_texte_3
                Else
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Swaps the selected cell's row with the row above, then moves the current cell up so the
    ''' selection follows the row. Exactly one cell must be selected.
    ''' </summary>
    Public Sub Datagridview_UP_Click(ByRef My_DataGridView As DataGridView)
        If My_DataGridView.SelectedCells.Count = 1 Then
            Dim NEW_PLSCLASS As New Class_Outils
            ' A new instance is created only to call the swap, which uses no fields of its own.
            NEW_PLSCLASS.Datagridview_permuter_ligne(My_DataGridView,
                                                     My_DataGridView.SelectedCells(0).RowIndex,
                                                     My_DataGridView.SelectedCells(0).RowIndex - 1)
            ' At row 0 the swap does nothing and row -1 does not exist, so setting CurrentCell
            ' throws and the error is ignored.
            Try
                My_DataGridView.CurrentCell =
                    My_DataGridView(My_DataGridView.SelectedCells(0).ColumnIndex,
                                    My_DataGridView.SelectedCells(0).RowIndex - 1)
            Catch
            End Try
        Else
            ' No selection and several selected cells get the same message.
            If My_DataGridView.SelectedCells.Count = 0 Then
                MsgBox("Veuillez sélectionner une seule cellule", MsgBoxStyle.MsgBoxSetForeground, "DRANERO-BRASANIX")
            Else
                MsgBox("Veuillez sélectionner une seule cellule", MsgBoxStyle.MsgBoxSetForeground, "DRANERO-BRASANIX")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same as the UP method, but swaps with the row below.
    ''' </summary>
    Public Sub Datagridview_DOWN_Click(ByRef My_DataGridView As DataGridView)
        If My_DataGridView.SelectedCells.Count = 1 Then
            Dim NEW_PLSCLASS As New Class_Outils
            NEW_PLSCLASS.Datagridview_permuter_ligne(My_DataGridView,
                                                     My_DataGridView.SelectedCells(0).RowIndex,
                                                     My_DataGridView.SelectedCells(0).RowIndex + 1)
            ' On the last rows the swap does nothing and the target may not exist; the error is
            ' ignored.
            Try
                My_DataGridView.CurrentCell =
                    My_DataGridView(My_DataGridView.SelectedCells(0).ColumnIndex,
                                    My_DataGridView.SelectedCells(0).RowIndex + 1)
            Catch
            End Try
        Else
            If My_DataGridView.SelectedCells.Count = 0 Then
                MsgBox("Veuillez sélectionner une seule cellule", MsgBoxStyle.MsgBoxSetForeground, "DRANERO-BRASANIX")
            Else
                MsgBox("Veuillez sélectionner une seule cellule", MsgBoxStyle.MsgBoxSetForeground, "DRANERO-BRASANIX")

            End If
        End If

    End Sub

    ''' <summary>
    ''' Removes leading and trailing spaces only; tabs and other white space stay. Example: "  ab "
    ''' gives "ab".
    ''' </summary>
    Private Function Epurage_texte(Str_texte As String) As String
        'Cette fonction supprime les espaces en premier caractère ou en dernier caractère de la phrase.
        If Str_texte = Nothing Then
            Epurage_texte = ""
            Exit Function
        End If
        If Str_texte = "" Then
            Epurage_texte = ""
            Exit Function
        End If
        Try 'si le premier caractère est un espace = supprimer le premier caractère
            ' Mid is 1-based, so Mid(s, 2, Length - 1) is everything after the first character.
            If Str_texte(0) = " " Then
                Str_texte = Mid(Str_texte, 2, Str_texte.Length - 1)
            End If
        Catch ex As Exception
        End Try
        Try
            ' For an all-space string this loop empties it, and the next Str_texte(0) throws. The
            ' Catch ends the loop, the trailing loop throws the same way, and "" is returned.
            Do Until Not Str_texte(0) = " "
                Str_texte = Mid(Str_texte, 2, Str_texte.Length - 1)
            Loop
        Catch ex As Exception
        End Try
        Try
            ' Drops the last character while it is a space.
            Do Until Not Str_texte(Str_texte.Length - 1) = " "
                Str_texte = Mid(Str_texte, 1, Str_texte.Length - 1)
            Loop
        Catch ex As Exception
        End Try
        Epurage_texte = Str_texte
    End Function

    ''' <summary>
    ''' Fits the image at path inside a canvas of the given size while keeping its aspect ratio,
    ''' centres it on white and saves it to save_path at quality 100. Every failure is swallowed, so
    ''' the only sign of one is a missing or unchanged output file.
    ''' </summary>
    Public Sub resizeImage(path As String, save_path As String, canvasWidth As Integer, canvasHeight As Integer)
        Try
            ' Load the original image
            Dim originalImage As Image = Image.FromFile(path)
            Dim originalWidth As Integer = originalImage.Width
            Dim originalHeight As Integer = originalImage.Height

            ' Create a new bitmap image with specified dimensions
            Dim canvasImage As Image = New Bitmap(canvasWidth, canvasHeight)
            Dim canvasGraphics As Graphics = Graphics.FromImage(canvasImage)

            ' Improve the resizing quality
            canvasGraphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            canvasGraphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            canvasGraphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
            canvasGraphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

            ' Calculate the aspect ratio and scaling factor
            Dim widthRatio As Double = canvasWidth / originalWidth
            Dim heightRatio As Double = canvasHeight / originalHeight
            ' The smaller ratio is used so the whole image fits. Example: a 400x200 image in a
            ' 100x100 canvas gives ratios 0.25 and 0.5, so 0.25 is used, and the image is drawn
            ' 100x50 at X 0, Y 25.
            Dim scaleFactor As Double = If(widthRatio < heightRatio, widthRatio, heightRatio)

            ' Calculate new dimensions and position
            Dim newHeight As Integer = Convert.ToInt32(originalHeight * scaleFactor)
            Dim newWidth As Integer = Convert.ToInt32(originalWidth * scaleFactor)
            Dim newX As Integer = Convert.ToInt32((canvasWidth - originalWidth * scaleFactor) / 2)
            Dim newY As Integer = Convert.ToInt32((canvasHeight - originalHeight * scaleFactor) / 2)

            ' Clear the background with a white color and draw the resized image
            canvasGraphics.Clear(Color.White)
            ' The white fill left by Clear shows in the bands beside or above the fitted image.
            canvasGraphics.DrawImage(originalImage, newX, newY, newWidth, newHeight)

            ' Save the resized image with high quality
            Dim imageCodecs As Imaging.ImageCodecInfo() = Imaging.ImageCodecInfo.GetImageEncoders()
            ' One encoder parameter: Quality, passed as the Long 100L.
            Dim encoderParameters As New Imaging.EncoderParameters(1)
            encoderParameters.Param(0) = New Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Quality, 100L)
            Try
                ' Uses the second encoder that GetImageEncoders returns, whatever the extension of
                ' save_path. A failed save is ignored, and both images are still disposed
                ' afterwards.
                canvasImage.Save(save_path, imageCodecs(1), encoderParameters)
            Catch ex As Exception
            End Try

            ' Dispose of resources
            canvasImage.Dispose()
            ' Disposing the source image releases the lock that Image.FromFile keeps on the file
            ' at path.
            originalImage.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets every selected cell to "" unless it has a gray background; selected cells whose row
    ''' index is past the last row are skipped, and the rows themselves stay.
    ''' </summary>
    Public Sub Suppresion_valeur_cellule_Datagridview(ByRef MyDatagridview As DataGridView)
        If MyDatagridview.SelectedCells.Count > 0 Then
            For i = 0 To MyDatagridview.SelectedCells.Count - 1
                'on vérifie si inferieur la "row Index" pour eviter tout target exception
                If Not MyDatagridview.RowCount - 1 < MyDatagridview.SelectedCells(i).RowIndex Then
                    'on ne modifie pas la cellule si la couleur est gris pour eviter de modifier le columnBouton.
                    If Not MyDatagridview.SelectedCells(i).Style.BackColor = Color.Gray Then
                        MyDatagridview.SelectedCells(i).Value = ""
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Blanks every cell of each row that holds a selected cell and keeps the rows. Gray cells and
    ''' the HANDLE_DEPART column keep their values.
    ''' </summary>
    Public Sub Effacer_Ligne_Datagridview(ByRef MyDatagridview As DataGridView)
        'Creation liste des lignes à effacer.
        Dim Ltxt(MyDatagridview.SelectedCells.Count - 1) As String
        'analyse des cellules slectionne, si une cellule selectionner alors enregistrer les lignes qui vont etre effacer.
        'de cette maniere il ny aura pas de doublons.
        For i = 0 To MyDatagridview.SelectedCells.Count - 1
            ' Row indexes are stored as text and compared with the integer row through late
            ' binding. Filled slots sit at the front of the array and empty slots are Nothing.
            Dim Int_row As Integer = MyDatagridview.SelectedCells(i).RowIndex
            Dim bool_i_trouve_row_selectione As Boolean = False
            For u = 0 To Ltxt.Length - 1
                If Not Ltxt(u) Is Nothing AndAlso Ltxt(u) = Int_row Then
                    bool_i_trouve_row_selectione = True
                End If
            Next
            If Not bool_i_trouve_row_selectione Then
                ' A new row goes into the first free slot, so the array holds each distinct row
                ' once.
                For u = 0 To Ltxt.Length - 1
                    If Ltxt(u) Is Nothing Then
                        Ltxt(u) = Int_row
                        Exit For
                    End If
                Next
            End If
        Next

        For i = 0 To Ltxt.Length - 1
            If Not Ltxt(i) Is Nothing Then
                Dim Int_ROW As Integer = Ltxt(i)
                For u = 0 To MyDatagridview.ColumnCount - 1
                    ' Walks the columns from last to first and leaves gray cells unchanged.
                    If Not MyDatagridview((MyDatagridview.ColumnCount - 1) - u, Int_ROW).Style.BackColor = Color.Gray Then
                        If Not MyDatagridview.Columns((MyDatagridview.ColumnCount - 1) - u).Name = "HANDLE_DEPART" Then
                            MyDatagridview((MyDatagridview.ColumnCount - 1) - u, Int_ROW).Value = ""
                        End If
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Swaps the values of two rows column by column through a temporary row added at the end. Both
    ''' indexes must be 0 or more and below RowCount - 1, so the last row is never swapped;
    ''' otherwise nothing changes.
    ''' </summary>
    Public Sub Datagridview_permuter_ligne(ByRef Datagridview As Windows.Forms.DataGridView, int_row1 As Integer,
                                           int_row2 As Integer)
        'cette procédure permet de permuter deux lignes d'un dataGridView
        If int_row1 >= 0 And int_row2 >= 0 And int_row1 < Datagridview.RowCount - 1 And int_row2 < Datagridview.RowCount - 1 Then
            'on rajoute une ligne à lextrémité
            Dim int_ligne_temp As Integer = Datagridview.Rows.Add
            'On sauvegarde la ligne 1 dans la ligne temp
            For I = 0 To Datagridview.ColumnCount - 1
                Datagridview(I, int_ligne_temp).Value = Datagridview(I, int_row1).Value
            Next
            'en second on sauvegarde la ligne 2 dans la ligne 1
            For I = 0 To Datagridview.ColumnCount - 1
                Datagridview(I, int_row1).Value = Datagridview(I, int_row2).Value
            Next
            'et maintenant on redepose la ligne temp dans la ligne2
            For I = 0 To Datagridview.ColumnCount - 1
                Datagridview(I, int_row2).Value = Datagridview(I, int_ligne_temp).Value
            Next
            ' Removing the temporary row restores the original row count.
            Datagridview.Rows.RemoveAt(int_ligne_temp)
        End If
    End Sub

    ''' <summary>
    ''' Removes every row whose value in the named column is Nothing, "" or "0".
    ''' </summary>
    Public Sub Delete_row_vide(ByRef Datagridview As DataGridView,
                               Str_Nom_Colonne As String)
        Dim Int_Error As Integer = Datagridview.RowCount - 1
        For I = 0 To Datagridview.RowCount - 1
            Try
                Dim Str_Valeur As String = Datagridview(Str_Nom_Colonne, I).Value
                If Str_Valeur = Nothing Then Str_Valeur = ""
                If Str_Valeur = "" Or Str_Valeur = "0" Then
                    Datagridview.Rows.RemoveAt(I)
                    Int_Error = Int_Error - 1
                    I = I - 1
                End If
            Catch
            End Try
        Next
    End Sub

    'fichier ouvert raté
    Public Function FileInUse(ByVal MonFichier As String) As Boolean
        ' Returns True only when the file exists and cannot be opened for read-write with access
        ' locked for others; a missing file gives False.
        FileInUse = False
        If (System.IO.File.Exists(MonFichier)) Then
            Try
                ' Ouvre un flux pour permettre l'accès aux données du fichier
                ' Utilise FileShare.None pour ne pas permettre l'ouverture d'un flux
                ' par un autre processus.
                Dim fluxFichier As Integer = FreeFile()
                ' FreeFile supplies an unused file number for FileOpen, and LockReadWrite asks for
                ' exclusive access, so an open by another process makes this fail. Any other
                ' failure, such as missing rights, also reaches the Catch and reports True.
                FileOpen(fluxFichier, MonFichier, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                ' The file is closed at once, because only whether it could be opened matters.
                FileClose(fluxFichier)
            Catch
                ' Le fichier est utilisé par un autre processus.
                ' Le fichier, qui est ouvert par un autre processus, ne peut pas
                ' être ouvert par une application en ouverture du fichier 
                ' avec accès en lecture et écriture. Nous avons donc trouvé 
                ' une utilisation simultanée. 
                FileInUse = True
            End Try
        End If
    End Function

End Class
