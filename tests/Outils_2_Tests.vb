' Tests of the node dialogs of "LES OUTILS PRECONCUES" (part 2), run from a plugin row of the main
' window (or Load_save then Play for the error paths) on drawings built with the Teigha stand-in.
Imports System.Reflection
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' Tests that run node dialogs from the main form's plugin row and check the drawings by importing
''' references back the way the program does. Nouveau_DWG writes files under Rep, or under the
''' harness folder for names starting with "$". Inserer places references through the program's own
''' insertion routine. Lire and Vers_BD1 use the program's attribute import, into a fresh grid or
''' into BD1. Each test calls Nettoyer at its start and end, and Executer_ligne resets the plugin
''' row itself, so the class needs no Dispose.
''' </summary>
Public Class Outils_2_Tests
    Private Shared ReadOnly Property Rep As String
        Get
            ' Every file these tests write goes into this subfolder of the harness folder, apart
            ' from names starting with "$".
            Return Path.Combine(Harness.Dossier, "Outils_2")
        End Get
    End Property

    ''' <summary>A new drawing holding the given block definitions; each entity list is built by Contenu.</summary>
    Private Shared Function Nouveau_DWG(Fichier As String, ParamArray Blocs() As Object) As Database
        ' CreateDirectory does nothing when the folder already exists, so every call can make sure
        ' of it.
        Directory.CreateDirectory(Rep)
        Dim db As New Database(True, True)
        Using tr = db.TransactionManager.StartTransaction()
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForWrite)
            For i = 0 To Blocs.Length - 1 Step 2
                Dim btr As New BlockTableRecord With {.Name = Blocs(i)}
                bt.Add(btr)
                ' Each new record and entity is also registered with the transaction before the
                ' commit.
                tr.AddNewlyCreatedDBObject(btr, True)
                For Each ent As Entity In Blocs(i + 1)
                    btr.AppendEntity(ent)
                    tr.AddNewlyCreatedDBObject(ent, True)
                Next
            Next
            tr.Commit()
        End Using
        ' A name starting with "$", such as the template path, is combined with the harness
        ' folder; any other name goes under Rep, and an empty name is not saved.
        If Fichier <> "" Then db.SaveAs(If(Fichier.StartsWith("$"), Path.Combine(Harness.Dossier, Fichier), Path.Combine(Rep, Fichier)), DwgVersion.Newest)
        Return db
    End Function

    Private Shared Function Texte(s As String, x As Double) As DBText
        Return New DBText With {.TextString = s, .Position = New Point3d(x, 0, 0), .Height = 2.5}
    End Function

    Private Shared Function Attribut(Tag As String, x As Double, y As Double) As AttributeDefinition
        ' Each attribute definition starts with an empty value, at the given position and with
        ' height 2.5.
        Return New AttributeDefinition With {.Tag = Tag, .TextString = "", .Position = New Point3d(x, y, 0), .Height = 2.5}
    End Function

    Private Shared Function Cadre(l As Double, h As Double) As Entity()
        ' A single line from the origin to (l, h), so the block measures l by h.
        Return {New Line(New Point3d(0, 0, 0), New Point3d(l, h, 0))}
    End Function

    Private Shared Function Inserer(db As Database, Bloc As String, x As Double, y As Double) As String
        Using N As New Class_DRANERO_Nomenclature
            ' Returns the handle string given by the program's model-space insertion; the helper
            ' is disposed afterwards.
            Return N.Str_HANDLE_Insertion_Bloc_DYNAMIQUE_Model_Space(db, Bloc, x, y)
        End Using
    End Function

    ''' <summary>The model-space references of a block, as the program imports them into a grid.</summary>
    Private Shared Function Lire(db As Database, Bloc As String) As DataGridView
        ' With AllowUserToAddRows False, Rows.Count counts only imported references; the image
        ' test expects exactly 2.
        Dim g As New DataGridView With {.AllowUserToAddRows = False}
        Using A As New Class_Attributs
            A.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(g, db, Bloc, "DWG 1")
        End Using
        Return g
    End Function

    Private Shared Sub Vers_BD1(db As Database, Bloc As String)
        Dim f = Harness.Principal()
        ' The same import-flag bracket Outils_1_Tests uses, here around the program's import into
        ' BD1.
        f.Bool_en_cours_d_importation = True
        Using A As New Class_Attributs
            A.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(f.DataGridView_BD1, db, Bloc, "DWG 1")
        End Using
        f.Bool_en_cours_d_importation = False
    End Sub

    ''' <summary>Runs the dialog from row 0 of the plugin grid with this save string; True when the row turns green.</summary>
    Private Shared Function Executer_ligne(Fonction As Form, Str_save As String) As Boolean
        Dim P = Harness.Principal()
        P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Value = Fonction.Text
        P.DataGridView_Dev.Item(P.Column_Noeud.Index, 0).Value = Fonction.Name
        P.DataGridView_Dev.Item(P.Column_Save.Index, 0).Value = Str_save
        GetType(Form_DRANERO_BrasaNix).GetMethod("Liste_BD_plugin_a_executer", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(P, {Form_DRANERO_BrasaNix.Type_Execution_plugin.EXECUTER, 0})
        ' The green colour is read before the row is cleared and set back to white, so the next
        ' call starts from a blank row.
        Dim Ok = P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Style.BackColor = Drawing.Color.LightGreen
        For Each Col In {P.Column_Fct, P.Column_Noeud, P.Column_Save}
            P.DataGridView_Dev.Item(Col.Index, 0).Value = Nothing
        Next
        P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Style.BackColor = Drawing.Color.White
        Return Ok
    End Function

    Private Shared Sub Nettoyer()
        Dim f = Harness.Principal()
        f.DWG1 = Nothing
        f.DWG2 = Nothing
        ' lm1 is reset as well, because two tests take it from LayoutManager.Current.
        f.lm1 = Nothing
        f.DataGridView_BD1.Rows.Clear()
        f.DataGridView_BD1.Columns.Clear()
        f.DataGridView_BD2.Rows.Clear()
        f.DataGridView_BD2.Columns.Clear()
    End Sub

    <Fact>
    Public Sub Deplacer_blocs_sur_calques_suivant_colonne_BD1()
        Dim f = Harness.Principal()
        Nettoyer()
        f.DWG1 = Nouveau_DWG("", "POMPE", Cadre(10, 10))
        Inserer(f.DWG1, "POMPE", 0, 0)
        Inserer(f.DWG1, "POMPE", 50, 0)
        Vers_BD1(f.DWG1, "POMPE")
        ' The layer cells are edited with the import flag raised, as during the import.
        f.Bool_en_cours_d_importation = True
        f.DataGridView_BD1.Item("DRANERO-LAYER", 0).Value = "EAU"
        f.DataGridView_BD1.Item("DRANERO-LAYER", 1).Value = "DRANERO-AIR"
        f.Bool_en_cours_d_importation = False
        ' Parameters: the layer column, a prefix, "3" and "True". The value already starting with
        ' the prefix keeps it, the other gets it prepended, and both are sorted because row order
        ' is not asserted.
        Assert.True(Executer_ligne(New Dialog_Deplacer_blocs_sur_calques_DRANERO, "V0.1" & vbCrLf & "DRANERO-LAYER" & vbCrLf & "DRANERO-" & vbCrLf & "3" & vbCrLf & "True"))
        Dim g = Lire(f.DWG1, "POMPE")
        Dim Calques = Enumerable.Range(0, 2).Select(Function(i) CStr(g.Item("DRANERO-LAYER", i).Value)).OrderBy(Function(s) s).ToArray
        Assert.Equal({"DRANERO-AIR", "DRANERO-EAU"}, Calques)
        Nettoyer()
    End Sub

    <Fact>
    Public Sub Importer_texte_bloc_dans_attribut()
        Dim f = Harness.Principal()
        Nettoyer()
        ' Text "M1" at x 0, text "5kW" at x 10 and an empty DESIGNATION attribute.
        f.DWG1 = Nouveau_DWG("", "MOTEUR", New Entity() {Texte("M1", 0), Texte("5kW", 10), Attribut("DESIGNATION", 0, -5)})
        Inserer(f.DWG1, "MOTEUR", 0, 0)
        Inserer(f.DWG1, "MOTEUR", 40, 0)
        Dim d As New Dialog_Importer_texte_bloc_dans_attributs
        ' With "2" both references' DESIGNATION take "5kW", the second of the two texts.
        Assert.True(Executer_ligne(d, "V0.1" & vbCrLf & "MOTEUR" & vbCrLf & "DESIGNATION" & vbCrLf & "2"))
        Dim g = Lire(f.DWG1, "MOTEUR")
        Assert.Equal({"5kW", "5kW"}, {g.Item("DESIGNATION", 0).Value, g.Item("DESIGNATION", 1).Value})
        ' The same dialog is reloaded with no block name and an unknown attribute, and Play must
        ' fail naming that attribute.
        d.Load_save("V0.1" & vbCrLf & "" & vbCrLf & "INCONNU" & vbCrLf & "0")
        Assert.False(d.Play())
        Assert.Contains("avec l'attribut INCONNU", Harness.Derniere_ligne_log())
        Nettoyer()
    End Sub

    <Fact>
    Public Sub Synchroniser_position_attributs_sur_definition()
        Dim f = Harness.Principal()
        Nettoyer()
        ' The REP definition is at (10, 5) and the reference is inserted at (100, 100).
        f.DWG1 = Nouveau_DWG("", "CAPTEUR", New Entity() {Attribut("REP", 10, 5)})
        Inserer(f.DWG1, "CAPTEUR", 100, 100)
        ' The reference's attribute is moved to the origin first, so the synchronisation has
        ' something to restore.
        Deplacer_attribut(f.DWG1, New Point3d(0, 0, 0))
        Assert.True(Executer_ligne(New Dialog_Synchroniser_Position_Attributs, "V0.1" & vbCrLf & "False" & vbCrLf & "CAPTEUR"))
        Dim p As Point3d = Deplacer_attribut(f.DWG1, Nothing)
        ' 100 + 10 and 100 + 5: the attribute returns to insertion point plus definition offset,
        ' to within 6 decimals.
        Assert.Equal(110.0, p.X, 6)
        Assert.Equal(105.0, p.Y, 6)
        Nettoyer()
    End Sub

    ''' <summary>Moves the first attribute of the first reference (unless Nothing) and returns its position.</summary>
    Private Shared Function Deplacer_attribut(db As Database, Position As Object) As Point3d
        Using tr = db.TransactionManager.StartTransaction()
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
            Dim ms As BlockTableRecord = tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForRead)
            For Each id As ObjectId In ms
                Dim br = TryCast(tr.GetObject(id, OpenMode.ForRead), BlockReference)
                If br Is Nothing Then Continue For
                Dim ar As AttributeReference = tr.GetObject(br.AttributeCollection(0), OpenMode.ForWrite)
                If Position IsNot Nothing Then ar.Position = Position
                tr.Commit()
                Return ar.Position
            Next
        End Using
        Throw New InvalidOperationException("aucune référence")
    End Function

    <Fact>
    Public Sub Insertion_image_bloc_a_cote_des_blocs_BD1()
        Dim f = Harness.Principal()
        Nettoyer()
        f.DWG1 = Nouveau_DWG("", "VANNE", Cadre(10, 20))
        Inserer(f.DWG1, "VANNE", 100, 100)
        Vers_BD1(f.DWG1, "VANNE")
        ' Parameters: the block-name column, "0" and "-500"; the VANNE reference is at (100, 100).
        Assert.True(Executer_ligne(New Dialog_Insertion_image_bloc_DRANERO, "V0.1" & vbCrLf & "DRANERO-NOM_BLOC" & vbCrLf & "0" & vbCrLf & "-500"))
        Dim g = Lire(f.DWG1, "VANNE")
        Assert.Equal(2, g.Rows.Count)
        ' A second VANNE reference is expected, placed below Y −300.
        Assert.Contains(Enumerable.Range(0, 2), Function(i) CDbl(g.Item("DRANERO-POSITION_Y", i).Value) < -300)
        Nettoyer()
    End Sub

    <Fact>
    Public Sub Recuperer_informations_plan_exe_dans_BD1()
        Dim f = Harness.Principal()
        Nettoyer()
        Dim Plan = Nouveau_DWG("", "ARMOIRE", New Entity() {Attribut("REPERE", 0, 0)})
        Inserer(Plan, "ARMOIRE", 0, 0)
        Inserer(Plan, "ARMOIRE", 30, 0)
        ' The plan is saved as Plan_exe.dwg and the current drawing as Plan_1.dwg, both in Rep,
        ' and the dialog is given the plan's name without extension.
        Plan.SaveAs(Path.Combine(Rep, "Plan_exe.dwg"), DwgVersion.Newest)
        f.DWG1 = Nouveau_DWG("Plan_1.dwg")
        Dim d As New Dialog_Récuperer_informations_plan_exe
        Assert.True(Executer_ligne(d, "V0.1" & vbCrLf & "Plan_exe" & vbCrLf & "ARMOIRE" & vbCrLf & "True" & vbCrLf & "False"))
        Assert.Equal(2, f.DataGridView_BD1.Rows.Count)
        ' Both ARMOIRE references become rows of BD1, tagged as coming from the plan.
        Assert.Equal("PLAN EXE", f.DataGridView_BD1.Item("DRANERO-DWG", 0).Value)
        ' A plan name with no file behind it makes Play fail.
        d.Load_save("V0.1" & vbCrLf & "Absent.dwg" & vbCrLf & "ARMOIRE" & vbCrLf & "True" & vbCrLf & "False")
        Assert.False(d.Play())
        Assert.Contains("Plan d'exécution introuvable", Harness.Derniere_ligne_log())
        Nettoyer()
    End Sub

    <Fact>
    Public Sub MAJ_dossier_nomenclature_depuis_BD1()
        Dim f = Harness.Principal()
        Nettoyer()
        Directory.CreateDirectory(Path.Combine(Harness.Dossier, "$-FICHIERS"))
        ' The template gets cover, folio and article blocks; the article block carries QUANTITE
        ' and DESCRIPTION-LIGNE1.
        Nouveau_DWG("$-FICHIERS\MODEL-Dossier-Nomenclature.dwg", "FDP_PDG", Cadre(420, 297), "FDP_FOLIO", Cadre(420, 297),
                    "DRANERO-NOMENCLATURE-ARTICLE", New Entity() {Attribut("QUANTITE", 0, 0), Attribut("DESCRIPTION-LIGNE1", 20, 0)})
        f.DWG1 = Nouveau_DWG("Plan_2.dwg", "LAMPE", Cadre(5, 5))
        Inserer(f.DWG1, "LAMPE", 0, 0)
        Inserer(f.DWG1, "LAMPE", 10, 0)
        f.DWG1.Save()
        ' LayoutManager.Current is read only once DWG1 is the working database.
        HostApplicationServices.WorkingDatabase = f.DWG1
        f.lm1 = LayoutManager.Current
        Vers_BD1(f.DWG1, "LAMPE")
        ' A row in the processing list is made current, with an address in Rep for the run.
        Dim Ligne = f.DataGridView_traitement_a_effectuer.Rows.Add()
        f.DataGridView_traitement_a_effectuer.Item(f.Column_Adresse.Index, Ligne).Value = Path.Combine(Rep, "Essai.dranero")
        f.DataGridView_traitement_a_effectuer.CurrentCell = f.DataGridView_traitement_a_effectuer.Item(f.Column_Adresse.Index, Ligne)
        Dim Fichier = Path.Combine(Rep, "Dossier_nomenclature.dwg")
        Dim Ok = Executer_ligne(New Dialog_MAJ_Dossier_Nomenclature, "V0.1" & vbCrLf & "DRANERO-NOM_BLOC" & vbCrLf & "" & vbCrLf & "" & vbCrLf & Fichier)
        ' The row is removed before any assert, so a failed run does not leave it behind.
        f.DataGridView_traitement_a_effectuer.Rows.RemoveAt(Ligne)
        Assert.True(Ok)
        Dim Dossier As Database = Nothing
        Using T As New Class_DRANERO_Teigha
            T.Open_Lite_DWG_Database(Dossier, Fichier)
        End Using
        Dim g = Lire(Dossier, "DRANERO-NOMENCLATURE-ARTICLE")
        ' The two LAMPE references become one article with QUANTITE 2 and the block name as its
        ' description.
        Assert.Equal("2", g.Item("QUANTITE", 0).Value)
        Assert.Equal("LAMPE", g.Item("DESCRIPTION-LIGNE1", 0).Value)
        ' Removes the template from the shared harness folder once the asserts pass.
        File.Delete(Path.Combine(Harness.Dossier, "$-FICHIERS", "MODEL-Dossier-Nomenclature.dwg"))
        Nettoyer()
    End Sub

    <Fact>
    Public Sub Zone_impression_une_presentation_par_cadre_et_PDF()
        Dim f = Harness.Principal()
        Nettoyer()
        ' Two FDP_FOLIO frames of 420 × 297, at x 0 and 500.
        f.DWG1 = Nouveau_DWG("Plan_3.dwg", "FDP_FOLIO", Cadre(420, 297))
        Inserer(f.DWG1, "FDP_FOLIO", 0, 0)
        Inserer(f.DWG1, "FDP_FOLIO", 500, 0)
        HostApplicationServices.WorkingDatabase = f.DWG1
        f.lm1 = LayoutManager.Current
        Dim Dossier_pdf = Path.Combine(Rep, "PDF")
        Assert.True(Executer_ligne(New Dialog_Zone_Impression_Dossier, "V0.1" & vbCrLf & "FDP_FOLIO" & vbCrLf & "True" & vbCrLf & Dossier_pdf))
        Dim Liste As New CheckedListBox
        Using P As New Class_PDF
            P.Liste_Layout_dans_CheckedListBox(Liste, f.DWG1)
        End Using
        ' One layout per frame, named Folio 0 and Folio 1, and a PDF is written for Folio 1.
        Assert.Equal({"Folio 0", "Folio 1"}, Liste.Items.Cast(Of String).ToArray)
        Assert.True(File.Exists(Path.Combine(Dossier_pdf, "Folio 1.pdf")))
        Nettoyer()
    End Sub

    <Fact>
    Public Sub Sans_DWG_ou_sans_colonne_Play_echoue_en_rouge()
        Harness.Principal()
        Nettoyer()
        Dim Dialogues As Object() = {New Dialog_Deplacer_blocs_sur_calques_DRANERO, New Dialog_MAJ_Dossier_Nomenclature, New Dialog_Insertion_image_bloc_DRANERO,
                                     New Dialog_Importer_texte_bloc_dans_attributs, New Dialog_Synchroniser_Position_Attributs, New Dialog_Zone_Impression_Dossier}
        For Each d In Dialogues
            ' The parameters do not matter here, because with no DWG1 each dialog must stop at its
            ' first check.
            d.Load_save("V0.1" & vbCrLf & "A" & vbCrLf & "B" & vbCrLf & "0" & vbCrLf & "C")
            Assert.False(d.Play())
            Assert.StartsWith(d.Text & " - Aucun DWG 1", Harness.Derniere_ligne_log())
            ' The log selection colour after writing shows that the failure line is red.
            Assert.Equal(System.Drawing.Color.Red, Harness.Principal().RichTextBox_Info_Commande_1.SelectionColor)
        Next
        ' A drawing with no blocks and an empty BD1, so the layer dialog fails on the missing
        ' handle column.
        Harness.Principal().DWG1 = Nouveau_DWG("")
        Dim Deplacer As New Dialog_Deplacer_blocs_sur_calques_DRANERO
        Deplacer.Load_save("V0.1" & vbCrLf & "DRANERO-LAYER" & vbCrLf & "DRANERO-" & vbCrLf & "1" & vbCrLf & "False")
        Assert.False(Deplacer.Play())
        Assert.Contains("DRANERO-HANDLE absente", Harness.Derniere_ligne_log())
        Nettoyer()
    End Sub
End Class
