Imports LanraRel.Form_DRANERO_BrasaNix
''' <summary>LES VARIABLES : donne à une variable le nombre de lignes de BD1 ou BD2.</summary>
Public Class Dialog_Nœud_Variables_egal_nbr_ligne
    ''' <summary>
    ''' Holds "V0.1", the variable name and the BD, one per line.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = "V0.1" & vbCrLf & ComboBox_Variable.Text & vbCrLf & ComboBox_BD.Text
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Str_lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_Variable.Text = Str_lignes(1)
        ComboBox_BD.Text = Str_lignes(2)
    End Sub

    Public Function Play() As Boolean
        ' Only the exact text "BD2" selects BD2; any other value counts the rows of BD1.
        Dim Grille As DataGridView = If(ComboBox_BD.Text = "BD2", Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DataGridView_BD1)
        ' The count is taken at run time, and Play returns whatever Affecter_variable reports.
        Return Dialog_Nœud_maj_valeur_variable.Affecter_variable(ComboBox_Variable.Text, Grille.Rows.Count)
    End Function

    Private Sub Dialog_Nœud_Variables_egal_nbr_ligne_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The variable list is filled when the form loads, so the choice reflects the variables
        ' that exist then.
        Dialog_Nœud_maj_valeur_variable.Liste_variables_dans_ComboBox(ComboBox_Variable)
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
