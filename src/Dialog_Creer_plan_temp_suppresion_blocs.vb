Imports System.IO
Imports Teigha.DatabaseServices

''' <summary>
''' Copie le fichier du DWG 1 dans le dossier _DRANERO_TEMP à côté de lui (vidé à chaque fois),
''' supprime de l'espace objet de cette copie les blocs cochés, l'enregistre et peut l'ouvrir en
''' DWG 2. Le DWG 1 n'est pas modifié.
''' </summary>
Public Class Dialog_Creer_plan_temp_suppresion_blocs
    ''' <summary>
    ''' The save holds the marker, the file name and the open flag, then one line per checked block.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, {"V0.1", TextBox_nom_fichier.Text, CheckBox_ouvrir_DWG2.Checked.ToString}.Concat(CheckedListBox_liste_bloc.CheckedItems.Cast(Of String)))
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Split(Str_valeur_save, vbCrLf)
        TextBox_nom_fichier.Text = Lignes(1)
        CheckBox_ouvrir_DWG2.Checked = CBool(Lignes(2))
        CheckedListBox_liste_bloc.Items.Clear()
        ' Block names start at index 3, and UBound covers a trailing empty line, which is then
        ' skipped.
        For i As Integer = 3 To UBound(Lignes)
            If Lignes(i) <> "" Then CheckedListBox_liste_bloc.Items.Add(Lignes(i), True)
        Next
    End Sub

    Public Function Play() As Boolean
        ' The source is always DWG1, whatever DWG2 holds.
        Dim DWG As Database = Form_DRANERO_BrasaNix.DWG1
        ' Each checked name is resolved through variables before it is compared with block names.
        Dim Blocs As List(Of String) = CheckedListBox_liste_bloc.CheckedItems.Cast(Of String).Select(Function(s) Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(s)).ToList
        Dim Str_nom As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_nom_fichier.Text)
        Dim Str_erreur As String = ""
        ' The ElseIf chain reports only the first failure, in this order: no drawing, no file on
        ' disk, no block checked, no name.
        If DWG Is Nothing Then
            Str_erreur = "Aucun fichier DWG 1 ouvert"
        ElseIf Not File.Exists(DWG.Filename) Then
            Str_erreur = "Le DWG 1 doit être un fichier enregistré"
        ElseIf Blocs.Count = 0 Then
            Str_erreur = "Merci de cocher les blocs à supprimer"
        ElseIf Str_nom = "" Then
            Str_erreur = "Merci de nommer le plan temporaire"
        End If
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        ' For a drawing in folder F, the copy becomes F\_DRANERO_TEMP\<name>.dwg.
        Dim Str_dossier As String = Path.Combine(Path.GetDirectoryName(DWG.Filename), "_DRANERO_TEMP")
        Dim Str_fichier As String = Path.Combine(Str_dossier, Str_nom & ".dwg")
        Dim Int_supprimes As Integer = 0
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' The folder is emptied first and recreated, and File.Copy overwrites a file of the
            ' same name.
            My_Class_DRANERO_Teigha.Effacer_dossier_temp(Str_dossier)
            Directory.CreateDirectory(Str_dossier)
            File.Copy(DWG.Filename, Str_fichier, True)
            Dim DB_temp As Database = Nothing
            ' The copy is opened into DB_temp, which is passed by reference.
            My_Class_DRANERO_Teigha.Open_Lite_DWG_Database(DB_temp, Str_fichier)
            Using Tr As Transaction = DB_temp.TransactionManager.StartTransaction
                Using Bt As BlockTable = Tr.GetObject(DB_temp.BlockTableId, OpenMode.ForRead)
                    Using Espace As BlockTableRecord = Tr.GetObject(Bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                        For Each Id As ObjectId In Espace
                            ' openErased False skips erased objects, and forceOpenOnLockedLayer
                            ' True lets blocks on locked layers be opened for write and erased.
                            Using Objet As DBObject = Tr.GetObject(Id, OpenMode.ForWrite, False, True)
                                ' Only objects whose exact type name is BlockReference are
                                ' examined. Derived reference types have other names and are left
                                ' alone.
                                If Objet.GetType.Name = "BlockReference" Then
                                    Dim Bloc As BlockReference = Objet
                                    Dim Str_bloc As String = Bloc.Name
                                    ' Dynamic and anonymous ("*") blocks are compared by their
                                    ' true name, so a checked name matches all their instances.
                                    If Bloc.IsDynamicBlock Then
                                        Str_bloc = My_Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(Tr, Bloc)
                                    ElseIf Str_bloc.Contains("*") Then
                                        Str_bloc = My_Class_DRANERO_Teigha.Str_True_Name_Bloc_ANONYME(DB_temp, Tr, Bloc)
                                    End If
                                    ' List.Contains compares names case-sensitively.
                                    If Blocs.Contains(Str_bloc) Then
                                        Objet.Erase()
                                        Int_supprimes += 1
                                    End If
                                End If
                            End Using
                        Next
                    End Using
                End Using
                ' Without Commit, the erasures would be rolled back before saving.
                Tr.Commit()
            End Using
            Dim Bool_save As Boolean = True
            ' Save_DB reports failure through Bool_save. The database is disposed before the
            ' check, releasing the file before it may be reopened as DWG2.
            My_Class_DRANERO_Teigha.Save_DB(DB_temp, Bool_save)
            DB_temp.Dispose()
            If Not Bool_save Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Erreur d'enregistrement de " & Str_fichier, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                Return False
            End If
            ' The saved copy, not DWG1, is opened into DWG2.
            If CheckBox_ouvrir_DWG2.Checked Then My_Class_DRANERO_Teigha.Open_DWG(Form_DRANERO_BrasaNix.DWG2, Str_fichier, Form_DRANERO_BrasaNix.lm2)
        End Using
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Plan temporaire " & Str_fichier & " : " & Int_supprimes & " bloc(s) supprimé(s)", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    Private Sub Dialog_Creer_plan_temp_suppresion_blocs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A throwaway ComboBox only collects block names from DWG1. Names that are not already
        ' present from Load_save are added unchecked.
        Dim Liste As New ComboBox
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_ComboBox(Liste, Form_DRANERO_BrasaNix.DWG1)
        End Using
        For Each Str_bloc As String In Liste.Items
            If Not CheckedListBox_liste_bloc.Items.Contains(Str_bloc) Then CheckedListBox_liste_bloc.Items.Add(Str_bloc, False)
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
