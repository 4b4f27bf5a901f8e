Imports LanraRel.Form_DRANERO_BrasaNix
Imports Teigha.DatabaseServices
''' <summary>
''' LES FENETRES : enregistre DWG1 et/ou DWG2, en place (Form_DRANERO_BrasaNix.Save_DWG, avec ou sans
''' question) ou sous un nouveau nom choisi dans une fenêtre (Class_DRANERO_Teigha.Save_AS_DB).
''' </summary>
Public Class Dialog_Save_DWG
    ''' <summary>
    ''' Settings are stored as CRLF lines: tag, DWG1, DWG2, save-as, message flag, version text.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        ' The Booleans are concatenated as "True"/"False" text, and Load_save assigns them back to
        ' Checked by implicit conversion.
        Str_save = "V0.1" & vbCrLf & CheckBox_DWG1.Checked & vbCrLf & CheckBox_DWG2.Checked & vbCrLf & RadioButton_enregistrer_sous.Checked & vbCrLf & CheckBox_message.Checked & vbCrLf & ComboBox_Version.Text
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' There is no empty check; On Error Resume Next skips each assignment whose index or
        ' conversion fails.
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Str_lignes() As String = Split(Str_valeur_save, vbCrLf)
        CheckBox_DWG1.Checked = Str_lignes(1)
        CheckBox_DWG2.Checked = Str_lignes(2)
        RadioButton_enregistrer_sous.Checked = Str_lignes(3)
        ' The in-place radio is set to the opposite of save-as, so exactly one of the two ends up
        ' checked.
        RadioButton_enregistrer.Checked = Not RadioButton_enregistrer_sous.Checked
        CheckBox_message.Checked = Str_lignes(4)
        ComboBox_Version.Text = Str_lignes(5)
    End Sub

    Public Function Play() As Boolean
        Dim Bases As New List(Of Database)
        If CheckBox_DWG1.Checked Then Bases.Add(Form_DRANERO_BrasaNix.DWG1)
        If CheckBox_DWG2.Checked Then Bases.Add(Form_DRANERO_BrasaNix.DWG2)
        ' If any chosen slot has no open drawing, the whole run is refused and nothing is saved.
        If Bases.Count = 0 OrElse Bases.Contains(Nothing) Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier DWG à enregistrer", Type_Couleur_texte.Rouge)
            Return False
        End If
        Dim Bool_ok As Boolean = True
        For Each db As Database In Bases
            If RadioButton_enregistrer_sous.Checked Then
                Dim Bool_save As Boolean = True
                Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                    ' SelectedIndex 1 saves as the newest version; any other index keeps the
                    ' drawing's original version.
                    My_Class_DRANERO_Teigha.Save_AS_DB(db, Bool_save, Nothing, If(ComboBox_Version.SelectedIndex = 1, DwgVersion.Newest, db.OriginalFileVersion))
                End Using
                If Bool_save Then
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Fichier enregistré sous " & db.Filename, Type_Couleur_texte.Vert)
                Else
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Enregistrement sous annulé", Type_Couleur_texte.Rouge)
                End If
                ' A cancelled save-as makes the result False, but the loop still goes on to the
                ' next drawing.
                Bool_ok = Bool_ok And Bool_save
            Else
                ' Save_DWG is on the left and And does not short-circuit, so each chosen drawing
                ' is saved even after an earlier failure.
                Bool_ok = Form_DRANERO_BrasaNix.Save_DWG(db, CheckBox_message.Checked) And Bool_ok
            End If
        Next
        Return Bool_ok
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
