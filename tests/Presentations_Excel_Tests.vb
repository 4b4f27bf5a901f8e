' Tests of the node dialogs of the categories LES PRESENTATIONS / IMPRESSIONS and EXCEL.
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class Presentations_Excel_Tests

    ''' <summary>Runs a node from row 0 of the plugin grid as a run does; True when the row turns green.</summary>
    Private Shared Function Executer_ligne(Nom As String, ParamArray Valeurs() As String) As Boolean
        Dim f = Principal()
        ' Writes the node name into the Noeud cell of row 0. It puts the settings into the Save
        ' cell as a "V0.1" line followed by each value on its own CRLF line.
        f.DataGridView_Dev.Item(f.Column_Noeud.Index, 0).Value = Nom
        f.DataGridView_Dev.Item(f.Column_Save.Index, 0).Value = "V0.1" & vbCrLf & String.Join(vbCrLf, Valeurs)
        ' Reflection reaches the non-public Liste_BD_plugin_a_executer with EXECUTER and row 0, so
        ' the node goes through the same path as a run rather than being called directly.
        GetType(Form_DRANERO_BrasaNix).GetMethod("Liste_BD_plugin_a_executer", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {Form_DRANERO_BrasaNix.Type_Execution_plugin.EXECUTER, 0})
        Dim Cellule = f.DataGridView_Dev.Item(f.Column_Fct.Index, 0)
        ' Success is read only from the Fct cell colour: LightGreen gives True, and any other
        ' colour gives False.
        Executer_ligne = Cellule.Style.BackColor = Drawing.Color.LightGreen
        ' The colour, node and save text are cleared so that a green left over from this call
        ' cannot make the next call on row 0 pass.
        Cellule.Style.BackColor = Drawing.Color.Empty
        f.DataGridView_Dev.Item(f.Column_Noeud.Index, 0).Value = Nothing
        f.DataGridView_Dev.Item(f.Column_Save.Index, 0).Value = Nothing
    End Function

    ''' <summary>Empties BD1, closes DWG1 and gives a fresh folder.</summary>
    Private Shared Function Vider() As String
        Dim f = Principal()
        f.DataGridView_BD1.Rows.Clear()
        ' Columns are cleared as well as rows so that Remplir_BD1 can add its columns from scratch
        ' without name clashes.
        f.DataGridView_BD1.Columns.Clear()
        f.DWG1 = Nothing
        ' Each call returns a new folder under Dossier named by a GUID in "N" format (32 hex
        ' digits, no hyphens), so no two calls share files.
        Vider = Path.Combine(Dossier, Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Vider)
    End Function

    Private Shared Sub Remplir_BD1(Colonnes As String, ParamArray Lignes() As String)
        Dim f = Principal()
        f.Bool_en_cours_d_importation = True
        ' Names are split on ";" and each serves as both column name and header. Each row string
        ' is split the same way and fills cells in column order, so "1A;R1" fills the first two
        ' columns.
        For Each c In Colonnes.Split(";"c) : f.DataGridView_BD1.Columns.Add(c, c) : Next
        For Each l In Lignes : f.DataGridView_BD1.Rows.Add(l.Split(";"c)) : Next
        f.Bool_en_cours_d_importation = False
    End Sub

    ''' <summary>DWG1 = Rep\plan.dwg with these paper layouts and one 100 x 50 CADRE reference every 200 units, the first centred on the origin.</summary>
    Private Shared Function Ouvrir_DWG1(Rep As String, Presentations() As String, Optional Cadres As Integer = 0) As List(Of String)
        Dim Poignees As New List(Of String)
        Dim db As New Database(True, True)
        ' The new drawing becomes the working database before the layouts are created, so
        ' CreateLayout adds them to this drawing.
        HostApplicationServices.WorkingDatabase = db
        ' Layouts are created in the given order, which the PDF test relies on to make B the last
        ' one.
        For Each p In Presentations : LayoutManager.Current.CreateLayout(p) : Next
        Using tr = db.TransactionManager.StartTransaction
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForWrite)
            Dim Cadre As New BlockTableRecord
            Cadre.Name = "CADRE"
            Dim id = bt.Add(Cadre)
            ' CADRE holds one line from (0,0) to (100,50), so its extent is 100 x 50 with the
            ' insertion point at the lower-left corner.
            Cadre.AppendEntity(New Line(New Point3d(0, 0, 0), New Point3d(100, 50, 0)))
            Dim ms As BlockTableRecord = tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
            For i = 0 To Cadres - 1
                ' Reference i is inserted at (200i - 50, -25). For i = 0 the frame spans -50..50
                ' by -25..25, centred on the origin; for i = 2 the insertion point is (350, -25)
                ' and the centre is (400, 0).
                Dim br As New BlockReference(New Point3d(200 * i - 50, -25, 0), id)
                ms.AppendEntity(br)
                ' Handles are read after AppendEntity and kept in insertion order, so tests pick
                ' references by index.
                Poignees.Add(br.Handle.ToString)
            Next
            tr.Commit()
        End Using
        ' The drawing is saved as plan.dwg in Rep, and the tests expect outputs named after it
        ' (plan.pdf, plan.xlsx) in the same folder.
        db.SaveAs(Path.Combine(Rep, "plan.dwg"), DwgVersion.Newest)
        Principal().DWG1 = db
        Return Poignees
    End Function

    Private Shared Function Presentations_DWG1() As List(Of String)
        Dim Liste As New CheckedListBox
        Using c As New Class_PDF
            ' Reads the layout names through the same Class_PDF listing the plugin uses, returning
            ' the item texts in the list's order.
            c.Liste_Layout_dans_CheckedListBox(Liste, Principal().DWG1)
        End Using
        Return Liste.Items.Cast(Of String).ToList
    End Function

    ''' <summary>View centre of the viewports of a layout of DWG1.</summary>
    Private Shared Function Centre_fenetre(Nom As String) As Point2d
        Dim db = Principal().DWG1
        Using tr = db.TransactionManager.StartTransaction
            ' Looks up the layout by dictionary key and returns the ViewCenter of the first
            ' viewport in its block record. If there is no match, Nothing gives the default
            ' Point2d (0,0).
            For Each Entree As DBDictionaryEntry In CType(tr.GetObject(db.LayoutDictionaryId, OpenMode.ForRead), DBDictionary)
                If Entree.Key <> Nom Then Continue For
                For Each id As ObjectId In CType(tr.GetObject(CType(tr.GetObject(Entree.Value, OpenMode.ForRead), Layout).BlockTableRecordId, OpenMode.ForRead), BlockTableRecord)
                    Dim Fenetre = TryCast(tr.GetObject(id, OpenMode.ForRead), Viewport)
                    If Fenetre IsNot Nothing Then Return Fenetre.ViewCenter
                Next
            Next
        End Using
        Return Nothing
    End Function

    Private Shared Function Pages_PDF(Fichier As String) As Integer
        ' Code page 28591 maps each byte to one character, so binary streams read without decoding
        ' errors. The lookahead skips "/Pages" tree nodes, so a file with two page objects and one
        ' /Pages root counts 2.
        Return Regex.Matches(File.ReadAllText(Fichier, Text.Encoding.GetEncoding(28591)), "/Type\s*/Page\b(?!s)").Count
    End Function

    ''' <summary>
    ''' The dialog is passed as Object and its members are called late-bound. The check needs Play
    ''' to return False and the last log line to contain Attendu.
    ''' </summary>
    Private Shared Sub Erreur(f As Object, Save As String, Attendu As String)
        f.Load_save(Save)
        Assert.False(f.Play())
        Assert.Contains(Attendu, Derniere_ligne_log())
    End Sub

    <Fact>
    Public Sub Presentations_une_par_bloc_liste_depuis_le_modele()
        ' Every test calls Vider at the start and again in Finally, so BD1 and DWG1 are emptied
        ' even after a failed assertion.
        Dim Rep = Vider()
        Try
            Dim Poignees = Ouvrir_DWG1(Rep, {"GARDE", "MODELE", "AUTRE"}, 3)
            ' BD1 lists the first and third references, whose centres are (0,0) and (400,0).
            Remplir_BD1("DRANERO-HANDLE", Poignees(0), Poignees(2))
            ' An unknown layout name in the third value must stop the node with "introuvable :
            ' ABSENT".
            Erreur(New Dialog_Nœud_creer_presentation_suivant_liste_bloc, "V0.1" & vbCrLf & "DWG 1" & vbCrLf & "GARDE" & vbCrLf & "ABSENT" & vbCrLf & "False" & vbCrLf & "90", "introuvable : ABSENT")

            Assert.True(Executer_ligne("Dialog_Nœud_creer_presentation_suivant_liste_bloc", "DWG 1", "GARDE", "MODELE", "False", "90"))
            ' After sorting, the listing holds exactly these three names: one Folio per listed
            ' handle, numbered from 0, plus GARDE. MODELE and AUTRE are no longer listed.
            Assert.Equal({"Folio 0", "Folio 1", "GARDE"}, Presentations_DWG1().OrderBy(Function(p) p).ToArray)
            Assert.Equal(New Point2d(0, 0), Centre_fenetre("Folio 0"))
            ' Folio 1 is centred on the second listed handle, Poignees(2), which is the reference
            ' inserted for i = 2.
            Assert.Equal(New Point2d(400, 0), Centre_fenetre("Folio 1"))
        Finally
            Vider()
        End Try
    End Sub

    <Fact>
    Public Sub PDF_des_presentations_de_la_colonne_fusionnees_ou_une_par_fichier()
        Dim Rep = Vider()
        Try
            Ouvrir_DWG1(Rep, {"A", "C", "B"})
            ' B, the last layout, is not exported and is on A3.
            Using tr = Principal().DWG1.TransactionManager.StartTransaction
                For Each Entree As DBDictionaryEntry In CType(tr.GetObject(Principal().DWG1.LayoutDictionaryId, OpenMode.ForRead), DBDictionary)
                    ' The non-public PaperSize field of PlotSettings is set by reflection to 420 x
                    ' 297 on layout B only.
                    If Entree.Key = "B" Then GetType(PlotSettings).GetField("PaperSize", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(tr.GetObject(Entree.Value, OpenMode.ForWrite), New Point2d(420, 297))
                Next
                tr.Commit()
            End Using
            ' The column lists A and C only, so B is never named.
            Remplir_BD1("DRANERO-NOM_PRESENTATION", "A", "C")
            Erreur(New Dialog_Nœud_Creer_PDF_presentation, "V0.1" & vbCrLf & "DWG 1" & vbCrLf & "ABSENTE" & vbCrLf & "True" & vbCrLf & "False", "Colonne introuvable")

            ' With True as the third value, both listed layouts go into one file named after the
            ' drawing. Both pages must carry the same MediaBox.
            Assert.True(Executer_ligne("Dialog_Nœud_Creer_PDF_presentation", "DWG 1", "DRANERO-NOM_PRESENTATION", "True", "False"))
            Assert.Equal(2, Pages_PDF(Path.Combine(Rep, "plan.pdf")))
            Assert.Equal(2, Regex.Matches(File.ReadAllText(Path.Combine(Rep, "plan.pdf")), "/MediaBox \[0 0 841.89 595.28\]").Count)
            ' With False, each layout gets its own PDF named after it, and no file appears for the
            ' unlisted B.
            Assert.True(Executer_ligne("Dialog_Nœud_Creer_PDF_presentation", "DWG 1", "DRANERO-NOM_PRESENTATION", "False", "False"))
            Assert.Equal(1, Pages_PDF(Path.Combine(Rep, "C.pdf")))
            Assert.False(File.Exists(Path.Combine(Rep, "B.pdf")))

            Using f As New Dialog_Nœud_Creer_PDF_presentation
                f.Play_externe(Principal().DWG1)
            End Using
            ' Play_externe on the drawing alone rewrites plan.pdf with as many pages as the layout
            ' listing has entries.
            Assert.Equal(Presentations_DWG1().Count, Pages_PDF(Path.Combine(Rep, "plan.pdf")))
        Finally
            Vider()
        End Try
    End Sub

    <Fact>
    Public Sub Export_puis_import_Excel_pres_du_DWG()
        Dim Rep = Vider()
        Try
            Ouvrir_DWG1(Rep, {})
            Remplir_BD1("DRANERO-DWG;DRANERO-TYPE;DRANERO-HANDLE;REPERE", "DWG 1;BLOC;1A;R1", "DWG 1;BLOC;1B;R2")
            ' Import is tried before any export, so no file exists yet.
            Erreur(New Dialog_Import_Excel, "V0.1" & vbCrLf & "BD 1" & vbCrLf & "False", "Fichier introuvable")

            Assert.True(Executer_ligne("Dialog_Export_Excel", "BD 1", "False"))
            ' The export file sits beside plan.dwg. In sheet BD_DRANERO, row 1 holds the headers
            ' and BD1 row n lands on sheet row n + 1, so cell (3,4) is REPERE of the second row.
            Dim Fichier = Path.Combine(Rep, "DRANERO EXPORT EXCEL.xlsx")
            Using wb As New XLWorkbook(Fichier)
                Dim ws = wb.Worksheet("BD_DRANERO")
                Assert.Equal("REPERE", ws.Cell(1, 4).GetString)
                Assert.Equal("R2", ws.Cell(3, 4).GetString)
                ' The edited value is saved so the import below must bring the file's content back
                ' into BD1.
                ws.Cell(3, 4).Value = "R2-bis"
                wb.Save()
            End Using

            Assert.True(Executer_ligne("Dialog_Import_Excel", "BD 1", "False"))
            Assert.Equal("R2-bis", Principal().DataGridView_BD1.Item("REPERE", 1).Value)
            ' Only the edited row changes; the first row keeps R1.
            Assert.Equal("R1", Principal().DataGridView_BD1.Item("REPERE", 0).Value)
        Finally
            Vider()
        End Try
    End Sub

    <Fact>
    Public Sub Document_Excel_colonnes_choisies_dans_une_copie_du_modele()
        Dim Rep = Vider()
        Try
            Ouvrir_DWG1(Rep, {})
            Remplir_BD1("REPERE;DESIGNATION", "R1;Moteur", "R2;Pompe")
            Dim Modele = Path.Combine(Rep, "modele.xlsx")
            Using wb As New XLWorkbook
                wb.AddWorksheet("DOC").Cell(1, 1).Value = "Titre"
                wb.SaveAs(Modele)
            End Using
            ' Builds the settings: "BD 1", the template, 12 empty lines, "3", "2", column A,
            ' "REPERE", 9 empty lines and four flags, 31 lines in all. Only A varies between
            ' calls.
            Dim Save = Function(A As String) String.Join(vbCrLf, {"BD 1", Modele}.Concat(Enumerable.Repeat("", 12)).Concat({"3", "2", A, "REPERE"}).Concat(Enumerable.Repeat("", 9)).Concat({"False", "True", "False", "False"}))
            Erreur(New Dialog_Document_Excel, "V0.1" & vbCrLf & Save("ABSENTE"), "Colonne introuvable dans BD 1 : ABSENTE")

            Assert.True(Executer_ligne("Dialog_Document_Excel", Save("DESIGNATION")))
            ' The result is plan.xlsx beside the drawing, and the template's "Titre" must survive.
            ' The data starts at row 3, column 2, with column A first and REPERE next, e.g. Moteur
            ' then R1.
            Using wb As New XLWorkbook(Path.Combine(Rep, "plan.xlsx"))
                Dim ws = wb.Worksheet("DOC")
                Assert.Equal("Titre", ws.Cell(1, 1).GetString)
                Assert.Equal({"Moteur", "R1", "Pompe", "R2"}, {ws.Cell(3, 2).GetString, ws.Cell(3, 3).GetString, ws.Cell(4, 2).GetString, ws.Cell(4, 3).GetString})
            End Using
        Finally
            Vider()
        End Try
    End Sub

    <Fact>
    Public Sub Macro_Excel_exporte_BD1_et_signale_la_macro_impossible()
        Dim Rep = Vider()
        Try
            Remplir_BD1("DRANERO-HANDLE;REPERE", "1A;R1")
            Dim Modele = Path.Combine(Rep, "macro.xlsm")
            Dim Classeur = Path.Combine(Rep, "resultat.xlsm")
            ' The template does not exist yet, so the node must report "introuvable".
            Erreur(New Dialog_Excel_Macro, "V0.1" & vbCrLf & Modele & vbCrLf & "MACRO" & vbCrLf & Classeur & vbCrLf & "True", "introuvable")
            Using wb As New XLWorkbook
                ' Sheet BD1 holds a stale cell at E5 and sheet BD2 is empty.
                wb.AddWorksheet("BD1").Cell(5, 5).Value = "ancien"
                wb.AddWorksheet("BD2")
                wb.SaveAs(Modele)
            End Using

            ' OK is queued for windows opened during the run, and the call with no argument after
            ' it ends that answer.
            Repondre_aux_fenetres(DialogResult.OK)
            Assert.True(Executer_ligne("Dialog_Excel_Macro", Modele, "MACRO", Classeur, "True", "False", "True", "False", "False"))
            Repondre_aux_fenetres()
            Using wb As New XLWorkbook(Classeur)
                ' BD1 is copied into sheet BD1 of the result file, with REPERE in column 2 and R1
                ' beneath it.
                Assert.Equal({"REPERE", "R1"}, {wb.Worksheet("BD1").Cell(1, 2).GetString, wb.Worksheet("BD1").Cell(2, 2).GetString})
            End Using
            Assert.Contains(Principal().RichTextBox_Info_Commande_1.Lines, Function(l) l.Contains("Fin exécution de la macro MACRO"))
        Finally
            Vider()
        End Try
    End Sub

    <Fact>
    Public Sub MAJ_Excel_reecrit_la_feuille_BD_DRANERO_du_fichier_variable()
        Dim Rep = Vider()
        Dim Variables = Principal().DataGridView_les_variables
        ' The DOSSIER_I8 variable points at Rep and is removed by row index in Finally so other
        ' tests do not see it.
        Dim Ligne = Variables.Rows.Add()
        Try
            Variables.Item("Column_Variables", Ligne).Value = "DOSSIER_I8"
            Variables.Item("Column_Valeur", Ligne).Value = Rep
            Remplir_BD1("DRANERO-HANDLE;REPERE", "1A;R1")
            ' "#DOSSIER_I8#" is replaced by Rep before the path is checked.
            Erreur(New Dialog_MAJ_Excel, "V0.1" & vbCrLf & "BD 1" & vbCrLf & "#DOSSIER_I8#\absent.xlsx", "Fichier introuvable")
            Using wb As New XLWorkbook
                wb.AddWorksheet("BD_DRANERO").Cell(5, 1).Value = "ancien"
                wb.AddWorksheet("NOTES").Cell(1, 1).Value = "garder"
                wb.SaveAs(Path.Combine(Rep, "suivi.xlsx"))
            End Using

            Assert.True(Executer_ligne("Dialog_MAJ_Excel", "BD 1", "#DOSSIER_I8#\suivi.xlsx"))
            Using wb As New XLWorkbook(Path.Combine(Rep, "suivi.xlsx"))
                Dim ws = wb.Worksheet("BD_DRANERO")
                ' A5 must be empty afterwards, so the sheet is rewritten rather than merged, while
                ' the NOTES sheet is kept.
                Assert.Equal({"DRANERO-HANDLE", "R1", ""}, {ws.Cell(1, 1).GetString, ws.Cell(2, 2).GetString, ws.Cell(5, 1).GetString})
                Assert.Equal("garder", wb.Worksheet("NOTES").Cell(1, 1).GetString)
            End Using
        Finally
            Variables.Rows.RemoveAt(Ligne)
            Vider()
        End Try
    End Sub

    <Fact>
    Public Sub Sans_dessin_ni_tableau_les_fonctions_refusent()
        Vider()
        ' With no drawing and an empty BD1, each node refuses with its own message.
        ' Dialog_Document_Excel asks for DWG 1 first.
        Erreur(New Dialog_Nœud_creer_presentation_suivant_liste_bloc, "V0.1" & vbCrLf & "DWG 1", "Merci d'ouvrir un fichier DWG 1")
        Erreur(New Dialog_Nœud_Creer_PDF_presentation, "V0.1" & vbCrLf & "DWG 1", "Merci d'ouvrir un fichier DWG 1")
        Erreur(New Dialog_Export_Excel, "V0.1" & vbCrLf & "BD 1" & vbCrLf & "False", "BD 1 est vide")
        Erreur(New Dialog_Import_Excel, "V0.1" & vbCrLf & "BD 1" & vbCrLf & "True", "BD 1 est vide")
        Erreur(New Dialog_Document_Excel, "V0.1", "Merci d'ouvrir un fichier DWG 1")
        Erreur(New Dialog_MAJ_Excel, "V0.1" & vbCrLf & "BD 1", "BD 1 est vide")
        Remplir_BD1("DRANERO-DWG;DRANERO-TYPE;DRANERO-HANDLE", "DWG 1;BLOC;1A")
        ' The DRANERO-DWG column names DWG 1, but no drawing is open, so the export asks for the
        ' table's file.
        Erreur(New Dialog_Export_Excel, "V0.1" & vbCrLf & "BD 1" & vbCrLf & "False", "Merci d'ouvrir le fichier du tableau : DWG 1")
        Vider()
    End Sub
End Class
