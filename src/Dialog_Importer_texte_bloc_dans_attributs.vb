''' <summary>
''' Writes the texts drawn inside a block definition (all of them joined by "/", or the n-th one)
''' into an attribute of every reference of that block in DWG 1; no block name means every block.
''' </summary>
Public Class Dialog_Importer_texte_bloc_dans_attributs
    Public Str_save As String

    Private Sub Creer_save()
        ' The saved lines are the version tag, block name, attribute tag and text number.
        Str_save = String.Join(vbCrLf, {"V0.1", ComboBox_Bloc.Text, TextBox_Attribut.Text, NumericUpDown_numero_texte.Value.ToString})
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_Bloc.Text = lignes(1)
        TextBox_Attribut.Text = lignes(2)
        ' A non-numeric or out-of-range number fails in CDec or in the setter, and is skipped.
        NumericUpDown_numero_texte.Value = CDec(lignes(3))
    End Sub

    Public Function Play() As Boolean
        ' Only DWG1 is used; the dialog has no drawing choice.
        Dim DWG = Form_DRANERO_BrasaNix.DWG1
        Dim Str_bloc As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Bloc.Text)
        Dim Str_tag As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_Attribut.Text)
        Dim Str_erreur As String = ""
        ' Because of ElseIf, only the first failing check is reported.
        If DWG Is Nothing Then
            Str_erreur = "Aucun DWG 1 ouvert"
        ElseIf Str_tag = "" Then
            Str_erreur = "Aucun attribut à compléter"
        End If
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        Dim Int_nombre As Integer = 0
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha, My_Class_Attributs As New Class_Attributs
            ' A ComboBox is used only as a list of names: every block of the drawing when no name
            ' is given, otherwise the single given name.
            Dim Blocs As New ComboBox
            If Str_bloc = "" Then My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_ComboBox(Blocs, DWG) Else Blocs.Items.Add(Str_bloc)
            For Each Str_nom As String In Blocs.Items
                Dim References As New DataGridView With {.AllowUserToAddRows = False}
                My_Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(References, DWG, Str_nom, "DWG 1")
                ' A block with no model-space reference, or whose references have no column named
                ' by the tag, is skipped without counting.
                If References.Rows.Count = 0 OrElse Not My_Class_DRANERO_Teigha.Verification_presence_colonne(References, Str_tag) Then Continue For
                ' The definition's texts come back as one "/"-joined string and are split again so
                ' a single one can be picked.
                Dim Textes() As String = Split(My_Class_DRANERO_Teigha.Bloc_récupérer_texte(DWG, Str_nom), "/")
                Dim Int_numero As Integer = NumericUpDown_numero_texte.Value
                ' Number 0 writes all texts joined by "/", and n writes the n-th. With three
                ' texts, 2 gives Textes(1), and 4 skips the block.
                If Int_numero > Textes.Length Then Continue For
                Dim Str_texte As String = If(Int_numero = 0, Join(Textes, "/"), Textes(Int_numero - 1))
                For i = 0 To References.Rows.Count - 1
                    ' Each reference is found again by its DRANERO-HANDLE cell and gets the same
                    ' text.
                    My_Class_Attributs.Bloc_Modification_ATTRIBUTS(DWG, References.Item("DRANERO-HANDLE", i).Value, Str_tag, Str_texte)
                    ' The count covers references written across all blocks, and drives the final
                    ' result.
                    Int_nombre += 1
                Next
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Str_nom & " : " & Str_tag & " = " & Str_texte, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
            Next
        End Using
        ' When no reference was written, for example because no block carries the tag, the run
        ' reports in red and returns False.
        If Int_nombre = 0 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucune référence de " & If(Str_bloc = "", "bloc", Str_bloc) & " avec l'attribut " & Str_tag, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Int_nombre & " attribut(s) " & Str_tag & " mis à jour", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    Private Sub Dialog_Importer_texte_bloc_dans_attributs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The typed or loaded name is kept, because filling the combo with DWG1's blocks may
        ' replace its text.
        Dim Str_texte As String = ComboBox_Bloc.Text
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_ComboBox(ComboBox_Bloc, Form_DRANERO_BrasaNix.DWG1)
        End Using
        ComboBox_Bloc.Text = Str_texte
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
