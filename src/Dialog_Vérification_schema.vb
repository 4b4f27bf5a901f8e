Imports Teigha.DatabaseServices

''' <summary>
''' Vérifie la numérotation des folios du schéma électrique : les folios sont importés dans le
''' tableau choisi (Dialog_Importer_information_schema_elec), chaque folio doit porter, de gauche à
''' droite, les numéros 1, 2, 3... sans doublon. Le résultat est dans la colonne DRANERO-VERIFICATION.
''' </summary>
Public Class Dialog_Vérification_schema
    ''' <summary>
    ''' Settings are stored as the tag, DWG, BD, numbering flag and duplicates flag.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, {"V0.1", ComboBox_DWG.Text, ComboBox_BD.Text, CheckBox_numerotation.Checked.ToString, CheckBox_doublons.Checked.ToString})
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_DWG.Text = Lignes(1)
        ComboBox_BD.Text = Lignes(2)
        CheckBox_numerotation.Checked = CBool(Lignes(3))
        CheckBox_doublons.Checked = CBool(Lignes(4))
    End Sub

    Public Function Play() As Boolean
        ' Any text other than "DWG 2" selects DWG1; the BD choice below works the same way.
        Dim DWG As Database = If(ComboBox_DWG.Text = "DWG 2", Form_DRANERO_BrasaNix.DWG2, Form_DRANERO_BrasaNix.DWG1)
        If DWG Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier ouvert en " & ComboBox_DWG.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        Dim BD As DataGridView = If(ComboBox_BD.Text = "BD 2", Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DataGridView_BD1)
        ' Rows that exist before the import are skipped by the check loop, so only newly imported
        ' rows are judged.
        Dim Int_premiere_ligne As Integer = BD.Rows.Count
        Using My_Dialog_Import As New Dialog_Importer_information_schema_elec
            My_Dialog_Import.Int_Importer_folios(DWG, BD, {"FOLIO"}, ComboBox_DWG.Text)
        End Using
        If CheckBox_doublons.Checked Then
            Using My_Dialog_Etude As New Dialog_Etude_electrique_USER
                ' The duplicate check covers the FOLIO column of the whole table and marks
                ' DRANERO-DOUBLONS, which the loop reads.
                My_Dialog_Etude.Verifier_Doublon(BD, "FOLIO", True)
            End Using
        End If
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Ajouter_colonne_datagridview(BD, "DRANERO-VERIFICATION", True)
        End Using

        Dim Int_folio As Integer = 0, Int_erreurs As Integer = 0
        ' Int_folio counts FOLIO rows in row order and is the expected number; for example, a
        ' third folio numbered "4" gets "Numéro attendu : 3", while Val reads "3a" as 3 and
        ' passes.
        For i As Integer = Int_premiere_ligne To BD.Rows.Count - 1
            If BD("DRANERO-TYPE", i).Value <> "FOLIO" Then Continue For
            Int_folio += 1
            Dim Str_numero As String = BD("FOLIO", i).Value
            Dim Str_message As String = ""
            If CheckBox_numerotation.Checked Then
                If Str_numero = "" Then
                    Str_message = "Folio non repéré"
                ElseIf Val(Str_numero) <> Int_folio Then
                    Str_message = "Numéro attendu : " & Int_folio
                End If
            End If
            ' Trim drops the leading space when there is no numbering message before the duplicate
            ' one.
            If CheckBox_doublons.Checked AndAlso BD("DRANERO-DOUBLONS", i).Value = "Doublon" Then Str_message = Trim(Str_message & " Numéro en double")
            ' A row counts as one error even when it has both messages.
            If Str_message <> "" Then Int_erreurs += 1
            BD("DRANERO-VERIFICATION", i).Value = If(Str_message = "", "OK", Str_message)
            BD("DRANERO-VERIFICATION", i).Style.BackColor = If(Str_message = "", Color.LightGreen, Color.LightCoral)
        Next
        ' The message is green only with zero errors, and black otherwise.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Vérification du schéma : " & Int_folio & " folio(s), " & Int_erreurs & " erreur(s) (colonne DRANERO-VERIFICATION de " & ComboBox_BD.Text & ")", If(Int_erreurs = 0, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir))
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
