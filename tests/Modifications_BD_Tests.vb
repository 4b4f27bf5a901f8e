' Tests of the node dialogs of "MODIFICATIONS BASES DE DONNEES", run as a plugin row runs them:
' Load_save(save) then Play(), on BD grids (and a drawing) the test builds.
Imports Teigha.DatabaseServices

''' <summary>
''' Each test rebuilds the grids through BD1; Dispose empties them, removes the drawing and clears
''' the run flag on the shared main window.
''' </summary>
Public Class Modifications_BD_Tests
    Implements IDisposable

    ''' <summary>
    ''' Empties BD1 and BD2, gives BD1 these columns and one row per array of values; the grids are
    ''' flagged as during a plugin run (Executer_plugin), so no write goes back to a drawing.
    ''' </summary>
    Private Function BD1(Colonnes As String(), ParamArray Lignes()() As String) As DataGridView
        Dim F = Harness.Principal()
        ' The flag is set on every call and cleared only in Dispose.
        F.Bool_en_cours_d_importation = True
        For Each G In {F.DataGridView_BD1, F.DataGridView_BD2}
            G.Rows.Clear()
            ' BD2 is cleared as well so a node addressing it never sees another test's data.
            G.Columns.Clear()
        Next
        ' Name and header are the same, so cells can be addressed by the column name used in the
        ' save text.
        For Each C In Colonnes : F.DataGridView_BD1.Columns.Add(C, C) : Next
        For Each L In Lignes : F.DataGridView_BD1.Rows.Add(L) : Next
        Return F.DataGridView_BD1
    End Function

    Private Function Colonne(G As DataGridView, Nom As String) As String()
        ' Convert.ToString turns an empty cell into "", so assertions here compare empty cells as
        ' "" rather than Nothing.
        Return G.Rows.Cast(Of DataGridViewRow).Select(Function(R) Convert.ToString(R.Cells(Nom).Value)).ToArray
    End Function

    Private Function Save(ParamArray Valeurs() As String) As String
        Return "V0.1" & vbCrLf & String.Join(vbCrLf, Valeurs)
    End Function

    ''' <summary>Play returned False and the last log line holds the text, in red.</summary>
    Private Sub Erreur(Resultat As Boolean, Texte As String)
        Assert.False(Resultat)
        Dim Ligne = Harness.Derniere_ligne_log()
        Assert.Contains(Texte, Ligne)
        Dim Boite = Harness.Principal().RichTextBox_Info_Commande_1
        ' LastIndexOf selects the latest occurrence, since the same text may appear earlier in the
        ' log.
        Boite.Select(Boite.Text.LastIndexOf(Ligne), Ligne.Length)
        ' Colours are compared by ARGB because Color equality also compares names, and a named Red
        ' would not equal an unnamed colour with the same channels.
        Assert.Equal(System.Drawing.Color.Red.ToArgb, Boite.SelectionColor.ToArgb)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Passing no columns leaves both grids empty.
        BD1({})
        Harness.Principal().DWG1 = Nothing
        Harness.Principal().Bool_en_cours_d_importation = False
    End Sub

    <Fact>
    Public Sub Ajouter_colonne_puis_lignes_avec_variable()
        Dim G = BD1({"A"}, {"1"}, {"2"})
        Dim Variables = Harness.Principal().DataGridView_les_variables
        Dim i = Variables.Rows.Add()
        Variables("Column_Variables", i).Value = "MAVAR"
        ' With MAVAR worth 42, the value "v#MAVAR#" is expected to give "v42" in every row.
        Variables("Column_Valeur", i).Value = "42"
        Try
            Dim F As New Dialog_Nœud_Add_Colonne
            F.Load_save(Save("BD 1", "NOUVELLE", "v#MAVAR#", "True"))
            Assert.True(F.Play())
            Assert.Equal({"v42", "v42"}, Colonne(G, "NOUVELLE"))
            Assert.True(G.Columns("NOUVELLE").ReadOnly)
        Finally
            ' Finally removes the variable even when an assertion fails, so later tests never see
            ' it.
            Variables.Rows.RemoveAt(i)
        End Try

        Dim L As New Dialog_Nœud_ajouter_ligne
        ' Three rows with A = x are added to the two existing rows, giving five.
        L.Load_save(Save("BD 1", "3", "A", "x"))
        Assert.True(L.Play())
        Assert.Equal({"1", "2", "x", "x", "x"}, Colonne(G, "A"))
    End Sub

    <Fact>
    Public Sub Effacer_db_garde_six_colonnes_ou_aucune()
        Dim G = BD1({"C1", "C2", "C3", "C4", "C5", "C6", "C7", "C8"}, {"a"}, {"b"})
        Dim F As New Dialog_Nœud_effacer_db
        F.Load_save(Save("BD 1", "False"))
        Assert.True(F.Play())
        Assert.Equal(0, G.Rows.Count)
        ' With False, all rows go and eight columns are expected to shrink to six; with True, none
        ' are left.
        Assert.Equal(6, G.Columns.Count)
        F.Load_save(Save("BD 1", "True"))
        Assert.True(F.Play())
        Assert.Equal(0, G.Columns.Count)
    End Sub

    <Fact>
    Public Sub Effacer_lignes_suivant_conditions()
        Dim G = BD1({"REP", "N"}, {"A", "1"}, {"", "2"}, {"B", "3"}, {"A", "4"}, {"0", "5"})
        Dim F As New Dialog_Nœud_effacer_ligne
        F.Load_save(Save("BD 1", "REP", "A", "True", "False", "True"))
        Assert.True(F.Play())
        ' With these flags every row but the B row must go: both A rows plus the empty and "0"
        ' rows.
        Assert.Equal({"3"}, Colonne(G, "N"))

        Dim Autre As New DataGridView
        Autre.Columns.Add("REP", "REP")
        For Each V In {"X", "Y", "X"} : Autre.Rows.Add(V) : Next
        Dim E As New Dialog_Nœud_effacer_ligne
        E.ComboBox_Colonne.Text = "REP"
        E.TextBox_Valeur.Text = "X"
        E.CheckBox_condition_2.Checked = True
        ' Play_Externe works on a grid passed in; with condition 2 checked, the Y row is expected
        ' to be removed.
        E.Play_Externe(Autre)
        ' Empty values are dropped, such as the grid's new-row placeholder.
        Assert.Equal({"X", "X"}, Colonne(Autre, "REP").Where(Function(V) V <> "").ToArray)
    End Sub

    <Fact>
    Public Sub Modifier_valeur_si_une_des_valeurs()
        Dim G = BD1({"TYPE", "ETAT"}, {"Q", ""}, {"K", ""}, {"X", ""})
        Dim F As New Dialog_Nœud_modifier_valeur_en_fonction_de_condition
        ' "#" separates alternatives: TYPE equal to Q or K sets ETAT to OK, and X is left alone.
        F.Load_save(Save("BD 1", "TYPE", "est égale à", "Q#K", "ETAT", "OK"))
        Assert.True(F.Play())
        Assert.Equal({"OK", "OK", ""}, Colonne(G, "ETAT"))
    End Sub

    <Fact>
    Public Sub Reperer_une_colonne_puis_les_vides()
        Dim G = BD1({"NOM"}, {"a"}, {"b"}, {"c"})
        Dim F As New Dialog_Nœud_Reperer_une_colonne
        F.Load_save(Save("BD 1", "REP", "Q#08#A", "False"))
        Assert.True(F.Play())
        ' Prefix Q, counter from 08 keeping two digits, suffix A: Q08A, Q09A, Q10A.
        Assert.Equal({"Q08A", "Q09A", "Q10A"}, Colonne(G, "REP"))

        G("REP", 1).Value = ""
        F.Load_save(Save("BD 1", "REP", "K#y#", "True"))
        ' With True, only the emptied cell is refilled; the others keep their marks.
        Assert.True(F.Play())
        Assert.Equal({"Q08A", "Ky", "Q10A"}, Colonne(G, "REP"))
    End Sub

    <Fact>
    Public Sub Repere_numerique_et_suivant_info()
        Dim G = BD1({"INFO"}, {"Q"}, {"K"}, {"Q"})
        Dim F As New Dialog_Nœud_repere_numerique_colonne
        F.Load_save(Save("BD 1", "NUM", "10", "5", "3"))
        Assert.True(F.Play())
        ' Start 10, step 5, three digits: 010, 015, 020.
        Assert.Equal({"010", "015", "020"}, Colonne(G, "NUM"))

        Dim I As New Dialog_Reperer_suivant_Info
        I.Load_save(Save("BD 1", "INFO", "REP", "-#1#"))
        Assert.True(I.Play())
        ' The counter runs separately for each INFO value: the second Q gets 2 while K starts
        ' again at 1.
        Assert.Equal({"Q-1", "K-1", "Q-2"}, Colonne(G, "REP"))
    End Sub

    <Fact>
    Public Sub Transferer_valeur_aux_cellules_dessous()
        Dim G = BD1({"A"}, {""}, {"x"}, {""}, {""}, {"y"}, {""})
        Dim F As New Dialog_transferet_valeur_cellule_dessous
        F.Load_save(Save("BD 1", "A"))
        Assert.True(F.Play())
        ' Each empty cell takes the value above it; the first stays empty because nothing is above
        ' it.
        Assert.Equal({"", "x", "x", "x", "y", "y"}, Colonne(G, "A"))
    End Sub

    <Fact>
    Public Sub Calcul_entre_deux_colonnes()
        Dim G = BD1({"L", "H"}, {"2", "3"}, {"1,5", "4"}, {"x", "1"})
        Dim F As New Dialog_Calcul
        F.Load_save(Save("BD 1", "L", "*", "H", "S"))
        Assert.True(F.Play())
        ' 2 × 3 = 6 and "1,5" × 4 = 6, so the comma is read as a decimal separator; "x" gives an
        ' empty result.
        Assert.Equal({"6", "6", ""}, Colonne(G, "S"))
    End Sub

    <Fact>
    Public Sub Calques_coches_supprimes()
        Dim G = BD1({"DRANERO-LAYER", "N"}, {"A", "1"}, {"B", "2"}, {"A", "3"})
        Dim Dessin As New Database(True, True)
        Using Outils As New Class_DRANERO_Teigha
            Outils.Creer_layer(Dessin, "A", 1)
            Outils.Creer_layer(Dessin, "B", 2)
        End Using
        Harness.Principal().DWG1 = Dessin
        Dim F As New Dialog_Calques
        F.Load_save(Save("BD 1", "DWG 1", "True", "Calques à retirer", "A"))
        ' The answer is queued before Play because Play opens a modal box and waits; the harness
        ' timer presses OK on it.
        Harness.Repondre_aux_fenetres(DialogResult.OK)
        Assert.True(F.Play())
        ' Rows on the checked layer A are removed, leaving N = 2.
        Assert.Equal({"2"}, Colonne(G, "N"))
    End Sub

    <Fact>
    Public Sub Erreurs_de_parametres()
        Dim G = BD1({"A"}, {"1"})
        Dim Ajout As New Dialog_Nœud_Add_Colonne
        Ajout.Load_save(Save("BD 3", "B", "", "False"))
        ' No grid BD 3 exists, so the error must name it.
        Erreur(Ajout.Play(), "BD 3")

        Dim Effacer As New Dialog_Nœud_effacer_ligne
        Effacer.Load_save(Save("BD 1", "MANQUE", "", "True", "False", "False"))
        Erreur(Effacer.Play(), "MANQUE")

        Dim Modifier As New Dialog_Nœud_modifier_valeur_en_fonction_de_condition
        Modifier.Load_save(Save("BD 1", "A", "plus grand", "1", "A", "2"))
        Erreur(Modifier.Play(), "plus grand")

        Dim Calcul As New Dialog_Calcul
        Calcul.Load_save(Save("BD 1", "A", "+", "douze", "S"))
        ' "douze" is neither a column nor a number.
        Erreur(Calcul.Play(), "douze")

        Dim Calques As New Dialog_Calques
        Calques.Load_save(Save("BD 1", "DWG 1", "True", "", "A"))
        ' DWG1 is Nothing here, so the error names DWG 1.
        Erreur(Calques.Play(), "DWG 1")
        ' None of the failed nodes changed the single row.
        Assert.Equal({"1"}, Colonne(G, "A"))
    End Sub
End Class
