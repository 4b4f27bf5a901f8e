''' <summary>
''' Empties BD 1 or BD 2: every row, and every column after the first six (Class_Attributs), or all
''' the columns when asked.
''' </summary>
Public Class Dialog_Nœud_effacer_db
    ''' <summary>
    ''' Holds three CRLF-separated lines: "V0.1", the grid choice and the all-columns flag.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_BD.Text, CheckBox_colonnes.Checked.ToString)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        ' There is no empty-text check here. An empty string splits into a single element, so
        ' Lignes(1) fails, and On Error Resume Next leaves the controls as they were.
        Dim Lignes As String() = Str_valeur_save.Split({vbCrLf}, StringSplitOptions.None)
        ComboBox_BD.Text = Lignes(1)
        CheckBox_colonnes.Checked = CBool(Lignes(2))
    End Sub

    Public Function Play() As Boolean
        Dim Grille As DataGridView = Datagridview_BD(ComboBox_BD.Text)
        ' An unknown grid name makes Play fail without writing any message.
        If Grille Is Nothing Then Return False
        ' When ticked, all rows and then all columns are removed. Otherwise the clearing is
        ' delegated to Class_Attributs.
        If CheckBox_colonnes.Checked Then
            Grille.Rows.Clear()
            Grille.Columns.Clear()
        Else
            Using My_Class_Attributs As New Class_Attributs
                My_Class_Attributs.effacer_DATAGRIDVIEW(Grille)
            End Using
        End If
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Base de données effacée : " & ComboBox_BD.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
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
