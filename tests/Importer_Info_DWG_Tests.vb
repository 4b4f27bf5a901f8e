' Tests of the node dialogs of the categories IMPORTER ELEMENTS DE L'ESPACE MODEL and INFO FICHIER DWG,
' run as a plugin row runs them (Load_save then Play) on a drawing built in memory.
Imports System.Reflection
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' xUnit builds a new instance of this class for each test and calls Dispose after it, so the
''' constructor and Dispose frame every test on the one main window that Harness.Principal shares
''' across the whole run.
''' </summary>
Public Class Importer_Info_DWG_Tests
    Implements IDisposable

    ''' <summary>
    ''' Shared window: DWG1, the BD grids and row 0 of the plugin grid keep whatever the previous
    ''' test left unless Vider resets them.
    ''' </summary>
    Private ReadOnly P As Form_DRANERO_BrasaNix
    ''' <summary>
    ''' A GUID in "N" format makes a path that no other test instance uses; only the version and
    ''' dynamic-property tests write to it, and File.Delete in Dispose does not throw when the file
    ''' was never created.
    ''' </summary>
    Private ReadOnly Str_fichier As String = Path.Combine(Path.GetTempPath(), "LanraRel-" & Guid.NewGuid.ToString("N") & ".dwg")

    ''' <summary>Every test starts on empty BD grids and on the drawing of Dessin() as DWG1.</summary>
    Public Sub New()
        P = Harness.Principal()
        ' Vider runs before DWG1 is assigned because Vider itself sets DWG1 to Nothing.
        Vider()
        P.DWG1 = Dessin()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Clearing again at the end keeps this test's drawing and grid contents off the shared
        ' window for the next test.
        Vider()
        File.Delete(Str_fichier)
    End Sub

    Private Sub Vider()
        P.DWG1 = Nothing : P.DWG2 = Nothing
        For Each BD In {P.DataGridView_BD1, P.DataGridView_BD2}
            ' Columns go too, not just rows, because the nodes add columns named after attribute
            ' tags and DRANERO fields; a leftover column would change what the next test reads.
            BD.Rows.Clear() : BD.Columns.Clear()
        Next
        For Each Col In {P.Column_Fct, P.Column_Noeud, P.Column_Save}
            ' These are the three cells Executer_ligne fills in row 0.
            P.DataGridView_Dev.Item(Col.Index, 0).Value = Nothing
        Next
        ' The colour is reset because Executer_ligne judges success by this cell turning
        ' LightGreen; a green left by an earlier test would make a failed run look successful.
        P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Style.BackColor = Drawing.Color.White
    End Sub

    ''' <summary>
    ''' Blocks PORTE (attribute REPERE) and ETIQ (attribute INFO), each drawn as a 10 x 5 line. Model space: PORTE "P1"
    ''' at X 0, PORTE "P2" at X 100, ETIQ "E1" at X 5, text "Salle 1" on layer TEXTES (description "Calque des textes");
    ''' paper space (Layout1): PORTE "P3".
    ''' </summary>
    Private Shared Function Dessin() As Database
        Dim db As New Database()
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' The layer is created before the transaction below, so the text can be put on it and
            ' its description set inside that transaction.
            My_Class_DRANERO_Teigha.Creer_layer(db, "TEXTES", 3)
        End Using
        Using tr = db.TransactionManager.StartTransaction()
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForWrite)
            ' Each string packs a block name and its attribute tag around a colon: "PORTE:REPERE"
            ' gives block PORTE with tag REPERE.
            For Each Str_bloc In {"PORTE:REPERE", "ETIQ:INFO"}
                Dim btr As New BlockTableRecord With {.Name = Str_bloc.Split(":"c)(0)}
                bt.Add(btr)
                ' This line sets the extents the bounding-box test expects: a PORTE inserted at X
                ' 0 spans X 0 to 10, one at X 100 spans 100 to 110.
                btr.AppendEntity(New Line(New Point3d(0, 0, 0), New Point3d(10, 5, 0)))
                btr.AppendEntity(New AttributeDefinition With {.Tag = Str_bloc.Split(":"c)(1)})
            Next
            Dim ms As BlockTableRecord = tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
            ' Only X differs between insertions; E1 at X 5 sits near P1 and far from P2, which the
            ' neighbour test relies on.
            Inserer(tr, bt, ms, "PORTE", 0, "P1")
            Inserer(tr, bt, ms, "PORTE", 100, "P2")
            Inserer(tr, bt, ms, "ETIQ", 5, "E1")
            Dim Texte As New DBText With {.TextString = "Salle 1", .Position = New Point3d(50, 50, 0)}
            ms.AppendEntity(Texte)
            Texte.Layer = "TEXTES"
            ' P3 goes into the paper-space block record; the tests expect it under layout name
            ' Layout1.
            Inserer(tr, bt, tr.GetObject(bt(BlockTableRecord.PaperSpace), OpenMode.ForWrite), "PORTE", 20, "P3")
            Using lt As LayerTable = tr.GetObject(db.LayerTableId, OpenMode.ForRead)
                For Each id As ObjectId In lt
                    Dim ltr As LayerTableRecord = tr.GetObject(id, OpenMode.ForWrite)
                    ' Only TEXTES gets a description, so rows on other layers are expected to get
                    ' an empty description.
                    If ltr.Name = "TEXTES" Then ltr.Description = "Calque des textes"
                Next
            End Using
            ' Without Commit, disposing the transaction would roll back every block, insertion and
            ' description made above.
            tr.Commit()
        End Using
        Return db
    End Function

    Private Shared Sub Inserer(tr As Transaction, bt As BlockTable, Espace As BlockTableRecord, Str_bloc As String, X As Double, Str_valeur As String)
        ' The reference points at the definition by the ObjectId looked up in the block table.
        Dim br As New BlockReference(New Point3d(X, 0, 0), bt(Str_bloc))
        Espace.AppendEntity(br)
        Dim Definition As BlockTableRecord = tr.GetObject(bt(Str_bloc), OpenMode.ForRead)
        ' The walk passes over the line and stops only on attribute definitions, one per block
        ' here.
        For Each id As ObjectId In Definition
            Dim ad = TryCast(tr.GetObject(id, OpenMode.ForRead), AttributeDefinition)
            If ad Is Nothing Then Continue For
            Dim ar As New AttributeReference
            ' SetAttributeFromBlock copies the definition and moves it by the reference's
            ' transform, so the attribute sits at the insertion point.
            ar.SetAttributeFromBlock(ad, br.BlockTransform)
            ' Every attribute of this reference gets the same value, so with one tag per block P1
            ' ends up under REPERE.
            ar.TextString = Str_valeur
            br.AttributeCollection.AppendAttribute(ar)
        Next
    End Sub

    ''' <summary>
    ''' A node's save text is the header V0.1 followed by one parameter per line: Save("BD 1") gives
    ''' "V0.1", CRLF, "BD 1".
    ''' </summary>
    Private Shared Function Save(ParamArray Lignes() As String) As String
        Return String.Join(vbCrLf, {"V0.1"}.Concat(Lignes))
    End Function

    Private Shared Function Colonne(BD As DataGridView, Str_colonne As String) As List(Of String)
        ' CStr keeps an empty cell as Nothing, which is why the assertions can expect Nothing
        ' entries.
        Return BD.Rows.Cast(Of DataGridViewRow).Select(Function(l) CStr(l.Cells(Str_colonne).Value)).ToList
    End Function

    ''' <summary>Runs the node from row 0 of the main window's plugin grid, as "Exécuter" does; True when the row turns green.</summary>
    Private Function Executer_ligne(Fonction As Form, Str_save As String) As Boolean
        P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Value = Fonction.Text
        P.DataGridView_Dev.Item(P.Column_Noeud.Index, 0).Value = Fonction.Name
        P.DataGridView_Dev.Item(P.Column_Save.Index, 0).Value = Str_save
        ' The private method is reached by reflection with mode EXECUTER and row 0, the row filled
        ' above.
        GetType(Form_DRANERO_BrasaNix).GetMethod("Liste_BD_plugin_a_executer", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(P, {Form_DRANERO_BrasaNix.Type_Execution_plugin.EXECUTER, 0})
        Return P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Style.BackColor = Drawing.Color.LightGreen
    End Function

    ''' <summary>The model-space PORTE rows (P1, P2) into BD1.</summary>
    Private Sub Importer_portes()
        Dim f As New Dialog_Nœud_les_blocs
        ' Unlike the first test, the fourth parameter is False here, so P3 is left out and BD1
        ' gets exactly P1 and P2 as rows 0 and 1, the order later tests index.
        f.Load_save(Save("DWG 1", "BD 1", "True", "False", "", "PORTE"))
        Assert.True(f.Play())
    End Sub

    Private Sub Verifier_erreur(Resultat As Boolean, Str_attendu As String)
        Assert.False(Resultat)
        ' The last non-blank log line must contain the expected text.
        Assert.Contains(Str_attendu, Harness.Derniere_ligne_log())
    End Sub

    <Fact>
    Public Sub Les_blocs_importe_les_blocs_choisis_des_deux_espaces()
        ' With both flags True, PORTE is expected from model and paper space; the values are
        ' sorted because row order across spaces is not checked.
        Assert.True(Executer_ligne(New Dialog_Nœud_les_blocs, Save("DWG 1", "BD 1", "True", "True", "", "PORTE")))
        Assert.Equal({"P1", "P2", "P3"}, Colonne(P.DataGridView_BD1, "REPERE").OrderBy(Function(s) s))
        ' Single also fails if more than one row holds P3.
        Assert.Equal("Layout1", P.DataGridView_BD1.Rows.Cast(Of DataGridViewRow).Single(Function(l) CStr(l.Cells("REPERE").Value) = "P3").Cells("DRANERO-PRESENTATION").Value)

        Dim f As New Dialog_Nœud_les_blocs
        ' A name pattern in the fifth parameter replaces the explicit list; ET* is expected to
        ' select only ETIQ.
        f.Load_save(Save("DWG 1", "BD 2", "True", "False", "ET*"))
        Assert.True(f.Play())
        Assert.Equal({"E1"}, Colonne(P.DataGridView_BD2, "INFO"))

        f.Load_save(Save("DWG 1", "BD 2", "True", "False", ""))
        Verifier_erreur(f.Play(), "Aucun bloc")
        ' With no drawing, the node must fail on the missing DWG even with the pattern "*", which
        ' would match every block.
        P.DWG1 = Nothing
        f.Load_save(Save("DWG 1", "BD 2", "True", "False", "*"))
        Verifier_erreur(f.Play(), "Aucun fichier DWG 1")
    End Sub

    <Fact>
    Public Sub Les_blocs_espace_papier_importe_les_blocs_des_presentations()
        Dim f As New Dialog_les_blocs_espace_papier
        f.Load_save(Save("DWG 1", "BD 1", "PORTE", "ETIQ"))
        Assert.True(f.Play())
        ' ETIQ has no paper-space insertion and model-space PORTE rows are excluded, leaving only
        ' P3.
        Assert.Equal({"P3"}, Colonne(P.DataGridView_BD1, "REPERE"))
        Assert.Equal({"ATTRIBUTS_PAPER"}, Colonne(P.DataGridView_BD1, "DRANERO-TYPE"))
        f.Load_save(Save("DWG 1", "BD 1"))
        Verifier_erreur(f.Play(), "Aucun bloc")
    End Sub

    <Fact>
    Public Sub Importer_textes_filtre_sur_le_texte_et_le_calque()
        Dim f As New Dialog_Nœud_importer_textes_espace_model
        ' The text matches but the layer AUTRE does not exist; Play still succeeds, so an empty
        ' result is not an error.
        f.Load_save(Save("DWG 1", "BD 1", "Salle", "AUTRE", "False"))
        Assert.True(f.Play())
        Assert.Empty(Colonne(P.DataGridView_BD1, "TEXTE"))
        ' The layer filter TEXT is expected to select the text on layer TEXTES.
        Assert.True(Executer_ligne(f, Save("DWG 1", "BD 1", "*", "TEXT", "True")))
        Assert.Equal({"Salle 1"}, Colonne(P.DataGridView_BD1, "TEXTE"))
    End Sub

    <Fact>
    Public Sub Completer_attributs_ajoute_le_bloc_voisin_en_X()
        Dim f As New Dialog_Completer_Attributs_bloc_object_suivant_possition
        f.Load_save(Save("DWG 1", "BD 1", "10", "ETIQ"))
        ' BD1 is still empty here, so the node must fail before any import.
        Verifier_erreur(f.Play(), "Aucun bloc importé dans BD 1")
        Importer_portes()
        ' A decimal point in the position is read as such whatever the culture.
        P.DataGridView_BD1("DRANERO-POSITION_X", 0).Value = "0.5"
        Assert.True(f.Play())
        ' With distance 10, E1 at X 5 is near the first row (X 0.5) and far from P2 at X 100, so
        ' only row 0 gets ETIQ.
        Assert.Equal({"ETIQ", Nothing}, Colonne(P.DataGridView_BD1, "DRANERO-COMPLEMENT-ATT"))
        Assert.Equal({"E1", Nothing}, Colonne(P.DataGridView_BD1, "INFO"))
    End Sub

    <Fact>
    Public Sub Bounding_box_et_description_calque_completent_les_lignes()
        Verifier_erreur(New Dialog_Bounding_box().Play(), "Aucun bloc")
        ' The description node names the missing DRANERO-LAYER column in its error.
        Verifier_erreur(New Dialog_Importer_description_calque().Play(), "DRANERO-LAYER")
        Importer_portes()
        Dim t As New Dialog_Nœud_importer_textes_espace_model
        ' Empty filters import the single text, so BD1 holds P1, P2 and the text row, in that
        ' order.
        t.Load_save(Save("DWG 1", "BD 1", "", "", "False"))
        Assert.True(t.Play())
        Assert.True(Executer_ligne(New Dialog_Bounding_box, Save("BD 1")))
        ' The text row keeps Nothing: the bounding-box node fills no value for it.
        Assert.Equal({"0", "100", Nothing}, Colonne(P.DataGridView_BD1, "DRANERO-BOUDING-BOX-MIN-X"))
        Assert.Equal({"10", "110", Nothing}, Colonne(P.DataGridView_BD1, "DRANERO-BOUDING-BOX-MAX-X"))
        Assert.True(Executer_ligne(New Dialog_Importer_description_calque, Save("BD 1")))
        Assert.Equal({"", "", "Calque des textes"}, Colonne(P.DataGridView_BD1, "DRANERO-LAYER-DESCRIPTION"))

        P.DWG1 = Nothing
        Verifier_erreur(New Dialog_Bounding_box().Play(), "Aucun fichier DWG 1")
    End Sub

    <Fact>
    Public Sub Lister_blocs_et_presentations()
        Dim f As New Dialog_Nœud_lister_blocs
        ' Only PORTE is expected, so ETIQ, named in the fourth parameter, is left out of the list.
        f.Load_save(Save("DWG 1", "BD 1", "", "ETIQ", "False"))
        Assert.True(f.Play())
        Assert.Equal({"PORTE"}, Colonne(P.DataGridView_BD1, "DRANERO-NOM_BLOC"))
        Dim g As New Dialog_Nœud_lister_presentation
        g.Load_save(Save("DWG 1", "BD 2"))
        Assert.True(g.Play())
        Assert.Equal({"Layout1"}, Colonne(P.DataGridView_BD2, "DRANERO-NOM_PRESENTATION"))
        P.DWG1 = Nothing
        ' The same dialog instance is replayed after the drawing is removed.
        Verifier_erreur(g.Play(), "Aucun fichier DWG 1")
    End Sub

    <Fact>
    Public Sub Creer_calque_ajoute_le_calque()
        Dim f As New Dialog_Creer_calque
        ' A name made only of a space must count as empty.
        f.Load_save(Save("DWG 1", " ", "5"))
        Verifier_erreur(f.Play(), "Nom du calque vide")
        f.Load_save(Save("DWG 1", "A/B", "5"))
        ' A name containing a slash must fail with the message that the layer is absent from DWG 1
        ' after the attempt.
        Verifier_erreur(f.Play(), "calque A/B absent de DWG 1")
        f.Load_save(Save("DWG 1", "NOUVEAU", "5"))
        Assert.True(f.Play())
        Dim Calques As New ListBox
        Using c As New Class_Attributs
            c.Liste_les_layer_LISTBOX(P.DWG1, Calques)
        End Using
        Assert.Contains("NOUVEAU", Calques.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub Version_DWG_enregistre_dans_la_version_choisie()
        Dim f As New Dialog_Version_DWG
        f.Load_save(Save("DWG 1", "AC9999", Str_fichier))
        ' An unknown version name must fail before anything is written.
        Verifier_erreur(f.Play(), "Version inconnue")
        f.Load_save(Save("DWG 1", "AC1015", Str_fichier))
        Assert.True(f.Play())
        ' The database is built without a default drawing so the file just written fills it.
        Using db As New Database(False, False)
            db.ReadDwgFile(Str_fichier, FileOpenMode.OpenForReadAndAllShare, False, "")
            Assert.Equal(DwgVersion.AC1015, db.OriginalFileVersion)
        End Using
    End Sub

    <Fact>
    Public Sub Informations_dynamiques_ajoutent_les_proprietes()
        Dim f As New Dialog_Importer_information_dynamiques
        f.Load_save(Save("DWG 1", "BD 1"))
        Verifier_erreur(f.Play(), "Aucun bloc présent dans BD 1")
        ' PORTE made a dynamic block (property Largeur = 90) in the drawing file, then the file read as DWG1.
        P.DWG1.SaveAs(Str_fichier, DwgVersion.Newest)
        Dim Xml As New Xml.XmlDocument
        Xml.Load(Str_fichier)
        ' The XPath picks the PORTE definition record and every block reference; references get a
        ' tab-separated property entry ending in 90, and the definition is flagged dynamic.
        For Each O As Xml.XmlElement In Xml.SelectNodes("//O[@t='BlockTableRecord'][NameS='PORTE'] | //O[@t='BlockReference']")
            If O.GetAttribute("t") = "BlockReference" Then O("DynProps").InnerXml = "<i>Largeur" & vbTab & "0" & vbTab & "90</i>" Else O("Dyn").InnerText = "True"
        Next
        Xml.Save(Str_fichier)
        ' The edited file is read into a fresh database so DWG1 reflects the edits.
        P.DWG1 = New Database(False, False)
        P.DWG1.ReadDwgFile(Str_fichier, FileOpenMode.OpenForReadAndAllShare, False, "")
        Importer_portes()
        Assert.True(Executer_ligne(f, Save("DWG 1", "BD 1")))
        ' Both imported PORTE rows must get the property as a column with value 90.
        Assert.Equal({"90", "90"}, Colonne(P.DataGridView_BD1, "Largeur"))
    End Sub
End Class
