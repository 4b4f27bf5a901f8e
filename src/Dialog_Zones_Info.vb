''' <summary>
''' Adds to BD1 the column DRANERO-ZONE: for each block, the zones of DWG1 (blocks DRANERO-ZONE) it lies in, each zone
''' named by its attribute values.
''' </summary>
Public Class Dialog_Zones_Info
    ''' <summary>
    ''' Only the tag V0.1 is saved, because this dialog has no settings.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = "V0.1"
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        Str_save = Str_valeur_save
    End Sub

    Public Function Play() As Boolean
        ' The zones are checked first by Bool_zones_valides, which gets the window title for its
        ' messages.
        If Not Bool_zones_valides(Me.Text) Then Return False
        ' The main form's import flag is read before Information_Bloc_dans_ZONE and restored after
        ' it, so the form goes back to its earlier state whatever the call leaves there.
        Dim Bool_importation As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        Using My_Class_Zone As New Class_Zone
            My_Class_Zone.Information_Bloc_dans_ZONE(Form_DRANERO_BrasaNix.DataGridView_BD1)
        End Using
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_importation
        Form_DRANERO_BrasaNix.DataGridView_BD1.AutoResizeColumns()
        ' Reports how many BD1 rows have a value in the DRANERO-ZONE column, as counted by
        ' Int_lignes_renseignees.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & Int_lignes_renseignees(Form_DRANERO_BrasaNix.DataGridView_BD1, "DRANERO-ZONE") & " ligne(s) de BD 1 dans une zone", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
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
