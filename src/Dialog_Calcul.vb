Imports System.Globalization

''' <summary>
''' Writes into a result column of BD 1 or BD 2 (created if missing) column 1 + - * / a second
''' column or a number, row by row; a cell that is not a number (or a division by 0) gives "".
''' </summary>
Public Class Dialog_Calcul
    ''' <summary>
    ''' The save has six lines: the marker, the grid, column 1, the operator, operand 2 and the
    ''' result column.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_BD.Text, ComboBox_Colonne_1.Text, ComboBox_Operateur.Text, ComboBox_Colonne_2.Text, ComboBox_Colonne_resultat.Text)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Lignes As String() = Str_valeur_save.Split({vbCrLf}, StringSplitOptions.None)
        ComboBox_BD.Text = Lignes(1)
        ComboBox_Colonne_1.Text = Lignes(2)
        ComboBox_Operateur.Text = Lignes(3)
        ComboBox_Colonne_2.Text = Lignes(4)
        ComboBox_Colonne_resultat.Text = Lignes(5)
    End Sub

    Public Function Play() As Boolean
        ' Datagridview_BD gives Nothing for an unknown grid name, and Play then fails without a
        ' message.
        Dim Grille As DataGridView = Datagridview_BD(ComboBox_BD.Text)
        If Grille Is Nothing Then Return False
        Dim Str_colonne_1 As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne_1.Text)
        Dim Str_operande_2 As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne_2.Text)
        ' The result name is trimmed, so a name made only of spaces counts as missing.
        Dim Str_resultat As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne_resultat.Text).Trim
        If Not Bool_colonne_presente(Grille, Str_colonne_1) Then Return False
        ' Operand 2 is treated as a column when the grid has a column by that name, and only
        ' otherwise parsed as a number. A column named "2" therefore wins over the number 2.
        Dim Bool_colonne_2 As Boolean = Grille.Columns.Contains(Str_operande_2)
        Dim Dbl_nombre_2 As Double
        Dim Str_erreur As String = ""
        ' Each check overwrites Str_erreur, so only the last failing check is reported. A missing
        ' result column hides the other two messages.
        If ComboBox_Operateur.Items.IndexOf(ComboBox_Operateur.Text) < 0 Then Str_erreur = "opération inconnue """ & ComboBox_Operateur.Text & """"
        If Not Bool_colonne_2 AndAlso Not Bool_nombre(Str_operande_2, Dbl_nombre_2) Then Str_erreur = "ni colonne ni nombre : """ & Str_operande_2 & """"
        If Str_resultat = "" Then Str_erreur = "colonne résultat manquante"
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' The result column is added before the loop writes into it.
            My_Class_DRANERO_Teigha.Ajouter_colonne_datagridview(Grille, Str_resultat, False)
        End Using
        Dim Int_erreurs As Integer = 0
        For Each Ligne As DataGridViewRow In Grille.Rows
            If Ligne.IsNewRow Then Continue For
            Dim Dbl_1, Dbl_2 As Double
            ' Dbl_2 starts each row as the constant. In column mode it is replaced by the parsed
            ' cell.
            Dbl_2 = Dbl_nombre_2
            ' The cell is cleared first, so a row that cannot be computed ends with "" rather than
            ' an old result.
            Ligne.Cells(Str_resultat).Value = ""
            ' Example: column 1 "2,5", operator "*" and operand "4" give 10. With "/" and a 0
            ' operand, the row is counted as an error and stays "". CStr formats with the current
            ' culture.
            If Bool_nombre(Ligne.Cells(Str_colonne_1).Value, Dbl_1) AndAlso (Not Bool_colonne_2 OrElse Bool_nombre(Ligne.Cells(Str_operande_2).Value, Dbl_2)) _
                AndAlso Not (ComboBox_Operateur.Text = "/" AndAlso Dbl_2 = 0) Then
                Select Case ComboBox_Operateur.Text
                    Case "+" : Ligne.Cells(Str_resultat).Value = CStr(Dbl_1 + Dbl_2)
                    Case "-" : Ligne.Cells(Str_resultat).Value = CStr(Dbl_1 - Dbl_2)
                    Case "*" : Ligne.Cells(Str_resultat).Value = CStr(Dbl_1 * Dbl_2)
                    Case "/" : Ligne.Cells(Str_resultat).Value = CStr(Dbl_1 / Dbl_2)
                End Select
            Else
                ' Int_erreurs counts rows skipped because of a non-number or a division by 0.
                Int_erreurs += 1
            End If
        Next
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Calcul " & Str_colonne_1 & " " & ComboBox_Operateur.Text & " " & Str_operande_2 & " dans " & Str_resultat & " (" & Int_erreurs & " ligne(s) non calculée(s))", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    ''' <summary>
    ''' Reads a number written with "," or ".".
    ''' </summary>
    Private Function Bool_nombre(ByVal Valeur As Object, ByRef Dbl_nombre As Double) As Boolean
        ' Commas become dots before an invariant-culture parse, so "1,5" gives 1.5. "1.000,5"
        ' becomes "1.000.5" and fails, and a Nothing cell becomes "" and fails.
        Return Double.TryParse(Convert.ToString(Valeur).Trim.Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture, Dbl_nombre)
    End Function

    Private Sub Maj_listes(sender As Object, e As EventArgs) Handles Me.Load, ComboBox_BD.TextChanged
        ' One handler serves Load and grid changes. The IsHandleCreated guard ignores text set
        ' before the form exists.
        If IsHandleCreated Then Remplir_liste_colonnes(ComboBox_BD.Text, ComboBox_Colonne_1, ComboBox_Colonne_2, ComboBox_Colonne_resultat)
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
