Imports Teigha.DatabaseServices

''' <summary>
''' Importe les blocs choisis du DWG 1 dans BD 1 et du DWG 2 dans BD 2, puis compare, bloc par bloc
''' de même repère, les attributs appariés (Class_Attributs.Vérifier_Deux_datagridview) : les
''' cellules des deux tableaux passent en vert (identique), saumon (différent) ou jaune (introuvable).
''' </summary>
Public Class Dialog_Vérifications_Plans
    ''' <summary>
    ''' Holds this dialog's settings as lines separated by CrLf. Creer_save writes it when OK is
    ''' clicked, and Load_save sets it to the text it was given, so after Cancel it keeps the last
    ''' loaded text.
    ''' </summary>
    Public Str_save As String

    Private Function Colonnes(Int_DWG As Integer) As ComboBox()
        ' Looks up the ten combo boxes named ComboBox_Colonne_<DWG>_0 to _9 among the form's
        ' controls, in suffix order. For example, Colonnes(2)(3) is ComboBox_Colonne_2_3.
        Return Enumerable.Range(0, 10).Select(Function(i) CType(Controls("ComboBox_Colonne_" & Int_DWG & "_" & i), ComboBox)).ToArray
    End Function

    Private Sub Creer_save()
        ' Save layout: index 0 is the tag V0.1, which Load_save skips. Indexes 1 and 2 hold the
        ' block names, 3 and 4 the mark attributes, and 5 to 8 the four check boxes, stored as
        ' "True" or "False".
        Dim Valeurs As New List(Of String) From {"V0.1", ComboBox_Bloc_DWG_1.Text, ComboBox_Bloc_DWG_2.Text, ComboBox_attributs_DWG_1.Text, ComboBox_attributs_DWG_2.Text,
            CheckBox_attribut_identique.Checked, CheckBox_espaces.Checked, CheckBox_Minuscule.Checked, CheckBox_point_et_virgule.Checked}
        ' The column choices are interleaved: DWG 1 column i goes to index 9+2i and DWG 2 column i
        ' to index 10+2i. That gives 29 lines, with indexes 0 to 28.
        For i As Integer = 0 To 9
            Valeurs.Add(Colonnes(1)(i).Text)
            Valeurs.Add(Colonnes(2)(i).Text)
        Next
        Str_save = String.Join(vbCrLf, Valeurs)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' When a statement fails, it is skipped and the next one runs. A shorter save, with a
        ' missing index, or a flag that CBool cannot read leaves that control unchanged and the
        ' rest still loads.
        On Error Resume Next
        Str_save = Str_valeur_save
        ' An empty save leaves every control as it is.
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_Bloc_DWG_1.Text = Lignes(1)
        ComboBox_Bloc_DWG_2.Text = Lignes(2)
        ComboBox_attributs_DWG_1.Text = Lignes(3)
        ComboBox_attributs_DWG_2.Text = Lignes(4)
        ' CBool reads back the "True" or "False" text that Creer_save wrote.
        CheckBox_attribut_identique.Checked = CBool(Lignes(5))
        CheckBox_espaces.Checked = CBool(Lignes(6))
        CheckBox_Minuscule.Checked = CBool(Lignes(7))
        CheckBox_point_et_virgule.Checked = CBool(Lignes(8))
        Dim Colonnes_1() As ComboBox = Colonnes(1), Colonnes_2() As ComboBox = Colonnes(2)
        For i As Integer = 0 To 9
            ' Mirrors the interleaving in Creer_save: i=0 reads indexes 9 and 10, and i=9 reads
            ' indexes 27 and 28.
            Colonnes_1(i).Text = Lignes(9 + 2 * i)
            Colonnes_2(i).Text = Lignes(10 + 2 * i)
        Next
    End Sub

    Public Function Play() As Boolean
        Dim Str_erreur As String = ""
        ' The checks run in order (open drawings, then block names, then mark attributes), and
        ' only the first failure is reported.
        If Form_DRANERO_BrasaNix.DWG1 Is Nothing Or Form_DRANERO_BrasaNix.DWG2 Is Nothing Then
            Str_erreur = "ouvrir un DWG 1 et un DWG 2"
        ElseIf ComboBox_Bloc_DWG_1.Text = "" Or ComboBox_Bloc_DWG_2.Text = "" Then
            Str_erreur = "choisir le bloc de chaque DWG"
        ElseIf ComboBox_attributs_DWG_1.Text = "" Or ComboBox_attributs_DWG_2.Text = "" Then
            Str_erreur = "choisir l'attribut repère de chaque DWG"
        End If
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Merci de " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        Dim BD1 As DataGridView = Form_DRANERO_BrasaNix.DataGridView_BD1
        Dim BD2 As DataGridView = Form_DRANERO_BrasaNix.DataGridView_BD2
        Using My_Class_Attributs As New Class_Attributs
            ' Both block sets are imported into the main form's BD1 and BD2 tables, tagged "DWG 1"
            ' and "DWG 2". The lookups and the comparison below work on these tables.
            My_Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(BD1, Form_DRANERO_BrasaNix.DWG1, ComboBox_Bloc_DWG_1.Text, "DWG 1")
            My_Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(BD2, Form_DRANERO_BrasaNix.DWG2, ComboBox_Bloc_DWG_2.Text, "DWG 2")
            ' Each mark attribute must exist as a column of its own table. The column is looked up
            ' by the name returned by Str_Convertir_texte_en_variable, not by the raw combo text,
            ' and the first missing one stops the run.
            For Each Repere In {New With {.BD = BD1, .Attribut = ComboBox_attributs_DWG_1.Text}, New With {.BD = BD2, .Attribut = ComboBox_attributs_DWG_2.Text}}
                If Not Repere.BD.Columns.Contains(Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(Repere.Attribut)) Then
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Attribut repère introuvable : " & Repere.Attribut, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                    Return False
                End If
            Next
            ' Only the first column choice of each DWG is refilled from the freshly imported
            ' tables, and its current text is kept.
            Remplir_liste(ComboBox_Colonne_1_0, BD1)
            Remplir_liste(ComboBox_Colonne_2_0, BD2)
            ' Both result grids are emptied before the comparison, so the counts below cover this
            ' run only.
            DataGridView_Attributs_Correspondance.Rows.Clear()
            DataGridView_Vérification.Rows.Clear()
            My_Class_Attributs.Vérifier_Deux_datagridview(BD1, BD2, Me)
        End Using

        ' Counts result rows by background colour: LightGreen means identical, LightSalmon
        ' different and LightYellow not found. A row of any other colour is counted in none of the
        ' three.
        Dim Lignes = DataGridView_Vérification.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.DefaultCellStyle.BackColor).ToArray
        ' Example: 5 rows with 3 green, 1 salmon and 1 yellow give "3 identique(s), 1
        ' différence(s), 1 introuvable(s)". The message is green and Play returns True even when
        ' differences exist.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Vérification des plans : " & Lignes.Count(Function(c) c = Color.LightGreen) & " identique(s), " &
            Lignes.Count(Function(c) c = Color.LightSalmon) & " différence(s), " & Lignes.Count(Function(c) c = Color.LightYellow) & " introuvable(s)", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    ''' <summary>
    ''' Liste dans la ComboBox les colonnes d'attributs du tableau (sans les colonnes DRANERO-), en
    ''' gardant son texte.
    ''' </summary>
    Private Sub Remplir_liste(Liste As ComboBox, Tableau As DataGridView)
        ' The text is saved before the items are cleared and put back afterwards, so a choice
        ' survives the refill even if it is no longer a column name.
        Dim Str_texte As String = Liste.Text
        Liste.Items.Clear()
        For Each Colonne As DataGridViewColumn In Tableau.Columns
            If Not Colonne.Name.StartsWith("DRANERO-") Then Liste.Items.Add(Colonne.Name)
        Next
        Liste.Text = Str_texte
    End Sub

    ''' <summary>
    ''' Liste les attributs du bloc choisi pour un DWG : importés dans un tableau de travail.
    ''' </summary>
    Private Sub Lister_attributs(Int_DWG As Integer)
        ' The DWG number selects both the database and the block combo (ComboBox_Bloc_DWG_1 or _2)
        ' by name.
        Dim DWG As Database = If(Int_DWG = 1, Form_DRANERO_BrasaNix.DWG1, Form_DRANERO_BrasaNix.DWG2)
        Dim Str_bloc As String = Controls("ComboBox_Bloc_DWG_" & Int_DWG).Text
        ' With no drawing or no block chosen, the lists keep their current items.
        If DWG Is Nothing Or Str_bloc = "" Then Exit Sub
        ' A grid that is never shown, used only for its column names. It is imported with an empty
        ' tag.
        Dim Tableau As New DataGridView
        Using My_Class_Attributs As New Class_Attributs
            My_Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(Tableau, DWG, Str_bloc, "")
        End Using
        ' Fills eleven lists for that DWG: its ten column choices plus its mark-attribute combo.
        For Each Liste In Colonnes(Int_DWG).Concat({CType(Controls("ComboBox_attributs_DWG_" & Int_DWG), ComboBox)})
            Remplir_liste(Liste, Tableau)
        Next
    End Sub

    Private Sub Dialog_Vérifications_Plans_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            For Each Bloc In {New With {.Liste = ComboBox_Bloc_DWG_1, .DWG = Form_DRANERO_BrasaNix.DWG1}, New With {.Liste = ComboBox_Bloc_DWG_2, .DWG = Form_DRANERO_BrasaNix.DWG2}}
                ' Saved and restored around the refill, so a block name set by Load_save before
                ' the window opens is kept.
                Dim Str_texte As String = Bloc.Liste.Text
                My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_ComboBox(Bloc.Liste, Bloc.DWG)
                Bloc.Liste.Text = Str_texte
            Next
        End Using
        ' Runs after the block combos are restored, because Lister_attributs reads their text to
        ' pick the block.
        Lister_attributs(1)
        Lister_attributs(2)
    End Sub

    Private Sub ComboBox_Bloc_DWG_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox_Bloc_DWG_1.SelectionChangeCommitted, ComboBox_Bloc_DWG_2.SelectionChangeCommitted
        ' Le texte n'est mis à jour qu'après cet évènement.
        BeginInvoke(Sub() Lister_attributs(If(sender Is ComboBox_Bloc_DWG_1, 1, 2)))
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' Settings are serialized only on OK, so Cancel leaves Str_save as it was loaded.
        Creer_save()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
