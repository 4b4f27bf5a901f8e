Imports LanraRel.Form_DRANERO_BrasaNix
''' <summary>
''' TRIER BASES DE DONNEES : trie BD1 ou BD2 sur deux colonnes (Class_Outils.Trier_Datagridview_Deux_Colonnes,
''' qui lit l'ordre trié dans la grille cachée DataGridView_Sort d'une instance de ce dialogue).
''' </summary>
Public Class Dialog_Nœud_trier_2_colonnes
    ''' <summary>
    ''' Five lines: version, BD, first column, second column and order text.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = "V0.1" & vbCrLf & ComboBox_BD.Text & vbCrLf & ComboBox_Colonne_1.Text & vbCrLf & ComboBox_Colonne_2.Text & vbCrLf & ComboBox_Ordre.Text
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        ' This is the Visual Basic Split function, and index 0 holds the version.
        Dim Str_lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_BD.Text = Str_lignes(1)
        ComboBox_Colonne_1.Text = Str_lignes(2)
        ComboBox_Colonne_2.Text = Str_lignes(3)
        ComboBox_Ordre.Text = Str_lignes(4)
    End Sub

    Public Function Play() As Boolean
        ' Only the exact text "BD2" selects BD2. Any other text, including an empty one, sorts
        ' BD1.
        Dim Grille As DataGridView = If(ComboBox_BD.Text = "BD2", Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DataGridView_BD1)
        Dim Str_colonne_1 As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne_1.Text)
        Dim Str_colonne_2 As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne_2.Text)
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' Both columns are checked before sorting, so a missing one stops the node with the
            ' grid unchanged. The message names the first missing column.
            For Each Str_colonne In {Str_colonne_1, Str_colonne_2}
                If Not My_Class_DRANERO_Teigha.Verification_presence_colonne(Grille, Str_colonne) Then
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Colonne introuvable dans " & ComboBox_BD.Text & " : " & Str_colonne, Type_Couleur_texte.Rouge)
                    Return False
                End If
            Next
        End Using
        Using My_Class_Outils As New Class_Outils
            ' Only position 1 in the order list gives a descending sort. Any other index,
            ' including -1 when no item is selected, sorts ascending. Column 1 is the main key and
            ' column 2 the secondary key.
            My_Class_Outils.Trier_Datagridview_Deux_Colonnes(Grille, Str_colonne_1, Str_colonne_2, If(ComboBox_Ordre.SelectedIndex = 1, ComponentModel.ListSortDirection.Descending, ComponentModel.ListSortDirection.Ascending))
        End Using
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(ComboBox_BD.Text & " triée sur " & Str_colonne_1 & " puis " & Str_colonne_2 & " (" & ComboBox_Ordre.Text & ")", Type_Couleur_texte.Vert)
        Return True
    End Function

    ''' <summary>
    ''' This runs on Load and on SelectionChangeCommitted, which fires only when the user makes a
    ''' choice, not when Load_save sets the text.
    ''' </summary>
    Private Sub Lister_colonnes() Handles Me.Load, ComboBox_BD.SelectionChangeCommitted
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            For Each Combo In {ComboBox_Colonne_1, ComboBox_Colonne_2}
                ' The text is saved before the refill and put back afterwards, so a saved or typed
                ' column name is not lost when the list is rebuilt.
                Dim Str_colonne As String = Combo.Text
                My_Class_DRANERO_Teigha.Liste_Colonne_dans_ComboBox(Combo, If(ComboBox_BD.Text = "BD2", Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DataGridView_BD1))
                Combo.Text = Str_colonne
            Next
        End Using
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
