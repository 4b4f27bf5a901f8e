' Links the attribute grid to the drawing database in three ways: it exports the grid into a copy
' of an Excel template, it resets the grid to its fixed columns, and it writes single cell edits
' back to drawing entities. An edit enters through DataGridView_CellValueChanged, which reads the
' row's DRANERO-TYPE cell and passes the row and column indices to one handler for that row type.
' Each handler finds the entity through the row's DRANERO-HANDLE cell and picks a Class_Attributs
' modification method from the name of the edited column. The caller must pass the cell's value
' from before the edit, because each handler here writes it back into the cell when the new value
' is rejected or when the drawing library throws. The export reads the shared save dialogs, the
' initial directory and the current drawing file name from Form_DRANERO_BrasaNix.
Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.BoundaryRepresentation
Imports Teigha.Geometry
Imports TD = Teigha
Imports TV = Teigha.Visualize

Partial Public Class Class_Attributs
    Implements IDisposable


    ''' <summary>
    ''' Picks the save dialog by testing whether the template path contains ".xlsm" anywhere. The
    ''' test is case-sensitive, so a template ending in ".XLSM" goes through the plain .xlsx dialog.
    ''' Whichever dialog is shown, the rest of the method reads the output path only from
    ''' SaveFileDialog_Excel_XLSX.FileName.
    ''' </summary>
    Sub BD_DATAGRIDVIEW_EXPORT_DOCUMENT_VERS_excel(ByRef DataGridView_BD As DataGridView, My_Dialog_Document_Excel As Dialog_Document_Excel)
        Dim Bool_lancer_importation As Boolean = False
        If My_Dialog_Document_Excel.TextBox_adresse_excel.Text.Contains(".xlsm") = False Then
            Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.InitialDirectory = Form_DRANERO_BrasaNix.STR_InitialDIRECTION
            ' The default file name is the drawing's file name with each lowercase ".dwg"
            ' occurrence replaced by ".xlsx". The Replace call does not match other casings.
            Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.FileName = Form_DRANERO_BrasaNix.DWG1.Filename.Replace(".dwg", ".xlsx")
            If Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.ShowDialog = Windows.Forms.DialogResult.OK Then
                Bool_lancer_importation = True
            End If
        Else
            Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX_MACRO.InitialDirectory = Form_DRANERO_BrasaNix.STR_InitialDIRECTION
            ' Same default name as the other branch, but with the macro-enabled extension, so the
            ' copy keeps the template's format.
            Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX_MACRO.FileName = Form_DRANERO_BrasaNix.DWG1.Filename.Replace(".dwg", ".xlsm")
            If Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX_MACRO.ShowDialog = Windows.Forms.DialogResult.OK Then
                Bool_lancer_importation = True
                ' Copies the chosen macro path into the XLSX dialog, so both branches leave the
                ' destination in one property that the code below reads.
                Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.FileName = Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX_MACRO.FileName
            End If
        End If
        ' Bool_lancer_importation is True only when the dialog that was shown returned OK. A
        ' cancel in either branch falls through to the status message at the end.
        If Bool_lancer_importation = True Then
            Dim calsse_outils As New Class_Outils
            ' Checks the destination before the template copy overwrites it. If the file is open
            ' elsewhere, nothing is copied or written.
            If calsse_outils.FileInUse(Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.FileName) = False Then
                Try
                    ' The Class_DRANERO_Teigha instance is disposed at End Using, after the Excel
                    ' instance has been disposed and the columns have been resized.
                    Using db As New Class_DRANERO_Teigha
                        ' The copy has to exist before Class_DRANERO_Excel opens it by that path.
                        My.Computer.FileSystem.CopyFile(My_Dialog_Document_Excel.TextBox_adresse_excel.Text, Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.FileName, True)
                        Using Class_DRANERO_Excel As New Class_DRANERO_Excel
                            ' Fills the copied workbook from the grid, finding the file by the
                            ' path just written. The dialog is passed along as well.
                            Class_DRANERO_Excel.Liste_DOCUMENT_DATAGRIDVIEW_dans_excel(DataGridView_BD, Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.FileName, My_Dialog_Document_Excel)
                        End Using
                        ' Runs only when the copy and the export did not throw, because both sit
                        ' earlier in the same Try.
                        DataGridView_BD.AutoResizeColumns()
                    End Using
                    ' Opens the finished file with the application the system associates with its
                    ' extension. This is reached only after every step above succeeded.
                    Process.Start(Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.FileName)
                Catch ex As System.Exception When TypeOf ex Is Teigha.Runtime.Exception OrElse TypeOf ex Is System.IO.IOException
                    MsgBox("Erreur lors de la création du fichier " & vbCrLf & ex.Message, vbInformation, "DRANERO-BrasaNix")
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Erreur lors de la création du fichier " & vbCrLf & ex.Message, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                End Try
            Else
                MsgBox("Fichier en cours d'utilisation", vbInformation, "DRANERO-BrasaNix")
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Fichier en cours d'utilisation", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            End If
        Else
            ' Reached when either save dialog is cancelled. Only the status text is updated, and
            ' no message box is shown.
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importation annulée", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        End If
    End Sub

    ''' <summary>
    ''' Clears all rows, then removes columns from the end until six remain, so the first six fixed
    ''' columns always survive. Example: with 9 columns, indices 8, 7 and 6 are removed, leaving 0
    ''' to 5. With six or fewer columns, no column is removed.
    ''' </summary>
    Sub effacer_DATAGRIDVIEW(ByRef DataGridView_Attributs As DataGridView)
        DataGridView_Attributs.Rows.Clear()
        DataGridView_Attributs.Refresh()
        While DataGridView_Attributs.ColumnCount > 6
            DataGridView_Attributs.Columns.RemoveAt(DataGridView_Attributs.ColumnCount - 1)
        End While
    End Sub

    ''' <summary>
    ''' Dispatch depends on the DRANERO-TYPE cell of the edited row. BLOC and PRESENTATION rows,
    ''' and any unknown or empty type, are not written back to the drawing.
    ''' </summary>
    Sub DataGridView_CellValueChanged(ByRef DataGridView_Attributs As DataGridView, str_Attributs_value_save_temp As String, db As Teigha.DatabaseServices.Database, Int_Row As Integer, Int_column As Integer)
        ' The type cell is compared as text against enum member names, so it must spell a member
        ' name exactly to reach a handler.
        Select Case CStr(DataGridView_Attributs.Item("DRANERO-TYPE", Int_Row).Value)
            Case Form_DRANERO_BrasaNix.Type_Importation.ATTRIBUTS_MODEL.ToString
                BLOC_ValueChanged(DataGridView_Attributs, str_Attributs_value_save_temp, db, Int_Row, Int_column)
            Case Form_DRANERO_BrasaNix.Type_Importation.BLOC.ToString

            Case Form_DRANERO_BrasaNix.Type_Importation.LAYOUT.ToString
                LAYOUT_ValueChanged(DataGridView_Attributs, str_Attributs_value_save_temp, db, Int_Row, Int_column)
            Case Form_DRANERO_BrasaNix.Type_Importation.PRESENTATION.ToString

            Case Form_DRANERO_BrasaNix.Type_Importation.TEXTE.ToString
                TEXTE_ValueChanged(DataGridView_Attributs, str_Attributs_value_save_temp, db, Int_Row, Int_column)
            Case Form_DRANERO_BrasaNix.Type_Importation.ATTRIBUTS_PAPER.ToString
                BLOC_ValueChanged_PAPIER(DataGridView_Attributs, str_Attributs_value_save_temp, db, Int_Row, Int_column)
            Case Form_DRANERO_BrasaNix.Type_Importation.TEXTE_PAPIER.ToString
                TEXTE_PAPIER_ValueChanged(DataGridView_Attributs, str_Attributs_value_save_temp, db, Int_Row, Int_column)
        End Select
    End Sub
    ''' <summary>
    ''' Handles model-space attribute rows. The edited column's name decides whether the block's
    ''' position, colour or layer changes, or one of its attributes.
    ''' </summary>
    Private Sub BLOC_ValueChanged(ByRef DataGridView_Attributs As DataGridView, str_Attributs_value_save_temp As String, db As Teigha.DatabaseServices.Database, Int_Row As Integer, Int_column As Integer)
        Try
            ' A negative row index, as a header cell gives, changes nothing.
            If Int_Row >= 0 Then
                Select Case DataGridView_Attributs.Columns(Int_column).Name
                    ' These two columns identify the entity, so edits to them are never written to
                    ' the drawing.
                    Case "DRANERO-HANDLE", "DRANERO-NOM_BLOC"
                        Exit Sub
                End Select
                ' Every modification call below locates the block by this handle text.
                Dim str_Handle_Ent As String = CStr(DataGridView_Attributs.Item("DRANERO-HANDLE", Int_Row).Value)
                Select Case DataGridView_Attributs.Columns(Int_column).Name
                    Case "DRANERO-POSITION_X"
                        ' Only the edited coordinate is passed, with 0 and Nothing in the other
                        ' slots. A non-numeric entry such as "12a" restores the saved value and
                        ' leaves the drawing untouched.
                        If IsNumeric(DataGridView_Attributs.Item("DRANERO-POSITION_X", Int_Row).Value) Then
                            Dim class_attribut As New Class_Attributs
                            class_attribut.Bloc_Modification_Informations(db, str_Handle_Ent, CDbl(DataGridView_Attributs.Item("DRANERO-POSITION_X", Int_Row).Value), 0, 0, Nothing)
                        Else
                            DataGridView_Attributs.Item(Int_column, Int_Row).Value = str_Attributs_value_save_temp
                        End If
                    Case "DRANERO-POSITION_Y"
                        If IsNumeric(DataGridView_Attributs.Item("DRANERO-POSITION_Y", Int_Row).Value) Then
                            Dim class_attribut As New Class_Attributs
                            class_attribut.Bloc_Modification_Informations(db, str_Handle_Ent, 0, CDbl(DataGridView_Attributs.Item("DRANERO-POSITION_Y", Int_Row).Value), 0, Nothing)
                        Else
                            DataGridView_Attributs.Item(Int_column, Int_Row).Value = str_Attributs_value_save_temp
                        End If
                    Case "DRANERO-COULEUR"
                        Dim class_attribut As New Class_Attributs
                        ' The colour index is derived from the value as typed, before the
                        ' upper-casing on the next line changes the cell.
                        Dim str_Int_Color As String = Color_Index(DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value)
                        Try
                            ' Upper-cases the cell text. The empty Catch absorbs the case of an
                            ' empty cell whose Value is Nothing, where ToString throws.
                            If DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value <> DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value.ToString.ToUpper Then DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value = DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value.ToString.ToUpper
                        Catch
                        End Try
                        ' When Color_Index gives no numeric result, the cell reverts and the block
                        ' keeps its colour.
                        If IsNumeric(str_Int_Color) = True Then
                            class_attribut.Bloc_Modification_Informations(db, str_Handle_Ent, 0, 0, CInt(str_Int_Color), Nothing)
                        Else
                            DataGridView_Attributs.Item(Int_column, Int_Row).Value = str_Attributs_value_save_temp
                        End If
                    Case "DRANERO-LAYER"
                        Dim class_attribut As New Class_Attributs
                        ' The layer is written before it is tested. When Bool_test_layer returns
                        ' False, only the grid cell reverts; the write above has already been
                        ' attempted.
                        class_attribut.Bloc_Modification_Informations(db, str_Handle_Ent, 0, 0, 0, DataGridView_Attributs.Item("DRANERO-LAYER", Int_Row).Value)
                        If Bool_test_layer(db, DataGridView_Attributs.Item("DRANERO-LAYER", Int_Row).Value) = False Then
                            DataGridView_Attributs.Item("DRANERO-LAYER", Int_Row).Value = str_Attributs_value_save_temp
                        End If
                    ' Edits in the image column are not sent to the drawing.
                    Case "DRANERO-IMAGES"

                    Case Else
                        Dim class_attribut As New Class_Attributs
                        ' Any other column is treated as an attribute tag with the same name as
                        ' the column. Read-only columns are skipped, so their values change only
                        ' in the grid.
                        If DataGridView_Attributs.Columns(DataGridView_Attributs.Columns(Int_column).Name).ReadOnly = False Then class_attribut.Bloc_Modification_ATTRIBUTS(db, str_Handle_Ent, DataGridView_Attributs.Columns(Int_column).Name, DataGridView_Attributs.Item(DataGridView_Attributs.Columns(Int_column).Name, Int_Row).Value)
                End Select
            End If
        Catch ex As Teigha.Runtime.Exception
            ' Only drawing-library exceptions roll the cell back to its pre-edit text, which keeps
            ' the grid in step with the drawing.
            DataGridView_Attributs.Item(Int_column, Int_Row).Value = str_Attributs_value_save_temp
        End Try
    End Sub
    ''' <summary>
    ''' Paper-space version of BLOC_ValueChanged. It has no image case and no read-only check, and
    ''' attribute writes go through Bloc_Modification_ATTRIBUTS_PAPIER.
    ''' </summary>
    Private Sub BLOC_ValueChanged_PAPIER(ByRef DataGridView_Attributs As DataGridView, str_Attributs_value_save_temp As String, db As Teigha.DatabaseServices.Database, Int_Row As Integer, Int_column As Integer)
        Try
            If Int_Row >= 0 Then
                Select Case DataGridView_Attributs.Columns(Int_column).Name
                    Case "DRANERO-HANDLE", "DRANERO-NOM_BLOC"
                        Exit Sub
                End Select
                Dim str_Handle_Ent As String = CStr(DataGridView_Attributs.Item("DRANERO-HANDLE", Int_Row).Value)
                Select Case DataGridView_Attributs.Columns(Int_column).Name
                    Case "DRANERO-POSITION_X"
                        If IsNumeric(DataGridView_Attributs.Item("DRANERO-POSITION_X", Int_Row).Value) Then
                            Dim class_attribut As New Class_Attributs
                            class_attribut.Bloc_Modification_Informations(db, str_Handle_Ent, CDbl(DataGridView_Attributs.Item("DRANERO-POSITION_X", Int_Row).Value), 0, 0, Nothing)
                        Else
                            DataGridView_Attributs.Item(Int_column, Int_Row).Value = str_Attributs_value_save_temp
                        End If
                    Case "DRANERO-POSITION_Y"
                        If IsNumeric(DataGridView_Attributs.Item("DRANERO-POSITION_Y", Int_Row).Value) Then
                            Dim class_attribut As New Class_Attributs
                            class_attribut.Bloc_Modification_Informations(db, str_Handle_Ent, 0, CDbl(DataGridView_Attributs.Item("DRANERO-POSITION_Y", Int_Row).Value), 0, Nothing)
                        Else
                            DataGridView_Attributs.Item(Int_column, Int_Row).Value = str_Attributs_value_save_temp
                        End If
                    Case "DRANERO-COULEUR"
                        Dim class_attribut As New Class_Attributs
                        Dim str_Int_Color As String = Color_Index(DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value)
                        Try
                            ' Same upper-casing as in the model handler. An empty cell throws on
                            ' ToString, and the exception is swallowed.
                            If DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value <> DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value.ToString.ToUpper Then DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value = DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value.ToString.ToUpper
                        Catch
                        End Try
                        If IsNumeric(str_Int_Color) = True Then
                            class_attribut.Bloc_Modification_Informations(db, str_Handle_Ent, 0, 0, CInt(str_Int_Color), Nothing)
                        Else
                            DataGridView_Attributs.Item(Int_column, Int_Row).Value = str_Attributs_value_save_temp
                        End If
                    Case "DRANERO-LAYER"
                        Dim class_attribut As New Class_Attributs
                        ' Same order as in the model handler: write first, then revert only the
                        ' cell if Bool_test_layer returns False.
                        class_attribut.Bloc_Modification_Informations(db, str_Handle_Ent, 0, 0, 0, DataGridView_Attributs.Item("DRANERO-LAYER", Int_Row).Value)
                        If Bool_test_layer(db, DataGridView_Attributs.Item("DRANERO-LAYER", Int_Row).Value) = False Then
                            DataGridView_Attributs.Item("DRANERO-LAYER", Int_Row).Value = str_Attributs_value_save_temp
                        End If
                    Case Else
                        Dim class_attribut As New Class_Attributs
                        ' Every remaining column is sent as an attribute tag, including a
                        ' read-only one or an image column, since neither is excluded here.
                        class_attribut.Bloc_Modification_ATTRIBUTS_PAPIER(db, str_Handle_Ent, DataGridView_Attributs.Columns(Int_column).Name, DataGridView_Attributs.Item(DataGridView_Attributs.Columns(Int_column).Name, Int_Row).Value)

                End Select
            End If
        Catch ex As Teigha.Runtime.Exception
            DataGridView_Attributs.Item(Int_column, Int_Row).Value = str_Attributs_value_save_temp
        End Try
    End Sub
    ''' <summary>
    ''' Handles paper-space text rows. Position, colour and layer go through the same
    ''' TEXTE_Modification_Informations as model texts, and only the text content uses the
    ''' paper-specific method.
    ''' </summary>
    Private Sub TEXTE_PAPIER_ValueChanged(ByRef DataGridView_Attributs As DataGridView, str_Attributs_value_save_temp As String, db As Teigha.DatabaseServices.Database, Int_Row As Integer, Int_column As Integer)
        Try
            If Int_Row >= 0 Then
                Select Case DataGridView_Attributs.Columns(Int_column).Name
                    Case "DRANERO-HANDLE", "DRANERO-NOM_BLOC"
                        Exit Sub
                End Select
                Dim str_Handle_Ent As String = CStr(DataGridView_Attributs.Item("DRANERO-HANDLE", Int_Row).Value)
                Select Case DataGridView_Attributs.Columns(Int_column).Name
                    Case "DRANERO-POSITION_X"
                        If IsNumeric(DataGridView_Attributs.Item("DRANERO-POSITION_X", Int_Row).Value) Then
                            Dim class_texte As New Class_Attributs
                            ' Across the calls in this handler the slots are X, Y, colour index,
                            ' layer and text. Unused slots get 0 or Nothing.
                            class_texte.TEXTE_Modification_Informations(db, str_Handle_Ent, CDbl(DataGridView_Attributs.Item("DRANERO-POSITION_X", Int_Row).Value), 0, 0, Nothing, Nothing)
                        Else
                            DataGridView_Attributs.Item(Int_column, Int_Row).Value = str_Attributs_value_save_temp
                        End If
                    Case "DRANERO-POSITION_Y"
                        If IsNumeric(DataGridView_Attributs.Item("DRANERO-POSITION_Y", Int_Row).Value) Then
                            Dim class_texte As New Class_Attributs
                            class_texte.TEXTE_Modification_Informations(db, str_Handle_Ent, 0, CDbl(DataGridView_Attributs.Item("DRANERO-POSITION_Y", Int_Row).Value), 0, Nothing, Nothing)
                        Else
                            DataGridView_Attributs.Item(Int_column, Int_Row).Value = str_Attributs_value_save_temp
                        End If
                    Case "DRANERO-COULEUR"
                        Dim class_texte As New Class_Attributs
                        ' The colour index is taken from the value before upper-casing. A
                        ' non-numeric result reverts the cell further down.
                        Dim str_Int_Color As String = Color_Index(DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value)
                        Try
                            If DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value <> DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value.ToString.ToUpper Then DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value = DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value.ToString.ToUpper
                        Catch
                        End Try
                        If IsNumeric(str_Int_Color) = True Then
                            class_texte.TEXTE_Modification_Informations(db, str_Handle_Ent, 0, 0, CInt(str_Int_Color), Nothing, Nothing)
                        Else
                            DataGridView_Attributs.Item(Int_column, Int_Row).Value = str_Attributs_value_save_temp
                        End If
                    Case "DRANERO-LAYER"
                        Dim class_texte As New Class_Attributs
                        ' The layer is written before Bool_test_layer is checked. A False result
                        ' only restores the grid cell.
                        class_texte.TEXTE_Modification_Informations(db, str_Handle_Ent, 0, 0, 0, DataGridView_Attributs.Item("DRANERO-LAYER", Int_Row).Value, Nothing)
                        If Bool_test_layer(db, DataGridView_Attributs.Item("DRANERO-LAYER", Int_Row).Value) = False Then
                            DataGridView_Attributs.Item("DRANERO-LAYER", Int_Row).Value = str_Attributs_value_save_temp
                        End If
                    Case "TEXTE"
                        Dim class_texte As New Class_Attributs
                        ' The new cell value goes in the last slot as the replacement text
                        ' content.
                        class_texte.TEXTE_PAPIER_Modification_Informations(db, str_Handle_Ent, 0, 0, 0, Nothing, DataGridView_Attributs.Item(DataGridView_Attributs.Columns(Int_column).Name, Int_Row).Value)
                    Case Else
                        ' No other column maps to a text property, so the cell is blanked in the
                        ' grid and nothing is sent to the drawing.
                        DataGridView_Attributs.Item(DataGridView_Attributs.Columns(Int_column).Name, Int_Row).Value = ""
                End Select
            End If
        Catch ex As Teigha.Runtime.Exception
            ' Rolls the cell back only on drawing-library exceptions. Other exception types
            ' propagate.
            DataGridView_Attributs.Item(Int_column, Int_Row).Value = str_Attributs_value_save_temp
        End Try
    End Sub
    ''' <summary>
    ''' Handles model-space text rows. It matches the paper handler except that the TEXTE column
    ''' also goes through TEXTE_Modification_Informations.
    ''' </summary>
    Private Sub TEXTE_ValueChanged(ByRef DataGridView_Attributs As DataGridView, str_Attributs_value_save_temp As String, db As Teigha.DatabaseServices.Database, Int_Row As Integer, Int_column As Integer)
        Try
            If Int_Row >= 0 Then
                Select Case DataGridView_Attributs.Columns(Int_column).Name
                    Case "DRANERO-HANDLE", "DRANERO-NOM_BLOC"
                        Exit Sub
                End Select
                Dim str_Handle_Ent As String = CStr(DataGridView_Attributs.Item("DRANERO-HANDLE", Int_Row).Value)
                Select Case DataGridView_Attributs.Columns(Int_column).Name
                    Case "DRANERO-POSITION_X"
                        If IsNumeric(DataGridView_Attributs.Item("DRANERO-POSITION_X", Int_Row).Value) Then
                            Dim class_texte As New Class_Attributs
                            ' Only the X slot carries a value. A non-numeric entry restores the
                            ' saved text instead.
                            class_texte.TEXTE_Modification_Informations(db, str_Handle_Ent, CDbl(DataGridView_Attributs.Item("DRANERO-POSITION_X", Int_Row).Value), 0, 0, Nothing, Nothing)
                        Else
                            DataGridView_Attributs.Item(Int_column, Int_Row).Value = str_Attributs_value_save_temp
                        End If
                    Case "DRANERO-POSITION_Y"
                        If IsNumeric(DataGridView_Attributs.Item("DRANERO-POSITION_Y", Int_Row).Value) Then
                            Dim class_texte As New Class_Attributs
                            class_texte.TEXTE_Modification_Informations(db, str_Handle_Ent, 0, CDbl(DataGridView_Attributs.Item("DRANERO-POSITION_Y", Int_Row).Value), 0, Nothing, Nothing)
                        Else
                            DataGridView_Attributs.Item(Int_column, Int_Row).Value = str_Attributs_value_save_temp
                        End If
                    Case "DRANERO-COULEUR"
                        Dim class_texte As New Class_Attributs
                        ' The colour index comes from the value as typed, before it is
                        ' upper-cased.
                        Dim str_Int_Color As String = Color_Index(DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value)
                        Try
                            If DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value <> DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value.ToString.ToUpper Then DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value = DataGridView_Attributs.Item("DRANERO-COULEUR", Int_Row).Value.ToString.ToUpper
                        Catch
                        End Try
                        If IsNumeric(str_Int_Color) = True Then
                            class_texte.TEXTE_Modification_Informations(db, str_Handle_Ent, 0, 0, CInt(str_Int_Color), Nothing, Nothing)
                        Else
                            DataGridView_Attributs.Item(Int_column, Int_Row).Value = str_Attributs_value_save_temp
                        End If
                    Case "DRANERO-LAYER"
                        Dim class_texte As New Class_Attributs
                        ' Write first, then check the layer. A False result only restores the grid
                        ' cell.
                        class_texte.TEXTE_Modification_Informations(db, str_Handle_Ent, 0, 0, 0, DataGridView_Attributs.Item("DRANERO-LAYER", Int_Row).Value, Nothing)
                        If Bool_test_layer(db, DataGridView_Attributs.Item("DRANERO-LAYER", Int_Row).Value) = False Then
                            DataGridView_Attributs.Item("DRANERO-LAYER", Int_Row).Value = str_Attributs_value_save_temp
                        End If
                    Case "TEXTE"
                        Dim class_texte As New Class_Attributs
                        ' The edited text is passed in the last slot, with zeros and Nothing in
                        ' the position, colour and layer slots.
                        class_texte.TEXTE_Modification_Informations(db, str_Handle_Ent, 0, 0, 0, Nothing, DataGridView_Attributs.Item(DataGridView_Attributs.Columns(Int_column).Name, Int_Row).Value)
                    Case Else
                        ' Any other column is cleared in the grid and does not reach the drawing.
                        DataGridView_Attributs.Item(DataGridView_Attributs.Columns(Int_column).Name, Int_Row).Value = ""
                End Select
            End If
        Catch ex As Teigha.Runtime.Exception
            ' Restores the pre-edit value when the drawing library throws during any of the writes
            ' above.
            DataGridView_Attributs.Item(Int_column, Int_Row).Value = str_Attributs_value_save_temp
        End Try
    End Sub

End Class
