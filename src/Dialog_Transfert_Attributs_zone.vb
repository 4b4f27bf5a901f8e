''' <summary>
''' Within each zone of DWG1 (blocks DRANERO-ZONE), copies the attribute of the emitter block into the attribute of the
''' receiver blocks of BD1 (receivers first set to the default value); the grid writes the new values into the drawing.
''' The zones of the rows (column DRANERO-ZONE) are handed to Propager_repere_zone in the group form it reads
''' ("zone/#/" in DRANERO-GROUPE), and the groups of the rows are put back afterwards.
''' </summary>
Public Class Dialog_Transfert_Attributs_zone
    ''' <summary>
    ''' Settings are stored as the tag, emitter block, emitter attribute, receiver block, receiver
    ''' attribute and default value.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_bloc_emetteur.Text, ComboBox_attribut_emetteur.Text, ComboBox_bloc_recepteur.Text, ComboBox_attribut_recepteur.Text, TextBox_valeur_defaut.Text)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_bloc_emetteur.Text = Lignes(1)
        ComboBox_attribut_emetteur.Text = Lignes(2)
        ComboBox_bloc_recepteur.Text = Lignes(3)
        ComboBox_attribut_recepteur.Text = Lignes(4)
        TextBox_valeur_defaut.Text = Lignes(5)
    End Sub

    Public Function Play() As Boolean
        Dim BD As DataGridView = Form_DRANERO_BrasaNix.DataGridView_BD1
        Dim Str_bloc_emetteur As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_bloc_emetteur.Text)
        Dim Str_attribut_emetteur As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_attribut_emetteur.Text)
        Dim Str_bloc_recepteur As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_bloc_recepteur.Text)
        Dim Str_attribut_recepteur As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_attribut_recepteur.Text)
        Dim Str_defaut As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_valeur_defaut.Text)
        ' Because of OrElse, the zones are validated only once the parameters pass, and each check
        ' reports its own error.
        If Not Bool_parametres_valides(Me.Text, Form_DRANERO_BrasaNix.DWG1, "DWG 1", BD, "BD 1", {Str_bloc_emetteur, Str_attribut_emetteur, Str_bloc_recepteur, Str_attribut_recepteur},
                                       "DRANERO-NOM_BLOC", Str_attribut_emetteur, Str_attribut_recepteur) OrElse Not Bool_zones_valides(Me.Text) Then Return False

        Dim Bool_importation As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        Using My_Class_Zone As New Class_Zone
            ' This fills column DRANERO-ZONE for every row, which the group strings below are
            ' built from.
            My_Class_Zone.Information_Bloc_dans_ZONE(BD)
        End Using
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = True
        ' The code notes whether the group column already existed; at the end this decides between
        ' restoring the values and removing the column.
        Dim Bool_groupes As Boolean = Bool_colonne(BD, "DRANERO-GROUPE")
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Ajouter_colonne_datagridview(BD, "DRANERO-GROUPE", True, True)
            ' The original groups are kept by row index, so the restore in Finally relies on the
            ' rows staying in the same order and number.
            Dim Groupes(BD.Rows.Count) As Object
            For Int_ligne As Integer = 0 To BD.Rows.Count - 1
                Groupes(Int_ligne) = BD.Item("DRANERO-GROUPE", Int_ligne).Value
                ' Worked example: zone "A/1 / B" splits on " / " into "A/1" and "B", slashes
                ' become "-", and each part gets "/#/", giving "A-1/#/B/#/"; an empty zone gives
                ' "".
                BD.Item("DRANERO-GROUPE", Int_ligne).Value = String.Concat(Convert.ToString(BD.Item("DRANERO-ZONE", Int_ligne).Value).Split({" / "}, StringSplitOptions.RemoveEmptyEntries).Select(Function(Str_zone) Str_zone.Replace("/", "-") & "/#/"))
            Next
            ' Finally puts the groups back even if Propager_repere_zone throws.
            Try
                My_Class_DRANERO_Teigha.Propager_repere_zone(Form_DRANERO_BrasaNix.DWG1, BD, Str_bloc_emetteur, Str_attribut_emetteur, Str_bloc_recepteur, Str_attribut_recepteur, Str_defaut)
            Finally
                ' The flag is held True while the saved groups are written back, then set to the
                ' value read at the start.
                Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = True
                If Bool_groupes Then
                    For Int_ligne As Integer = 0 To BD.Rows.Count - 1
                        BD.Item("DRANERO-GROUPE", Int_ligne).Value = Groupes(Int_ligne)
                    Next
                Else
                    ' A column that was created only for this run is removed again.
                    BD.Columns.Remove("DRANERO-GROUPE")
                End If
                Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_importation
            End Try
        End Using
        BD.AutoResizeColumns()
        ' The count comes from Int_lignes_renseignees, which is given the receiver attribute and
        ' the default value.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & Int_lignes_renseignees(BD, Str_attribut_recepteur, Str_defaut) & " ligne(s) de BD 1 avec " & Str_attribut_recepteur & " renseigné", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    Private Sub Dialog_Transfert_Attributs_zone_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Lister_blocs(Form_DRANERO_BrasaNix.DWG1, ComboBox_bloc_emetteur, ComboBox_bloc_recepteur)
    End Sub

    Private Sub ComboBox_bloc_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox_bloc_emetteur.SelectionChangeCommitted, ComboBox_bloc_recepteur.SelectionChangeCommitted
        ' The sender decides which attribute combo is refilled with the attributes of the chosen
        ' block of DWG1.
        Lister_attributs(Form_DRANERO_BrasaNix.DWG1, If(sender Is ComboBox_bloc_emetteur, ComboBox_attribut_emetteur, ComboBox_attribut_recepteur), CStr(CType(sender, ComboBox).SelectedItem))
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
