Imports Teigha.DatabaseServices

''' <summary>
''' Saves DWG1 or DWG2 in the chosen DWG version, in its own file or under the given name (with #VARIABLE#).
''' </summary>
Public Class Dialog_Version_DWG
    ''' <summary>
    ''' Settings are stored as the tag, DWG choice, version name and target file.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_DWG.Text, ComboBox_version.Text, TextBox_fichier.Text)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        ComboBox_version.Text = Lignes(2)
        TextBox_fichier.Text = Lignes(3)
    End Sub

    Public Function Play() As Boolean
        Dim DWG As Database = DWG_choisi(ComboBox_DWG.Text)
        Dim Version As DwgVersion
        Dim Str_erreur As String = ""
        Dim Str_fichier As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_fichier.Text)
        ' The text must parse as a DwgVersion member name, such as "Newest", which Load fills into
        ' the combo.
        If Not [Enum].TryParse(ComboBox_version.Text, Version) Then Str_erreur = "Version inconnue : " & ComboBox_version.Text
        ' A DWG error overwrites an earlier version error, so only the last one is shown.
        If DWG Is Nothing Then
            Str_erreur = "Aucun fichier " & ComboBox_DWG.Text & " ouvert"
        ElseIf Str_fichier = "" Then
            ' An empty target means the drawing's own file, so it is overwritten in place; a
            ' drawing with no file name is refused.
            Str_fichier = DWG.Filename
            If Str_fichier = "" Then Str_erreur = "Aucun nom de fichier"
        End If
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        ' The original version is read before SaveAs so the message can show "old -> new".
        Dim Str_version_origine As String = DWG.OriginalFileVersion.ToString
        Try
            ' An exception from SaveAs is reported with its message, and the run returns False.
            DWG.SaveAs(Str_fichier, Version)
        Catch ex As Exception
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Erreur sauvegarde " & Str_fichier & " : " & ex.Message, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End Try
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & Str_version_origine & " -> " & Version.ToString & " : " & Str_fichier, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    Private Sub Dialog_Version_DWG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The version names are added only once, and Newest is shown only when no saved version
        ' was restored.
        If ComboBox_version.Items.Count = 0 Then ComboBox_version.Items.AddRange([Enum].GetNames(GetType(DwgVersion)))
        If ComboBox_version.Text = "" Then ComboBox_version.Text = DwgVersion.Newest.ToString
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Creer_save()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
