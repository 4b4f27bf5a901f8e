' Tests of the main window's jobs, run through its own handlers behind the licence check.
Imports System.Reflection
Imports DR = System.Windows.Forms.DialogResult
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' Each test drives the one main window from Harness.Principal, calling its private event handlers
''' by reflection and answering its message boxes through the harness. xUnit builds a new instance
''' for each test, so the constructor and Dispose run around every test and must leave the shared
''' window as they found it.
''' </summary>
Public Class Fenetre_principale_Tests
    Implements IDisposable

    Private ReadOnly F As Form_DRANERO_BrasaNix = Harness.Principal()
    ''' <summary>
    ''' Each test gets a fresh folder, named with a GUID in "N" form (32 hex digits without
    ''' hyphens), so tests never share plugin or drawing files.
    ''' </summary>
    Private ReadOnly Dossier As String = Path.Combine(Path.GetTempPath(), "LanraRel-fp-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Holds the value from before the test so that Dispose can put it back; if it was Nothing,
    ''' Dispose removes the variable again.
    ''' </summary>
    Private ReadOnly Xdg As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")

    Public Sub New()
        Directory.CreateDirectory(Dossier)
        ' Mono takes the user's local data folder from XDG_DATA_HOME, so anything the program
        ' stores under that folder lands inside the test folder.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Dossier, "local"))
        ' The window's own folder becomes the test folder, so plugins that are listed, imported or
        ' saved go there.
        F.Label_mon_dossier.Text = Dossier
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Passes an empty answer list and removes the form hook, so nothing queued by a failed
        ' test reaches the next one.
        Rep() : Harness.Avant_de_repondre = Nothing
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Xdg)
        F.DWG1 = Nothing : F.DWG2 = Nothing
        F.DataGridView_DWG_1.Rows.Clear()
        ' Execution_sur_chaque_DWG_puis_sans_DWG leaves index 1 selected after its run.
        F.ToolStripComboBox_Save.SelectedIndex = 0
        F.Label_mon_dossier.Text = Harness.Dossier
        ' Last, the program is reset and the plugin grid and tree are listed again, so the next
        ' test starts from the harness folder's plugins.
        Appel("reset_logiciel", True)
        Relister()
    End Sub

    ''' <summary>
    ''' Calls a handler of the main window by name, private ones included. GetMethod gives Nothing
    ''' for an unknown name, and Invoke then fails with NullReferenceException; an overloaded name
    ''' throws AmbiguousMatchException.
    ''' </summary>
    Private Function Appel(Nom As String, ParamArray Args() As Object) As Object
        Try
            Return GetType(Form_DRANERO_BrasaNix).GetMethod(Nom, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Args)
        Catch ex As TargetInvocationException
            ' Rethrows the handler's own exception with its stack trace, so Assert.Throws sees
            ' Win32Exception and not TargetInvocationException.
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            ' Never reached; it keeps every path ending in Return or Throw, since the compiler
            ' cannot tell that Throw() above never returns.
            Throw
        End Try
    End Function

    Private Sub Clic(Nom As String)
        ' Handlers get Nothing as their sender, so a handler that reads sender would fail here.
        Appel(Nom, Nothing, EventArgs.Empty)
    End Sub

    Private Sub DWG(Colonne As DataGridViewColumn, Ligne As Integer)
        ' Simulates a click in the given column and row of the DWG list, the way the grid would
        ' raise it.
        Appel("DataGridView_DWG_1_CellContentClick", Nothing, New DataGridViewCellEventArgs(Colonne.Index, Ligne))
    End Sub

    Private Sub Dev_clic(Colonne As DataGridViewColumn, Ligne As Integer)
        Appel("DataGridView_Dev_CellContentClick", Nothing, New DataGridViewCellEventArgs(Colonne.Index, Ligne))
    End Sub

    Private Function Noms(Optional Visibles As Boolean = False) As String
        ' Names are sorted so that listing order does not matter: rows Gamma and Alpha give
        ' "Alpha,Gamma". An empty grid gives "".
        Return String.Join(",", Liste(Plg, "Column_Plugin", Visibles).Split(","c).OrderBy(Function(n) n))
    End Function

    Private Sub Choisir(Noeud As TreeNode)
        ' The selection is set first, so a handler that reads SelectedNode sees the node it is
        ' handed.
        F.TreeView_Path.SelectedNode = Noeud
        Appel("TreeView_Path_AfterSelect", Nothing, New TreeViewEventArgs(Noeud))
    End Sub

    Private Sub Bureau(Nom As String)
        ' Handlers that end by opening a file or folder on the desktop throw Win32Exception under
        ' Mono; catching it shows the handler got as far as that last step.
        Assert.Throws(Of ComponentModel.Win32Exception)(Sub() Clic(Nom))
    End Sub

    Private Sub Rep(ParamArray r() As DialogResult)
        ' Gives answers, in order, for the dialogs and message boxes that the following calls
        ' open.
        Harness.Repondre_aux_fenetres(r)
    End Sub

    Private Function Dernier() As String
        Return Harness.Derniere_ligne_log()
    End Function

    ''' <summary>
    ''' Initialised from F, which is declared and set before it. Field initialisers run in
    ''' declaration order, so moving this field above F would leave it Nothing.
    ''' </summary>
    Private ReadOnly Plg As DataGridView = F.DataGridView_traitement_a_effectuer

    Private Sub Executer(Nom As String)
        ' A double click on the plugin's name cell runs that plugin on the current DWG list.
        Appel("DataGridView_traitement_a_effectuer_CellDoubleClick", Nothing, New DataGridViewCellEventArgs(F.Column_Plugin.Index, Ligne_plugin(Nom)))
    End Sub

    Private Function Log() As String
        Return F.RichTextBox_Info_Commande_1.Text
    End Function

    Private Sub Relister()
        Using o As New Class_Outils
            o.Lister_les_Plugins_DEV(Plg, F.TreeView_Path)
        End Using
    End Sub

    Private Function Liste(G As DataGridView, Colonne As String, Optional Visibles As Boolean = False) As String
        ' "" & Value turns an empty cell into "". With Visibles True, rows hidden by the folder or
        ' search filter are skipped; otherwise every row counts.
        Return String.Join(",", G.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Visible OrElse Not Visibles).Select(Function(r) "" & r.Cells(Colonne).Value))
    End Function

    Private Function Ligne_plugin(Nom As String) As Integer
        ' First throws InvalidOperationException when no row has that name. The = between the
        ' cell's Object and the string is VB's late-bound comparison.
        Return Plg.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Column_Plugin").Value = Nom).Index
    End Function

    ''' <summary>A .dranero as the program writes it: node and save of each row (pairs), variable CALQUE.</summary>
    Private Function Plugin(Dans As String, Nom As String, Image As Integer, ParamArray Lignes() As String) As String
        Dim Dev = ""
        ' Lignes holds node and save pairs. With four values, i runs from 0 to 1 and writes
        ' ROW0-6/ROW0-7 and ROW1-6/ROW1-7. An odd last value is dropped by the integer division,
        ' and no values give no rows.
        For i = 0 To Lignes.Length \ 2 - 1
            Dev &= String.Format("<ROW{0}-6>{1}</ROW{0}-6><ROW{0}-7>{2}</ROW{0}-7>", i, Lignes(2 * i), Lignes(2 * i + 1))
        Next
        Directory.CreateDirectory(Dans)
        Dim p = Path.Combine(Dans, Nom & ".dranero")
        ' Values go in as they are. The single variable row, CALQUE = NOUVEAU, is why a layer
        ' named NOUVEAU appears when these plugins run.
        File.WriteAllText(p, "<SAVE><NOM>" & Nom & "</NOM><Description>Essai " & Nom & "</Description><IMAGE>" & Image & "</IMAGE><HTML></HTML><TABLEAU-DEV>" & Dev &
                          "</TABLEAU-DEV><TABLEAU-VARIABLES><ROW0-0>CALQUE</ROW0-0><ROW0-1>NOUVEAU</ROW0-1></TABLEAU-VARIABLES></SAVE>")
        Return p
    End Function

    Private Const Exemples As String = "Créer le calque DRANERO,Créer un QR code DWG,Dossier - Mise à jour" ' the model plugins, sorted
    ''' <summary>
    ''' Saved parameters of Dialog_Creer_calque for DWG 1. At run time #CALQUE# is replaced by the
    ''' plugin variable, which gives NOUVEAU from a file made by Plugin, or V1 where the test sets
    ''' the variable to V1.
    ''' </summary>
    Private Const Calque As String = "V0.1" & vbCrLf & "DWG 1" & vbCrLf & "#CALQUE#" & vbCrLf & "2"
    Private Const Enregistrer As String = "V0.1" & vbCrLf & "True" & vbCrLf & "False" & vbCrLf & "False" & vbCrLf & "False" & vbCrLf
    ''' <summary>
    ''' Parameters of Dialog_Nœud_Add_Colonne for grid BD 1, column COL and value #CALQUE#.
    ''' Remplir_colonne types these same values, so the string the dialog saves must equal this
    ''' constant.
    ''' </summary>
    Private Const Colonne As String = "V0.1" & vbCrLf & "BD 1" & vbCrLf & "COL" & vbCrLf & "#CALQUE#" & vbCrLf & "False"

    ''' <summary>A drawing with layer C1, block A (attribute REPERE = R1) at the origin, a text T1; saved in the test folder.</summary>
    Private Function Dessin(Nom As String) As String
        ' True builds a default drawing, which already holds layer 0, so a fresh file lists "0,C1"
        ' before any plugin runs.
        Dim db As New Database(True, True)
        Using tr = db.TransactionManager.StartTransaction()
            Dim lt As LayerTable = tr.GetObject(db.LayerTableId, OpenMode.ForWrite)
            Dim c1 As New LayerTableRecord With {.Name = "C1"}
            lt.Add(c1) : tr.AddNewlyCreatedDBObject(c1, True)
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForWrite)
            Dim ms As BlockTableRecord = tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
            Dim btr As New BlockTableRecord With {.Name = "A"}
            bt.Add(btr) : tr.AddNewlyCreatedDBObject(btr, True)
            Dim ad As New AttributeDefinition With {.Tag = "REPERE"}
            btr.AppendEntity(ad) : tr.AddNewlyCreatedDBObject(ad, True)
            Dim br As New BlockReference(New Point3d(0, 0, 0), btr.ObjectId)
            ms.AppendEntity(br) : tr.AddNewlyCreatedDBObject(br, True)
            Dim ar As New AttributeReference
            ' The attribute takes its definition's settings, placed by the block's transform, and
            ' then gets its own value, R1.
            ar.SetAttributeFromBlock(ad, br.BlockTransform) : ar.TextString = "R1"
            br.AttributeCollection.AppendAttribute(ar) : tr.AddNewlyCreatedDBObject(ar, True)
            Dim t As New DBText With {.TextString = "T1"}
            ms.AppendEntity(t) : tr.AddNewlyCreatedDBObject(t, True)
            ' Without Commit, the transaction's changes would be rolled back when it is disposed.
            tr.Commit()
        End Using
        Dim p = Path.Combine(Dossier, Nom & ".dwg")
        db.SaveAs(p, DwgVersion.Newest)
        Return p
    End Function

    Private Function Lire(p As String) As Database
        ' An empty database with no default drawing, filled by ReadDwgFile; the all-share mode
        ' lets the test read a file the program may still hold open.
        Dim db As New Database(False, True)
        db.ReadDwgFile(p, FileOpenMode.OpenForReadAndAllShare, False, "")
        Return db
    End Function

    Private Function Calques(db As Database) As String
        Dim L As New List(Of String)
        Using tr = db.TransactionManager.StartTransaction()
            Dim lt As LayerTable = tr.GetObject(db.LayerTableId, OpenMode.ForRead)
            ' Names come in table order, for example "0,C1,NOUVEAU" after a plugin adds NOUVEAU.
            For Each id As ObjectId In lt
                L.Add(CType(tr.GetObject(id, OpenMode.ForRead), LayerTableRecord).Name)
            Next
        End Using
        Return String.Join(",", L)
    End Function

    ''' <summary>xunit runs a shadow copy of the program: put the model folder beside it, as the build does beside the exe.</summary>
    Private Function Modele() As String
        ' The trailing backslash is trimmed before the folder is checked and copied.
        Dim Cible = New Class_Fichier_Ini().Path_Myplugin_MODEL_PLUGIN.TrimEnd("\"c)
        ' CodeBase gives where the assembly was loaded from before shadow copying, so this is the
        ' model folder beside the built program.
        Dim Source = Path.Combine(Path.GetDirectoryName(New Uri(GetType(Class_Fichier_Ini).Assembly.CodeBase).LocalPath), "MyPlugins-MODEL")
        ' The folder is copied only when it is missing; a later test reuses the copy as it stands.
        If Not Directory.Exists(Cible) Then FileIO.FileSystem.CopyDirectory(Source, Cible)
        Return Cible
    End Function

    <Fact>
    Public Sub Connexion_refusee_et_dossier_des_plugins()
        Modele()
        Dim Choisi = Path.Combine(Dossier, "choisi")
        Directory.CreateDirectory(Choisi)
        F.FolderBrowserDialog_mon_dossier.SelectedPath = Choisi
        Dim c As New Dialog_Connexion
        Dim Bouton = Sub(Nom As String) GetType(Dialog_Connexion).GetMethod(Nom, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {Nothing, EventArgs.Empty})
        ' Two dialogs that open while the login dialog loads are answered OK; afterwards the key
        ' box is filled.
        Rep(DR.OK, DR.OK)
        Bouton("Dialog_Connexion_Load")
        Assert.NotEqual("", c.TextBox_Key.Text)
        Rep()
        Bouton("Button_DEMO_Click")
        ' After both buttons, with no answers queued and no dongle present, DialogResult is still
        ' None.
        Bouton("Button_Connexion_PAYANTE_Click")
        Assert.Equal(DR.None, c.DialogResult)
        Bouton("Button_copier_Click")
        Assert.Equal(c.TextBox_Key.Text, Clipboard.GetText())
        c.TextBox_Email.Text = "moi@exemple.example"
        ' After Button1 the dialog is still not OK, yet DRANERO.ini holds the folder picked in the
        ' browser and the e-mail, and the example plugins sit in an EXEMPLES subfolder of that
        ' folder.
        Bouton("Button1_Click")
        Assert.NotEqual(DR.OK, c.DialogResult)
        Dim Ini As New Class_Fichier_Ini
        Dim Fichier = Ini.Path_Myplugin_DRANERO_INI & "DRANERO.ini"
        Assert.Equal(Choisi, Ini.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "MON_DOSSIER", Fichier))
        Assert.Equal("moi@exemple.example", Ini.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "ACCOUNT-EMAIL", Fichier))
        Assert.True(File.Exists(Path.Combine(Choisi, "EXEMPLES", "Créer le calque DRANERO.dranero")))
        ' With no answer queued, the label shows the chosen folder. A second call, answered OK
        ' with a new SelectedPath, rewrites MON_DOSSIER.
        Rep() : Clic("Button_definir_path_Click")
        Assert.Equal(Choisi, F.Label_mon_dossier.Text)
        F.FolderBrowserDialog_mon_dossier.SelectedPath = Dossier : Rep(DR.OK) : Clic("Button_definir_path_Click")
        Assert.Equal(Dossier, Ini.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "MON_DOSSIER", Fichier))
        ' The folder choisi lies inside Dossier, so it shows as a child of the root node. The
        ' example plugins two levels down, in choisi\EXEMPLES, are all listed, so the listing goes
        ' through subfolders.
        Assert.Contains("choisi", F.TreeView_Path.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal(Exemples, Noms())
        Clic("Button_actu_info_usb_Click")
        ' With no dongle, both labels keep their prefix with nothing after it, matching the empty
        ' strings from Class_DRANERO.
        Assert.Equal("Date de fin : ", F.Label_date_fin.Text)
        Assert.Equal("Numéro du Dongle USB : ", F.Label_HID_DONGLE.Text)
    End Sub

    <Fact>
    Public Sub Liste_des_DWG_du_lot()
        Dim A = Dessin("a"), B = Dessin("b"), C = Dessin("c")
        ' Opening a drawing from the toolbar also puts it first in the DWG list.
        F.OpenFileDialog_DWG.FileName = A : Rep(DR.OK) : Clic("ToolStripButton_open_DWG_1_Click")
        Dim Depot As New DataObject(DataFormats.FileDrop, New String() {B, Path.Combine(Dossier, "note.txt"), C})
        Dim e As New DragEventArgs(Depot, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        Appel("DataGridView_DWG_DragEnter", Nothing, e)
        ' Of the three dropped paths, only the two drawings are added; note.txt is left out.
        Appel("DataGridView_DWG_DragDrop", Nothing, e)
        Dim G = F.DataGridView_DWG_1
        Assert.Equal(String.Join(",", A, B, C), Liste(G, "Column_DWG_1"))
        Assert.Equal("Nbre de fichier 3", F.ToolStripLabel_nbre_fichier_DWG_1.Text)
        ' Down on row 0 turns A,B,C into B,A,C; Up on row 2 then moves C above A, giving B,C,A.
        DWG(F.Column_Descendre_DWG1, 0)
        DWG(F.Column_Monter_DWG1, 2)
        Assert.Equal(String.Join(",", B, C, A), Liste(G, "Column_DWG_1"))
        ' Deleting row 1 removes C, and the file count drops to 2.
        DWG(F.Column_Supprimer, 1)
        Assert.Equal(String.Join(",", B, A), Liste(G, "Column_DWG_1"))
        Assert.Equal("Nbre de fichier 2", F.ToolStripLabel_nbre_fichier_DWG_1.Text)
        ' Opening a listed drawing hands it to the desktop.
        Assert.Throws(Of ComponentModel.Win32Exception)(Sub() DWG(F.Column_DWG1_Ouvrir, 0))
        Clic("ToolStripButton4_clear_DWG_1_Click")
        Assert.Equal(0, G.Rows.Count)
        Assert.Equal("Nbre de fichier 0", F.ToolStripLabel_nbre_fichier_DWG_1.Text)
    End Sub

    <Fact>
    Public Sub Catalogue_par_dossier_et_recherche()
        Plugin(Dossier, "Alpha", 0)
        Plugin(Path.Combine(Dossier, "SOUS"), "Beta", 1)
        Plugin(Path.Combine(Dossier, "SOUS"), "Gamma", 2)
        ' Like $-FICHIERS at start-up, $CACHE is left out, so Cache is never listed and SOUS is
        ' the only child node.
        Plugin(Path.Combine(Dossier, "$CACHE"), "Cache", 0)
        Relister()
        Dim G = Plg
        Assert.Equal("Alpha,Beta,Gamma", Noms())
        Dim Sous = F.TreeView_Path.Nodes(0).Nodes(0)
        Choisir(Sous)
        ' Selecting SOUS shows only the plugins of that folder.
        Assert.Equal("Beta,Gamma", Noms(True))
        F.ToolStripTextBox_rechercher.Text = "gam"
        Appel("ToolStripTextBox_rechercher_KeyPress", Nothing, New KeyPressEventArgs("m"c))
        ' The search ignores case: "gam" finds Gamma, and "ALP" below finds Alpha.
        Assert.Equal("Gamma", Noms(True))
        Clic("ToolStripButton_rechercher_clear_Click")
        Assert.Equal("", F.ToolStripTextBox_rechercher.Text)
        ' Clearing the search keeps the folder filter, so two rows stay visible, not three.
        ' Choosing the root then shows all three, subfolders included.
        Assert.Equal(2, Noms(True).Split(","c).Length)
        Dim Racine = F.TreeView_Path.Nodes(0)
        Choisir(Racine)
        Assert.Equal(3, Noms(True).Split(","c).Length)
        F.ToolStripTextBox_rechercher.Text = "ALP"
        Appel("ToolStripTextBox_rechercher_KeyPress", Nothing, New KeyPressEventArgs("P"c))
        Assert.Equal("Alpha", Noms(True))
        Dim i = Ligne_plugin("Alpha")
        Dim Souris As New DataGridViewCellMouseEventArgs(2, i, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        ' Moving over and clicking column 2 of a row logs a hint with the plugin's name and its
        ' description.
        Appel("DataGridView_traitement_a_effectuer_CellMouseMove", Nothing, Souris)
        Appel("DataGridView_traitement_a_effectuer_CellMouseClick", Nothing, Souris)
        Assert.Equal("Double Clics pour exécuter la fonction : Alpha Essai Alpha", Dernier())
        Clic("NePasAfficherLToolStripMenuItem_Click")
        F.RichTextBox_Info_Commande_1.Text = ""
        ' While logging is switched off, the info box shows "..." in place of the message; the
        ' second click switches it back on.
        F.Maj_texte_information_logiciel("caché")
        Assert.Equal("...", Log())
        Clic("NePasAfficherLToolStripMenuItem_Click")
        F.Maj_texte_information_logiciel("visible")
        Assert.Equal("visible", Dernier())
    End Sub

    <Fact>
    Public Sub Execution_sur_chaque_DWG_puis_sans_DWG()
        ' Calque runs two steps, creating the layer and then saving the drawing. Modele has only
        ' the column step, which needs no drawing.
        Plugin(Dossier, "Calque", 3, "Dialog_Creer_calque", Calque, "Dialog_Save_DWG", Enregistrer)
        Plugin(Dossier, "Modele", 7, "Dialog_Nœud_Add_Colonne", Colonne)
        Relister()
        Dim Dessins = {Dessin("d1"), Dessin("d2"), Dessin("d3"), Dessin("d4")}
        ' Rows are added straight into the grid, without going through the open or drop handlers.
        For Each d In Dessins : F.DataGridView_DWG_1.Rows.Add(Nothing, Nothing, Nothing, Nothing, d) : Next
        ' The two answers are for the dialogs of the run. Afterwards ToolStripComboBox_Save is at
        ' index 1, which Dispose resets.
        Rep(DR.OK, DR.Yes) : Executer("Calque")
        Assert.Equal(1, F.ToolStripComboBox_Save.SelectedIndex)
        For Each d In Dessins
            ' Every file in the list got NOUVEAU, the value of the plugin's CALQUE variable, and
            ' was written to disk, since the check reads each file back.
            Assert.Equal("0,C1,NOUVEAU", Calques(Lire(d)))
            Assert.Contains("Ouverture du fichier  : " & d, Log())
        Next
        Assert.Contains("Plugin exécuté : Créer un calque", Log())
        Assert.Contains(" - Traitement effectué", Log())
        F.DataGridView_DWG_1.Rows.Clear()
        ' With the list empty, the column-only plugin still runs, while Calque stops and asks for
        ' DWG files.
        Rep(DR.OK) : Executer("Modele")
        Assert.Contains("Plugin exécuté : Ajouter une colonne", Log())
        Rep(DR.OK) : Executer("Calque")
        Assert.Equal("Merci d'ajouter des fichiers DWG", Dernier())
    End Sub

    <Fact>
    Public Sub Bibliotheque_des_plugins()
        Modele()
        ' The file is made in a folder beside the test folder, outside the folder the window
        ' lists.
        Dim Ailleurs = Plugin(Path.Combine(Dossier, "..", "ailleurs-" & Guid.NewGuid.ToString("N")), "Importé", 0)
        F.OpenFileDialog_DRANERO.FileName = Ailleurs : Rep(DR.OK) : Clic("ImporterFonctionToolStripMenuItem_Click")
        ' After the import, it is the only plugin listed.
        Assert.Equal("Importé", Noms())
        Plugin(Dossier, "Mien", 0)
        Clic("ActualiserLesFonctionsToolStripMenuItem_Click")
        Assert.Equal(2, Plg.Rows.Count)
        Rep(DR.OK) : Clic("RestaurerLesFonctionsParDéfautEnConservantVosFonctionsToolStripMenuItem_Click")
        ' Restoring the defaults while keeping one's own plugins adds the three model plugins to
        ' the two existing rows: 2 + 3 = 5.
        Assert.Equal(5, Plg.Rows.Count)
        Rep(DR.Cancel) : Clic("RestaurerLesFonctionsParDéfautToolStripMenuItem_Click")
        ' Cancel leaves all five. OK then keeps only the three models and deletes Mien.dranero
        ' from the folder.
        Assert.Equal(5, Plg.Rows.Count)
        Rep(DR.OK) : Clic("RestaurerLesFonctionsParDéfautToolStripMenuItem_Click")
        Assert.Equal(Exemples, Noms())
        Assert.False(File.Exists(Path.Combine(Dossier, "Mien.dranero")))
        Dim Zip = Path.Combine(Dossier, "..", Guid.NewGuid.ToString("N") & ".zip")
        F.SaveFileDialog_ZIP.FileName = Zip : Rep(DR.OK) : Clic("ExporterLesFonctionsToolStripMenuItem_Click")
        ' Zip headers keep file names as plain bytes, so the decoded bytes of the archive contain
        ' the name of each stored file.
        Assert.Contains("Créer le calque DRANERO.dranero", Text.Encoding.UTF8.GetString(File.ReadAllBytes(Zip)))
        ' Each of these three menu items ends with the desktop call that Bureau expects.
        Bureau("OuvrirDossierMesFonctionsToolStripMenuItem_Click")
        Bureau("OuvrirDossierArchivesPLSBRASANIXToolStripMenuItem_Click")
        Bureau("OrganiserLesFonctionsToolStripMenuItem_Click")
    End Sub

    <Fact>
    Public Sub Fichier_plugin_nom_categorie_et_invites()
        Appel("open_fonction", Plugin(Dossier, "Cat", 0, "Dialog_Nœud_Add_Colonne", Colonne), "Cat")
        F.TextBox_nom_plugin.Text = "Mon plugin"
        F.RichTextBox_commentaire.Text = "Ma description"
        F.TextBox_HTML.Text = "https://video.example/x"
        F.DataGridView_les_variables.Item(1, 0).Value = "V"
        ' Seven steps right from image 0 reach FICHIERS MODELES, the category stored as IMAGE 7;
        ' one step left gives PDF.
        For i = 1 To 7 : Clic("Button_Image_Droite_Click") : Next
        Assert.Equal("FICHIERS MODELES", F.Label_Catégorie.Text)
        Clic("Button_image_gauche_Click")
        Assert.Equal("PDF", F.Label_Catégorie.Text)
        Dim Fichier = Path.Combine(Dossier, "Mon plugin.dranero")
        ' No answers the first question and OK the save dialog; the file name box and the grid
        ' row's PDF category come from the new file.
        F.SaveFileDialog_DRANERO.FileName = Fichier : Rep(DR.No, DR.OK) : Clic("NouveauToolStripButton_Click")
        Assert.Equal("Mon plugin", F.TextBox_nom_fichier.Text)
        Assert.Equal("PDF", Plg.Item("Column_Categorie", Ligne_plugin("Mon plugin")).Value)
        F.TextBox_nom_plugin.Text = "Renommé"
        ' Yes confirms the save. The plugin name changes, but the file keeps the name "Mon
        ' plugin".
        Rep(DR.Yes) : Clic("EnregistrerToolStripButton_Click")
        Assert.Equal("Plugin Sauvegardé", Dernier())
        F.TextBox_nom_plugin.Text = "Non gardé"
        ' Cancel keeps the plugin open. No closes it without saving, so the file still holds
        ' "Renommé", not "Non gardé".
        Rep(DR.Cancel) : Clic("ToolStripButton2_Click")
        Assert.Equal("Mon plugin", F.TextBox_nom_fichier.Text)
        Rep(DR.No) : Clic("ToolStripButton2_Click")
        Assert.Equal("", F.TextBox_nom_fichier.Text)
        Assert.Equal("Renommé", New Class_Fichier_Ini().Function_Read_Valeur_Fichier_DRANERO(Fichier, "NOM"))
        ' Reopening the file brings back the node's saved parameters and the variable value V.
        F.OpenFileDialog_DRANERO.FileName = Fichier : Rep(DR.OK) : Clic("OuvrirToolStripButton_Click")
        Assert.Equal("Renommé", F.TextBox_nom_plugin.Text)
        Assert.Equal(Colonne, F.DataGridView_Dev.Item(F.Column_Save.Index, 0).Value)
        Assert.Equal("V", F.DataGridView_les_variables.Item(1, 0).Value)
    End Sub

    <Fact>
    Public Sub Composer_la_chaine()
        Dim Dev = F.DataGridView_Dev
        ' Each click toggles the flag for the functions window.
        Clic("ToolStripButton_Les_fonctions_Click")
        Assert.True(F.Bool_affichage_My_Form_Les_Fonctions)
        Clic("ToolStripButton_Les_fonctions_Click")
        Assert.False(F.Bool_affichage_My_Form_Les_Fonctions)
        Dim r = Dev.GetCellDisplayRectangle(F.Column_Fct.Index, 1, False)
        ' The drop point is in screen coordinates, two pixels inside the Column_Fct cell of row 1;
        ' the handler finds the target row from it.
        Dim p = Dev.PointToScreen(New Drawing.Point(r.X + 2, r.Y + 2))
        Dim Depot As New DataObject
        ' The dragged data is an array of a number, the label and the dialog name; the dialog name
        ' lands in Column_Noeud.
        Depot.SetData(DataFormats.FileDrop, New Object() {1, "Créer un calque", "Dialog_Creer_calque"})
        Dim e As New DragEventArgs(Depot, 0, p.X, p.Y, DragDropEffects.Copy, DragDropEffects.None)
        Appel("DataGridView_Dev_DragEnter", Dev, e)
        Appel("DataGridView_Dev_DragDrop", Dev, e)
        Assert.Equal("Dialog_Creer_calque", Dev.Item(F.Column_Noeud.Index, 1).Value)
        Dev.Item(F.Column_Save.Index, 0).Value = "ancien"
        ' Choosing another function in row 0 sets its node to the matching dialog and empties the
        ' save cell, dropping the old function's parameters.
        Dev.Item(F.Column_Fct.Index, 0).Value = "Enregistrer le DWG"
        Assert.Equal("Dialog_Save_DWG", Dev.Item(F.Column_Noeud.Index, 0).Value)
        Assert.Equal("", Dev.Item(F.Column_Save.Index, 0).Value)
        Clic("ToolStripButton3_Click")
        ' The grid has 11 rows after ToolStripButton3; the confirmed delete below brings it to 10.
        Assert.Equal(11, Dev.Rows.Count)
        Dev.ClearSelection() : Dev.Item(F.Column_Fct.Index, 0).Selected = True
        Dev_clic(F.Column_Down, 0)
        ' Only the first 35 characters are compared: "Dialog_Creer_calque" (19) + "," +
        ' "Dialog_Save_DWG" (15) = 35, which covers the first two rows. Down on row 0 swaps them,
        ' and Up on row 1 swaps them back.
        Assert.Equal("Dialog_Creer_calque,Dialog_Save_DWG", Liste(Dev, "Column_Noeud").Substring(0, 35))
        Dev.ClearSelection() : Dev.Item(F.Column_Fct.Index, 1).Selected = True
        Dev_clic(F.Column_Up, 1)
        Assert.Equal("Dialog_Save_DWG,Dialog_Creer_calque", Liste(Dev, "Column_Noeud").Substring(0, 35))
        ' Cancel on the confirmation keeps the row. OK deletes row 0, leaving Dialog_Creer_calque
        ' first.
        Rep(DR.Cancel) : Dev_clic(F.Column_Sup, 0)
        Assert.Equal(11, Dev.Rows.Count)
        Rep(DR.OK) : Dev_clic(F.Column_Sup, 0)
        Assert.Equal(10, Dev.Rows.Count)
        Assert.Equal("Dialog_Creer_calque", Dev.Item(F.Column_Noeud.Index, 0).Value)
    End Sub

    ''' <summary>
    ''' Runs before the harness answers each window. It fills and confirms only the add-column
    ''' dialog and leaves other windows alone.
    ''' </summary>
    Private Sub Remplir_colonne(b As Form)
        Dim d = TryCast(b, Dialog_Nœud_Add_Colonne)
        If d Is Nothing Then Exit Sub
        d.ComboBox_BD.Text = "BD 1" : d.ComboBox_Colonne.Text = "COL" : d.TextBox_Valeur.Text = "#CALQUE#"
        ' Clicking OK makes the dialog save the parameter string that is later compared with
        ' Colonne.
        d.OK_Button.PerformClick()
    End Sub

    <Fact>
    Public Sub Parametres_et_essai_de_la_chaine()
        Dim Dev = F.DataGridView_Dev
        Dev.Item(F.Column_Fct.Index, 0).Value = "Ajouter une colonne"
        Dev.Item(F.Column_Fct.Index, 1).Value = "Créer un calque"
        F.DataGridView_les_variables.Rows.Add("CALQUE", "V1")
        Harness.Avant_de_repondre = AddressOf Remplir_colonne
        ' The parameter button on row 0 opens the column dialog, which Remplir_colonne fills; its
        ' parameters land in the save cell.
        Rep(DR.OK) : Dev_clic(F.Column_parametre, 0)
        Assert.Equal(Colonne, Dev.Item(F.Column_Save.Index, 0).Value)
        Assert.Equal("Ouvrir Paramètres : Ajouter une colonne", Dernier())
        Dev_clic(F.Column_Play, 1)
        ' Trying a step that has no parameters marks its function cell LightSalmon and asks for
        ' them.
        Assert.Equal(Drawing.Color.LightSalmon, Dev.Item(F.Column_Fct.Index, 1).Style.BackColor)
        Assert.Equal("Créer un calque - Merci de compléter les paramètres de la fonction", Dernier())
        Clic("ToolStripButton_exe_dev_Click")
        ' Running the chain with no drawing in DWG1 stops with a request to open one.
        Assert.Equal("Merci d'ouvrir un fichier DWG", Dernier())
        Dim d1 = Dessin("essai")
        ' The chain runs on DWG1, with the drawing's path kept in the box's Tag.
        F.DWG1 = Lire(d1) : F.TextBox_fichier_dwg1.Tag = d1
        Dev.Item(F.Column_Save.Index, 1).Value = Calque
        Clic("ToolStripButton_exe_dev_Click")
        Assert.NotNull(F.DataGridView_BD1.Columns("COL"))
        ' The layer is checked on the open database, not on the file.
        Assert.Contains("0,C1,V1", Calques(F.DWG1))
        ' A step that succeeds turns LightGreen, and the variable value V1 is left as it was.
        Assert.Equal(Drawing.Color.LightGreen, Dev.Item(F.Column_Fct.Index, 1).Style.BackColor)
        Assert.EndsWith(" - Traitement effectué", Dernier())
        Assert.Equal("V1", F.DataGridView_les_variables.Item(1, 0).Value)
    End Sub

    <Fact>
    Public Sub Dessins_DWG1_DWG2_et_fermeture()
        Dim d1 = Dessin("un"), d2 = Dessin("deux")
        F.OpenFileDialog_DWG.FileName = d1 : Rep(DR.OK) : Clic("Button_Open_DWG_1_Click")
        Assert.Equal(d1, F.TextBox_fichier_dwg1.Tag)
        ' The Tag keeps the full path, and the Text only the file name.
        Assert.Equal("un.dwg", F.TextBox_fichier_dwg1.Text)
        F.OpenFileDialog_DWG.FileName = d2 : Rep(DR.OK) : Clic("Button_Open_DWG_2_Click")
        Using t As New Class_DRANERO_Teigha
            t.Creer_layer(F.DWG1, "N1", 1)
        End Using
        ' Yes saves DWG1 to its file, so reading d1 back shows N1.
        Rep(DR.Yes) : Clic("Button_save_dwg_1_Click")
        Assert.Equal("0,C1,N1", Calques(Lire(d1)))
        ' Runs the closing handler with the given answers and returns whether closing was
        ' cancelled.
        Dim Fermer = Function(r() As DR)
                         Dim e As New FormClosingEventArgs(CloseReason.UserClosing, False)
                         Rep(r) : Appel("Form_DRANERO_BrasaNix_FormClosing", Nothing, e)
                         Return e.Cancel
                     End Function
        Assert.True(Fermer({DR.Cancel}))
        Using t As New Class_DRANERO_Teigha
            t.Creer_layer(F.DWG2, "N2", 1)
        End Using
        ' With DWG2 changed, No then Cancel still cancels the close. No then Yes lets the window
        ' close and leaves N2 saved in d2.
        Assert.True(Fermer({DR.No, DR.Cancel}))
        Assert.False(Fermer({DR.No, DR.Yes}))
        Assert.Equal("0,C1,N2", Calques(Lire(d2)))
        Rep(DR.Cancel) : Clic("Button_fermer_dwg_1_Click")
        Assert.NotNull(F.DWG1)
        ' For DWG1, Cancel keeps the drawing; No closes it and leaves F.DWG1 as Nothing.
        Rep(DR.No) : Clic("Button_fermer_dwg_1_Click")
        Assert.Null(F.DWG1)
        ' The message is logged before the file is handed to the desktop.
        Rep(DR.No, DR.Yes) : Bureau("Button_open_logiciel_dessin_DWG_2_Click")
        Assert.Equal("Ouverture du fichier dans votre logiciel de dessin : " & d2, Dernier())
        Rep(DR.No) : Clic("Button_fermer_dwg_2_Click")
        Assert.Null(F.DWG2)
        ' The FormClosed handler is only invoked here; the shared window itself is not closed.
        Appel("Form_DRANERO_BrasaNix_FormClosed", Nothing, New FormClosedEventArgs(CloseReason.UserClosing))
    End Sub

    <Fact>
    Public Sub Variables_du_plugin()
        Dim V = F.DataGridView_les_variables
        V.Rows.Add("ma var", "valeur")
        ' A space in a new variable name becomes an underscore.
        Assert.Equal("ma_var", V.Item(0, 0).Value)
        F.DataGridView_BD1.Columns.Add("DRANERO-DWG", "DWG")
        F.DataGridView_BD1.Columns.Add("REPERE", "REPERE")
        ' #MA_VAR# still finds ma_var. The plugin folder comes out as the window's folder plus a
        ' backslash, and the first column of BD1 comes out as REPERE, passing over DRANERO-DWG.
        Assert.Equal("valeur " & Dossier & "\ REPERE", F.Str_Convertir_texte_en_variable("#MA_VAR# #DRANERO-PATH-PLUGINS# #DRANERO-FIRST-COLONNE-BD1#"))
        Clic("Button_variable_PATH_Click")
        ' Each button copies its token to the clipboard and logs it.
        Assert.Equal("#DRANERO-PATH-PLUGINS#", Clipboard.GetText())
        Clic("Button_first_colonne_Click_1")
        Assert.Equal("#DRANERO-FIRST-COLONNE-BD1#", Clipboard.GetText())
        Assert.Equal("#DRANERO-FIRST-COLONNE-BD1# Valeur copier", Dernier())
    End Sub

    ''' <summary>BD1 filled from DWG1 the way the import paths do it (blocks A, texts, layouts).</summary>
    Private Function BD1_depuis(d As String) As DataGridView
        Using t As New Class_DRANERO_Teigha
            t.Open_DWG(F.DWG1, d, F.lm1)
            ' The flag is set around the import, as the program's import paths do; the Menu and
            ' BD2 tests set it the same way while they add rows.
            F.Bool_en_cours_d_importation = True
            Using a As New Class_Attributs
                a.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(F.DataGridView_BD1, F.DWG1, "A", "DWG 1")
                a.Importer_Datagrdiview_TEXTE(F.DataGridView_BD1, F.DWG1, "", "", "DWG 1")
            End Using
            t.Liste_Layout_dans_DATAGRIDVIEW(F.DataGridView_BD1, F.DWG1, "DWG 1", False)
            F.Bool_en_cours_d_importation = False
        End Using
        Return F.DataGridView_BD1
    End Function

    ''' <summary>
    ''' Returns the first row whose DRANERO-TYPE is the given type, such as ATTRIBUTS_MODEL, TEXTE
    ''' or LAYOUT; First throws when no row matches.
    ''' </summary>
    Private Function Ligne(G As DataGridView, Type As String) As Integer
        Return G.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("DRANERO-TYPE").Value = Type).Index
    End Function

    <Fact>
    Public Sub Edition_de_BD1_reportee_dans_le_dessin()
        Dim d = Dessin("bd1")
        Dim G = BD1_depuis(d)
        Dim B = Ligne(G, "ATTRIBUTS_MODEL"), T = Ligne(G, "TEXTE"), L = Ligne(G, "LAYOUT")
        ' Each cell edit goes into DWG1, as the reimport below shows.
        G.Item("REPERE", B).Value = "R9"
        G.Item("DRANERO-COULEUR", B).Value = "rouge"
        G.Item("DRANERO-LAYER", B).Value = "C1"
        G.Item("DRANERO-POSITION_X", B).Value = "5"
        G.Item("TEXTE", T).Value = "T2"
        ' Set before the rename: Layout1 is the layout's name before the edit.
        F.str_BD1_value_save_temp = "Layout1"
        G.Item("DRANERO-NOM_PRESENTATION", L).Value = "Folio 1"
        ' The drawing is saved and dropped and the grid's columns are cleared, so the second
        ' import reads only what reached the file.
        F.DWG1.Save()
        F.DWG1 = Nothing
        F.DataGridView_BD1.Columns.Clear()
        G = BD1_depuis(d)
        B = Ligne(G, "ATTRIBUTS_MODEL")
        Assert.Equal("R9", G.Item("REPERE", B).Value)
        ' The colour comes back in capitals, and the position as the number 5.0.
        Assert.Equal("ROUGE", G.Item("DRANERO-COULEUR", B).Value)
        Assert.Equal("C1", G.Item("DRANERO-LAYER", B).Value)
        Assert.Equal(5.0, CDbl(G.Item("DRANERO-POSITION_X", B).Value))
        Assert.Equal("T2", G.Item("TEXTE", Ligne(G, "TEXTE")).Value)
        Assert.Equal("Folio 1", G.Item("DRANERO-NOM_PRESENTATION", Ligne(G, "LAYOUT")).Value)
    End Sub

    <Fact>
    Public Sub Menu_clic_droit_de_BD1()
        Dim G = F.DataGridView_BD1
        For Each c In {"DRANERO-DWG", "DRANERO-TYPE", "DRANERO-NOM_BLOC", "REPERE"} : G.Columns.Add(c, c) : Next
        ' Each call refills the grid with block:REPERE rows A:1, B:2, A:3, C:1, A:5, selects the
        ' given cells, runs the menu item and returns the REPERE column.
        Dim Menu = Function(Nom As String, Colonne As String, Lignes() As Integer) As String
                       G.Rows.Clear()
                       F.Bool_en_cours_d_importation = True
                       For Each r In {"A:1", "B:2", "A:3", "C:1", "A:5"} : G.Rows.Add("", "", r.Split(":"c)(0), r.Split(":"c)(1)) : Next
                       F.Bool_en_cours_d_importation = False
                       G.ClearSelection()
                       For Each l In Lignes : G.Item(Colonne, l).Selected = True : Next
                       Clic(Nom & "ToolStripMenuItem_Click")
                       Return Liste(G, "REPERE")
                   End Function
        ' Deleting rows 1 and 3 leaves 1,3,5, and deleting the other rows leaves 2,1. Removing
        ' rows with row 0's REPERE (1) removes rows 0 and 3, leaving 2,3,5. Keeping only row 0's
        ' block A leaves 1,3,5.
        Assert.Equal("1,3,5", Menu("SupprimerLesLignesSELECTIONNES", "REPERE", {1, 3}))
        Assert.Equal("2,1", Menu("SupprimerLesLignesNonSélectionnées", "REPERE", {1, 3}))
        Assert.Equal("2,3,5", Menu("SupprimerLesLignesAvecLaMêmeValeur", "REPERE", {0}))
        Assert.Equal("1,3,5", Menu("SupprimerLesLignesSANSLaMêmeValeur", "DRANERO-NOM_BLOC", {0}))
        ' The REPERE value of row 2, which is 3, is copied to every A row.
        Assert.Equal("3,2,3,1,3", Menu("PropagerValeurAuxMemesBlocs", "REPERE", {2}))
        Rep(DR.OK)
        ' With two cells selected, a message is answered OK and nothing changes.
        Assert.Equal("1,2,3,1,5", Menu("PropagerValeurAuxMemesBlocs", "REPERE", {1, 2}))
        Dim Touche = Sub(Cellules As String, Caractere As Char)
                         G.ClearSelection()
                         For Each c In Cellules.Split(" "c) : G.Item(c.Split(":"c)(0), CInt(c.Split(":"c)(1))).Selected = True : Next
                         Appel("DataGridView_BD1_KeyPress", Nothing, New KeyPressEventArgs(Caractere))
                     End Sub
        ' Character 3 is Ctrl+C and 22 is Ctrl+V. Copied cells keep their offsets from the
        ' top-left copied cell, so pasting at NOM_BLOC row 3 puts A there and 2 in REPERE row 4.
        Touche("DRANERO-NOM_BLOC:0 REPERE:1", ChrW(3))
        Touche("DRANERO-NOM_BLOC:3", ChrW(22))
        Assert.Equal("A,B,A,A,A", Liste(G, "DRANERO-NOM_BLOC"))
        Assert.Equal("1,2,3,1,2", Liste(G, "REPERE"))
        Touche("DRANERO-NOM_BLOC:0 REPERE:0 DRANERO-NOM_BLOC:1 REPERE:1", ChrW(3))
        ' The 2-by-2 block pasted at REPERE row 2 fills rows 2 and 3 with A and B. Its second
        ' column would fall past the last column, and its values do not appear.
        Touche("REPERE:2", ChrW(22))
        Assert.Equal("1,2,A,B,2", Liste(G, "REPERE"))
    End Sub

    <Fact>
    Public Sub Barre_de_BD2()
        Dim G = F.DataGridView_BD2
        For Each c In {"DRANERO-DWG", "DRANERO-TYPE", "DRANERO-HANDLE", "REPERE"} : G.Columns.Add(c, c) : Next
        F.Bool_en_cours_d_importation = True
        For Each r In {"Q1", "Q2", "Q3"} : G.Rows.Add("DWG 1", "", r, r) : Next
        F.Bool_en_cours_d_importation = False
        G.ClearSelection() : G.Item("REPERE", 0).Selected = True
        ' Down on row 0 swaps it with row 1, and Up on row 1 swaps them back.
        Clic("ToolStripButton_ATTRIBUTS_BD2_DOWN_Click")
        Assert.Equal("Q2,Q1,Q3", Liste(G, "REPERE"))
        G.ClearSelection() : G.Item("REPERE", 1).Selected = True
        Clic("ToolStripButton_ATTRIBUTS_BD2_UP_Click")
        Assert.Equal("Q1,Q2,Q3", Liste(G, "REPERE"))
        Dim Classeur = Path.Combine(Dossier, "bd2.xlsx")
        ' OK answers the save dialog and Yes the question after it. The handler then ends on the
        ' desktop, with the workbook already written.
        F.SaveFileDialog_Excel_XLSX.FileName = Classeur : Rep(DR.OK, DR.Yes) : Bureau("ToolStripButton_BD2_Exporter_Click")
        Assert.True(File.Exists(Classeur))
        G.Item("REPERE", 0).Value = "changé"
        ' With no answer queued, the import does nothing and the edit stays.
        Rep() : Clic("ToolStripButton_BD2_Importer_Excel_Click")
        Assert.Equal("changé", G.Item("REPERE", 0).Value)
        F.OpenFileDialog_Excel_XLSX.FileName = Classeur : Rep(DR.OK, DR.Yes) : Clic("ToolStripButton_BD2_Importer_Excel_Click")
        ' Answered OK and Yes, the import puts Q1 back over the edit.
        Assert.Equal("Q1,Q2,Q3", Liste(G, "REPERE"))
        Assert.Equal("Importation Excel Terminée", Dernier())
        Clic("ToolStripButton_effacer_bd2_Click")
        Assert.Equal(0, G.Rows.Count)
    End Sub
End Class
