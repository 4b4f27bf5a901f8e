' Tests of the node dialogs of the categories LES GROUPES and ZONES DWG, run as a plugin row runs them (Load_save then
' Play) on a drawing built in memory, its blocks imported into BD1.
Imports System.Reflection
Imports Teigha.Colors
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class Groupes_Zones_Tests
    Implements IDisposable

    Private ReadOnly P As Form_DRANERO_BrasaNix
    ''' <summary>
    ''' A GUID in the name gives each test instance its own temporary file, which Dessin writes and
    ''' Dispose deletes.
    ''' </summary>
    Private ReadOnly Str_fichier As String = Path.Combine(Path.GetTempPath(), "LanraRel-" & Guid.NewGuid.ToString("N") & ".dwg")

    ''' <summary>Every test starts with the drawing of Dessin() as DWG1 and its ETIQ then PRISE rows in BD1 (E1, E2, P1, P2, P3).</summary>
    Public Sub New()
        ' Vider runs before the drawing is built so that rows, columns or drawings left on the
        ' shared main window by an earlier test cannot leak into this one.
        P = Harness.Principal()
        Vider()
        P.DWG1 = Dessin()
        P.Bool_en_cours_d_importation = True
        Using c As New Class_Attributs
            ' ETIQ is imported before PRISE, so the BD1 rows are 0 = E1, 1 = E2, 2 = P1, 3 = P2, 4
            ' = P3; the expected arrays in the tests follow this order.
            c.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(P.DataGridView_BD1, P.DWG1, "ETIQ", "DWG 1")
            c.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(P.DataGridView_BD1, P.DWG1, "PRISE", "DWG 1")
        End Using
        P.Bool_en_cours_d_importation = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Vider()
        File.Delete(Str_fichier)
    End Sub

    ''' <summary>
    ''' Clears both drawings, every row and column of BD1 and BD2, and the three cells of row 0 of
    ''' the plugin grid that Executer_ligne fills.
    ''' </summary>
    Private Sub Vider()
        P.DWG1 = Nothing : P.DWG2 = Nothing
        For Each BD In {P.DataGridView_BD1, P.DataGridView_BD2}
            BD.Rows.Clear() : BD.Columns.Clear()
        Next
        For Each Col In {P.Column_Fct, P.Column_Noeud, P.Column_Save}
            P.DataGridView_Dev.Item(Col.Index, 0).Value = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Zones (dynamic block DRANERO-ZONE, 100 x 100, attribute NOM) "SALLE A" at (0,0) and "SALLE B" at (200,0); blocks
    ''' ETIQ (NOM, TOTAL) and PRISE (REPERE, PUISSANCE): E1 (red) at (20,20) and P1 "40W" at (10,10) in zone A, P2 "60W" at
    ''' (250,50) and E2 (green) at (220,20) in zone B, P3 "5W" at (500,0) in none. Groups: G1 = E1, P1, P2 and the text
    ''' "Local 1"; G2 (description "Local B") = E2, P3.
    ''' </summary>
    Private Function Dessin() As Database
        Dim db As New Database()
        Using tr = db.TransactionManager.StartTransaction()
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForWrite)
            ' Each entry is the block name followed by its attribute tags. Inserer fills the
            ' values in this tag order, so ETIQ takes (NOM, TOTAL) and PRISE takes (REPERE,
            ' PUISSANCE).
            For Each Str_bloc In {"DRANERO-ZONE:NOM", "ETIQ:NOM:TOTAL", "PRISE:REPERE:PUISSANCE"}
                Dim btr As New BlockTableRecord With {.Name = Str_bloc.Split(":"c)(0)}
                bt.Add(btr)
                For Each Str_tag In Str_bloc.Split(":"c).Skip(1)
                    btr.AppendEntity(New AttributeDefinition With {.Tag = Str_tag})
                Next
            Next
            tr.Commit()
        End Using
        ' DRANERO-ZONE made a dynamic block whose corners (Pts_Poly_n, relative to the insertion point) its references take.
        db.SaveAs(Str_fichier, DwgVersion.Newest)
        Dim Xml As New Xml.XmlDocument
        Xml.Load(Str_fichier)
        Dim Zone As Xml.XmlElement = Xml.SelectSingleNode("//O[@t='BlockTableRecord'][NameS='DRANERO-ZONE']")
        Zone("Dyn").InnerText = "True"
        Zone("DynDefs").InnerXml = String.Concat({"1 X:0", "1 Y:100", "2 X:100", "2 Y:100", "3 X:100", "3 Y:0", "4 X:0", "4 Y:0"}.Select(Function(s) "<i>Pts_Poly_" & s.Replace(":", vbTab & "0" & vbTab) & "</i>"))
        Xml.Save(Str_fichier)
        ' The edited file is read into a fresh Database, which replaces the first one, so the zone
        ' references inserted below see the dynamic definition.
        db = New Database(False, False)
        db.ReadDwgFile(Str_fichier, FileOpenMode.OpenForReadAndAllShare, False, "")

        Using tr = db.TransactionManager.StartTransaction()
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
            Dim ms As BlockTableRecord = tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
            Inserer(tr, bt, ms, "DRANERO-ZONE", 0, 0, "SALLE A")
            Inserer(tr, bt, ms, "DRANERO-ZONE", 200, 0, "SALLE B")
            Dim E1 = Inserer(tr, bt, ms, "ETIQ", 20, 20, "E1", "")
            Dim E2 = Inserer(tr, bt, ms, "ETIQ", 220, 20, "E2", "")
            E1.Color = Color.FromColorIndex(ColorMethod.ByAci, 1)
            E2.Color = Color.FromColorIndex(ColorMethod.ByAci, 3)
            Dim P1 = Inserer(tr, bt, ms, "PRISE", 10, 10, "", "40W")
            Dim P2 = Inserer(tr, bt, ms, "PRISE", 250, 50, "", "60W")
            Dim P3 = Inserer(tr, bt, ms, "PRISE", 500, 0, "", "5W")
            Dim Texte As New DBText With {.TextString = "Local 1", .Position = New Point3d(30, 30, 0)}
            ms.AppendEntity(Texte)
            Dim Groupes As DBDictionary = tr.GetObject(db.GroupDictionaryId, OpenMode.ForWrite)
            ' The first member picks the dictionary key: E1 gives "G1". Only the group led by E2
            ' gets the description "Local B".
            For Each Membres As Entity() In {New Entity() {E1, P1, P2, Texte}, New Entity() {E2, P3}}
                Dim Groupe As New Group()
                Groupes.SetAt(If(Membres(0) Is E1, "G1", "G2"), Groupe)
                If Membres(0) Is E2 Then Groupe.Description = "Local B"
                For Each Membre In Membres
                    Groupe.Append(Membre.ObjectId)
                Next
            Next
            tr.Commit()
        End Using
        Return db
    End Function

    ''' <summary>
    ''' The reference is added to model space first. Then each AttributeDefinition of the block, in
    ''' definition order, takes the next entry of Valeurs, so Valeurs must hold at least one value
    ''' per attribute definition.
    ''' </summary>
    Private Shared Function Inserer(tr As Transaction, bt As BlockTable, ms As BlockTableRecord, Str_bloc As String, X As Double, Y As Double, ParamArray Valeurs() As String) As BlockReference
        Dim br As New BlockReference(New Point3d(X, Y, 0), bt(Str_bloc))
        ms.AppendEntity(br)
        Dim i As Integer = 0
        For Each id As ObjectId In CType(tr.GetObject(bt(Str_bloc), OpenMode.ForRead), BlockTableRecord)
            Dim ad = TryCast(tr.GetObject(id, OpenMode.ForRead), AttributeDefinition)
            If ad Is Nothing Then Continue For
            Dim ar As New AttributeReference
            ar.SetAttributeFromBlock(ad, br.BlockTransform)
            ar.TextString = Valeurs(i) : i += 1
            br.AttributeCollection.AppendAttribute(ar)
        Next
        Return br
    End Function

    ''' <summary>The model-space entities of DWG1 (block references of Str_bloc, or texts for "TEXTE"), in drawing order.</summary>
    Private Function Entites(Str_bloc As String) As List(Of Entity)
        Dim Liste As New List(Of Entity)
        Using tr = P.DWG1.TransactionManager.StartTransaction()
            Dim bt As BlockTable = tr.GetObject(P.DWG1.BlockTableId, OpenMode.ForRead)
            For Each id As ObjectId In CType(tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForRead), BlockTableRecord)
                Dim ent As Entity = tr.GetObject(id, OpenMode.ForRead)
                ' Any entity that is not a block reference matches the name "TEXTE". The result
                ' follows model-space order: the zones, E1, E2, P1, P2, P3, then the text.
                If If(TypeOf ent Is BlockReference, CType(ent, BlockReference).Name, "TEXTE") = Str_bloc Then Liste.Add(ent)
            Next
        End Using
        Return Liste
    End Function

    ''' <summary>
    ''' Returns the Str_tag values of every Str_bloc reference in drawing order. This lets the tests
    ''' check what a dialog wrote into DWG1 rather than into BD1.
    ''' </summary>
    Private Function Attributs_DWG(Str_bloc As String, Str_tag As String) As List(Of String)
        Dim Liste As New List(Of String)
        Using tr = P.DWG1.TransactionManager.StartTransaction()
            For Each br As BlockReference In Entites(Str_bloc)
                For Each id As ObjectId In br.AttributeCollection
                    Dim ar As AttributeReference = tr.GetObject(id, OpenMode.ForRead)
                    If ar.Tag = Str_tag Then Liste.Add(ar.TextString)
                Next
            Next
        End Using
        Return Liste
    End Function

    Private Shared Function Save(ParamArray Lignes() As String) As String
        ' Save("DWG 1", "BD 1", "False") gives "V0.1", "DWG 1", "BD 1" and "False" as
        ' CRLF-separated lines; Save() with no lines gives just "V0.1".
        Return String.Join(vbCrLf, {"V0.1"}.Concat(Lignes))
    End Function

    Private Function Colonne(Str_colonne As String) As List(Of String)
        ' CStr keeps empty cells as Nothing, which the expected arrays rely on.
        Return P.DataGridView_BD1.Rows.Cast(Of DataGridViewRow).Select(Function(l) CStr(l.Cells(Str_colonne).Value)).ToList
    End Function

    ''' <summary>Runs the node from row 0 of the main window's plugin grid, as "Exécuter" does; True when the row turns green.</summary>
    Private Function Executer_ligne(Fonction As Form, Str_save As String) As Boolean
        P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Value = Fonction.Text
        P.DataGridView_Dev.Item(P.Column_Noeud.Index, 0).Value = Fonction.Name
        P.DataGridView_Dev.Item(P.Column_Save.Index, 0).Value = Str_save
        ' The private runner is reached by reflection. It is called with row index 0, the row
        ' filled above.
        GetType(Form_DRANERO_BrasaNix).GetMethod("Liste_BD_plugin_a_executer", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(P, {Form_DRANERO_BrasaNix.Type_Execution_plugin.EXECUTER, 0})
        Return P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Style.BackColor = Drawing.Color.LightGreen
    End Function

    Private Sub Grouper_BD1()
        Dim f As New Dialog_Info_groupe_Blocs
        ' The other dialogs need the DRANERO-GROUPE column that this run fills, with group names
        ' rather than descriptions ("False").
        f.Load_save(Save("DWG 1", "BD 1", "False"))
        Assert.True(f.Play())
    End Sub

    Private Sub Verifier_erreur(Resultat As Boolean, Str_attendu As String)
        Assert.False(Resultat)
        ' The message is searched for only in the last log line, so it must come from the Play
        ' call just checked.
        Assert.Contains(Str_attendu, Harness.Derniere_ligne_log())
    End Sub

    <Fact>
    Public Sub Informations_et_elements_des_groupes_remplissent_BD1()
        Dim f As New Dialog_Info_groupe_Blocs
        f.Load_save(Save("DWG 1", "BD 2", "False"))
        ' BD2 has no columns at all, since only BD1 was imported after Vider.
        Verifier_erreur(f.Play(), "Colonne DRANERO-HANDLE absente de BD 2")
        Grouper_BD1()
        Assert.True(Executer_ligne(f, Save("DWG 1", "BD 1", "False")))
        ' Per row: E1, P1 and P2 are in G1, while E2 and P3 are in G2.
        Assert.Equal({"G1/#/", "G2/#/", "G1/#/", "G1/#/", "G2/#/"}, Colonne("DRANERO-GROUPE"))
        f.Load_save(Save("DWG 1", "BD 1", "True"))
        Assert.True(f.Play())
        ' With "True" the description replaces the name where one exists: G2 shows as "Local B"
        ' and G1 stays "G1".
        Assert.Equal({"G1/#/", "Local B/#/"}, Colonne("DRANERO-GROUPE").Take(2))

        Dim g As New Dialog_Elements_Groupes
        Assert.True(Executer_ligne(g, Save("DWG 1", "BD 1")))
        g.Load_save(Save("DWG 1", "BD 1"))
        Assert.True(g.Play())
        ' Each row gets the PUISSANCE of the other PRISE in its group. E1 gets 40W and 60W, and P1
        ' gets only P2's 60W. P3 gets Nothing because it is the only PRISE in G2.
        Assert.Equal({"40W / 60W", "5W", "60W", "40W", Nothing}, Colonne("GROUPE-PUISSANCE"))
        Assert.Equal({Nothing, Nothing, "E1", "E1", "E2"}, Colonne("GROUPE-NOM"))
        Assert.Equal({"Local 1", Nothing, "Local 1", "Local 1", Nothing}, Colonne("GROUPE-TEXTE"))
        g.Load_save(Save("DWG 2", "BD 1"))
        Verifier_erreur(g.Play(), "Aucun fichier DWG 2 ouvert")
    End Sub

    <Fact>
    Public Sub Propager_et_additionner_ecrivent_dans_le_dessin()
        Dim f As New Dialog_Propager_repere
        f.Load_save(Save("DWG 1", "BD 1", "ETIQ", "NOM", "PRISE", "REPERE", "?"))
        ' The error message shows that propagation relies on the DRANERO-GROUPE column that
        ' Grouper_BD1 fills.
        Verifier_erreur(f.Play(), "exécuter d'abord « Informations des groupes »")
        Grouper_BD1()
        Assert.True(Executer_ligne(f, f.Str_save))
        ' Skip(2) drops the ETIQ rows. Each PRISE takes the NOM of the ETIQ in its group, so P2
        ' gets E1 even though it lies in zone B.
        Assert.Equal({"E1", "E1", "E2"}, Colonne("REPERE").Skip(2))
        Assert.Equal({"E1", "E1", "E2"}, Attributs_DWG("PRISE", "REPERE"))

        Dim a As New Dialog_Aditionner_Repere
        a.Load_save(Save("DWG 1", "BD 1", "PUISSANCE", "ETIQ", "TOTAL", "0", "True", " W"))
        ' A decimal point is read as such whatever the culture: 60.4 adds 60.
        P.DataGridView_BD1("PUISSANCE", 3).Value = "60.4W"
        Assert.True(a.Play())
        ' G1 gives 40 + 60 = "100 W" and G2 gives "5 W".
        Assert.Equal({"100 W", "5 W"}, Colonne("TOTAL").Take(2))
        Assert.Equal({"100 W", "5 W"}, Attributs_DWG("ETIQ", "TOTAL"))
        a.Load_save(Save("DWG 1", "BD 1", "INCONNUE", "ETIQ", "TOTAL", "0", "True", " W"))
        Verifier_erreur(a.Play(), "Colonne INCONNUE absente de BD 1")
        a.Load_save(Save("DWG 1", "BD 1", "PUISSANCE", "", "TOTAL"))
        ' The emitter block line is left empty here.
        Verifier_erreur(a.Play(), "Merci de renseigner")

        ' A group whose name ends with another group's name is a group of its own.
        P.DataGridView_BD1("DRANERO-GROUPE", 4).Value = "XG2/#/"
        Assert.True(f.Play())
        ' Row 4 is P3. Now that it shares no group with an ETIQ, it gets "?", the last line of the
        ' save, while rows 2 and 3 keep E1.
        Assert.Equal({"E1", "E1", "?"}, Colonne("REPERE").Skip(2))
    End Sub

    <Fact>
    Public Sub Propager_couleur_colore_les_groupes_des_emetteurs()
        Grouper_BD1()
        Dim f As New Dialog_Propager_couleur
        Assert.True(Executer_ligne(f, Save("DWG 1", "BD 1", "ETIQ")))
        ' P1 and P2 take E1's red (1) and P3 takes E2's green (3). The text in G1 turns red as
        ' well.
        Assert.Equal({1, 1, 3}, Entites("PRISE").Select(Function(e) CInt(e.Color.ColorIndex)))
        Assert.Equal(1, Entites("TEXTE").Single.Color.ColorIndex)
        f.Load_save(Save("DWG 2", "BD 1", "ETIQ"))
        Verifier_erreur(f.Play(), "Aucun fichier DWG 2 ouvert")
    End Sub

    <Fact>
    Public Sub Zones_informations_et_transfert_par_zone()
        Dim z As New Dialog_Zones_Info
        Assert.True(Executer_ligne(z, "V0.1"))
        ' E1 (20,20) and P1 (10,10) lie in SALLE A, and E2 (220,20) and P2 (250,50) lie in SALLE
        ' B. P3 at (500,0) lies in no zone and gets "".
        Assert.Equal({"SALLE A", "SALLE B", "SALLE A", "SALLE B", ""}, Colonne("DRANERO-ZONE"))

        Grouper_BD1()
        Dim t As New Dialog_Transfert_Attributs_zone
        ' No drawing or table lines are given.
        t.Load_save(Save("ETIQ", "NOM", "PRISE", "REPERE", "?"))
        Assert.True(t.Play())
        ' The transfer goes by zone, not by group: P2 gets E2 here, whereas group propagation gave
        ' it E1.
        Assert.Equal({"E1", "E2", "?"}, Attributs_DWG("PRISE", "REPERE"))
        ' The transfer leaves the group column as Grouper_BD1 set it.
        Assert.Equal({"G1/#/", "G2/#/", "G1/#/", "G1/#/", "G2/#/"}, Colonne("DRANERO-GROUPE"))

        Dim Zone As BlockReference = Entites("DRANERO-ZONE").First
        ' A rotation of 0.5 radians on zone A alone is enough to make the transfer refuse to run.
        Zone.Rotation = 0.5
        Verifier_erreur(t.Play(), "zones doivent être sans rotation")
        P.DWG1 = Nothing
        Verifier_erreur(z.Play(), "Aucun fichier DWG 1 ouvert")
    End Sub
End Class
