' Tests of the node dialogs of "MODIFCATIONS ELEMENTS DWG", run as Executer_fonction runs them (Load_save then Play)
' on drawings built in memory with the Teigha stand-in.
Imports System.Reflection
Imports Teigha.Colors
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' Tests that run each node dialog on drawings built in memory and then read back the block records
''' to check the edits. Dessin builds a drawing and also installs it as the shared main form's DWG1,
''' so a dialog told "DWG 1" works on it. Ajouter and Ref add entities and references later, and
''' Contenu and Types read them back in record order. Most tests run Load_save on a Save string and
''' then Play, while one test runs a dialog through the form's private plugin runner and judges the
''' result by the row colour. Dispose resets the form's drawings and plugin row 0 after each test,
''' because every instance shares the one form from Harness.Principal.
''' </summary>
Public Class Modifications_DWG_Tests
    Implements IDisposable

    ''' <summary>
    ''' The one main form from the harness, shared by all tests; Dessin writes its DWG1 and Dispose
    ''' clears it.
    ''' </summary>
    Private ReadOnly P As Form_DRANERO_BrasaNix = Harness.Principal()
    ''' <summary>
    ''' The model-space record name, passed to Id, Ajouter and Contenu wherever a test targets model
    ''' space instead of a named block.
    ''' </summary>
    Private Shared ReadOnly MS As String = BlockTableRecord.ModelSpace

    ''' <summary>
    ''' xUnit disposes each test's instance after the test, so this clears what tests leave on the
    ''' shared form. It removes both drawings and empties row 0, and it resets the function cell to
    ''' white, because a test that runs a plugin row reads LightGreen on that cell as success.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        P.DWG1 = Nothing : P.DWG2 = Nothing
        For Each Col In {P.Column_Fct, P.Column_Noeud, P.Column_Save}
            P.DataGridView_Dev.Item(Col.Index, 0).Value = Nothing
        Next
        P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Style.BackColor = Drawing.Color.White
    End Sub

    ''' <summary>
    ''' The first line is a version and each later line is one dialog parameter in order; for
    ''' example Save("DWG 1", "False", "POMPE") gives "V0.1", "DWG 1", "False" and "POMPE" on four
    ''' lines.
    ''' </summary>
    Private Shared Function Save(ParamArray Valeurs() As String) As String
        Return "V0.1" & vbCrLf & String.Join(vbCrLf, Valeurs)
    End Function

    ''' <summary>DWG1 := a new drawing with layers EQUIP, CACHE (off), GEL (frozen) and the given blocks (name, entities, ...).</summary>
    Private Function Dessin(ParamArray Blocs() As Object) As Database
        Dim db As New Database(True, True)
        Using tr = db.TransactionManager.StartTransaction()
            Dim lt As LayerTable = tr.GetObject(db.LayerTableId, OpenMode.ForWrite)
            lt.Add(New LayerTableRecord With {.Name = "EQUIP"})
            ' The off layer CACHE and the frozen layer GEL are what the Réduire_DWG test expects
            ' to be emptied.
            lt.Add(New LayerTableRecord With {.Name = "CACHE", .IsOff = True})
            lt.Add(New LayerTableRecord With {.Name = "GEL", .IsFrozen = True})
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForWrite)
            ' Blocs is read in pairs, a name at an even index followed by an entity array;
            ' Dessin("POMPE", {...}, "VANNE", {...}) makes two block definitions.
            For i = 0 To Blocs.Length - 1 Step 2
                Dim btr As New BlockTableRecord With {.Name = Blocs(i)}
                bt.Add(btr)
                For Each e As Entity In Blocs(i + 1) : btr.AppendEntity(e) : Next
            Next
            tr.Commit()
        End Using
        ' Every call replaces the form's current drawing, even with no blocks, so the error test
        ' can install one before its parameter checks.
        P.DWG1 = db
        Return db
    End Function

    ''' <summary>
    ''' Looks the name up in the block table inside its own read transaction; MS gives model space.
    ''' </summary>
    Private Shared Function Id(db As Database, Nom As String) As ObjectId
        Using tr = db.TransactionManager.StartTransaction()
            Return CType(tr.GetObject(db.BlockTableId, OpenMode.ForRead), BlockTable)(Nom)
        End Using
    End Function

    ''' <summary>
    ''' Opens the record for write in a separate transaction and commits, so each call is complete
    ''' before the next lookup.
    ''' </summary>
    Private Shared Sub Ajouter(db As Database, Nom As String, ParamArray Ents() As Entity)
        Dim i = Id(db, Nom)
        Using tr = db.TransactionManager.StartTransaction()
            Dim btr As BlockTableRecord = tr.GetObject(i, OpenMode.ForWrite)
            For Each e In Ents : btr.AppendEntity(e) : Next
            tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Each reference sits at (x, 0, 0), so two calls with the same x give superposed references,
    ''' which the duplicate test needs.
    ''' </summary>
    Private Shared Function Ref(db As Database, Bloc As String, x As Double, Optional Valeur As String = Nothing) As BlockReference
        Dim r As New BlockReference(New Point3d(x, 0, 0), Id(db, Bloc))
        Ajouter(db, MS, r)
        ' The DESIGNATION attribute is attached only after the reference is in model space, and
        ' only when a value is given.
        If Valeur IsNot Nothing Then r.AttributeCollection.AppendAttribute(New AttributeReference With {.Tag = "DESIGNATION", .TextString = Valeur})
        Return r
    End Function

    ''' <summary>
    ''' Entities come back in append order, and tests index into the list by position, for example
    ''' (1) for the dimension placed after the line in PLAN.
    ''' </summary>
    Private Shared Function Contenu(db As Database, Nom As String) As List(Of Entity)
        Dim i = Id(db, Nom)
        Using tr = db.TransactionManager.StartTransaction()
            Dim btr As BlockTableRecord = tr.GetObject(i, OpenMode.ForRead)
            Dim l As New List(Of Entity)
            For Each e As ObjectId In btr : l.Add(tr.GetObject(e, OpenMode.ForRead)) : Next
            Return l
        End Using
    End Function

    ''' <summary>
    ''' For a block holding a Line and then a solid Hatch this gives "Line,Hatch".
    ''' </summary>
    Private Shared Function Types(db As Database, Nom As String) As String
        Return String.Join(",", Contenu(db, Nom).Select(Function(e) e.GetType.Name))
    End Function

    ''' <summary>
    ''' Each line runs from (0,0,0) to (10,5,0), on layer "0" with index 256 unless told otherwise.
    ''' </summary>
    Private Shared Function Trait(Optional Calque As String = "0", Optional Couleur As Short = 256) As Line
        Return New Line(New Point3d(0, 0, 0), New Point3d(10, 5, 0)) With {.Layer = Calque, .Color = Color.FromColorIndex(ColorMethod.ByAci, Couleur)}
    End Function

    ''' <summary>
    ''' Colour index 1 makes the hatch keep ByAci, so the colour test can show that hatches are left
    ''' alone.
    ''' </summary>
    Private Shared Function Hachure(Motif As String) As Hatch
        Dim h As New Hatch With {.Color = Color.FromColorIndex(ColorMethod.ByAci, 1)}
        h.SetHatchPattern(HatchPatternType.PreDefined, Motif)
        Return h
    End Function

    ''' <summary>
    ''' The dimension-line colour starts at index 1, so a switch to ByBlock shows which dimensions
    ''' Play touched.
    ''' </summary>
    Private Shared Function Cote() As RotatedDimension
        Return New RotatedDimension With {.Dimclrd = Color.FromColorIndex(ColorMethod.ByAci, 1)}
    End Function

    <Fact>
    Public Sub Blocs_sur_calque_0_seulement_les_blocs_coches()
        ' Only POMPE is named in the save string, so its line moves to layer "0" while VANNE's
        ' line stays on EQUIP.
        Dim db = Dessin("POMPE", {Trait("EQUIP")}, "VANNE", {Trait("EQUIP")})
        Dim f As New Dialog_Nœud_blocs_sur_calque_0
        f.Load_save(Save("DWG 1", "False", "POMPE"))
        Assert.True(f.Play())
        Assert.Equal("0", Contenu(db, "POMPE")(0).Layer)
        Assert.Equal("EQUIP", Contenu(db, "VANNE")(0).Layer)
    End Sub

    <Fact>
    Public Sub Couleur_du_bloc_de_tous_les_blocs_sauf_hachures()
        ' After Play the POMPE line and the VANNE line turn ByBlock, while the POMPE solid hatch
        ' keeps ByAci.
        Dim db = Dessin("POMPE", {Trait(, 1), Hachure("SOLID")}, "VANNE", {Trait(, 5)})
        Dim f As New Dialog_Nœud_couleur_bloc_en_du_bloc
        f.Load_save(Save("DWG 1", "True", "True"))
        Assert.True(f.Play())
        Assert.Equal({"ByBlock", "ByAci"}, Contenu(db, "POMPE").Select(Function(e) e.Color.ColorMethod.ToString))
        Assert.Equal(ColorMethod.ByBlock, Contenu(db, "VANNE")(0).Color.ColorMethod)
    End Sub

    <Fact>
    Public Sub Exploser_les_blocs_nommes_par_variable()
        Dim db = Dessin("POMPE", {Trait()}, "VANNE", {Trait()})
        ' Two POMPE references at x 0 and 50 and one VANNE reference at x 100.
        Ref(db, "POMPE", 0) : Ref(db, "POMPE", 50) : Ref(db, "VANNE", 100)
        Dim Variables = P.DataGridView_les_variables
        ' The variable BLOC = POMPE lets "#BLOC#" in the save string resolve to POMPE.
        Dim i = Variables.Rows.Add()
        Variables("Column_Variables", i).Value = "BLOC"
        Variables("Column_Valeur", i).Value = "POMPE"
        ' Finally removes the variable row even when Play or its assert fails, so the shared grid
        ' does not carry it into later tests.
        Try
            Dim f As New Dialog_Noeud_exploser_blocs
            f.Load_save(Save("DWG 1", "False", "#BLOC#"))
            Assert.True(f.Play())
        Finally
            Variables.Rows.RemoveAt(i)
        End Try
        ' Each exploded POMPE reference leaves its one line, so model space sorts to one VANNE
        ' reference and two lines.
        Assert.Equal("BlockReference,Line,Line", String.Join(",", Contenu(db, MS).Select(Function(e) e.GetType.Name).OrderBy(Function(s) s)))
        Assert.Equal("VANNE", CType(Contenu(db, MS).OfType(Of BlockReference).Single, BlockReference).Name)
    End Sub

    <Fact>
    Public Sub Couleur_cotations_espace_objet_puis_blocs()
        ' PLAN holds a line and then a dimension, at index 1; model space gets its own dimension,
        ' at index 0.
        Dim db = Dessin("PLAN", {Trait(), Cote()})
        Ajouter(db, MS, Cote())
        Dim f As New Dialog_Nœud_couleur_cotation
        ' The first run, with True then False, changes only the model-space dimension; the second
        ' run, with False then True, reaches the block one.
        f.Load_save(Save("DWG 1", "True", "False"))
        Assert.True(f.Play())
        Assert.Equal(ColorMethod.ByBlock, CType(Contenu(db, MS)(0), RotatedDimension).Dimclrd.ColorMethod)
        Assert.Equal(ColorMethod.ByAci, CType(Contenu(db, "PLAN")(1), RotatedDimension).Dimclrd.ColorMethod)
        f.Load_save(Save("DWG 1", "False", "True"))
        Assert.True(f.Play())
        Assert.Equal(ColorMethod.ByBlock, CType(Contenu(db, "PLAN")(1), RotatedDimension).Dimclrd.ColorMethod)
    End Sub

    <Fact>
    Public Sub Couleur_textes_decompose_les_mtext()
        Dim db = Dessin()
        ' An MText whose contents carry an inline format code, and a plain DBText; the test checks
        ' only that no MText is left afterwards.
        Ajouter(db, MS, New MText With {.Contents = "{\C1;Pompe}"}, New DBText With {.TextString = "Vanne"})
        Dim f As New Dialog_Nœud_Maj_couleur_texte
        f.Load_save(Save("DWG 1", "True", "False"))
        Assert.True(f.Play())
        Assert.DoesNotContain("MText", Types(db, MS))
    End Sub

    <Fact>
    Public Sub Supprimer_solides_et_hachures_SOLID_espace_objet()
        Dim db = Dessin("B", {Trait(), Hachure("SOLID")})
        ' Model space gets a Solid, a SOLID hatch, an ANSI31 hatch and a line; only the ANSI31
        ' hatch and the line are expected to remain.
        Ajouter(db, MS, New Solid, Hachure("SOLID"), Hachure("ANSI31"), Trait())
        Dim f As New Dialog_Nœud_supprimer_elements_solide
        f.Load_save(Save("DWG 1", "True", "False"))
        Assert.True(f.Play())
        Assert.Equal("Hatch,Line", Types(db, MS))
        Assert.Equal("ANSI31", CType(Contenu(db, MS)(0), Hatch).PatternName)
        ' The blocks flag is False, so block B keeps its line and its SOLID hatch.
        Assert.Equal("Line,Hatch", Types(db, "B"))
    End Sub

    <Fact>
    Public Sub Supprimer_nettoyer_depuis_une_ligne_de_plugin()
        ' A wipeout sits both inside block B and in model space.
        Dim db = Dessin("B", {Trait(), New Wipeout})
        Ajouter(db, MS, New Wipeout, Trait())
        Dim f As New Dialog_supprimer_nettoyer
        ' Row 0 of the plugin grid takes the dialog's Text, Name and save string; the private
        ' runner is then called by reflection with EXECUTER and row 0.
        P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Value = f.Text
        P.DataGridView_Dev.Item(P.Column_Noeud.Index, 0).Value = f.Name
        P.DataGridView_Dev.Item(P.Column_Save.Index, 0).Value = Save("DWG 1", "False", "True")
        GetType(Form_DRANERO_BrasaNix).GetMethod("Liste_BD_plugin_a_executer", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(P, {Form_DRANERO_BrasaNix.Type_Execution_plugin.EXECUTER, 0})
        ' With the save flags False then True, the asserts expect the wipeout removed both from
        ' block B and from model space.
        Assert.Equal(Drawing.Color.LightGreen, P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Style.BackColor)
        Assert.Equal("Line", Types(db, "B"))
        Assert.Equal("Line", Types(db, MS))
    End Sub

    <Fact>
    Public Sub Mise_a_jour_couleur_par_nom()
        Dim db = Dessin()
        ' A line with colour 1 and a circle with its default colour; "vert" sets both to index 3.
        Ajouter(db, MS, Trait(, 1), New Circle With {.Radius = 2})
        Dim f As New Dialog_Mise_a_jour_couleur
        f.Load_save(Save("DWG 1", "vert"))
        Assert.True(f.Play())
        Assert.Equal({3S, 3S}, Contenu(db, MS).Select(Function(e) e.Color.ColorIndex))
        f.Load_save(Save("DWG 1", "ORANGE"))
        ' A name the dialog does not know makes Play return False and log "Couleur inconnue".
        Assert.False(f.Play())
        Assert.Contains("Couleur inconnue", Harness.Derniere_ligne_log())
    End Sub

    <Fact>
    Public Sub Verifier_doublon_marque_les_blocs_superposes()
        Dim db = Dessin("POMPE", {Trait()})
        ' The references at x 0 overlap and the one at 40 does not, which gives one duplicate and
        ' two verification circles.
        Ref(db, "POMPE", 0) : Ref(db, "POMPE", 0) : Ref(db, "POMPE", 40)
        ' Queues an OK answer for the window Play opens, so the test does not block.
        Harness.Repondre_aux_fenetres(DialogResult.OK)
        Dim f As New Dialog_Verifier_doublon_bloc
        f.Load_save(Save("DWG 1"))
        Assert.True(f.Play())
        Assert.Contains(": 1 doublon(s)", Harness.Derniere_ligne_log())
        Assert.Equal(2, Contenu(db, MS).OfType(Of Circle).Count(Function(c) c.Layer = "DRANERO-VERIFICATIONS"))
    End Sub

    <Fact>
    Public Sub Inserer_attribut_dans_definition_et_references()
        Dim db = Dessin("POMPE", {New AttributeDefinition With {.Tag = "REPERE", .Position = New Point3d(0, 5, 0), .Height = 2}}, "VANNE", {Trait()})
        Ref(db, "POMPE", 0) : Ref(db, "POMPE", 50) : Ref(db, "VANNE", 100)
        Dim f As New Dialog_Insertion_Attributs_dans_blocs
        ' The tag is given in lower case and the asserts expect the new definition to be tagged
        ' PUISSANCE.
        f.Load_save(Save("DWG 1", "POMPE", "puissance", "5kW"))
        Assert.True(f.Play())
        Dim Def = Contenu(db, "POMPE").OfType(Of AttributeDefinition).Last
        ' The REPERE definition sits at Y 5 with height 2, and the new definition is expected at Y
        ' 2.
        Assert.Equal({"PUISSANCE", "2"}, {Def.Tag, Def.Position.Y.ToString})
        ' Joins each reference's attribute values; the VANNE reference has no attributes, so it
        ' gives "".
        Dim Valeurs = Contenu(db, MS).OfType(Of BlockReference).Select(Function(r) String.Join("", Enumerable.Range(0, r.AttributeCollection.Count).Select(Function(k) CType(r.AttributeCollection(k).GetObject(OpenMode.ForRead), AttributeReference).TextString)))
        Assert.Equal({"5kW", "5kW", ""}, Valeurs)
        ' A block name missing from the drawing makes Play fail before any change.
        f.Load_save(Save("DWG 1", "INCONNU", "PUISSANCE", ""))
        Assert.False(f.Play())
        Assert.Contains("Bloc introuvable : INCONNU", Harness.Derniere_ligne_log())
    End Sub

    <Fact>
    Public Sub Rechercher_remplacer_textes_et_attributs()
        Dim db = Dessin("EQUIP", {Trait(), New AttributeDefinition With {.Tag = "DESIGNATION"}})
        ' Three texts and, next, a reference whose DESIGNATION is "POMPE 3"; "Vanne" holds no
        ' POMPE and stays as it is.
        Ajouter(db, MS, New DBText With {.TextString = "POMPE P1"}, New MText With {.Contents = "Local POMPE"}, New DBText With {.TextString = "Vanne"})
        Ref(db, "EQUIP", 0, "POMPE 3")
        Dim f As New Dialog_rechercher_remplacer
        f.Load_save(Save("DWG 1", "POMPE", "VANNE", "True", "True", "False"))
        Assert.True(f.Play())
        Dim Ents = Contenu(db, MS)
        Assert.Equal({"VANNE P1", "Vanne"}, Ents.OfType(Of DBText).Select(Function(t) t.TextString))
        Assert.Equal("Local VANNE", Ents.OfType(Of MText).Single.Contents)
        Dim Att = Ents.OfType(Of BlockReference).Single.AttributeCollection(0).GetObject(OpenMode.ForRead)
        Assert.Equal("VANNE 3", CType(Att, AttributeReference).TextString)
        ' One DBText, the MText and the attribute are replaced, which gives the logged count of 3.
        Assert.Contains(": 3 remplacement(s)", Harness.Derniere_ligne_log())
    End Sub

    <Fact>
    Public Sub Reduire_DWG_vide_les_calques_eteints_et_geles()
        Dim db = Dessin("B", {Trait("CACHE"), Trait("EQUIP")})
        ' Model space holds lines on the off, frozen and plain layers plus a wipeout, and only the
        ' EQUIP line should remain.
        Ajouter(db, MS, Trait("CACHE"), Trait("GEL"), Trait("EQUIP"), New Wipeout)
        Dim f As New Dialog_Réduire_DWG
        f.Load_save(Save("DWG 1", "False", "False"))
        Assert.True(f.Play())
        Assert.Equal({"EQUIP"}, Contenu(db, MS).Select(Function(e) e.Layer))
        ' With both save flags False, block B keeps its two lines, including the one on the off
        ' layer.
        Assert.Equal(2, Contenu(db, "B").Count)
    End Sub

    <Fact>
    Public Sub Erreurs_dessin_absent_et_parametres_manquants()
        ' With no drawing, each of the twelve dialogs must fail on its first check and log exactly
        ' its Text followed by the missing-drawing message. The loop variable is Object, so
        ' Load_save and Play are called late-bound.
        P.DWG1 = Nothing
        For Each f As Object In New Form() {New Dialog_Nœud_blocs_sur_calque_0, New Dialog_Nœud_couleur_bloc_en_du_bloc, New Dialog_Noeud_exploser_blocs,
                New Dialog_Nœud_couleur_cotation, New Dialog_Nœud_Maj_couleur_texte, New Dialog_Nœud_supprimer_elements_solide, New Dialog_supprimer_nettoyer,
                New Dialog_Mise_a_jour_couleur, New Dialog_Verifier_doublon_bloc, New Dialog_Insertion_Attributs_dans_blocs, New Dialog_rechercher_remplacer, New Dialog_Réduire_DWG}
            f.Load_save(Save("DWG 1"))
            Assert.False(f.Play())
            Assert.Equal(f.Text & " - Aucun fichier DWG 1 ouvert", Harness.Derniere_ligne_log())
        Next
        ' A drawing is now present, so each case goes past the drawing check and stops on a blank
        ' or absent parameter: no block list, both supprimer flags False, an empty attribute name,
        ' or empty search text.
        Dessin("POMPE", {Trait()})
        Dim Cas As New List(Of Tuple(Of Object, String, String)) From {
            Tuple.Create(Of Object, String, String)(New Dialog_Nœud_blocs_sur_calque_0, Save("DWG 1", "False"), "Aucun bloc à traiter"),
            Tuple.Create(Of Object, String, String)(New Dialog_supprimer_nettoyer, Save("DWG 1", "False", "False"), "Cochez l'espace objet ou les blocs"),
            Tuple.Create(Of Object, String, String)(New Dialog_Insertion_Attributs_dans_blocs, Save("DWG 1", "POMPE", "", "x"), "Merci de renseigner le bloc et l'attribut"),
            Tuple.Create(Of Object, String, String)(New Dialog_rechercher_remplacer, Save("DWG 1", "", "x", "True", "True", "False"), "Merci de renseigner le texte à rechercher")}
        For Each c In Cas
            c.Item1.Load_save(c.Item2)
            Assert.False(c.Item1.Play())
            Assert.Contains(c.Item3, Harness.Derniere_ligne_log())
        Next
    End Sub
End Class
