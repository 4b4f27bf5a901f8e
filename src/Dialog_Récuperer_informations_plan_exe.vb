Imports System.IO
Imports Teigha.DatabaseServices

''' <summary>
''' Reads the references of one block from the execution plan (a DWG file, or an XREF of DWG 1
''' found beside it) into BD1, and optionally the DRANERO-ZONE of DWG 1 each one lies in.
''' </summary>
Public Class Dialog_Récuperer_informations_plan_exe
    ''' <summary>
    ''' Str_save holds the dialog settings as lines joined by CRLF, with the tag "V0.1" first;
    ''' Load_save reads them back by position, so the two methods must agree on the order.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        ' The order is tag, plan, block, clear-BD1 flag, zones flag, which matches indexes 1 to 4
        ' in Load_save.
        Str_save = String.Join(vbCrLf, {"V0.1", ComboBox_Plan_exe.Text, TextBox_Bloc.Text, CheckBox_effacer_BD1.Checked.ToString, CheckBox_zones.Checked.ToString})
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' With On Error Resume Next, a missing line or a failing CBool skips only that assignment,
        ' and that control keeps its current value.
        On Error Resume Next
        Str_save = Str_valeur_save
        ' An empty save leaves the controls as they are but still stores "" in Str_save.
        If Str_valeur_save = "" Then Exit Sub
        Dim lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_Plan_exe.Text = lignes(1)
        TextBox_Bloc.Text = lignes(2)
        CheckBox_effacer_BD1.Checked = CBool(lignes(3))
        CheckBox_zones.Checked = CBool(lignes(4))
    End Sub

    Public Function Play() As Boolean
        ' Worked example: "Plan1" becomes "Plan1.dwg", and then, if it is relative and DWG1 is
        ' open, it becomes a file in DWG1's folder.
        Dim Str_plan As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Plan_exe.Text).Trim
        Dim Str_bloc As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_Bloc.Text)
        If Str_plan <> "" And Not Str_plan.ToLower.EndsWith(".dwg") Then Str_plan &= ".dwg"
        ' A relative name resolves against DWG1's folder, not the working directory; without DWG1
        ' it stays relative.
        If Str_plan <> "" And Not Path.IsPathRooted(Str_plan) And Form_DRANERO_BrasaNix.DWG1 IsNot Nothing Then
            Str_plan = Path.Combine(Path.GetDirectoryName(Form_DRANERO_BrasaNix.DWG1.Filename), Str_plan)
        End If
        Dim Str_erreur As String = ""
        ' The checks run in order and only the first failure is reported; zones need DWG1 because
        ' the zones come from it.
        If Str_plan = "" OrElse Not File.Exists(Str_plan) Then
            Str_erreur = "Plan d'exécution introuvable : " & Str_plan
        ElseIf Str_bloc = "" Then
            Str_erreur = "Aucun bloc à récupérer"
        ElseIf CheckBox_zones.Checked And Form_DRANERO_BrasaNix.DWG1 Is Nothing Then
            Str_erreur = "Aucun DWG 1 ouvert pour les zones"
        End If
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        Dim BD As DataGridView = Form_DRANERO_BrasaNix.DataGridView_BD1
        Dim Plan_exe As Database = Nothing
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' This call fills Plan_exe, which Play disposes itself once the import is done.
            My_Class_DRANERO_Teigha.Open_Lite_DWG_Database(Plan_exe, Str_plan)
        End Using
        Dim Int_avant As Integer
        ' The previous import flag is saved and restored, not reset to False, so an outer import
        ' in progress keeps its state.
        Dim Bool_import As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = True
        Using My_Class_Attributs As New Class_Attributs
            If CheckBox_effacer_BD1.Checked Then My_Class_Attributs.effacer_DATAGRIDVIEW(BD)
            ' The count is taken after the optional clearing, so Int_nombre counts only the rows
            ' this import added; for example, 10 rows before and 14 after gives 4.
            Int_avant = BD.Rows.Count
            My_Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(BD, Plan_exe, Str_bloc, "PLAN EXE")
        End Using
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_import
        Plan_exe.Dispose()
        Dim Int_nombre As Integer = BD.Rows.Count - Int_avant
        ' Adding no row counts as a failure even though the plan opened, and the zone step is
        ' skipped.
        If Int_nombre = 0 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun bloc " & Str_bloc & " dans " & Str_plan, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        If CheckBox_zones.Checked Then
            Using My_Class_Zone As New Class_Zone
                ' Zones are computed over the whole of BD1 after the import, not only over the new
                ' rows.
                My_Class_Zone.Information_Bloc_dans_ZONE(BD)
            End Using
        End If
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Int_nombre & " bloc(s) " & Str_bloc & " récupéré(s) de " & Path.GetFileName(Str_plan), Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    Private Sub Dialog_Récuperer_informations_plan_exe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The text restored by Load_save is kept aside because filling the combo with the XREFs of
        ' DWG1 could replace it.
        Dim Str_texte As String = ComboBox_Plan_exe.Text
        If Form_DRANERO_BrasaNix.DWG1 IsNot Nothing Then
            Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                My_Class_DRANERO_Teigha.Liste_XREF_dans_ComboBox(ComboBox_Plan_exe, Form_DRANERO_BrasaNix.DWG1)
            End Using
        End If
        ComboBox_Plan_exe.Text = Str_texte
    End Sub

    Private Sub Button_Parcourir_Click(sender As Object, e As EventArgs) Handles Button_Parcourir.Click
        ' Browse puts the full path in the combo, so Play uses it as a rooted path.
        If OpenFileDialog_DWG.ShowDialog() = System.Windows.Forms.DialogResult.OK Then ComboBox_Plan_exe.Text = OpenFileDialog_DWG.FileName
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' OK stores the settings before closing; Cancel leaves Str_save unchanged.
        Creer_save()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
