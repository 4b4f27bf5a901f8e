' Tests of the node dialogs of "LES OUTILS PRECONCUES" (part 1), run from a plugin row of the main
' window on drawings built with the Teigha stand-in, and through Load_save then Play for the error paths.
Imports System.Reflection
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' Tests that run node dialogs from row 0 of the main form's plugin grid and then check the
''' drawing, the data grids or the log. Dessin builds a drawing, saved to the harness folder when a
''' file name is given, which the test assigns to DWG1 or DWG2. Ref adds references carrying
''' attribute pairs. Executer_ligne fills the row and calls the form's private runner by reflection,
''' and Log_du_Play, Colonne and Contenu read the results. The last test calls Load_save and Play
''' directly and checks that the failure line is red. Dispose resets the shared form after every
''' test.
''' </summary>
Public Class Outils_1_Tests
    Implements IDisposable

    ''' <summary>
    ''' The main form shared by every test; drawings, grids and the plugin row live on it.
    ''' </summary>
    Private ReadOnly P As Form_DRANERO_BrasaNix = Harness.Principal()

    ''' <summary>
    ''' Clears DWG1, DWG2 and lm2, and removes both grids' rows and columns, since dialogs and
    ''' Remplir_BD1 add columns. Each test then starts with empty grids, and a lookup by column name
    ''' sees only the columns that test made.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        P.DWG1 = Nothing : P.DWG2 = Nothing : P.lm2 = Nothing
        For Each BD In {P.DataGridView_BD1, P.DataGridView_BD2}
            BD.Rows.Clear() : BD.Columns.Clear()
        Next
        For Each Col In {P.Column_Fct, P.Column_Noeud, P.Column_Save}
            P.DataGridView_Dev.Item(Col.Index, 0).Value = Nothing
        Next
        P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Style.BackColor = Drawing.Color.White
    End Sub

    ''' <summary>The line Play logged last, before the row's "Plugin exécuté".</summary>
    Private Function Log_du_Play() As String
        ' Blank lines are dropped and the last line is skipped. With non-blank lines "…", "3
        ' article(s)", "Plugin exécuté" this returns "3 article(s)", and with fewer than two
        ' non-blank lines First throws.
        Return P.RichTextBox_Info_Commande_1.Lines.Where(Function(l) l.Trim <> "").Reverse.Skip(1).First
    End Function

    ''' <summary>
    ''' Version line first, then one parameter per line in the dialog's order.
    ''' </summary>
    Private Shared Function Save(ParamArray Valeurs() As String) As String
        Return "V0.1" & vbCrLf & String.Join(vbCrLf, Valeurs)
    End Function

    ''' <summary>Runs the dialog from row 0 of the plugin grid; True when the row turns green.</summary>
    Private Function Executer_ligne(Fonction As Form, Str_save As String) As Boolean
        ' The runner finds the dialog from these three cells; it is non-public, so it is reached
        ' by reflection with EXECUTER and row index 0. Success is read from the cell colour, and
        ' Dispose resets the row afterwards.
        P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Value = Fonction.Text
        P.DataGridView_Dev.Item(P.Column_Noeud.Index, 0).Value = Fonction.Name
        P.DataGridView_Dev.Item(P.Column_Save.Index, 0).Value = Str_save
        GetType(Form_DRANERO_BrasaNix).GetMethod("Liste_BD_plugin_a_executer", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(P, {Form_DRANERO_BrasaNix.Type_Execution_plugin.EXECUTER, 0})
        Return P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Style.BackColor = Drawing.Color.LightGreen
    End Function

    ''' <summary>A drawing with the given blocks (name, entities, ...), saved under Fichier when one is given.</summary>
    Private Shared Function Dessin(Fichier As String, ParamArray Blocs() As Object) As Database
        ' Gets no extra layers, and with an empty Fichier it is never saved; that is what the
        ' unsaved-drawing error case depends on.
        Dim db As New Database(True, True)
        Using tr = db.TransactionManager.StartTransaction()
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForWrite)
            For i = 0 To Blocs.Length - 1 Step 2
                Dim btr As New BlockTableRecord With {.Name = Blocs(i)}
                bt.Add(btr)
                For Each e As Entity In Blocs(i + 1) : btr.AppendEntity(e) : Next
            Next
            tr.Commit()
        End Using
        If Fichier <> "" Then db.SaveAs(Path.Combine(Harness.Dossier, Fichier), DwgVersion.Newest)
        Return db
    End Function

    ''' <summary>
    ''' Returned as an array, so it can be passed directly as a block's entity list.
    ''' </summary>
    Private Shared Function Trait() As Entity()
        Return {New Line(New Point3d(0, 0, 0), New Point3d(10, 5, 0))}
    End Function

    Private Shared Function Texte(s As String) As DBText
        Return New DBText With {.TextString = s}
    End Function

    ''' <summary>
    ''' With no name it opens model space; Ref uses it both to find a block definition's id and to
    ''' append to model space.
    ''' </summary>
    Private Shared Function Espace(db As Database, tr As Transaction, Optional Nom As String = Nothing) As BlockTableRecord
        Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
        Return tr.GetObject(bt(If(Nom, BlockTableRecord.ModelSpace)), OpenMode.ForWrite)
    End Function

    ''' <summary>Adds to model space a reference of Bloc at x with the attributes (tag, value, ...).</summary>
    Private Shared Sub Ref(db As Database, Bloc As String, x As Double, ParamArray Attributs() As String)
        Using tr = db.TransactionManager.StartTransaction()
            ' Espace opens the definition for write only to read its ObjectId; the reference then
            ' goes into model space.
            Dim r As New BlockReference(New Point3d(x, 0, 0), Espace(db, tr, Bloc).ObjectId)
            Espace(db, tr).AppendEntity(r)
            ' Attributes come in tag/value pairs, for example "REPERE", "K1", "CALIBRE", "10A".
            For i = 0 To Attributs.Length - 1 Step 2
                r.AttributeCollection.AppendAttribute(New AttributeReference With {.Tag = Attributs(i), .TextString = Attributs(i + 1)})
            Next
            tr.Commit()
        End Using
    End Sub

    ''' <summary>The model-space entities: type name, and block name for references.</summary>
    Private Shared Function Contenu(db As Database) As List(Of String)
        Dim l As New List(Of String)
        Using tr = db.TransactionManager.StartTransaction()
            For Each Id As ObjectId In Espace(db, tr)
                Dim e As Entity = tr.GetObject(Id, OpenMode.ForRead)
                ' A reference is listed by its block name; any other entity is listed as its type
                ' name, a colon and its layer.
                l.Add(If(TypeOf e Is BlockReference, CType(e, BlockReference).Name, e.GetType.Name & ":" & e.Layer))
            Next
        End Using
        Return l
    End Function

    Private Shared Function Colonne(BD As DataGridView, Nom As String) As String()
        ' Convert.ToString turns empty cells into "", so arrays keep row order for IndexOf and
        ' positional asserts.
        Return BD.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells(Nom).Value)).ToArray
    End Function

    Private Sub Remplir_BD1(Colonnes() As String, ParamArray Lignes()() As String)
        ' The form's import flag stays True while the columns and rows are added, and it is
        ' lowered afterwards.
        P.Bool_en_cours_d_importation = True
        For Each c In Colonnes : P.DataGridView_BD1.Columns.Add(c, c) : Next
        For Each l In Lignes : P.DataGridView_BD1.Rows.Add(l) : Next
        P.Bool_en_cours_d_importation = False
    End Sub

    <Fact>
    Public Sub Styles_de_textes_passent_en_arial()
        P.DWG1 = Dessin("")
        Using tr = P.DWG1.TransactionManager.StartTransaction()
            CType(tr.GetObject(P.DWG1.TextStyleTableId, OpenMode.ForWrite), TextStyleTable).Add(New TextStyleTableRecord With {.Name = "ISO", .FileName = "isocp.shx"})
            ' A text style built from a shape file, next to an ordinary ISO style.
            CType(tr.GetObject(P.DWG1.TextStyleTableId, OpenMode.ForWrite), TextStyleTable).Add(New TextStyleTableRecord With {.FileName = "ltypeshp.shx", .IsShapeFile = True})
            tr.Commit()
        End Using
        Assert.True(Executer_ligne(New Dialog_Nœud_MAJ_Styles_textes, Save("DWG 1")))
        Using tr = P.DWG1.TransactionManager.StartTransaction()
            ' Checks every style in the table: each non-shape style must now use arial.ttf, and
            ' the shape-file style keeps its file.
            For Each Id As ObjectId In CType(tr.GetObject(P.DWG1.TextStyleTableId, OpenMode.ForRead), TextStyleTable)
                Dim Style As TextStyleTableRecord = tr.GetObject(Id, OpenMode.ForRead)
                Assert.Equal(If(Style.IsShapeFile, "ltypeshp.shx", "arial.ttf"), Style.FileName)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Verification_de_deux_plans_colore_les_ecarts()
        P.DWG1 = Dessin("", "EQUIP", Trait())
        P.DWG2 = Dessin("", "EQUIP", Trait())
        ' All references sit at x 0 and the two drawings are matched by REPERE. K1 is equal in
        ' both, K2 is 16A against 20A, K3 is only in DWG1 and K4 only in DWG2, which gives 1
        ' identical, 1 difference and 2 not found.
        For Each v In {"K1|10A", "K2|16A", "K3|20A"} : Ref(P.DWG1, "EQUIP", 0, "REPERE", v.Split("|")(0), "CALIBRE", v.Split("|")(1)) : Next
        For Each v In {"K1|10A", "K2|20A", "K4|1A"} : Ref(P.DWG2, "EQUIP", 0, "REPERE", v.Split("|")(0), "CALIBRE", v.Split("|")(1)) : Next
        ' Twenty pair lines, of which only the first two name an attribute, CALIBRE against
        ' CALIBRE.
        Dim Paires = {"CALIBRE", "CALIBRE"}.Concat(Enumerable.Repeat("", 18)).ToArray
        Assert.True(Executer_ligne(New Dialog_Vérifications_Plans, Save({"EQUIP", "EQUIP", "REPERE", "REPERE", "False", "False", "False", "False"}.Concat(Paires).ToArray)))
        Assert.Contains("1 identique(s), 1 différence(s), 2 introuvable(s)", Log_du_Play())
        Dim BD1 = P.DataGridView_BD1
        ' K2's CALIBRE cell is salmon for the value difference, and K3's REPERE cell is yellow
        ' because K3 has no match.
        Assert.Equal(Drawing.Color.LightSalmon, BD1("CALIBRE", Array.IndexOf(Colonne(BD1, "REPERE"), "K2")).Style.BackColor)
        Assert.Equal(Drawing.Color.LightYellow, BD1("REPERE", Array.IndexOf(Colonne(BD1, "REPERE"), "K3")).Style.BackColor)
    End Sub

    <Fact>
    Public Sub Nomenclature_regroupe_BD1_dans_BD2_ou_dans_la_fenetre()
        ' The drawing is saved as a file before the grid is filled.
        P.DWG1 = Dessin("nomenclature.dwg", "POMPE", Trait())
        ' BD1 rows: POMPE type A with 2 and 3, POMPE type B with no quantity, VANNE type A with 1
        ' and 0.5.
        Remplir_BD1({"DRANERO-HANDLE", "DRANERO-LAYER", "DRANERO-NOM_BLOC", "TYPE", "QTE"},
                    {"1A", "0", "POMPE", "A", "2"}, {"1B", "0", "POMPE", "A", "3"}, {"1C", "0", "POMPE", "B", Nothing}, {"1D", "0", "VANNE", "A", "1"}, {"1E", "0", "VANNE", "A", "0.5"})
        Dim Parametres = {"BD 1", "DWG 1", "DRANERO-NOM_BLOC", "TYPE", "QTE", "False"}
        Assert.True(Executer_ligne(New Dialog_Nomenclature, Save(Parametres.Concat({"True", "", ""}).ToArray)))
        ' Rows are grouped by block and TYPE: POMPE A sums to 5, the POMPE B row with no quantity
        ' counts as 1, and VANNE A gives 1.5.
        Assert.Equal({"POMPE# A #", "POMPE# B #", "VANNE# A #"}, Colonne(P.DataGridView_BD2, "Column_Nom_Bloc_Visible"))
        Assert.Equal({"5", "1", "1.5"}, Colonne(P.DataGridView_BD2, "Column_QUANTITE"))
        ' Shown in the viewer, closed without saving the drawing.
        Harness.Repondre_aux_fenetres(DialogResult.OK, DialogResult.No)
        ' False shows the result in a window instead of BD2; the queued answers handle that window
        ' and the save question.
        Assert.True(Executer_ligne(New Dialog_Nomenclature, Save(Parametres.Concat({"False", "", ""}).ToArray)))
        Assert.Contains("3 article(s)", Log_du_Play())
    End Sub

    <Fact>
    Public Sub Doublons_dans_le_plan_et_dans_le_tableau()
        P.DWG1 = Dessin("", "POMPE", Trait())
        ' Two overlapping references at x 0 and one apart at x 50.
        Ref(P.DWG1, "POMPE", 0) : Ref(P.DWG1, "POMPE", 0) : Ref(P.DWG1, "POMPE", 50)
        Harness.Repondre_aux_fenetres(DialogResult.OK)
        ' A leading False checks the drawing: one duplicate pair and two circles on the
        ' verification layer.
        Assert.True(Executer_ligne(New Dialog_Doublon, Save("False", "DWG 1", "BD 1", "")))
        Assert.Equal(2, Contenu(P.DWG1).Where(Function(e) e = "Circle:DRANERO-VERIFICATIONS").Count)
        Assert.Contains("1 doublon(s)", Log_du_Play())
        Remplir_BD1({"REPERE"}, {"K1"}, {"K2"}, {"K1"})
        ' True checks the BD1 column instead: rows 0 and 2 share K1 and are marked, and row 1
        ' stays empty.
        Assert.True(Executer_ligne(New Dialog_Doublon, Save("True", "DWG 1", "BD 1", "REPERE")))
        Assert.Equal({"Doublon", "", "Doublon"}, Colonne(P.DataGridView_BD1, "DRANERO-DOUBLONS"))
    End Sub

    <Fact>
    Public Sub Rechercher_textes_et_blocs_contenant_un_texte()
        ' ARMOIRE holds "Pompe P3" and COFFRET holds "Vanne"; model space later gets three loose
        ' texts besides the two references.
        P.DWG1 = Dessin("", "ARMOIRE", {Texte("Pompe P3")}, "COFFRET", {Texte("Vanne")})
        Ref(P.DWG1, "ARMOIRE", 0) : Ref(P.DWG1, "COFFRET", 10)
        Using tr = P.DWG1.TransactionManager.StartTransaction()
            For Each e In New Entity() {Texte("Pompe P1"), Texte("Vanne V1"), New MText With {.Contents = "Pompe P2"}}
                Espace(P.DWG1, tr).AppendEntity(e)
            Next
            tr.Commit()
        End Using
        Assert.True(Executer_ligne(New Dialog_Rechercher, Save("Pompe", "", "DWG 1", "BD 1", "False", "True")))
        ' Only non-empty TEXTE cells are compared, after sorting; the MText "Pompe P2" is found
        ' along with the DBText.
        Assert.Equal({"Pompe P1", "Pompe P2"}, Colonne(P.DataGridView_BD1, "TEXTE").Where(Function(s) s <> "").OrderBy(Function(s) s).ToArray)
        ' Exactly one row names a block, ARMOIRE; COFFRET's text holds no "Pompe".
        Assert.Equal("ARMOIRE", Colonne(P.DataGridView_BD1, "DRANERO-NOM_BLOC").Single(Function(s) s <> ""))
    End Sub

    <Fact>
    Public Sub Plan_temporaire_sans_les_blocs_coches()
        P.DWG1 = Dessin("plan.dwg", "POMPE", Trait(), "VANNE", Trait())
        Ref(P.DWG1, "POMPE", 0) : Ref(P.DWG1, "POMPE", 20) : Ref(P.DWG1, "VANNE", 40)
        ' The references are added after SaveAs, so Save writes them to the file.
        P.DWG1.Save()
        Assert.True(Executer_ligne(New Dialog_Creer_plan_temp_suppresion_blocs, Save("TEMP", "True", "POMPE")))
        ' The copy is named after the first save parameter and is placed in a temp subfolder next
        ' to DWG1's file.
        Assert.Equal(Path.Combine(Harness.Dossier, "_DRANERO_TEMP", "TEMP.dwg"), P.DWG2.Filename)
        ' Only the POMPE references are removed from the copy, and DWG1 keeps all three.
        Assert.Equal({"VANNE"}, Contenu(P.DWG2))
        Assert.Equal({"POMPE", "POMPE", "VANNE"}, Contenu(P.DWG1))
    End Sub

    <Fact>
    Public Sub Importer_et_verifier_les_folios_du_schema()
        Dim Cartouche = {New AttributeDefinition With {.Tag = "FOLIO"}, New AttributeDefinition With {.Tag = "NOMFOLIO"}}
        P.DWG1 = Dessin("", "FDP_PDG", Trait(), "FDP_FOLIO", Cartouche)
        Ref(P.DWG1, "FDP_PDG", 0)
        ' The folio references sit at x 300, 100 and 200 with numbers 3, 1 and 3, after the cover
        ' page at x 0.
        For Each f In {"300|3|Eclairage", "100|1|Puissance", "200|3|Commande"}
            Dim v = f.Split("|")
            Ref(P.DWG1, "FDP_FOLIO", CDbl(v(0)), "FOLIO", v(1), "NOMFOLIO", v(2))
        Next
        Assert.True(Executer_ligne(New Dialog_Importer_information_schema_elec, Save("DWG 1", "BD 1", "FOLIO;NOMFOLIO")))
        Assert.Equal({"PAGE_DE_GARDE", "FOLIO", "FOLIO", "FOLIO"}, Colonne(P.DataGridView_BD1, "DRANERO-TYPE"))
        ' The cover row comes first, then Puissance, Commande and Eclairage, matching x 100, 200
        ' and 300 rather than insertion order.
        Assert.Equal({"", "Puissance", "Commande", "Eclairage"}, Colonne(P.DataGridView_BD1, "NOMFOLIO"))
        Assert.True(Executer_ligne(New Dialog_Vérification_schema, Save("DWG 1", "BD 2", "True", "True")))
        ' Folio 1 is OK; the two folios numbered 3 are both duplicates, and the first of them is
        ' also flagged for expecting 2, which gives 2 errors among 3 folios.
        Assert.Equal({"", "OK", "Numéro attendu : 2 Numéro en double", "Numéro en double"}, Colonne(P.DataGridView_BD2, "DRANERO-VERIFICATION"))
        Assert.Contains("3 folio(s), 2 erreur(s)", Log_du_Play())
    End Sub

    <Fact>
    Public Sub Parametres_manquants_arretent_le_Play_en_rouge()
        P.DWG1 = Dessin("")
        Remplir_BD1({"REPERE"}, {"K1"})
        ' Each case stops on its first failed check: a missing DWG2, a missing handle column in
        ' BD1, an unknown column, empty search text, an unsaved DWG1, or an attribute list of only
        ' blanks and a separator.
        Dim Cas As New List(Of Tuple(Of Form, String, String)) From {
            Tuple.Create(Of Form, String, String)(New Dialog_Nœud_MAJ_Styles_textes, Save("DWG 2"), "Aucun fichier ouvert en DWG 2"),
            Tuple.Create(Of Form, String, String)(New Dialog_Vérifications_Plans, Save("EQUIP", "EQUIP", "REPERE", "REPERE"), "ouvrir un DWG 1 et un DWG 2"),
            Tuple.Create(Of Form, String, String)(New Dialog_Nomenclature, Save("BD 1", "DWG 1", "REPERE"), "Colonne introuvable dans BD 1 : DRANERO-HANDLE"),
            Tuple.Create(Of Form, String, String)(New Dialog_Doublon, Save("True", "DWG 1", "BD 1", "INCONNUE"), "Colonne introuvable dans BD 1 : INCONNUE"),
            Tuple.Create(Of Form, String, String)(New Dialog_Rechercher, Save("", "", "DWG 1"), "Merci de saisir le texte à rechercher"),
            Tuple.Create(Of Form, String, String)(New Dialog_Creer_plan_temp_suppresion_blocs, Save("TEMP", "False", "POMPE"), "Le DWG 1 doit être un fichier enregistré"),
            Tuple.Create(Of Form, String, String)(New Dialog_Importer_information_schema_elec, Save("DWG 1", "BD 1", " ; "), "Merci de saisir les attributs à importer"),
            Tuple.Create(Of Form, String, String)(New Dialog_Vérification_schema, Save("DWG 2", "BD 1", "True", "True"), "Aucun fichier ouvert en DWG 2")}
        For Each c In Cas
            Dim f As Object = c.Item1
            f.Load_save(c.Item2)
            Assert.False(f.Play())
            Dim Ligne = Harness.Derniere_ligne_log()
            Assert.Contains(c.Item3, Ligne)
            Dim Boite = P.RichTextBox_Info_Commande_1
            ' Selects the last occurrence of the logged line so that SelectionColor reports that
            ' line's colour.
            Boite.Select(Boite.Text.LastIndexOf(Ligne), Ligne.Length)
            Assert.Equal(Drawing.Color.Red.ToArgb, Boite.SelectionColor.ToArgb)
        Next
    End Sub
End Class
