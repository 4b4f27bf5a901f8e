' Moves attribute data between the form's DataGridView grids and Excel workbooks, in both
' directions. Each public method first settles on a workbook path, either through a file dialog
' and a Yes/No confirmation or from the folder of the drawing named in the grid's first row, and
' records the outcome in a single bool_continue flag or an early Exit Sub. The chosen path is kept
' in the FileName of the dialogs on Form_DRANERO_BrasaNix, so those dialogs carry state from the
' path step to the work step and are shared with the rest of the form. The export, update and
' macro methods check Class_Outils.FileInUse before touching the file, then do the Excel work
' through a short-lived Class_DRANERO_Excel inside a Class_DRANERO_Teigha Using block, catching
' only Teigha.Runtime.Exception. The macro methods copy a template workbook, write one or both
' grids into it, can read sheets back into the grids, and end with a forced garbage collection.
Imports Teigha.Runtime
Imports System.Data.SqlClient
Imports DWGdirect
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices

Partial Public Class Class_Attributs : Implements IDisposable


    ''' <summary>
    ''' Fills DataGridView_BD from sheet "BD_DRANERO". With bool_afficher_fenetre_import_excel
    ''' True, the user picks and confirms the file. Otherwise the path is the folder of the drawing
    ''' named in the grid's first row plus "DRANERO EXPORT EXCEL.xlsx". An empty grid with no
    ''' dialog imports nothing.
    ''' </summary>
    Public Sub BD_DATAGRIDVIEW_IMPORT_excel(ByRef DataGridView_BD As DataGridView, ByVal bool_afficher_fenetre_import_excel As Boolean)

        ' Holds only the drawing's folder; the full path lives in
        ' OpenFileDialog_Excel_XLSX.FileName, which the import step at the end reads.
        Dim STR_fichier_excel = ""
        Dim bool_continue As Boolean = False

        If bool_afficher_fenetre_import_excel Then

            ' Cancel on the dialog and No on the confirmation both leave bool_continue False, so
            ' the method ends with the cancellation message.
            Form_DRANERO_BrasaNix.OpenFileDialog_Excel_XLSX.InitialDirectory = Form_DRANERO_BrasaNix.STR_InitialDIRECTION()
            If Form_DRANERO_BrasaNix.OpenFileDialog_Excel_XLSX.ShowDialog() = DialogResult.OK Then

                If MsgBox(" Confirmer l'IMPORTATION du fichier : " & Form_DRANERO_BrasaNix.OpenFileDialog_Excel_XLSX.FileName, MsgBoxStyle.YesNo, "IMPORTATION") = MsgBoxResult.Yes Then
                    bool_continue = True
                End If

            End If

        Else

            If DataGridView_BD.Rows.Count > 0 Then
                ' Only the first row's "DRANERO-DWG" cell decides which drawing's folder is used.
                ' Any value other than "DWG 1" or "DWG 2" leaves bool_continue False, and the
                ' import reports cancellation.
                If DataGridView_BD("DRANERO-DWG", 0).Value = "DWG 1" Then
                    ' VB comparisons are left-associative, so this reads as (DWG1 = Nothing) =
                    ' False and the block runs only when DWG1 is set; otherwise nothing is logged
                    ' here and the cancellation message follows.
                    If Form_DRANERO_BrasaNix.DWG1 = Nothing = False Then

                        ' Example: a drawing at X:\P\plan.dwg gives the folder X:\P, so the
                        ' workbook looked for is X:\P\DRANERO EXPORT EXCEL.xlsx.
                        STR_fichier_excel = System.IO.Path.GetDirectoryName(Form_DRANERO_BrasaNix.DWG1.Filename)
                        Form_DRANERO_BrasaNix.OpenFileDialog_Excel_XLSX.FileName = STR_fichier_excel & "\DRANERO EXPORT EXCEL.xlsx"

                        ' Import needs the workbook to exist already; a missing file logs its path
                        ' in red and leaves bool_continue False.
                        If System.IO.File.Exists(Form_DRANERO_BrasaNix.OpenFileDialog_Excel_XLSX.FileName) = True Then
                            bool_continue = True
                        Else
                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Le fichier n'existe pas :  " & STR_fichier_excel & "\DRANERO EXPORT EXCEL.xlsx", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                        End If

                    End If

                End If

                ' A separate If rather than ElseIf, but the cell can equal only one of the two
                ' strings, so at most one branch sets the path.
                If DataGridView_BD("DRANERO-DWG", 0).Value = "DWG 2" Then
                    If Form_DRANERO_BrasaNix.DWG2 = Nothing = False Then

                        STR_fichier_excel = System.IO.Path.GetDirectoryName(Form_DRANERO_BrasaNix.DWG2.Filename)
                        Form_DRANERO_BrasaNix.OpenFileDialog_Excel_XLSX.FileName = STR_fichier_excel & "\DRANERO EXPORT EXCEL.xlsx"

                        If System.IO.File.Exists(Form_DRANERO_BrasaNix.OpenFileDialog_Excel_XLSX.FileName) = True Then
                            bool_continue = True
                        Else
                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Le fichier n'existe pas :  " & STR_fichier_excel & "\DRANERO EXPORT EXCEL.xlsx", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                        End If

                    End If

                End If
            End If

        End If

        If bool_continue Then

            ' The logged path is the dialog's FileName, whether the user picked it or a branch
            ' above built it.
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Import excel " & Form_DRANERO_BrasaNix.OpenFileDialog_Excel_XLSX.FileName, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

            ' The Using disposes the Excel helper as soon as the import returns, including when it
            ' throws.
            Using Excel_I_DWG As New Class_DRANERO_Excel
                Excel_I_DWG.Importer_ATTRIBUTS_depuis_excel(DataGridView_BD, Form_DRANERO_BrasaNix.OpenFileDialog_Excel_XLSX.FileName, "BD_DRANERO")
            End Using

            DataGridView_BD.AutoResizeColumns()
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importation Excel terminée", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Else
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importation annulée", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        End If

    End Sub

    ''' <summary>
    ''' Writes the grid to a workbook, choosing the path in the same two ways as the import, except
    ''' that the automatic path is accepted without any File.Exists check.
    ''' </summary>
    Public Sub BD_DATAGRIDVIEW_EXPORT_excel(ByVal DataGridView_BD As DataGridView, ByVal bool_afficher_fenetre_save_excel As Boolean)

        Dim STR_fichier_excel = ""
        Dim bool_continue As Boolean = False

        If bool_afficher_fenetre_save_excel Then

            Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.InitialDirectory = Form_DRANERO_BrasaNix.STR_InitialDIRECTION()
            If Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.ShowDialog() = DialogResult.OK Then

                If MsgBox("Confirmer l'EXPORTATION des attributs vers le fichier : " & Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.FileName, MsgBoxStyle.YesNo, "EXPORTATION") = MsgBoxResult.Yes Then
                    bool_continue = True
                End If

            End If

        Else

            If DataGridView_BD.Rows.Count > 0 Then
                ' Same first-row rule as the import: only "DWG 1" or "DWG 2" with a loaded drawing
                ' yields a path; anything else cancels.
                If DataGridView_BD("DRANERO-DWG", 0).Value = "DWG 1" Then
                    If Form_DRANERO_BrasaNix.DWG1 = Nothing = False Then

                        STR_fichier_excel = System.IO.Path.GetDirectoryName(Form_DRANERO_BrasaNix.DWG1.Filename)
                        Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.FileName = STR_fichier_excel & "\DRANERO EXPORT EXCEL.xlsx"
                        ' No existence test here, unlike the import, since this branch only
                        ' prepares the target that the export writes.
                        bool_continue = True

                    End If

                End If

                If DataGridView_BD("DRANERO-DWG", 0).Value = "DWG 2" Then
                    If Form_DRANERO_BrasaNix.DWG2 = Nothing = False Then

                        STR_fichier_excel = System.IO.Path.GetDirectoryName(Form_DRANERO_BrasaNix.DWG2.Filename)
                        Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.FileName = STR_fichier_excel & "\DRANERO EXPORT EXCEL.xlsx"
                        bool_continue = True
                    End If

                End If
            End If

        End If

        If bool_continue Then

            Dim MyClass_Outils As New Class_Outils
            ' When FileInUse returns True, nothing is written and the user gets both a message box
            ' and a red status line.
            Dim restult_filel_inuse = MyClass_Outils.FileInUse(Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.FileName)

            If restult_filel_inuse = False Then

                Try
                    ' The Teigha object is not referenced inside the block; only its construction
                    ' and disposal bracket the Excel write.
                    Using form_Acces_teigha As New Class_DRANERO_Teigha

                        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Export excel " & Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.FileName, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

                        Using Excel_X_DWG As New Class_DRANERO_Excel
                            Excel_X_DWG.Liste_Attribut_dans_excel(DataGridView_BD, Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.FileName)
                        End Using
                        ' Columns are resized after the helper has been disposed but while still
                        ' inside the Teigha block.
                        DataGridView_BD.AutoResizeColumns()

                    End Using

                    ' Opens the workbook with the program the shell associates with the file;
                    ' reached only when the write did not throw.
                    System.Diagnostics.Process.Start(Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.FileName)

                Catch ex As Teigha.Runtime.Exception
                    ' Only Teigha.Runtime.Exception is caught here; any other exception from the
                    ' write or from Process.Start reaches the caller.
                    MsgBox("Erreur lors de la création du fichier " & vbCrLf & ex.Message, MsgBoxStyle.Information, "DRANERO-BrasaNix")
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Erreur lors de la création du fichier " & vbCrLf & ex.Message, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                End Try

            Else
                MsgBox("Fichier en cours d'utilisation", MsgBoxStyle.Information, "DRANERO-BrasaNix")
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Fichier en cours d'utilisation", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            End If
        Else
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importation annulée", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        End If


    End Sub

    ''' <summary>
    ''' Pushes the grid into an existing workbook chosen through the open dialog; unlike import and
    ''' export there is no automatic path, so the dialog always appears.
    ''' </summary>
    Public Sub BD_DATAGRIDVIEW_MISE_A_JOUR_FICHIER_Excel(ByVal DataGridView_BD As DataGridView)

        Dim bool_continue As Boolean = False


        Form_DRANERO_BrasaNix.OpenFileDialog_Excel_XLSX.InitialDirectory = Form_DRANERO_BrasaNix.STR_InitialDIRECTION()
        If Form_DRANERO_BrasaNix.OpenFileDialog_Excel_XLSX.ShowDialog() = DialogResult.OK Then

            If MsgBox(" Confirmer la MISE A JOUR du fichier  : " & Form_DRANERO_BrasaNix.OpenFileDialog_Excel_XLSX.FileName, MsgBoxStyle.YesNo, "MISE A JOUR") = MsgBoxResult.Yes Then
                bool_continue = True
            End If

        End If


        If bool_continue Then

            Dim MyClass_Outils As New Class_Outils
            ' The in-use check runs on the file just picked, before MAJ_Attribut_dans_excel
            ' touches it.
            Dim restult_filel_inuse = MyClass_Outils.FileInUse(Form_DRANERO_BrasaNix.OpenFileDialog_Excel_XLSX.FileName)

            If restult_filel_inuse = False Then

                Try
                    Using form_Acces_teigha As New Class_DRANERO_Teigha

                        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("MISE A JOUR EXCEL  " & Form_DRANERO_BrasaNix.OpenFileDialog_Excel_XLSX.FileName, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

                        Using Excel_X_DWG As New Class_DRANERO_Excel
                            Excel_X_DWG.MAJ_Attribut_dans_excel(DataGridView_BD, Form_DRANERO_BrasaNix.OpenFileDialog_Excel_XLSX.FileName)
                        End Using
                        DataGridView_BD.AutoResizeColumns()

                    End Using

                    ' Opens the updated workbook only if MAJ_Attribut_dans_excel returned without
                    ' throwing.
                    System.Diagnostics.Process.Start(Form_DRANERO_BrasaNix.OpenFileDialog_Excel_XLSX.FileName)

                Catch ex As Teigha.Runtime.Exception
                    MsgBox("Erreur lors de la création du fichier " & vbCrLf & ex.Message, MsgBoxStyle.Information, "DRANERO-BrasaNix")
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Erreur lors de la création du fichier " & vbCrLf & ex.Message, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                End Try

            Else
                MsgBox("Fichier en cours d'utilisation", MsgBoxStyle.Information, "DRANERO-BrasaNix")
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Fichier en cours d'utilisation", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            End If
        Else
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importation annulée", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        End If


    End Sub

    ''' <summary>
    ''' Copies a macro template chosen in Dialog_selectionner_VBA to a file chosen in the save
    ''' dialog, writes the selected grids into it, then reads sheets BD1 and BD2 back into the
    ''' grids.
    ''' </summary>
    Public Sub BD_DATAGRIDVIEW_EXPORT_excel_Pour_MACRO(bool_export_bd1 As Boolean, bool_export_bd2 As Boolean, Str_Adresse_excel_MODEL As String, Str_Nom_macro As String)

        Dim STR_Nom_et_Chemin_Fichier_Destination As String = ""
        Dim Dialog_selectionner_VBA As New Dialog_selectionner_VBA

        ' Cancel here ends the method without any message and without touching files.
        If Dialog_selectionner_VBA.ShowDialog() = DialogResult.OK Then

            Dim mon_fichier_ini As New Class_Fichier_Ini
            ' The template path is the plugin folder plus "\$-VBA\" plus the first checked macro,
            ' so at least one item must be checked; if several are, only index 0 is used.
            Str_Adresse_excel_MODEL = mon_fichier_ini.Path_Myplugin() & "\$-VBA\" & Dialog_selectionner_VBA.CheckedListBox_liste_MACRO.CheckedItems(0)

            Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX_MACRO.InitialDirectory = Form_DRANERO_BrasaNix.STR_InitialDIRECTION()
            ' Cancel or No exits before any copy, so the destination file is left untouched.
            If Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX_MACRO.ShowDialog() = DialogResult.OK Then
                If MsgBox("Confirmer l'EXPORTATION des attributs vers le fichier : " & Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX_MACRO.FileName, MsgBoxStyle.YesNo, "EXPORTATION") = MsgBoxResult.Yes Then
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            STR_Nom_et_Chemin_Fichier_Destination = Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX_MACRO.FileName

            Dim MyClass_Outils As New Class_Outils
            ' FileCopy overwrites the destination with the template; any copy exception is
            ' reported as the file being in use and ends the method.
            Dim restult_filel_inuse = MyClass_Outils.FileInUse(STR_Nom_et_Chemin_Fichier_Destination)

            If restult_filel_inuse = False Then

                Try
                    FileSystem.FileCopy(Str_Adresse_excel_MODEL, STR_Nom_et_Chemin_Fichier_Destination)
                Catch ex As System.Exception
                    MsgBox("Erreur copie fichier excel, fichier en cours d'utilisation", MsgBoxStyle.Information, "DRANERO-BrasaNix")
                    Exit Sub
                End Try
            Else
                MsgBox("Fichier en cours d'utilisation", MsgBoxStyle.Information, "DRANERO-BrasaNix")
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Fichier en cours d'utilisation", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                Exit Sub
            End If

            Try
                Using form_Acces_teigha As New Class_DRANERO_Teigha

                    ' The three tests are mutually exclusive, and a grid that is not selected is
                    ' passed as Nothing; with both flags False no write happens.
                    If bool_export_bd1 = True And bool_export_bd2 = True Then
                        Using Excel_X_DWG As New Class_DRANERO_Excel
                            Excel_X_DWG.Liste_Attribut_dans_excel_les_deux_BD(Form_DRANERO_BrasaNix.DataGridView_BD1, Form_DRANERO_BrasaNix.DataGridView_BD2, STR_Nom_et_Chemin_Fichier_Destination, Str_Nom_macro)
                        End Using
                    End If

                    If bool_export_bd1 = True And bool_export_bd2 = False Then
                        Using Excel_X_DWG As New Class_DRANERO_Excel
                            Excel_X_DWG.Liste_Attribut_dans_excel_les_deux_BD(Form_DRANERO_BrasaNix.DataGridView_BD1, Nothing, STR_Nom_et_Chemin_Fichier_Destination, Str_Nom_macro)
                        End Using
                    End If

                    If bool_export_bd1 = False And bool_export_bd2 = True Then
                        Using Excel_X_DWG As New Class_DRANERO_Excel
                            Excel_X_DWG.Liste_Attribut_dans_excel_les_deux_BD(Nothing, Form_DRANERO_BrasaNix.DataGridView_BD2, STR_Nom_et_Chemin_Fichier_Destination, Str_Nom_macro)
                        End Using
                    End If

                    ' The read-back must follow the write, since it reads sheets "BD1" and "BD2"
                    ' from the workbook just filled; it reuses the export flags, so only grids
                    ' that were written are refreshed.
                    If bool_export_bd1 = True Then
                        Using Excel_X_DWG As New Class_DRANERO_Excel
                            Excel_X_DWG.Importer_ATTRIBUTS_depuis_excel(Form_DRANERO_BrasaNix.DataGridView_BD1, STR_Nom_et_Chemin_Fichier_Destination, "BD1")
                        End Using
                    End If

                    If bool_export_bd2 = True Then
                        Using Excel_X_DWG As New Class_DRANERO_Excel
                            Excel_X_DWG.Importer_ATTRIBUTS_depuis_excel(Form_DRANERO_BrasaNix.DataGridView_BD2, STR_Nom_et_Chemin_Fichier_Destination, "BD2")
                        End Using
                    End If

                End Using

            Catch ex As Teigha.Runtime.Exception
                MsgBox("Erreur lors de la création du fichier " & vbCrLf & ex.Message, MsgBoxStyle.Information, "DRANERO-BrasaNix")
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Erreur lors de la création du fichier " & vbCrLf & ex.Message, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            End Try

            ' Runs whether or not the Teigha block threw: it forces a full collection, then blocks
            ' until pending finalizers have run, and swallows any exception.
            Try
                System.GC.Collect()
                System.GC.WaitForPendingFinalizers()
            Catch
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Same template-to-workbook flow as the macro export but with no dialogs: the caller supplies
    ''' the template, the destination and the macro name, and separate flags decide re-import,
    ''' opening and deletion.
    ''' </summary>
    Public Sub EXECUTER_MACRO_PLUGINS(ByVal bool_export_bd1 As Boolean _
                                      , ByVal bool_export_bd2 As Boolean _
                                      , ByVal Str_Adresse_excel_MODEL_VBA As String _
                                      , ByVal Str_adresse_Destination_MODEL_VBA As String _
                                      , ByVal Str_Nom_macro As String _
                                      , ByVal bool_reimporter_att_DWG1 As Boolean _
                                      , ByVal bool_reimporter_att_DWG2 As Boolean _
                                      , ByVal bool_supprimer_vba As Boolean _
                                      , ByVal bool_ouvrir_vba_excel As Boolean)

        Dim MyClass_Outils As New Class_Outils
        ' The in-use check is on the destination, which the template copy is about to overwrite.
        Dim restult_filel_inuse = MyClass_Outils.FileInUse(Str_adresse_Destination_MODEL_VBA)

        If restult_filel_inuse = False Then

            Try
                ' Any copy failure shows a message and returns before the Teigha block, so the
                ' grids and the destination are not touched further.
                FileSystem.FileCopy(Str_Adresse_excel_MODEL_VBA, Str_adresse_Destination_MODEL_VBA)
            Catch ex As System.Exception
                MsgBox("Erreur copie fichier exel, fichier en cours d'utilisation", MsgBoxStyle.Information, "DRANERO-BrasaNix")
                Exit Sub
            End Try

        Else

            MsgBox("Fichier en cours Excel VBA d'utilisation" & vbCrLf & Str_adresse_Destination_MODEL_VBA, MsgBoxStyle.Information, "DRANERO-BrasaNix")
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Fichier en cours d'utilisation", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Exit Sub

        End If

        Try
            Using form_Acces_teigha As New Class_DRANERO_Teigha

                ' Exactly one of these three blocks runs unless both export flags are False, in
                ' which case the copied template is left as it is.
                If bool_export_bd1 = True And bool_export_bd2 = True Then
                    Using Excel_X_DWG_VBA As New Class_DRANERO_Excel
                        Excel_X_DWG_VBA.Liste_Attribut_dans_excel_les_deux_BD(Form_DRANERO_BrasaNix.DataGridView_BD1, Form_DRANERO_BrasaNix.DataGridView_BD2, Str_adresse_Destination_MODEL_VBA, Str_Nom_macro)
                    End Using
                End If

                If bool_export_bd1 = True And bool_export_bd2 = False Then
                    Using Excel_X_DWG_VBA As New Class_DRANERO_Excel
                        Excel_X_DWG_VBA.Liste_Attribut_dans_excel_les_deux_BD(Form_DRANERO_BrasaNix.DataGridView_BD1, Nothing, Str_adresse_Destination_MODEL_VBA, Str_Nom_macro)
                    End Using
                End If

                If bool_export_bd1 = False And bool_export_bd2 = True Then
                    Using Excel_X_DWG_VBA As New Class_DRANERO_Excel
                        Excel_X_DWG_VBA.Liste_Attribut_dans_excel_les_deux_BD(Nothing, Form_DRANERO_BrasaNix.DataGridView_BD2, Str_adresse_Destination_MODEL_VBA, Str_Nom_macro)
                    End Using
                End If

                ' Re-import flags are independent of the export flags, so a grid can be refreshed
                ' from a sheet this call did not write.
                If bool_reimporter_att_DWG1 = True Then
                    Using Excel_I_DWG As New Class_DRANERO_Excel
                        Excel_I_DWG.Importer_ATTRIBUTS_depuis_excel(Form_DRANERO_BrasaNix.DataGridView_BD1, Str_adresse_Destination_MODEL_VBA, "BD1")
                    End Using
                End If

                If bool_reimporter_att_DWG2 = True Then
                    Using Excel_I_DWG As New Class_DRANERO_Excel
                        Excel_I_DWG.Importer_ATTRIBUTS_depuis_excel(Form_DRANERO_BrasaNix.DataGridView_BD2, Str_adresse_Destination_MODEL_VBA, "BD2")
                    End Using
                End If

                ' Opening takes precedence: with bool_ouvrir_vba_excel True the file is kept even
                ' if bool_supprimer_vba is True. Deletion comes after the re-imports, so they read
                ' the file before it goes.
                If bool_ouvrir_vba_excel = True Then
                    System.Diagnostics.Process.Start(Str_adresse_Destination_MODEL_VBA)
                Else
                    If bool_supprimer_vba = True Then
                        ' A delete failure is a System.IO exception, not a Teigha one, so the
                        ' Catch below does not handle it.
                        System.IO.File.Delete(Str_adresse_Destination_MODEL_VBA)
                    End If
                End If

            End Using

        Catch ex As Teigha.Runtime.Exception
            MsgBox("Erreur lors de la création du fichier " & vbCrLf & ex.Message, MsgBoxStyle.Information, "DRANERO-BrasaNix")
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Erreur lors de la création du fichier " & vbCrLf & ex.Message, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        End Try

        ' Forced collection and finalizer wait, reached whether or not the Teigha block threw; any
        ' exception it raises is ignored.
        Try
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
        Catch
        End Try

    End Sub

End Class
