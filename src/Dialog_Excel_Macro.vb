''' <summary>
''' Copies a macro workbook, writes BD 1 / BD 2 into its sheets BD1 / BD2, runs the macro and reads
''' the sheets back into the grids, through Class_Attributs.EXECUTER_MACRO_PLUGINS.
''' </summary>
Public Class Dialog_Excel_Macro
    ''' <summary>
    ''' Holds the dialog's settings as text, one value per line; Creer_save fills it when OK is
    ''' pressed and Load_save reads the same layout back.
    ''' </summary>
    Public Str_save As String

    ''' <summary>
    ''' Writes a version tag and then eight fields in a fixed order; the Booleans become "True" or
    ''' "False" through string concatenation.
    ''' </summary>
    Private Sub Creer_save()
        Str_save = "V0.1"
        Str_save = Str_save & vbCrLf & TextBox_fichier_macro.Text
        Str_save = Str_save & vbCrLf & TextBox_Nom_Macro.Text
        Str_save = Str_save & vbCrLf & TextBox_fichier_destination.Text
        Str_save = Str_save & vbCrLf & CheckBox_exporter_BD1.Checked
        Str_save = Str_save & vbCrLf & CheckBox_exporter_BD2.Checked
        Str_save = Str_save & vbCrLf & CheckBox_reimporter.Checked
        Str_save = Str_save & vbCrLf & CheckBox_ouvrir_excel.Checked
        Str_save = Str_save & vbCrLf & CheckBox_supprimer_excel.Checked
    End Sub

    ''' <summary>
    ''' Reads by position, so the field order must match Creer_save; index 0, the version tag, is
    ''' skipped. With On Error Resume Next, a missing line or a text that is not a Boolean skips
    ''' only that field, and its control keeps its current value.
    ''' </summary>
    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        If Str_valeur_save = Nothing Then Exit Sub
        Dim strTexte() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        TextBox_fichier_macro.Text = strTexte(1)
        TextBox_Nom_Macro.Text = strTexte(2)
        TextBox_fichier_destination.Text = strTexte(3)
        ' The line's text is converted to a Boolean implicitly, so the "True"/"False" written by
        ' Creer_save round-trips.
        CheckBox_exporter_BD1.Checked = strTexte(4)
        CheckBox_exporter_BD2.Checked = strTexte(5)
        CheckBox_reimporter.Checked = strTexte(6)
        CheckBox_ouvrir_excel.Checked = strTexte(7)
        CheckBox_supprimer_excel.Checked = strTexte(8)
    End Sub

    Public Function Play() As Boolean
        ' The model path, destination and macro name each go through
        ' Str_Convertir_texte_en_variable before they are checked or used.
        Dim Str_modele As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_fichier_macro.Text)
        Dim Str_destination As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_fichier_destination.Text)
        ' Without a destination, the workbook is placed next to the open DWG 1 with its extension
        ' changed; for example, plan.dwg gives plan.xlsm.
        If Str_destination = "" AndAlso Form_DRANERO_BrasaNix.DWG1 IsNot Nothing Then
            Str_destination = System.IO.Path.ChangeExtension(Form_DRANERO_BrasaNix.DWG1.Filename, ".xlsm")
        End If
        Dim Str_macro As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_Nom_Macro.Text)

        ' All checks run before Class_Attributs is created; the first failure is shown in red and
        ' Play returns False.
        Dim Str_erreur As String = Str_Test_Erreur_plugin(Str_modele, Str_destination, Str_macro)
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        Using My_Class_Attributs As New Class_Attributs
            Try
                ' Each re-import flag is ANDed with its export flag, so a sheet is read back only
                ' if it was written.
                My_Class_Attributs.EXECUTER_MACRO_PLUGINS(CheckBox_exporter_BD1.Checked, CheckBox_exporter_BD2.Checked, Str_modele, Str_destination, Str_macro,
                                                          CheckBox_reimporter.Checked And CheckBox_exporter_BD1.Checked, CheckBox_reimporter.Checked And CheckBox_exporter_BD2.Checked,
                                                          CheckBox_supprimer_excel.Checked, CheckBox_ouvrir_excel.Checked)
            Catch ex As System.ComponentModel.Win32Exception
                ' The workbook is written; only handing it to its program failed.
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Ouverture impossible : " & ex.Message, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
            End Try
        End Using
        ' This is also reached after the caught Win32Exception, so Play still reports success. Any
        ' other exception leaves Play after the Using block disposes the object.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & Str_macro & " -> " & Str_destination, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    ''' <summary>
    ''' Returns the message of the first check that fails, in the order written, or "" when every
    ''' check passes.
    ''' </summary>
    Private Function Str_Test_Erreur_plugin(ByVal Str_modele As String, ByVal Str_destination As String, ByVal Str_macro As String) As String
        If Not System.IO.File.Exists(Str_modele) Then Return Me.Text & " - ERREUR - Fichier model excel introuvable " & Str_modele
        If Str_destination = "" Then Return Me.Text & " - ERREUR - Merci d'ouvrir un fichier DWG 1 ou de donner le classeur à créer"
        ' Full paths are compared case-insensitively, so a relative or differently cased spelling
        ' of the model still counts as the same file.
        If String.Equals(System.IO.Path.GetFullPath(Str_modele), System.IO.Path.GetFullPath(Str_destination), StringComparison.OrdinalIgnoreCase) Then
            Return Me.Text & " - ERREUR - Le classeur à créer doit être différent du modèle"
        End If
        If Str_macro = "" Then Return Me.Text & " - ERREUR - Merci de donner le nom de la macro"
        If Not CheckBox_exporter_BD1.Checked And Not CheckBox_exporter_BD2.Checked Then Return Me.Text & " - ERREUR - Merci de choisir BD 1 et/ou BD 2"
        ' A grid with no columns counts as empty.
        If CheckBox_exporter_BD1.Checked And Form_DRANERO_BrasaNix.DataGridView_BD1.Columns.Count = 0 Then Return Me.Text & " - ERREUR - BD 1 est vide"
        If CheckBox_exporter_BD2.Checked And Form_DRANERO_BrasaNix.DataGridView_BD2.Columns.Count = 0 Then Return Me.Text & " - ERREUR - BD 2 est vide"
        Return ""
    End Function

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' Str_save is rebuilt only here; Cancel leaves it at its previous value.
        Creer_save()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
