''' <summary>
''' Moves every block of BD1 onto the layer named (prefix + value) by a BD1 column, creating the
''' missing layers; the row's DRANERO-DWG picks DWG 1 or DWG 2.
''' </summary>
Public Class Dialog_Deplacer_blocs_sur_calques_DRANERO
    ''' <summary>
    ''' Holds the settings as five CRLF-separated lines: a version tag, the column, the prefix, the
    ''' colour and the layer-0 flag. Load_save sets it to the string it receives, and OK rebuilds it
    ''' from the controls.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, {"V0.1", ComboBox_Colonne.Text, TextBox_prefixe.Text, NumericUpDown_couleur.Value.ToString, CheckBox_calque_0.Checked.ToString})
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' A short or malformed string only skips the failing assignments. For example, with three
        ' lines the column and prefix are set, while the colour and checkbox keep their current
        ' values.
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_Colonne.Text = lignes(1)
        TextBox_prefixe.Text = lignes(2)
        NumericUpDown_couleur.Value = CDec(lignes(3))
        CheckBox_calque_0.Checked = CBool(lignes(4))
    End Sub

    ''' <summary>
    ''' Returns False only for the three checks below. Otherwise it returns True, even when no row
    ''' was moved.
    ''' </summary>
    Public Function Play() As Boolean
        Dim BD As DataGridView = Form_DRANERO_BrasaNix.DataGridView_BD1
        ' The column name and the prefix are converted before use, so the converted text is what
        ' gets checked against BD1 and prepended.
        Dim Str_colonne As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne.Text)
        Dim Str_prefixe As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_prefixe.Text)
        Dim Str_erreur As String = ""
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' The first failing check decides the message. A missing DWG 2 is not an error here;
            ' rows aimed at it are skipped in the loop.
            If Form_DRANERO_BrasaNix.DWG1 Is Nothing Then
                Str_erreur = "Aucun DWG 1 ouvert"
            ElseIf Not My_Class_DRANERO_Teigha.Verification_presence_colonne(BD, "DRANERO-HANDLE") Then
                Str_erreur = "Colonne DRANERO-HANDLE absente de BD1"
            ElseIf Str_colonne = "" OrElse Not My_Class_DRANERO_Teigha.Verification_presence_colonne(BD, Str_colonne) Then
                Str_erreur = "Colonne du calque absente de BD1 : " & Str_colonne
            End If
            If Str_erreur <> "" Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                Return False
            End If

            ' The import flag is raised while rows are processed and the grid is written, then
            ' restored to its earlier value, not simply cleared.
            Dim Bool_import As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
            Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = True
            ' Calques counts distinct layer names for the final message. Blocs keeps, per drawing,
            ' the distinct block names that the layer-0 step uses.
            Dim Calques As New HashSet(Of String)
            Dim Blocs As New Dictionary(Of Teigha.DatabaseServices.Database, CheckedListBox)
            Dim Int_nombre As Integer = 0
            For i = 0 To BD.Rows.Count - 1
                ' Appending "" turns a Nothing cell into "", so empty and null cells both make the
                ' row skip.
                Dim Str_handle As String = BD.Item("DRANERO-HANDLE", i).Value & ""
                Dim Str_valeur As String = BD.Item(Str_colonne, i).Value & ""
                If Str_handle = "" Or Str_valeur = "" Then Continue For
                ' A row targets DWG 2 only when a DRANERO-DWG column exists and its cell reads
                ' exactly "DWG 2". Any other value, or no such column, targets DWG 1.
                Dim db = If(My_Class_DRANERO_Teigha.Verification_presence_colonne(BD, "DRANERO-DWG") AndAlso BD.Item("DRANERO-DWG", i).Value = "DWG 2", Form_DRANERO_BrasaNix.DWG2, Form_DRANERO_BrasaNix.DWG1)
                If db Is Nothing Then Continue For
                ' The prefix is never doubled. With prefix "EL-", value "12" gives "EL-12", and
                ' "EL-12" stays "EL-12". An empty prefix leaves the value unchanged.
                Dim Str_calque As String = If(Str_valeur.StartsWith(Str_prefixe), Str_valeur, Str_prefixe & Str_valeur)
                Calques.Add(Str_calque)
                ' Called for every row, including rows that repeat a layer name already handled.
                My_Class_DRANERO_Teigha.Creer_layer(db, Str_calque, NumericUpDown_couleur.Value)
                Using My_Class_Attributs As New Class_Attributs
                    ' The row's handle and the layer name go to Bloc_Modification_Informations in
                    ' the chosen drawing, with one Class_Attributs per row.
                    My_Class_Attributs.Bloc_Modification_Informations(db, Str_handle, 0, 0, 0, Str_calque)
                End Using
                ' Keeps the grid's layer column, when present, in step with what was written to
                ' the drawing.
                If My_Class_DRANERO_Teigha.Verification_presence_colonne(BD, "DRANERO-LAYER") Then BD.Item("DRANERO-LAYER", i).Value = Str_calque
                If My_Class_DRANERO_Teigha.Verification_presence_colonne(BD, "DRANERO-NOM_BLOC") Then
                    ' The CheckedListBox serves as a list of names. Contains stops duplicates, and
                    ' each added name is checked.
                    If Not Blocs.ContainsKey(db) Then Blocs(db) = New CheckedListBox
                    If Not Blocs(db).Items.Contains(BD.Item("DRANERO-NOM_BLOC", i).Value) Then Blocs(db).Items.Add(BD.Item("DRANERO-NOM_BLOC", i).Value, True)
                End If
                ' Counts rows handled, not distinct blocks, so two rows with the same handle count
                ' twice.
                Int_nombre += 1
            Next
            Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_import

            ' Runs once per drawing after the loop. Without a DRANERO-NOM_BLOC column, Blocs stays
            ' empty and nothing happens.
            If CheckBox_calque_0.Checked Then
                For Each Paire In Blocs
                    My_Class_DRANERO_Teigha.Bloc_passer_claque_en_0(Paire.Key, Paire.Value)
                Next
            End If
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Int_nombre & " bloc(s) déplacé(s) sur " & Calques.Count & " calque(s)", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        End Using
        Return True
    End Function

    Private Sub Dialog_Deplacer_blocs_sur_calques_DRANERO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The text is saved and restored around the list refill, so a value set by Load_save
        ' survives.
        Dim Str_texte As String = ComboBox_Colonne.Text
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Colonne_dans_ComboBox(ComboBox_Colonne, Form_DRANERO_BrasaNix.DataGridView_BD1)
        End Using
        ComboBox_Colonne.Text = Str_texte
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' Only OK rebuilds Str_save. Cancel leaves it as loaded.
        Creer_save()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
