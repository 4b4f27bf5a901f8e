' Tests of the node dialogs of the categories TRIER BASES DE DONNEES, LES VARIABLES and LES FENETRES.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class Trier_Variables_Fenetres_Tests
    Implements IDisposable

    ''' <summary>Main window as during a run (Executer_plugin), with the given variables (name, value, ...).</summary>
    Private Function Fenetre(ParamArray Variables() As String) As Form_DRANERO_BrasaNix
        Dim F = Harness.Principal()
        ' Values come in name/value pairs added after a full reset; an odd count sends Variables(i
        ' + 1) past the end.
        Dispose()
        F.Bool_en_cours_d_importation = True
        For i = 0 To Variables.Length - 1 Step 2
            F.DataGridView_les_variables.Rows.Add(Variables(i), Variables(i + 1))
        Next
        Return F
    End Function

    ''' <summary>Empty BD grids and variables, no drawing.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' As IDisposable, this also runs after each test. It clears both BD grids, both drawings
        ' and the variables, and turns the import flag off.
        Dim F = Harness.Principal()
        F.Bool_en_cours_d_importation = False
        For Each Grille In {F.DataGridView_BD1, F.DataGridView_BD2}
            Grille.Rows.Clear() : Grille.Columns.Clear()
        Next
        F.DWG1 = Nothing : F.DWG2 = Nothing
        F.DataGridView_les_variables.Rows.Clear()
    End Sub

    ''' <summary>Load_save + Play as Executer_fonction calls them.</summary>
    Private Function Jouer(Dialogue As Object, ParamArray Lignes() As String) As Boolean
        ' The call is late-bound, so any dialog exposing Load_save and Play can be driven.
        Dialogue.Load_save("V0.1" & vbCrLf & String.Join(vbCrLf, Lignes))
        Return Dialogue.Play()
    End Function

    Private Sub Remplir(G As DataGridView, Colonnes() As String, ParamArray Lignes()() As Object)
        For Each c In Colonnes : G.Columns.Add(c, c) : Next
        ' Rows come as Object arrays, so numbers stay Double in the cells.
        For Each l In Lignes : G.Rows.Add(l) : Next
    End Sub

    Private Function Colonne(G As DataGridView, Nom As String) As String
        ' "" & Value turns Nothing into "", so empty cells show as nothing between commas, e.g.
        ' ",,2".
        Return String.Join(",", G.Rows.Cast(Of DataGridViewRow).Select(Function(r) "" & r.Cells(Nom).Value))
    End Function

    Private Function Variable(Nom As String) As String
        Dim G = Harness.Principal().DataGridView_les_variables
        ' First throws when no variable has that name, which makes a missing variable fail the
        ' test.
        Return "" & G.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value = Nom).Cells(1).Value
    End Function

    Private Sub Erreur(Resultat As Boolean)
        Assert.False(Resultat)
        Dim R = Harness.Principal().RichTextBox_Info_Commande_1
        Dim Ligne = Harness.Derniere_ligne_log()
        ' Selects the last occurrence of the last log line and requires it to be red, which is how
        ' errors are told apart here.
        R.Select(R.Text.LastIndexOf(Ligne), Ligne.Length)
        Assert.Equal(Drawing.Color.Red.ToArgb, R.SelectionColor.ToArgb)
    End Sub

    ''' <summary>Drawing with blocks A and B (attributes REPERE, NUM), two references each, saved under a temp name.</summary>
    Private Function Dessin() As Database
        ' Blocks A and B each get REPERE then NUM, with two references at x 0 and 10. Every
        ' attribute text is the block name and index, so B's second reference reads B1 in both
        ' tags.
        Dim db As New Database(True, True)
        Using tr = db.TransactionManager.StartTransaction()
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForWrite)
            Dim ms As BlockTableRecord = tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
            For Each Nom In {"A", "B"}
                Dim btr As New BlockTableRecord With {.Name = Nom}
                bt.Add(btr) : tr.AddNewlyCreatedDBObject(btr, True)
                Dim Defs As New List(Of AttributeDefinition)
                For Each Tag In {"REPERE", "NUM"}
                    Dim ad As New AttributeDefinition With {.Tag = Tag}
                    btr.AppendEntity(ad) : tr.AddNewlyCreatedDBObject(ad, True) : Defs.Add(ad)
                Next
                For i = 0 To 1
                    Dim br As New BlockReference(New Point3d(i * 10, 0, 0), btr.ObjectId)
                    ms.AppendEntity(br) : tr.AddNewlyCreatedDBObject(br, True)
                    For Each ad In Defs
                        Dim ar As New AttributeReference
                        ar.SetAttributeFromBlock(ad, br.BlockTransform) : ar.TextString = Nom & i
                        br.AttributeCollection.AppendAttribute(ar) : tr.AddNewlyCreatedDBObject(ar, True)
                    Next
                Next
            Next
            tr.Commit()
        End Using
        ' The drawing is saved under a GUID name so that Filename is set.
        db.SaveAs(Path.Combine(Harness.Dossier, Guid.NewGuid.ToString("N") & ".dwg"), DwgVersion.Newest)
        Return db
    End Function

    <Fact>
    Public Sub Tri_gauche_droite_par_bandes()
        Dim F = Fenetre("H", "50")
        Remplir(F.DataGridView_BD1, {"NOM", "DRANERO-POSITION_X", "DRANERO-POSITION_Y"},
               {"c", 10.0, 0.0}, {"a", 0.0, 100.0}, {"d", -5.0, 3.0}, {"b", 50.0, 105.0})
        ' "#H#" resolves to 50. Rows with Y 100 and 105 come first, ordered by X 0 then 50. Then
        ' come Y 3 and 0, ordered by X -5 then 10.
        Assert.True(Jouer(New Dialog_Nœud_Sort_Gauche_droite_bas_haut, "BD1", "#H#"))
        Assert.Equal("a,b,d,c", Colonne(F.DataGridView_BD1, "NOM"))
        ' BD2 has no columns, so the sort must fail.
        Erreur(Jouer(New Dialog_Nœud_Sort_Gauche_droite_bas_haut, "BD2", "50"))
    End Sub

    <Fact>
    Public Sub Tri_sur_une_et_deux_colonnes()
        Dim F = Fenetre("COL", "LONGUEUR")
        Remplir(F.DataGridView_BD1, {"NOM", "LONGUEUR"}, {"b", "10"}, {"a", "9"}, {"c", "100"}, {"a", "2"})
        Assert.True(Jouer(New Dialog_Nœud_Trier, "BD1", "#COL#", "Décroissant"))
        ' The values are strings, yet "9" falls after "10", so the order is numeric and not
        ' textual.
        Assert.Equal("100,10,9,2", Colonne(F.DataGridView_BD1, "LONGUEUR"))
        ' Adds one row with an empty LONGUEUR and one with no LONGUEUR value.
        F.DataGridView_BD1.Rows.Add("a", "") : F.DataGridView_BD1.Rows.Add("a")
        Assert.True(Jouer(New Dialog_Nœud_trier_2_colonnes, "BD1", "NOM", "LONGUEUR", "Croissant"))
        Assert.Equal("a,a,a,a,b,c", Colonne(F.DataGridView_BD1, "NOM"))
        ' Within the four "a" rows, the two empty values sort before 2 and 9.
        Assert.Equal(",,2,9,10,100", Colonne(F.DataGridView_BD1, "LONGUEUR"))
        Erreur(Jouer(New Dialog_Nœud_trier_2_colonnes, "BD1", "NOM", "ABSENTE", "Croissant"))
    End Sub

    <Fact>
    Public Sub Variables_mises_a_jour_et_nombre_de_lignes()
        Dim F = Fenetre("N", "4", "T", "x", "NB", "")
        ' The values form two groups of three. N goes from 4 to 5, and T reads "5-fin", so #N# in
        ' the second group sees N already updated.
        Assert.True(Jouer(New Dialog_Nœud_maj_valeur_variable, "N", "2", "", "T", "4", "#N#-fin"))
        Assert.Equal("5", Variable("N"))
        Assert.Equal("5-fin", Variable("T"))
        Erreur(Jouer(New Dialog_Nœud_maj_valeur_variable, "ABSENTE", "1", ""))
        Remplir(F.DataGridView_BD2, {"NOM"}, {"a"}, {"b"}, {"c"})
        ' NB receives BD2's row count as text.
        Assert.True(Jouer(New Dialog_Nœud_Variables_egal_nbr_ligne, "NB", "BD2"))
        Assert.Equal("3", Variable("NB"))
        Erreur(Jouer(New Dialog_Nœud_Variables_egal_nbr_ligne, "ABSENTE", "BD2"))
    End Sub

    <Fact>
    Public Sub Saisie_dans_une_variable()
        Fenetre("N", "4", "REP", "")
        Harness.Repondre_aux_fenetres(DialogResult.OK)
        Assert.True(Jouer(New Dialog_Nœud_boite_dialogue_input, "REP", "Nom ?", "#N#-a"))
        ' With OK, REP takes the default text with #N# resolved.
        Assert.Equal("4-a", Variable("REP"))
        Harness.Repondre_aux_fenetres()
        ' Without a queued answer the node fails and REP keeps its earlier value.
        Erreur(Jouer(New Dialog_Nœud_boite_dialogue_input, "REP", "Nom ?", "autre"))
        Assert.Equal("4-a", Variable("REP"))
    End Sub

    <Fact>
    Public Sub Messages_texte_et_colonne()
        Dim F = Fenetre("N", "4")
        Harness.Repondre_aux_fenetres(DialogResult.OK)
        Assert.True(Jouer(New Dialog_Nœud_boite_dialogue_message, "Bonjour #N#"))
        Assert.Contains("Bonjour 4", Harness.Derniere_ligne_log())
        Remplir(F.DataGridView_BD1, {"NOM"}, {"a"}, {""}, {"b"})
        Harness.Repondre_aux_fenetres(DialogResult.OK)
        Assert.True(Jouer(New Dialog_Message_Colonne, "BD1", "NOM", "Valeurs #N#"))
        ' The empty middle row is left out, so only "a ; b" follows the resolved text and column
        ' name.
        Assert.Equal("Valeurs 4 NOM : a ; b", Harness.Derniere_ligne_log())
        Erreur(Jouer(New Dialog_Message_Colonne, "BD1", "ABSENTE", ""))
    End Sub

    <Fact>
    Public Sub Choix_des_blocs_importes()
        Dim F = Fenetre("BLOCS", "")
        ' No drawing is open yet, so the node must fail.
        Erreur(Jouer(New Dialog_boite_dialoque_blocs, "BLOCS", "True", "BD1", "B"))
        F.DWG1 = Dessin()
        Harness.Repondre_aux_fenetres(DialogResult.OK)
        Assert.True(Jouer(New Dialog_boite_dialoque_blocs, "BLOCS", "True", "BD1", "B"))
        Assert.Equal("B", Variable("BLOCS"))
        ' BD1 gets one row for each of B's two references.
        Assert.Equal("B,B", Colonne(F.DataGridView_BD1, "DRANERO-NOM_BLOC"))
    End Sub

    <Fact>
    Public Sub Choix_bloc_et_attribut()
        Dim F = Fenetre("BLOC", "A", "ATT", "", "VB", "", "VA", "")
        ' "#BLOC#" resolves to A before the drawing exists, so the node fails.
        Erreur(Jouer(New Dialog_Boite_dialogue_Attribut, "#BLOC#", "ATT"))
        F.DWG1 = Dessin()
        Harness.Repondre_aux_fenetres(DialogResult.OK)
        Assert.True(Jouer(New Dialog_Boite_dialogue_Attribut, "#BLOC#", "ATT"))
        ' REPERE is the tag appended first in Dessin.
        Assert.Equal("REPERE", Variable("ATT"))
        ' Two answers are queued, one each for the block window and the attribute window.
        Harness.Repondre_aux_fenetres(DialogResult.OK, DialogResult.OK)
        Assert.True(Jouer(New Dialog_boite_dialogue_bloc_et_attribut, "B", "VB", "VA"))
        Assert.Equal("B", Variable("VB"))
        Assert.Equal("REPERE", Variable("VA"))
    End Sub

    <Fact>
    Public Sub Choix_des_presentations()
        Dim F = Fenetre("PRES", "")
        F.DWG1 = Dessin()
        Dim Noms As New CheckedListBox
        Dim Pdf As New Class_PDF
        Pdf.Liste_Layout_dans_CheckedListBox(Noms, F.DWG1)
        Harness.Repondre_aux_fenetres(DialogResult.OK)
        ' The first layout name read by Class_PDF is offered, and with OK it is stored in PRES.
        Assert.True(Jouer(New Dialog_boite_dialogue_Présentations, "PRES", Noms.Items(0)))
        Assert.Equal(Noms.Items(0), Variable("PRES"))
        Harness.Repondre_aux_fenetres()
        Erreur(Jouer(New Dialog_boite_dialogue_Présentations, "PRES", Noms.Items(0)))
    End Sub

    <Fact>
    Public Sub Enregistrer_et_creer_un_DWG()
        Dim F = Fenetre("DOSSIER", Harness.Dossier)
        Erreur(Jouer(New Dialog_Save_DWG, "True", "True", "False", "False", ""))
        F.DWG1 = Dessin()
        ' The file is deleted so that the existence check proves the node wrote it again.
        File.Delete(F.DWG1.Filename)
        Harness.Repondre_aux_fenetres(DialogResult.Yes)
        Assert.True(Jouer(New Dialog_Save_DWG, "True", "False", "False", "True", ""))
        Assert.True(File.Exists(F.DWG1.Filename))
        Dim Nouveau = Path.Combine(Harness.Dossier, "neuf", "vide.dwg")
        Assert.True(Jouer(New Dialog_creer_fichier_dwg, "", "#DOSSIER#/neuf/vide.dwg", "True", "True"))
        ' GetFullPath normalises the "/" separators so the path built from #DOSSIER# compares
        ' equal to DWG2's file name.
        Assert.Equal(Path.GetFullPath(Nouveau), Path.GetFullPath(F.DWG2.Filename))
        Dim Blocs As New DataGridView With {.AllowUserToAddRows = False}
        Dim Attributs As New Class_Attributs
        Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(Blocs, F.DWG2, "A", "DWG 2")
        ' The new drawing has no references of A, so no rows are imported; AllowUserToAddRows
        ' False keeps the new-row line out of the count.
        Assert.Equal(0, Blocs.Rows.Count)
        ' A file path that does not exist must make the node fail.
        Erreur(Jouer(New Dialog_creer_fichier_dwg, Path.Combine(Harness.Dossier, "absent.dwg"), "", "False", "False"))
    End Sub
End Class
