Imports Teigha.DatabaseServices

''' <summary>
''' Replaces a text by another in the texts and/or the block attributes of DWG1 or DWG2 (model space, and the
''' layouts on request).
''' </summary>
Public Class Dialog_rechercher_remplacer
    ''' <summary>
    ''' Save layout by position: 1 drawing, 2 search text, 3 replacement, then the Boolean strings
    ''' for texts (4), attributes (5) and layouts (6).
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_DWG.Text, TextBox_rechercher.Text, TextBox_remplacer.Text, CheckBox_textes.Checked.ToString, CheckBox_attributs.Checked.ToString, CheckBox_espace_papier.Checked.ToString)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' A missing line, or a value CBool cannot parse, skips only that assignment and leaves the
        ' control as it was.
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        TextBox_rechercher.Text = Lignes(2)
        TextBox_remplacer.Text = Lignes(3)
        CheckBox_textes.Checked = CBool(Lignes(4))
        CheckBox_attributs.Checked = CBool(Lignes(5))
        CheckBox_espace_papier.Checked = CBool(Lignes(6))
    End Sub

    Public Function Play() As Boolean
        Dim DWG As Database = DWG_choisi(ComboBox_DWG.Text)
        If DWG Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier " & ComboBox_DWG.Text & " ouvert", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        ' Both texts go through Str_Convertir_texte_en_variable first, so the emptiness test, the
        ' replacement and the final message all use the converted values.
        Dim Str_rechercher As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_rechercher.Text)
        Dim Str_remplacer As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_remplacer.Text)
        ' An empty search text is refused here. String.Replace throws when the value to replace is
        ' empty.
        If Str_rechercher = "" Or Not (CheckBox_textes.Checked Or CheckBox_attributs.Checked) Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Merci de renseigner le texte à rechercher et de cocher les textes ou les attributs", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        ' Model space is always processed. Layouts are added only when their box is checked, and
        ' the message shows the sum of both counts.
        Dim Int_remplacements As Integer = Remplacer(DWG, Str_rechercher, Str_remplacer, False)
        If CheckBox_espace_papier.Checked Then Int_remplacements += Remplacer(DWG, Str_rechercher, Str_remplacer, True)
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & Int_remplacements & " remplacement(s) de """ & Str_rechercher & """ par """ & Str_remplacer & """", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    ''' <summary>Imports the texts / attributes holding the searched text into a grid, then rewrites each one by its handle.</summary>
    Private Function Remplacer(DWG As Database, Str_rechercher As String, Str_remplacer As String, Bool_papier As Boolean) As Integer
        ' The count is one per text row and one per attribute cell rewritten, not per occurrence.
        ' A text holding the search twice counts as 1.
        Dim Int_nombre As Integer = 0
        Using My_Class_Attributs As New Class_Attributs
            If CheckBox_textes.Checked Then
                ' Turning off the new-row placeholder keeps Rows limited to imported entries, so
                ' no row with empty cells reaches the loop.
                Using Grille As New DataGridView With {.AllowUserToAddRows = False}
                    If Bool_papier Then
                        My_Class_Attributs.Importer_Datagrdiview_TEXTE_ESPACE_PAPIER(Grille, DWG, Str_rechercher, "", ComboBox_DWG.Text)
                    Else
                        My_Class_Attributs.Importer_Datagrdiview_TEXTE(Grille, DWG, Str_rechercher, "", ComboBox_DWG.Text)
                    End If
                    For Each Ligne As DataGridViewRow In Grille.Rows
                        ' The search text was passed to the import as its filter, so every row
                        ' returned here is rewritten and counted without a second Contains test.
                        Dim Str_texte As String = Ligne.Cells("TEXTE").Value.ToString.Replace(Str_rechercher, Str_remplacer)
                        If Bool_papier Then
                            My_Class_Attributs.TEXTE_PAPIER_Modification_Informations(DWG, Ligne.Cells("DRANERO-HANDLE").Value, Str_texte:=Str_texte)
                        Else
                            My_Class_Attributs.TEXTE_Modification_Informations(DWG, Ligne.Cells("DRANERO-HANDLE").Value, Str_texte:=Str_texte)
                        End If
                        Int_nombre += 1
                    Next
                End Using
            End If
            If CheckBox_attributs.Checked Then
                ' The list box only collects the block names. Its check states are never read, so
                ' every block in the drawing is scanned.
                Using Liste_blocs As New CheckedListBox, Grille As New DataGridView With {.AllowUserToAddRows = False}
                    Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                        My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_Checklistbox(Liste_blocs, DWG)
                    End Using
                    For Each Str_bloc As String In Liste_blocs.Items
                        If Bool_papier Then
                            My_Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_PAPIER(Grille, DWG, Str_bloc, ComboBox_DWG.Text)
                        Else
                            My_Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(Grille, DWG, Str_bloc, ComboBox_DWG.Text)
                        End If
                    Next
                    For Each Ligne As DataGridViewRow In Grille.Rows
                        For Each Colonne As DataGridViewColumn In Grille.Columns
                            Dim Str_valeur As String = CStr(Ligne.Cells(Colonne.Index).Value)
                            ' Columns named with the DRANERO- prefix, such as the handle, are
                            ' never rewritten. For example, cell "A-12" with search "A-" and
                            ' replacement "B-" becomes "B-12" and adds 1 to the count.
                            If Colonne.Name.StartsWith("DRANERO-") OrElse Str_valeur Is Nothing OrElse Not Str_valeur.Contains(Str_rechercher) Then Continue For
                            If Bool_papier Then
                                My_Class_Attributs.Bloc_Modification_ATTRIBUTS_PAPIER(DWG, Ligne.Cells("DRANERO-HANDLE").Value, Colonne.Name, Str_valeur.Replace(Str_rechercher, Str_remplacer))
                            Else
                                My_Class_Attributs.Bloc_Modification_ATTRIBUTS(DWG, Ligne.Cells("DRANERO-HANDLE").Value, Colonne.Name, Str_valeur.Replace(Str_rechercher, Str_remplacer))
                            End If
                            Int_nombre += 1
                        Next
                    Next
                End Using
            End If
        End Using
        Return Int_nombre
    End Function

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' The save string is rebuilt only on OK. Cancel keeps the loaded one.
        Creer_save()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
