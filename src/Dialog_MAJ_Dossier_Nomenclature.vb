Imports System.IO

''' <summary>
''' Rebuilds the nomenclature of BD1 and regenerates the nomenclature dossier DWG from the model
''' #DRANERO-PATH-PLUGINS#$-FICHIERS\MODEL-Dossier-Nomenclature.dwg.
''' </summary>
Public Class Dialog_MAJ_Dossier_Nomenclature
    ''' <summary>
    ''' Filled by Creer_save on OK and copied from the incoming text by Load_save.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, {"V0.1", ComboBox_Colonne.Text, ComboBox_Differencier_blocs.Text, ComboBox_aditionner_colonne.Text, TextBox_fichier_DWG.Text})
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' Any missing line in a shorter save is ignored, and the remaining controls keep their
        ' text.
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_Colonne.Text = lignes(1)
        ComboBox_Differencier_blocs.Text = lignes(2)
        ComboBox_aditionner_colonne.Text = lignes(3)
        TextBox_fichier_DWG.Text = lignes(4)
    End Sub

    Public Function Play() As Boolean
        Dim BD As DataGridView = Form_DRANERO_BrasaNix.DataGridView_BD1
        Dim Str_modele As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable("#DRANERO-PATH-PLUGINS#$-FICHIERS\MODEL-Dossier-Nomenclature.dwg")
        ' Indexes 0 to 2 are fixed column names. Indexes 3 to 5 are the user's choices, and only
        ' those go through variable replacement below.
        Dim Str_colonnes() As String = {"DRANERO-HANDLE", "DRANERO-LAYER", "DRANERO-NOM_BLOC", ComboBox_Colonne.Text, ComboBox_Differencier_blocs.Text, ComboBox_aditionner_colonne.Text}
        For i = 3 To 5
            Str_colonnes(i) = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(Str_colonnes(i))
        Next
        Dim Str_fichier As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_fichier_DWG.Text)
        Dim Str_erreur As String = ""
        ' DWG1 must exist on disk because its folder gives the default output path at the next
        ' check.
        If Form_DRANERO_BrasaNix.DWG1 Is Nothing OrElse Not File.Exists(Form_DRANERO_BrasaNix.DWG1.Filename) Then
            Str_erreur = "Aucun DWG 1 enregistré"
        ElseIf BD.Rows.Count = 0 Or Str_colonnes(3) = "" Then
            Str_erreur = "BD1 vide ou colonne de quantité non définie"
        ElseIf Not File.Exists(Str_modele) Then
            Str_erreur = "Fichier modèle introuvable : " & Str_modele
        Else
            Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                ' Empty names are skipped, so the differentiating and summing columns are
                ' optional. Every name is checked, and the last missing one is reported.
                For Each Str_colonne In Str_colonnes
                    If Str_colonne <> "" AndAlso Not My_Class_DRANERO_Teigha.Verification_presence_colonne(BD, Str_colonne) Then Str_erreur = "Colonne absente de BD1 : " & Str_colonne
                Next
            End Using
        End If
        ' Runs only when there is no error, because DWG1 may be Nothing otherwise. For DWG1 saved
        ' as <folder>\plan.dwg, the dossier goes to <folder>\DRANERO-NOMENCLATURE\DRANERO-BrasaNix
        ' - Dossier Nomenclature.dwg.
        If Str_fichier = "" And Str_erreur = "" Then Str_fichier = Path.Combine(Path.GetDirectoryName(Form_DRANERO_BrasaNix.DWG1.Filename), "DRANERO-NOMENCLATURE", "DRANERO-BrasaNix - Dossier Nomenclature.dwg")
        If Str_erreur = "" Then
            Using My_Class_Outils As New Class_Outils
                ' Checked only once a path is settled, whether it was given or is the default.
                If My_Class_Outils.FileInUse(Str_fichier) Then Str_erreur = "Fichier en cours d'utilisation : " & Str_fichier
            End Using
        End If
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        ' Creates the default DRANERO-NOMENCLATURE folder, or a chosen one, if it is missing.
        ' Nothing changes if the folder already exists.
        Directory.CreateDirectory(Path.GetDirectoryName(Str_fichier))
        ' The Dialog_Nomenclature is never shown. Its controls only carry the resolved settings
        ' into Creer_nomenclature_suivant_BD, which reads them as Dialog_Nomenclature.Play does.
        Using My_Class_DRANERO_Nomenclature As New Class_DRANERO_Nomenclature, Parametres As New Dialog_Nomenclature
            Parametres.ComboBox_DWG.Text = "DWG 1"
            Parametres.ComboBox_BD.Text = "BD 1"
            Parametres.ComboBox_Colonne.Text = Str_colonnes(3)
            Parametres.ComboBox_Differencier_blocs.Text = Str_colonnes(4)
            Parametres.ComboBox_aditionner_colonne.Text = Str_colonnes(5)
            Parametres.TextBox_fichier_DWG.Text = Str_fichier
            ' Both options are turned off, so this run creates no block images and makes no BD 2
            ' copy.
            Parametres.CheckBox_creer_image_blocs.Checked = False
            Parametres.CheckBox_exporter_vers_BD2.Checked = False
            ' The grid belongs to the nomenclature object. It is read after
            ' Generer_Dossier_Nomenclature for the article count, while that object is still open.
            Dim Nomenclature As DataGridView = My_Class_DRANERO_Nomenclature.My_Dialog_Nomenclature_USER.DataGridView_Nomenclature
            Try
                ' Called with False, whereas Dialog_Nomenclature.Play passes True for the same
                ' argument.
                My_Class_DRANERO_Nomenclature.Creer_nomenclature_suivant_BD(BD, Parametres, False)
                My_Class_DRANERO_Nomenclature.Generer_Dossier_Nomenclature(Nomenclature, Str_fichier)
            Catch ex As System.ComponentModel.Win32Exception
                ' Raised by the final opening of the saved dossier where no program opens DWG files.
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Ouverture du dossier impossible : " & ex.Message, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
            Catch ex As Exception
                ' Any other failure ends the run with False. A Win32Exception, by contrast, falls
                ' through to the success message.
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & ex.Message, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                Return False
            End Try
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Nomenclature.Rows.Count & " article(s) dans " & Str_fichier, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        End Using
        Return True
    End Function

    Private Sub Dialog_MAJ_Dossier_Nomenclature_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' Each combo keeps its text across the refill, so values set by Load_save survive.
            For Each Combo In {ComboBox_Colonne, ComboBox_Differencier_blocs, ComboBox_aditionner_colonne}
                Dim Str_texte As String = Combo.Text
                My_Class_DRANERO_Teigha.Liste_Colonne_dans_ComboBox(Combo, Form_DRANERO_BrasaNix.DataGridView_BD1)
                Combo.Text = Str_texte
            Next
        End Using
    End Sub

    Private Sub Button_Parcourir_Click(sender As Object, e As EventArgs) Handles Button_Parcourir.Click
        If SaveFileDialog_DWG.ShowDialog() = System.Windows.Forms.DialogResult.OK Then TextBox_fichier_DWG.Text = SaveFileDialog_DWG.FileName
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
