Imports LanraRel.Form_DRANERO_BrasaNix
''' <summary>LES FENETRES : affiche un message suivi des valeurs d'une colonne de BD1 ou BD2.</summary>
Public Class Dialog_Message_Colonne
    Public Str_save As String

    Private Sub Creer_save()
        ' Four lines: version, grid, column, message. A message containing line breaks would shift
        ' the lines that Load_save reads.
        Str_save = "V0.1" & vbCrLf & ComboBox_BD.Text & vbCrLf & ComboBox_Colonne.Text & vbCrLf & TextBox_message.Text
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' There is no empty-save test. Errors from indexing a short array are ignored, and the
        ' controls keep their text.
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Str_lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_BD.Text = Str_lignes(1)
        ComboBox_Colonne.Text = Str_lignes(2)
        TextBox_message.Text = Str_lignes(3)
    End Sub

    Public Function Play() As Boolean
        ' Only the exact text "BD2", with no space, selects the second grid here. Every other
        ' value uses BD 1.
        Dim Grille As DataGridView = If(ComboBox_BD.Text = "BD2", Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DataGridView_BD1)
        Dim Str_colonne As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne.Text)
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            If Not My_Class_DRANERO_Teigha.Verification_presence_colonne(Grille, Str_colonne) Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Colonne introuvable dans " & ComboBox_BD.Text & " : " & Str_colonne, Type_Couleur_texte.Rouge)
                Return False
            End If
        End Using
        Dim Valeurs As New List(Of String)
        ' Collects the non-empty values in row order. For example, "A", empty, "B" gives "A ; B"
        ' in the log and two lines in the message box.
        For i = 0 To Grille.Rows.Count - 1
            If "" & Grille(Str_colonne, i).Value <> "" Then Valeurs.Add(Grille(Str_colonne, i).Value)
        Next
        Dim Str_message As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_message.Text)
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Str_message & " " & Str_colonne & " : " & String.Join(" ; ", Valeurs), Type_Couleur_texte.Noir)
        ' The message box blocks until the user closes it, so Play returns only afterward.
        MsgBox(Str_message & vbCrLf & String.Join(vbCrLf, Valeurs), MsgBoxStyle.Information, Me.Text)
        Return True
    End Function

    ''' <summary>
    ''' Refills the columns on load and whenever the user commits another grid, keeping the column
    ''' text already typed.
    ''' </summary>
    Private Sub Lister_colonnes() Handles Me.Load, ComboBox_BD.SelectionChangeCommitted
        Dim Str_colonne As String = ComboBox_Colonne.Text
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Colonne_dans_ComboBox(ComboBox_Colonne, If(ComboBox_BD.Text = "BD2", Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DataGridView_BD1))
        End Using
        ComboBox_Colonne.Text = Str_colonne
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
