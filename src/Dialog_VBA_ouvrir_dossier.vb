' Configures and runs a plugin that reads block attributes from one or two open drawings into the
' main form's grids. It then fills an Excel macro workbook from those attributes and can save the
' drawings afterwards. Creer_save turns the dialog's settings into line-based text, and Load_save
' restores them from the same layout, so both methods must keep the same field order. Play is the
' entry point: it validates through Str_Test_Erreur_plugin, then either shows the dialog to edit
' and store the plugin or runs the import, macro and save steps directly. Drawings, grids, path
' expansion and plugin storage all live on Form_DRANERO_BrasaNix, which this dialog reads and
' writes as shared state.
Imports Teigha.DatabaseServices
Imports Teigha.Runtime

Imports System.Windows.Forms
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Public Class Dialog_VBA_ouvrir_dossier


 
    Dim DWG_TEMP As Teigha.DatabaseServices.Database
    Dim lm_TEMP As LayoutManager
    ''' <summary>
    ''' Holds the last text built by Creer_save; Play and OK_Button_Click hand it to the main form
    ''' to store the plugin, and Load_save expects the same layout back.
    ''' </summary>
    Public Str_save As String
    ''' <summary>
    ''' Builds the settings text. Index 0 is the "V0.1" tag, indices 1 to 17 are fixed fields
    ''' written as True/False or raw text, and each later line is a checked item prefixed with
    ''' #DWG1#, #DWG2# or #MAC#. For example, two checked DWG1 blocks and one checked macro give 21
    ''' lines. Any reordering here must be mirrored in Load_save's indices.
    ''' </summary>
    Private Sub Creer_save()
        Str_save = "V0.1"
        Str_save = Str_save & vbCrLf & RadioButton_exporter_attribut.Checked
        Str_save = Str_save & vbCrLf & CheckBox_utiliser_deuxieme_DWG.Checked
        Str_save = Str_save & vbCrLf & CheckBox_importer_groupe.Checked
        Str_save = Str_save & vbCrLf & CheckBox_importer_blocs_dynamiques.Checked
        Str_save = Str_save & vbCrLf & TextBox_path_excel.Text
        Str_save = Str_save & vbCrLf & TextBox_Nom_Macro.Text
        Str_save = Str_save & vbCrLf & CheckBox_reimporter_DWG1.Checked
        Str_save = Str_save & vbCrLf & CheckBox_reimporter_DWG2.Checked
        Str_save = Str_save & vbCrLf & CheckBox_ouvrir_VBA_Excel.Checked
        Str_save = Str_save & vbCrLf & CheckBox_supprimer_VBA_Excel.Checked
        Str_save = Str_save & vbCrLf & RadioButton_ouvrir_fichier_Excel.Checked
        Str_save = Str_save & vbCrLf & RadioButton_excel_comme_le_dwg.Checked
        Str_save = Str_save & vbCrLf & RadioButton_afficher_une_fenetre.Checked
        Str_save = Str_save & vbCrLf & CheckBox_save_dwg1.Checked
        Str_save = Str_save & vbCrLf & CheckBox_save_dwg2.Checked
        Str_save = Str_save & vbCrLf & CheckBox_message_save.Checked
        Str_save = Str_save & vbCrLf & CheckBox_afficher_creer_plugins.Checked
        ' Only checked items are written, so an unchecked list adds no lines and restoring never
        ' has anything to uncheck.
        For i = 0 To CheckedListBox_liste_bloc_DWG1.Items.Count - 1
            If CheckedListBox_liste_bloc_DWG1.GetItemChecked(i) = True Then
                Str_save = Str_save & vbCrLf & "#DWG1#" & CheckedListBox_liste_bloc_DWG1.Items(i)
            End If
        Next
        For i = 0 To CheckedListBox_liste_bloc_DWG2.Items.Count - 1
            If CheckedListBox_liste_bloc_DWG2.GetItemChecked(i) = True Then
                Str_save = Str_save & vbCrLf & "#DWG2#" & CheckedListBox_liste_bloc_DWG2.Items(i)
            End If
        Next
        For i = 0 To CheckedListBox_liste_MACRO.Items.Count - 1
            If CheckedListBox_liste_MACRO.GetItemChecked(i) = True Then
                Str_save = Str_save & vbCrLf & "#MAC#" & CheckedListBox_liste_MACRO.Items(i)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Restores the dialog from text made by Creer_save. Because of On Error Resume Next, a missing
    ''' line or a value that cannot convert to Boolean skips that one assignment and execution
    ''' carries on. A short text is therefore partly restored instead of raising an error.
    ''' </summary>
    Public Sub Load_save(Str_valeur_save As String)
        On Error Resume Next
        Dim DWG_TEMP As Database
        Dim lm_TEMP As LayoutManager

        ' The DWG1 block list is filled before the tagged lines are matched; otherwise no #DWG1#
        ' name would find an item to check.
        If Form_DRANERO_BrasaNix.DWG1 IsNot Nothing Then
            Dim Class_DRANERO_Teigha_ As New Class_DRANERO_Teigha
            Class_DRANERO_Teigha_.Liste_Blocks_BD_dans_Checklistbox(CheckedListBox_liste_bloc_DWG1, Form_DRANERO_BrasaNix.DWG1)
            Class_DRANERO_Teigha_.Dispose()
        End If
        ' The macro list is built from whatever folder text the text box holds at this moment,
        ' before index 5 below restores the saved folder. Lister_MACRO appends, so the caller
        ' clears the list first.
        Lister_MACRO()
        ' A Nothing or empty text skips restoring; only the lists filled above change.
        If Str_valeur_save <> Nothing Then
            If Str_valeur_save <> "" Then

                Dim strTexte() As String
                ' Fields are separated by CR LF, and each field has any line feed removed before
                ' use, so a leftover LF from the separator cannot reach a text box or a Boolean
                ' conversion.
                strTexte = Str_valeur_save.Split(vbCrLf)

                ' Strings such as "True" or "False" are converted implicitly to the Checked
                ' values.
                RadioButton_exporter_attribut.Checked = (strTexte(1).Replace(vbLf, ""))
                CheckBox_utiliser_deuxieme_DWG.Checked = (strTexte(2).Replace(vbLf, ""))
                CheckBox_importer_groupe.Checked = (strTexte(3).Replace(vbLf, ""))
                CheckBox_importer_blocs_dynamiques.Checked = (strTexte(4).Replace(vbLf, ""))
                TextBox_path_excel.Text = strTexte(5).Replace(vbLf, "")
                TextBox_Nom_Macro.Text = strTexte(6).Replace(vbLf, "")
                CheckBox_reimporter_DWG1.Checked = (strTexte(7).Replace(vbLf, ""))
                CheckBox_reimporter_DWG2.Checked = (strTexte(8).Replace(vbLf, ""))
                CheckBox_ouvrir_VBA_Excel.Checked = (strTexte(9).Replace(vbLf, ""))
                CheckBox_supprimer_VBA_Excel.Checked = (strTexte(10).Replace(vbLf, ""))
                RadioButton_ouvrir_fichier_Excel.Checked = (strTexte(11).Replace(vbLf, ""))
                RadioButton_excel_comme_le_dwg.Checked = (strTexte(12).Replace(vbLf, ""))
                RadioButton_afficher_une_fenetre.Checked = (strTexte(13).Replace(vbLf, ""))
                CheckBox_save_dwg1.Checked = (strTexte(14).Replace(vbLf, ""))
                CheckBox_save_dwg2.Checked = (strTexte(15).Replace(vbLf, ""))
                CheckBox_message_save.Checked = (strTexte(16).Replace(vbLf, ""))
                CheckBox_afficher_creer_plugins.Checked = (strTexte(17).Replace(vbLf, ""))

                ' This is called only after index 2 restores the second-drawing option, so the
                ' DWG2 file picker opens only when the saved plugin uses a second drawing. The
                ' DWG2 list is then filled so that #DWG2# lines can match.
                Ouvrir_fichier_dwg_Attribut_fichier_2()
                If Form_DRANERO_BrasaNix.DWG2 IsNot Nothing Then
                    Dim Class_DRANERO_Teigha_ As New Class_DRANERO_Teigha
                    Class_DRANERO_Teigha_.Liste_Blocks_BD_dans_Checklistbox(CheckedListBox_liste_bloc_DWG2, Form_DRANERO_BrasaNix.DWG2)
                    Class_DRANERO_Teigha_.Dispose()
                End If

                ' Starting at 17 rereads the last fixed field, but that line carries no tag, so
                ' none of the three tests match it. Each tag is stripped before the next test.
                ' Every list item whose text equals the remaining name is checked, so duplicate
                ' names are all checked, and names no longer in a list are ignored.
                For i As Integer = 17 To UBound(strTexte)
                    Dim strTemp As String = strTexte(i).Replace(vbLf, "")
                    If strTemp.Contains("#DWG1#") = True Then
                        strTemp = strTemp.Replace("#DWG1#", "")
                        For j As Integer = 0 To CheckedListBox_liste_bloc_DWG1.Items.Count - 1
                            If CheckedListBox_liste_bloc_DWG1.Items(j) = strTemp Then
                                CheckedListBox_liste_bloc_DWG1.SetItemChecked(j, True)
                            End If
                        Next
                    End If
                    If strTemp.Contains("#DWG2#") = True Then
                        strTemp = strTemp.Replace("#DWG2#", "")
                        For j As Integer = 0 To CheckedListBox_liste_bloc_DWG2.Items.Count - 1
                            If CheckedListBox_liste_bloc_DWG2.Items(j) = strTemp Then
                                CheckedListBox_liste_bloc_DWG2.SetItemChecked(j, True)
                            End If
                        Next
                    End If

                    If strTemp.Contains("#MAC#") = True Then
                        strTemp = strTemp.Replace("#MAC#", "")
                        For j As Integer = 0 To CheckedListBox_liste_MACRO.Items.Count - 1
                            If CheckedListBox_liste_MACRO.Items(j) = strTemp Then
                                CheckedListBox_liste_MACRO.SetItemChecked(j, True)
                            End If
                        Next
                    End If

                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns False only when validation fails, after writing the error in red to the main form.
    ''' Every other path returns True, including a cancelled save dialog or a disabled export
    ''' option.
    ''' </summary>
    Public Function Play() As Boolean
        Dim test_play As Boolean = False
        Dim str_erreur As String = Str_Test_Erreur_plugin()
        If str_erreur = "" Then
            test_play = True
        Else
            test_play = False
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return test_play
        End If


        Using class_at As New Class_Attributs

            ' In edit mode the dialog is shown modally and the plugin is saved only on OK; the
            ' import steps are not run on this call.
            If CheckBox_afficher_creer_plugins.Checked = True Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Ouverture créer plugin", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                If Me.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Call Creer_save()
                    Call Form_DRANERO_BrasaNix.Save_plugin_depuis_fonction(Me.Name, Me.Text, Str_save)
                End If
                Return test_play
            End If

            ' When the export option is off, nothing is imported, run or saved.
            If RadioButton_exporter_attribut.Checked = True Then
                ' One import call is made per checked block, each adding that block's model-space
                ' attributes to the first drawing's grid.
                For i As Integer = 0 To CheckedListBox_liste_bloc_DWG1.Items.Count - 1
                    If CheckedListBox_liste_bloc_DWG1.GetItemChecked(i) = True Then
                        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importation Attributs DWG 1", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                        class_at.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(Form_DRANERO_BrasaNix.DataGridView_BD1, Form_DRANERO_BrasaNix.DWG1, CheckedListBox_liste_bloc_DWG1.Items(i), "DWG 1", "")
                    End If
                Next
                If CheckBox_utiliser_deuxieme_DWG.Checked = True Then
                    For i As Integer = 0 To CheckedListBox_liste_bloc_DWG2.Items.Count - 1
                        If CheckedListBox_liste_bloc_DWG2.GetItemChecked(i) = True Then
                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importation Attributs DWG 2", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                            class_at.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DWG2, CheckedListBox_liste_bloc_DWG2.Items(i), "DWG 2", "")
                        End If
                    Next
                End If
                ' Groups, and below them dynamic-block information, are read for the second
                ' drawing before the first, each into its own grid.
                If CheckBox_importer_groupe.Checked = True Then

                    If CheckBox_utiliser_deuxieme_DWG.Checked = True Then
                        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importation Groupe DWG 2", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                        class_at.Importer_Information_groupe(Form_DRANERO_BrasaNix.DWG2, Form_DRANERO_BrasaNix.DataGridView_BD2, True, True)
                    End If

                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importation Groupe DWG 1", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                    class_at.Importer_Information_groupe(Form_DRANERO_BrasaNix.DWG1, Form_DRANERO_BrasaNix.DataGridView_BD1, True, True)
                End If
                If CheckBox_importer_blocs_dynamiques.Checked = True Then
                    If CheckBox_utiliser_deuxieme_DWG.Checked = True Then
                        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importation Information dynamique DWG 2", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                        class_at.Importer_Information_Dynamique(Form_DRANERO_BrasaNix.DWG2, Form_DRANERO_BrasaNix.DataGridView_BD2)
                    End If
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importation Information dynamique DWG 1", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                    class_at.Importer_Information_Dynamique(Form_DRANERO_BrasaNix.DWG1, Form_DRANERO_BrasaNix.DataGridView_BD1)
                End If

                ' The template path is the expanded folder text followed by the file name of the
                ' first checked macro only; Exit For ignores any further checked items. With
                ' folder C:\Macros\ and a.xlsm checked, the path becomes C:\Macros\a.xlsm, which
                ' relies on the trailing backslash added by Button_Parcourir_Excel_Click.
                Dim Str_path_excel As String = TextBox_path_excel.Text
                Str_path_excel = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(Str_path_excel)
                For i As Integer = 0 To CheckedListBox_liste_MACRO.Items.Count - 1
                    If CheckedListBox_liste_MACRO.GetItemChecked(i) = True Then
                        Str_path_excel = Str_path_excel & CheckedListBox_liste_MACRO.Items(i)
                        Exit For
                    End If
                Next

                '------------------------------------------------------'
                ' TYPE DE FICHIER A EXPORTER
                Dim path_excel_vba_choisie As String = ""
                ' Either the user picks and confirms an output file, or the output sits next to
                ' the first drawing with its extension changed; for example, C:\Plans\site.dwg
                ' gives C:\Plans\site.xlsm. Cancelling the picker or the confirmation returns True
                ' before the macro runs and before any drawing is saved.
                If RadioButton_excel_comme_le_dwg.Checked = False Then

                    Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX_MACRO.InitialDirectory = Form_DRANERO_BrasaNix.STR_InitialDIRECTION()
                    If Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX_MACRO.ShowDialog = Windows.Forms.DialogResult.OK Then
                        If MsgBox("Confirmer l'EXPORTATION des attributs vers le fichier : " & Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX_MACRO.FileName, MsgBoxStyle.YesNo, "EXPORTATION") = MsgBoxResult.Yes Then
                            path_excel_vba_choisie = Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX_MACRO.FileName
                        Else
                            Return test_play
                        End If
                    Else
                        Return test_play
                    End If
                Else
                    path_excel_vba_choisie = System.IO.Path.ChangeExtension(Form_DRANERO_BrasaNix.DWG1.Filename, ".xlsm")
                End If
                ' Existence is tested again here. If the file is missing, the macro step is
                ' skipped without a message and the saves below still run.
                If System.IO.File.Exists(Str_path_excel) Then


                    Using Class_Attributs As New Class_Attributs
                        Call Class_Attributs.EXECUTER_MACRO_PLUGINS(True, CheckBox_utiliser_deuxieme_DWG.Checked, Str_path_excel, path_excel_vba_choisie, TextBox_Nom_Macro.Text, CheckBox_reimporter_DWG1.Checked, CheckBox_reimporter_DWG2.Checked, CheckBox_supprimer_VBA_Excel.Checked, CheckBox_ouvrir_VBA_Excel.Checked)
                    End Using

                End If
                ' Each drawing is saved only if its option is set and it is loaded; the message
                ' option is passed to Save_DWG for both drawings.
                If CheckBox_save_dwg1.Checked = True Then
                    If Form_DRANERO_BrasaNix.DWG1 IsNot Nothing Then
                        Form_DRANERO_BrasaNix.Save_DWG(Form_DRANERO_BrasaNix.DWG1, CheckBox_message_save.Checked)
                    End If
                End If
                If CheckBox_save_dwg2.Checked = True Then
                    If Form_DRANERO_BrasaNix.DWG2 IsNot Nothing Then
                        Form_DRANERO_BrasaNix.Save_DWG(Form_DRANERO_BrasaNix.DWG2, CheckBox_message_save.Checked)
                    End If
                End If
            End If
        End Using
        Return test_play
    End Function
    ''' <summary>
    ''' Returns empty text when the plugin can run, or a message whose first line is the dialog
    ''' title. The checks are not exclusive: each later failing check overwrites the message, so
    ''' only the last failure is reported, in the order template file, DWG1, DWG2, DWG1 selection,
    ''' DWG2 selection. For example, a missing template together with no checked DWG1 block reports
    ''' only the selection error. In edit mode nothing is checked.
    ''' </summary>
    Private Function Str_Test_Erreur_plugin() As String
        Dim Str_erreur As String = ""
        If CheckBox_afficher_creer_plugins.Checked = False Then
            Dim Str_path_excel As String = TextBox_path_excel.Text
            Str_path_excel = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(Str_path_excel)

            ' Builds the same path as Play, so validation and execution test the same file.
            For i As Integer = 0 To CheckedListBox_liste_MACRO.Items.Count - 1
                If CheckedListBox_liste_MACRO.GetItemChecked(i) = True Then
                    Str_path_excel = Str_path_excel & CheckedListBox_liste_MACRO.Items(i)
                    Exit For
                End If
            Next
            If System.IO.File.Exists(Str_path_excel) = False Then
                Str_erreur = Me.Text & vbCrLf & Me.Text & " - ERREUR - Fichier model excel introuvable " & Str_path_excel
            End If
            '------------------------------------------------------'

            If Form_DRANERO_BrasaNix.DWG1 Is Nothing Then
                Str_erreur = Me.Text & vbCrLf & Me.Text & " - ERREUR - Merci d'ouvrir un fichier DWG 1"
            End If
            If CheckBox_utiliser_deuxieme_DWG.Checked = True Then
                If Form_DRANERO_BrasaNix.DWG2 Is Nothing Then
                    Str_erreur = Me.Text & vbCrLf & Me.Text & " - ERREUR - Merci d'ouvrir un fichier DWG 2"
                End If
            End If


            If CheckedListBox_liste_bloc_DWG1.CheckedItems.Count = 0 Then
                Str_erreur = Me.Text & vbCrLf & Me.Text & " - ERREUR - Merci de sélectionner des attributs à exporter ( DWG 1 )"
            End If
            If CheckBox_utiliser_deuxieme_DWG.Checked = True Then
                If CheckedListBox_liste_bloc_DWG2.CheckedItems.Count = 0 Then
                    Str_erreur = Me.Text & vbCrLf & Me.Text & " - ERREUR - Merci de sélectionner des attributs à exporter ( DWG 2 )"
                End If
            End If
        End If


        Return Str_erreur
    End Function
    ''' <summary>
    ''' The edit option is cleared before serializing, so a plugin saved here runs its steps
    ''' directly when replayed instead of reopening this dialog.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        CheckBox_afficher_creer_plugins.Checked = False
        Creer_save()
        Form_DRANERO_BrasaNix.Save_AS_plugin_depuis_fonction(Me.Name, Me.Text, Str_save)
    End Sub

    ''' <summary>
    ''' A Cancel result makes the ShowDialog test in Play fail, so nothing is saved.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends the name, not the full path, of each .xlsm file directly inside the expanded folder;
    ''' ToUpper makes the extension test case-insensitive. A missing folder adds nothing, and the
    ''' list is never cleared here.
    ''' </summary>
    Private Sub Lister_MACRO()
        Dim class_fichier_ini As New Class_Fichier_Ini

        Dim str_path_VBA As String = TextBox_path_excel.Text
        str_path_VBA = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(str_path_VBA)
        If System.IO.Directory.Exists(str_path_VBA) = True Then
            Dim theInfo As New System.IO.DirectoryInfo(str_path_VBA)
            If theInfo.Attributes <> -1 Then
                Dim oFiles As System.IO.FileInfo() = theInfo.GetFiles
                For Each oFile As System.IO.FileInfo In oFiles
                    If oFile.Extension.ToUpper = ".XLSM" Then
                        CheckedListBox_liste_MACRO.Items.Add(oFile.Name)
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint

    End Sub

    ''' <summary>
    ''' This also fires while Load_save restores the option, so the DWG2 controls follow the saved
    ''' value; the gray background marks the list as unused.
    ''' </summary>
    Private Sub CheckBox_utiliser_deuxieme_DWG_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_utiliser_deuxieme_DWG.CheckedChanged
        If CheckBox_utiliser_deuxieme_DWG.Checked = True Then


            CheckedListBox_liste_bloc_DWG2.Enabled = True
            CheckedListBox_liste_bloc_DWG2.BackColor = Color.White
            Button_Ouvrir_fichier_DWG2.Enabled = True
        Else

            CheckedListBox_liste_bloc_DWG2.Enabled = False
            CheckedListBox_liste_bloc_DWG2.BackColor = Color.Gray
            Button_Ouvrir_fichier_DWG2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens a file picker only when a second drawing is in use, and loads the chosen file into the
    ''' main form's DWG2 and lm2 through Open_DWG. Cancelling the picker leaves both as they were.
    ''' </summary>
    Private Sub Ouvrir_fichier_dwg_Attribut_fichier_2()
        ' --------------------------------------------------------'
        If CheckBox_utiliser_deuxieme_DWG.Checked = True Then
            Using Class_DRANERO_Teigha_ As New Class_DRANERO_Teigha
                Dim OFD As New OpenFileDialog
                OFD.Filter = "Fichiers DWG(*.dwg)|*.dwg"
                OFD.Title = "Ouvrir le fichier DWG 2"
                If OFD.ShowDialog() = DialogResult.OK Then
                    Class_DRANERO_Teigha_.Open_DWG(Form_DRANERO_BrasaNix.DWG2, OFD.FileName, Form_DRANERO_BrasaNix.lm2, False)
                End If
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Refills the DWG2 block list after the picker closes, whether or not a new file was chosen,
    ''' as long as a second drawing is loaded.
    ''' </summary>
    Private Sub Button_Ouvrir_fichier_DWG2_Click(sender As Object, e As EventArgs) Handles Button_Ouvrir_fichier_DWG2.Click
        Ouvrir_fichier_dwg_Attribut_fichier_2()
        If Form_DRANERO_BrasaNix.DWG2 IsNot Nothing Then
            Using Class_DRANERO_Teigha_ As New Class_DRANERO_Teigha
                Class_DRANERO_Teigha_.Liste_Blocks_BD_dans_Checklistbox(CheckedListBox_liste_bloc_DWG2, Form_DRANERO_BrasaNix.DWG2)
            End Using
        End If
    End Sub

    Private Sub Dialog_VBA_ouvrir_dossier_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button_Parcourir_Excel_Click(sender As Object, e As EventArgs) Handles Button_Parcourir_Excel.Click
        If FolderBrowserDialog_file.ShowDialog() = DialogResult.OK Then
            Dim str_dossier As String = FolderBrowserDialog_file.SelectedPath
            ' A trailing backslash is kept so that a macro file name can be appended directly to
            ' form a full path in Play and Str_Test_Erreur_plugin.
            If Not str_dossier.EndsWith("\") Then str_dossier = str_dossier & "\"
            TextBox_path_excel.Text = str_dossier
        End If
    End Sub

    ''' <summary>
    ''' Reads the "TABLEAU-DEV" table of a chosen plugin file into DataGridView_Dev, then restores
    ''' the dialog from the Column_Save cell of its first row. The macro list is cleared first
    ''' because Lister_MACRO inside Load_save only appends.
    ''' </summary>
    Private Sub Button_open_plugins_Click(sender As Object, e As EventArgs) Handles Button_open_plugins.Click
        Dim Class_lecture_fichier_ As New Class_Fichier_Ini
        OpenFileDialog_DRANERO.InitialDirectory = Class_lecture_fichier_.Path_Myplugin()
        If OpenFileDialog_DRANERO.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim Class_Fichier_Ini_ As Class_Fichier_Ini = New Class_Fichier_Ini()
            Class_Fichier_Ini_.Function_Open_DATAGRDIVEIW_Fichier_DRANERO(OpenFileDialog_DRANERO.FileName, "TABLEAU-DEV", DataGridView_Dev)
            If DataGridView_Dev.Rows.Count > 0 Then
                CheckedListBox_liste_MACRO.Items.Clear()
                Call Load_save(DataGridView_Dev(Column_Save.Index, 0).Value)
            End If
        End If
    End Sub

    Private Sub CheckedListBox_liste_MACRO_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CheckedListBox_liste_MACRO.SelectedIndexChanged

    End Sub

    Private Sub Button_ouvrir_Click(sender As Object, e As EventArgs) Handles Button_ouvrir.Click
        Dim Str_path_excel As String = TextBox_path_excel.Text
        ' The folder text may contain variables, which are expanded the same way as in Play before
        ' the existence test.
        Str_path_excel = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(Str_path_excel)


        ' Opens the resolved folder through the shell, only when that folder exists.
        If System.IO.Directory.Exists(Str_path_excel) Then
            System.Diagnostics.Process.Start(Str_path_excel)
        End If
    End Sub
End Class
