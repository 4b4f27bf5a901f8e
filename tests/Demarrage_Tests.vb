''' <summary>
''' Checks start-up behaviour on the shared main window from Harness.Principal. With no dongle
''' present, both licence checks fail, the end date and number come back empty, and the current date
''' is today's short date. Listing the plugin folder fills the plugin grid and the folder tree, and
''' the function catalogue offers 82 distinct labels that each resolve to a Dialog_ name. A BD grid
''' exported to Excel and imported back gets its exported values again.
''' </summary>
Public Class Demarrage_Tests

    <Fact>
    Public Sub Licence_refusee_sans_dongle()
        Dim Licence As New Class_DRANERO
        Assert.False(Licence.Verification_key(True))
        Assert.False(Licence.Verification_key(False))
        Assert.Equal("", Licence.Str_date_fin())
        Assert.Equal("", Licence.Str_SID())
        Assert.Equal(Date.Today.ToShortDateString, Licence.Str_Date_actuelle())
    End Sub

    <Fact>
    Public Sub Demarrage_liste_les_plugins_et_les_fonctions()
        Dim Fenetre = Harness.Principal()
        Dim Sous_dossier = Path.Combine(Harness.Dossier, "TEST")
        Directory.CreateDirectory(Path.Combine(Harness.Dossier, "$-FICHIERS"))
        Directory.CreateDirectory(Sous_dossier)
        ' IMAGE 7 in the saved file is what puts this plugin under the category FICHIERS MODELES
        ' checked below; seven right clicks from image 0 reach the same category in the main
        ' window tests.
        File.WriteAllText(Path.Combine(Sous_dossier, "Essai.dranero"), "<?xml version=""1.0"" encoding=""UTF-8""?><SAVE><NOM>Essai</NOM><Description>Un essai</Description><IMAGE>7</IMAGE><HTML></HTML><TABLEAU-DEV /><TABLEAU-VARIABLES /></SAVE>")
        Using Outils As New Class_Outils
            Outils.Lister_les_Plugins_DEV(Fenetre.DataGridView_traitement_a_effectuer, Fenetre.TreeView_Path)
        End Using
        Dim Ligne = Fenetre.DataGridView_traitement_a_effectuer.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("Column_Plugin").Value = "Essai")
        Assert.Equal("FICHIERS MODELES", Ligne.Cells("Column_Categorie").Value)
        Dim Noeuds = Fenetre.TreeView_Path.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToList
        Assert.Contains("TEST", Noeuds)
        ' The $-FICHIERS folder exists but is left out of the tree, while the ordinary TEST folder
        ' is listed.
        Assert.DoesNotContain("$-FICHIERS", Noeuds)

        Dim Fonctions As New Form_Les_Fonctions
        Fonctions.Creer_fonction()
        Dim Colonne As New DataGridViewComboBoxColumn
        Fonctions.Completer_combobox_fonction(Colonne)
        Dim Libelles = Colonne.Items.Cast(Of String).ToList
        ' Count and Distinct together make sure no label is listed twice; the main window's
        ' Column_Fct must offer the same 82 entries.
        Assert.Equal(82, Libelles.Count)
        Assert.Equal(82, Libelles.Distinct.Count)
        Assert.True(Libelles.All(Function(l) Fonctions.Récupérer_name_fonction(l).StartsWith("Dialog_")))
        Assert.Equal(82, Fenetre.Column_Fct.Items.Count)
        Fonctions.Dispose()
    End Sub

    <Fact>
    Public Sub Export_puis_import_Excel_de_la_BD()
        Dim Fenetre = Harness.Principal()
        Dim Dossier_dwg = Path.Combine(Path.GetTempPath(), "LanraRel-excel-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Dossier_dwg)
        Fenetre.DWG1 = New Teigha.DatabaseServices.Database(True, True)
        ' The workbook is expected in this same folder, beside the saved drawing.
        Fenetre.DWG1.SaveAs(Path.Combine(Dossier_dwg, "plan.dwg"), Teigha.DatabaseServices.DwgVersion.Newest)
        Dim BD As New DataGridView
        BD.Columns.Add("DRANERO-DWG", "DWG")
        BD.Columns.Add("DRANERO-HANDLE", "HANDLE")
        BD.Columns.Add("REPERE", "REPERE")
        BD.Rows.Add("DWG 1", "2A", "Q1")
        BD.Rows.Add("DWG 1", "2B", "Q2")
        Using Attributs As New Class_Attributs
            ' The export ends by handing the workbook to the desktop, which Mono cannot do here.
            Assert.Throws(Of ComponentModel.Win32Exception)(Sub() Attributs.BD_DATAGRIDVIEW_EXPORT_excel(BD, False))
            Assert.True(File.Exists(Path.Combine(Dossier_dwg, "DRANERO EXPORT EXCEL.xlsx")))
            BD.Item("REPERE", 0).Value = "modifié"
            BD.Item("REPERE", 1).Value = ""
            ' Both edited cells, the emptied one included, get their exported values back from the
            ' workbook.
            Attributs.BD_DATAGRIDVIEW_IMPORT_excel(BD, False)
        End Using
        Assert.Equal("Q1", BD.Item("REPERE", 0).Value)
        Assert.Equal("Q2", BD.Item("REPERE", 1).Value)
        ' Dropping the drawing keeps it out of later tests on the shared window.
        Fenetre.DWG1 = Nothing
    End Sub
End Class
