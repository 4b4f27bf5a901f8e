Imports LanraRel.Form_DRANERO_BrasaNix
''' <summary>
''' LES VARIABLES : met à jour des variables du plugin (remise à zéro, +1, +2, texte avec #VARIABLES#)
''' par Class_Outils.Mise_a_jour_variables_suivnat_datagridview. Porte aussi les accès aux variables
''' partagés par les fenêtres qui écrivent une variable.
''' </summary>
Public Class Dialog_Nœud_maj_valeur_variable
    ''' <summary>
    ''' Holds the saved settings: "V0.1", then three lines per grid row (name, option, text). The
    ''' host reads it after OK and hands it back through Load_save.
    ''' </summary>
    Public Str_save As String

    ''' <summary>
    ''' Cells are written from column 0 to 2 for each row, so two variables give 1 + 6 = 7 lines.
    ''' The loop stops at Rows.Count - 2, which leaves out the grid's last row, the empty input row.
    ''' </summary>
    Private Sub Creer_save()
        Str_save = "V0.1"
        For i = 0 To DataGridView_variables.Rows.Count - 2
            For j = 0 To 2
                Str_save = Str_save & vbCrLf & DataGridView_variables(j, i).Value
            Next
        Next
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        DataGridView_variables.Rows.Clear()
        Dim Str_lignes() As String = Split(Str_valeur_save, vbCrLf)
        For i = 1 To UBound(Str_lignes) - 2 Step 3
            ' Val turns the option line into a number, which is used as a 1-based position in
            ' Column_Option.Items.
            Dim Int_option As Integer = Val(Str_lignes(i + 1))
            DataGridView_variables.Rows.Add(Str_lignes(i), Column_Option.Items(Int_option - 1), Str_lignes(i + 2))
        Next
    End Sub

    Public Function Play() As Boolean
        ' Fewer than two rows means the grid holds at most the input row, so there is nothing to
        ' update.
        If DataGridView_variables.Rows.Count < 2 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucune variable à mettre à jour", Type_Couleur_texte.Rouge)
            Return False
        End If
        ' Every row is checked before any update. One unknown name or one empty option stops the
        ' whole node, and no variable is changed.
        For i = 0 To DataGridView_variables.Rows.Count - 2
            Dim Int_ligne As Integer = Int_Ligne_variable(DataGridView_variables(0, i).Value)
            If Int_ligne = -1 Or "" & DataGridView_variables(1, i).Value = "" Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Variable introuvable ou option manquante : " & DataGridView_variables(0, i).Value, Type_Couleur_texte.Rouge)
                Return False
            End If
            ' The building block compares the exact name of the variables grid.
            DataGridView_variables(0, i).Value = Form_DRANERO_BrasaNix.DataGridView_les_variables("Column_Variables", Int_ligne).Value
        Next
        ' Class_Outils does the updates themselves on the dialog grid, after the names have been
        ' corrected above.
        Using My_Class_Outils As New Class_Outils
            My_Class_Outils.Mise_a_jour_variables_suivnat_datagridview(DataGridView_variables)
        End Using
        ' Each value is read back from the main variables grid after the update and logged as one
        ' green line per variable.
        For i = 0 To DataGridView_variables.Rows.Count - 2
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Variable " & DataGridView_variables(0, i).Value & " = " & Form_DRANERO_BrasaNix.DataGridView_les_variables("Column_Valeur", Int_Ligne_variable(DataGridView_variables(0, i).Value)).Value, Type_Couleur_texte.Vert)
        Next
        Return True
    End Function

    ''' <summary>Row of the variable in the variables grid (name without #, spaces or case), -1 when absent.</summary>
    Public Shared Function Int_Ligne_variable(ByVal Str_variable As String) As Integer
        ' The name is normalised once, and an empty result such as "##" or Nothing returns -1
        ' without scanning. "#Total #" and "TOTAL" match the same row. When names are duplicated,
        ' the first row wins.
        Dim Str_nom As String = Str_Nom_court(Str_variable)
        If Str_nom <> "" Then
            For i = 0 To Form_DRANERO_BrasaNix.DataGridView_les_variables.Rows.Count - 2
                If Str_Nom_court(Form_DRANERO_BrasaNix.DataGridView_les_variables("Column_Variables", i).Value) = Str_nom Then Return i
            Next
        End If
        Return -1
    End Function

    Private Shared Function Str_Nom_court(ByVal Str_nom As String) As String
        ' Prefixing "" turns Nothing into an empty string before Replace runs. ToUpper uses the
        ' current culture.
        Return ("" & Str_nom).Replace("#", "").Replace(" ", "").ToUpper
    End Function

    ''' <summary>Writes the value into the variable; False and a red line when the variable does not exist.</summary>
    Public Shared Function Affecter_variable(ByVal Str_variable As String, ByVal Str_valeur As String) As Boolean
        ' This uses the same lookup, so #, spaces and case in Str_variable are ignored. The value
        ' is written exactly as given, and the log shows the name as it was passed in.
        Dim Int_ligne As Integer = Int_Ligne_variable(Str_variable)
        If Int_ligne = -1 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Variable introuvable : " & Str_variable, Type_Couleur_texte.Rouge)
            Return False
        End If
        Form_DRANERO_BrasaNix.DataGridView_les_variables("Column_Valeur", Int_ligne).Value = Str_valeur
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Variable " & Str_variable & " = " & Str_valeur, Type_Couleur_texte.Vert)
        Return True
    End Function

    ''' <summary>Lists the variable names in the combo box and keeps its text.</summary>
    Public Shared Sub Liste_variables_dans_ComboBox(ByRef MyComboBox As ComboBox)
        ' The text is saved before Items.Clear and put back afterwards, so a typed name survives
        ' the refresh even if it is not in the list.
        Dim Str_texte As String = MyComboBox.Text
        MyComboBox.Items.Clear()
        For i = 0 To Form_DRANERO_BrasaNix.DataGridView_les_variables.Rows.Count - 2
            ' Rows with an empty name are left out of the list.
            If "" & Form_DRANERO_BrasaNix.DataGridView_les_variables("Column_Variables", i).Value <> "" Then MyComboBox.Items.Add(Form_DRANERO_BrasaNix.DataGridView_les_variables("Column_Variables", i).Value)
        Next
        MyComboBox.Text = Str_texte
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' Str_save is rebuilt only on OK. Cancel leaves it as it was last loaded, so the caller
        ' should read it only after a DialogResult of OK.
        Creer_save()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
