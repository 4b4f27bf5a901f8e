''' <summary>
''' Fills a copy of a user workbook (active sheet) with BD 1 (or BD 2): up to four messages asked at
''' run time, then the rows from a start cell, either chosen columns (A to J) or every column from
''' a given one. The copy is named after DWG 1, or chosen at run time through
''' Class_Attributs.BD_DATAGRIDVIEW_EXPORT_DOCUMENT_VERS_excel.
''' </summary>
Public Class Dialog_Document_Excel
    Public Str_save As String

    ''' <summary>
    ''' The array order is the save format. Inserting a control shifts every later line, so older
    ''' saves would then fill the wrong controls.
    ''' </summary>
    Private Function Les_textes() As Control()
        Return New Control() {ComboBox_BD, TextBox_adresse_excel,
            TextBox_Message_1, ComboBox_Message_Row_1, ComboBox_message_column_1,
            TextBox_Message_2, ComboBox_Message_Row_2, ComboBox_message_column_2,
            TextBox_Message_3, ComboBox_Message_Row_3, ComboBox_message_column_3,
            TextBox_Message_4, ComboBox_Message_Row_4, ComboBox_message_column_4,
            ComboBox_row_debut, ComboBox_column_debut,
            ComboBox_Colonne_A, ComboBox_Colonne_B, ComboBox_Colonne_C, ComboBox_Colonne_D, ComboBox_Colonne_E,
            ComboBox_Colonne_F, ComboBox_Colonne_G, ComboBox_Colonne_H, ComboBox_Colonne_I, ComboBox_Colonne_J,
            ComboBox_Colonne_a_partir_de}
    End Function

    ''' <summary>
    ''' Typed as Object because Checked is read and set late-bound on both the CheckBox and the
    ''' RadioButton entries.
    ''' </summary>
    Private Function Les_cases() As Object()
        Return New Object() {CheckBox_choisir_fichier, RadioButton_faire_correspondre_colonne, RadioButton_all_BD, CheckBox_add_titre}
    End Function

    Private Sub Creer_save()
        Str_save = "V0.1"
        For Each Controle As Control In Les_textes()
            Str_save = Str_save & vbCrLf & Controle.Text
        Next
        For Each Case_a_cocher As Object In Les_cases()
            ' A Boolean concatenates as "True" or "False", which CBool reads back in Load_save.
            Str_save = Str_save & vbCrLf & Case_a_cocher.Checked
        Next
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' A missing or unreadable line only skips its own control. The remaining controls then
        ' keep their current values.
        On Error Resume Next
        ' In VB, comparing a string to Nothing is also true for "", so an empty save loads
        ' nothing.
        If Str_valeur_save = Nothing Then Exit Sub
        Dim strTexte() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ' Starts at 1 to skip the version line.
        Dim i As Integer = 1
        For Each Controle As Control In Les_textes()
            Controle.Text = strTexte(i)
            i += 1
        Next
        For Each Case_a_cocher As Object In Les_cases()
            Case_a_cocher.Checked = CBool(strTexte(i))
            i += 1
        Next
    End Sub

    Private Function BD_choisie() As DataGridView
        ' Any text other than exactly "BD 2" selects BD1.
        If ComboBox_BD.Text = "BD 2" Then Return Form_DRANERO_BrasaNix.DataGridView_BD2
        Return Form_DRANERO_BrasaNix.DataGridView_BD1
    End Function

    Public Function Play() As Boolean
        ' The controls are rewritten in place. The checks below and the export classes, which
        ' receive Me, all read the converted values.
        For Each Controle As Control In Les_textes()
            Controle.Text = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(Controle.Text)
        Next
        ' Every check runs before any file is copied or written.
        Dim Str_erreur As String = Str_Test_Erreur_plugin()
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        ' With a chosen file, all writing is delegated and no copy is made here. Only
        ' Win32Exception is caught, and no success message is shown.
        If CheckBox_choisir_fichier.Checked Then
            Using My_Class_Attributs As New Class_Attributs
                Try
                    My_Class_Attributs.BD_DATAGRIDVIEW_EXPORT_DOCUMENT_VERS_excel(BD_choisie(), Me)
                Catch ex As System.ComponentModel.Win32Exception
                    ' The file is written; only handing it to its program failed.
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Ouverture impossible : " & ex.Message, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                End Try
            End Using
            Return True
        End If

        Dim Str_fichier As String = Str_Fichier_document()
        ' The model is copied over any existing output and then filled, so the model itself is not
        ' changed. The check at the end of Str_Test_Erreur_plugin makes sure the two paths differ.
        My.Computer.FileSystem.CopyFile(TextBox_adresse_excel.Text, Str_fichier, True)
        Using My_Class_DRANERO_Excel As New Class_DRANERO_Excel
            My_Class_DRANERO_Excel.Liste_DOCUMENT_DATAGRIDVIEW_dans_excel(BD_choisie(), Str_fichier, Me)
        End Using
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & ComboBox_BD.Text & " -> " & Str_fichier, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    ''' <summary>The copy made without a dialog: DWG 1's name with the model's extension.</summary>
    Private Function Str_Fichier_document() As String
        ' Example: DWG 1 "plan.dwg" and model "modele.xlsx" give "plan.xlsx" in the drawing's
        ' folder.
        Return System.IO.Path.ChangeExtension(Form_DRANERO_BrasaNix.DWG1.Filename, System.IO.Path.GetExtension(TextBox_adresse_excel.Text))
    End Function

    Private Function Str_Test_Erreur_plugin() As String
        ' DWG 1 is checked first because the output name is built from DWG1.Filename.
        If Form_DRANERO_BrasaNix.DWG1 Is Nothing Then Return Me.Text & " - ERREUR - Merci d'ouvrir un fichier DWG 1"
        If Not System.IO.File.Exists(TextBox_adresse_excel.Text) Then Return Me.Text & " - ERREUR - Fichier model excel introuvable " & TextBox_adresse_excel.Text
        Dim Grille As DataGridView = BD_choisie()
        If Grille.Columns.Count = 0 Then Return Me.Text & " - ERREUR - " & ComboBox_BD.Text & " est vide"

        Dim Int_nombre As Integer
        ' Int_nombre is reused as scratch. Texts such as "0", "-2" or "A" are rejected, and OrElse
        ' stops at the first failure.
        If Not Integer.TryParse(ComboBox_row_debut.Text, Int_nombre) OrElse Int_nombre < 1 OrElse Not Integer.TryParse(ComboBox_column_debut.Text, Int_nombre) OrElse Int_nombre < 1 Then
            Return Me.Text & " - ERREUR - Ligne et colonne de départ : nombres à partir de 1"
        End If
        Dim Lignes_messages() As ComboBox = {ComboBox_Message_Row_1, ComboBox_Message_Row_2, ComboBox_Message_Row_3, ComboBox_Message_Row_4}
        Dim Colonnes_messages() As ComboBox = {ComboBox_message_column_1, ComboBox_message_column_2, ComboBox_message_column_3, ComboBox_message_column_4}
        For i = 0 To 3
            ' A message cell is validated only when both its row and column are filled. If one of
            ' them is empty, the pair is not checked here.
            If Lignes_messages(i).Text <> "" And Colonnes_messages(i).Text <> "" Then
                If Not Integer.TryParse(Lignes_messages(i).Text, Int_nombre) OrElse Int_nombre < 1 OrElse Not Integer.TryParse(Colonnes_messages(i).Text, Int_nombre) OrElse Int_nombre < 1 Then
                    Return Me.Text & " - ERREUR - Cellule du message " & (i + 1) & " : nombres à partir de 1"
                End If
            End If
        Next

        ' Only the pickers of the selected mode are checked. Empty pickers are allowed.
        Dim Colonnes As New List(Of ComboBox)
        If RadioButton_faire_correspondre_colonne.Checked Then
            Colonnes.AddRange({ComboBox_Colonne_A, ComboBox_Colonne_B, ComboBox_Colonne_C, ComboBox_Colonne_D, ComboBox_Colonne_E, ComboBox_Colonne_F, ComboBox_Colonne_G, ComboBox_Colonne_H, ComboBox_Colonne_I, ComboBox_Colonne_J})
        ElseIf RadioButton_all_BD.Checked Then
            Colonnes.Add(ComboBox_Colonne_a_partir_de)
        Else
            Return Me.Text & " - ERREUR - Merci de choisir les colonnes à écrire"
        End If
        For Each Colonne As ComboBox In Colonnes
            If Colonne.Text <> "" AndAlso Not Grille.Columns.Contains(Colonne.Text) Then Return Me.Text & " - ERREUR - Colonne introuvable dans " & ComboBox_BD.Text & " : " & Colonne.Text
        Next

        If Not CheckBox_choisir_fichier.Checked Then
            Dim Str_fichier As String = Str_Fichier_document()
            ' Full paths are compared ignoring case. For example, a model "plan.xlsx" next to
            ' "plan.dwg" would otherwise be overwritten by its own copy.
            If String.Equals(System.IO.Path.GetFullPath(Str_fichier), System.IO.Path.GetFullPath(TextBox_adresse_excel.Text), StringComparison.OrdinalIgnoreCase) Then
                Return Me.Text & " - ERREUR - Le classeur modèle porte le nom du DWG 1 : " & Str_fichier
            End If
            Dim My_Class_Outils As New Class_Outils
            ' Rejects an output file that is already open, before it gets overwritten.
            If My_Class_Outils.FileInUse(Str_fichier) Then Return Me.Text & " - ERREUR - Fichier en cours d'utilisation : " & Str_fichier
        End If
        Return ""
    End Function

    ''' <summary>Cells are numbered from 1; column pickers list the BD's columns.</summary>
    Private Sub Dialog_Document_Excel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each Controle As Control In Les_textes()
            Dim Liste As ComboBox = TryCast(Controle, ComboBox)
            ' ComboBox_BD keeps its design-time items. Every other picker is refilled.
            If Liste Is Nothing OrElse Liste Is ComboBox_BD Then Continue For
            Dim Str_texte As String = Liste.Text
            Liste.Items.Clear()
            ' The match is case-sensitive. It catches ComboBox_Colonne_A to J and
            ' ComboBox_Colonne_a_partir_de, while ComboBox_column_debut and the message column
            ' pickers get numbers.
            If Liste.Name.StartsWith("ComboBox_Colonne") Then
                ' The columns come from the BD selected at load time.
                For Each Colonne As DataGridViewColumn In BD_choisie().Columns
                    Liste.Items.Add(Colonne.Name)
                Next
            Else
                For i = 1 To 30
                    Liste.Items.Add(i.ToString)
                Next
            End If
            ' Restoring the text keeps a saved value even when it is not in the list, such as 45.
            Liste.Text = Str_texte
        Next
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
