''' <summary>
''' Rewrites the sheet BD_DRANERO of an existing workbook with BD 1 (or BD 2). The workbook is the
''' saved path (#VARIABLE# allowed), or is chosen at run time through
''' Class_Attributs.BD_DATAGRIDVIEW_MISE_A_JOUR_FICHIER_Excel when no path is saved.
''' </summary>
Public Class Dialog_MAJ_Excel
    Public Str_save As String

    Private Sub Creer_save()
        ' Three lines: version, grid name, workbook path. Load_save reads indexes 1 and 2.
        Str_save = "V0.1"
        Str_save = Str_save & vbCrLf & ComboBox_BD.Text
        Str_save = Str_save & vbCrLf & TextBox_fichier_excel.Text
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        ' For a String, comparing with Nothing also matches "", so an empty save leaves the
        ' controls as they are.
        If Str_valeur_save = Nothing Then Exit Sub
        Dim strTexte() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_BD.Text = strTexte(1)
        TextBox_fichier_excel.Text = strTexte(2)
    End Sub

    ''' <summary>
    ''' Only the exact text "BD 2" selects the second grid. Anything else, including empty, uses BD
    ''' 1.
    ''' </summary>
    Private Function BD_choisie() As DataGridView
        If ComboBox_BD.Text = "BD 2" Then Return Form_DRANERO_BrasaNix.DataGridView_BD2
        Return Form_DRANERO_BrasaNix.DataGridView_BD1
    End Function

    Public Function Play() As Boolean
        Dim Str_fichier As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_fichier_excel.Text)
        ' Runs before either route. With no path, only the empty-grid test applies.
        Dim Str_erreur As String = Str_Test_Erreur_plugin(Str_fichier)
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        ' With no path, Class_Attributs chooses the workbook at run time. With a path, the file
        ' named in the settings is rewritten directly.
        If Str_fichier = "" Then
            Using My_Class_Attributs As New Class_Attributs
                Try
                    My_Class_Attributs.BD_DATAGRIDVIEW_MISE_A_JOUR_FICHIER_Excel(BD_choisie())
                Catch ex As System.ComponentModel.Win32Exception
                    ' The file is written; only handing it to its program failed.
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Ouverture impossible : " & ex.Message, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                End Try
            End Using
        Else
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("MISE A JOUR EXCEL  " & Str_fichier, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
            Using My_Class_DRANERO_Excel As New Class_DRANERO_Excel
                My_Class_DRANERO_Excel.MAJ_Attribut_dans_excel(BD_choisie(), Str_fichier)
            End Using
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & ComboBox_BD.Text & " -> " & Str_fichier, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        End If
        Return True
    End Function

    Private Function Str_Test_Erreur_plugin(ByVal Str_fichier As String) As String
        ' A grid with no columns counts as empty, whatever its row count.
        If BD_choisie().Columns.Count = 0 Then Return Me.Text & " - ERREUR - " & ComboBox_BD.Text & " est vide"
        If Str_fichier = "" Then Return ""
        If Not System.IO.File.Exists(Str_fichier) Then Return Me.Text & " - ERREUR - Fichier introuvable : " & Str_fichier
        Dim My_Class_Outils As New Class_Outils
        ' The file must both exist and be free. Otherwise a clear error is returned before the
        ' workbook is touched.
        If My_Class_Outils.FileInUse(Str_fichier) Then Return Me.Text & " - ERREUR - Fichier en cours d'utilisation : " & Str_fichier
        Return ""
    End Function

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
