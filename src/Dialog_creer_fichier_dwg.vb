Imports LanraRel.Form_DRANERO_BrasaNix
Imports Teigha.DatabaseServices
''' <summary>
''' LES FENETRES : crée un nouveau fichier DWG à partir d'un modèle (ou du fichier de DWG1), vide son
''' espace objet si demandé, l'écrit au chemin donné ou choisi dans une fenêtre, et l'ouvre dans DWG2.
''' </summary>
Public Class Dialog_creer_fichier_dwg
    ''' <summary>
    ''' Settings as CrLf-separated lines, written only on OK.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        ' Lines: the tag, the template path, the target path, the clear flag, then the
        ' open-in-DWG-2 flag.
        Str_save = "V0.1" & vbCrLf & TextBox_modele.Text & vbCrLf & TextBox_fichier.Text & vbCrLf & CheckBox_vider.Checked & vbCrLf & CheckBox_ouvrir_DWG2.Checked
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' Missing or unreadable lines are skipped and the rest still loads.
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Str_lignes() As String = Split(Str_valeur_save, vbCrLf)
        TextBox_modele.Text = Str_lignes(1)
        TextBox_fichier.Text = Str_lignes(2)
        CheckBox_vider.Checked = Str_lignes(3)
        CheckBox_ouvrir_DWG2.Checked = Str_lignes(4)
    End Sub

    Public Function Play() As Boolean
        Dim Str_modele As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_modele.Text)
        ' With no template given, DWG 1's file is used instead. The existence check below rejects
        ' any path that points to no file.
        If Str_modele = "" AndAlso Form_DRANERO_BrasaNix.DWG1 IsNot Nothing Then Str_modele = Form_DRANERO_BrasaNix.DWG1.Filename
        If Not IO.File.Exists(Str_modele) Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Fichier modèle introuvable : " & Str_modele, Type_Couleur_texte.Rouge)
            Return False
        End If
        ' The target path also goes through Str_Convertir_texte_en_variable. When it is empty, the
        ' file is saved through Save_AS_DB.
        Dim Str_fichier As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_fichier.Text)
        Dim db As Database = Nothing
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' Loads the template into db, which is passed by reference. The changes below are made
            ' on this copy in memory.
            My_Class_DRANERO_Teigha.Open_Lite_DWG_Database(db, Str_modele)
            ' The model-space content is cleared in memory before saving, so only the new file is
            ' emptied.
            If CheckBox_vider.Checked Then My_Class_DRANERO_Teigha.Effacer_all_espace_object_DB(db)
            Try
                If Str_fichier = "" Then
                    Dim Bool_save As Boolean = True
                    ' Saves in the template's original file version. Bool_save comes back False
                    ' when no file was written, which is reported as a cancelled creation.
                    My_Class_DRANERO_Teigha.Save_AS_DB(db, Bool_save, Nothing, db.OriginalFileVersion)
                    If Not Bool_save Then
                        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Création annulée", Type_Couleur_texte.Rouge)
                        Return False
                    End If
                Else
                    ' The target folder tree is created first, so a path into new folders can be
                    ' written.
                    IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Str_fichier))
                    db.SaveAs(Str_fichier, db.OriginalFileVersion)
                End If
            Catch ex As Exception
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & ex.Message, Type_Couleur_texte.Rouge)
                Return False
            End Try
            ' The path is read from db after saving so that the same path, from either branch, is
            ' opened and reported. It must be read before Dispose.
            Str_fichier = db.Filename
            db.Dispose()
            ' Runs after db is disposed, so DWG 2 opens the saved file from disk with lm2.
            If CheckBox_ouvrir_DWG2.Checked Then My_Class_DRANERO_Teigha.Open_DWG(Form_DRANERO_BrasaNix.DWG2, Str_fichier, Form_DRANERO_BrasaNix.lm2)
        End Using
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Fichier DWG créé : " & Str_fichier, Type_Couleur_texte.Vert)
        Return True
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
