' Tests of the six functions of the first commit and of the nomenclature viewer, run from a plugin row of the main window
' (Play, or its parameters) with the dialog's own handlers driven while it is shown, on drawings and workbooks made here.
Imports System.Reflection
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' Each test runs on a fresh instance, which xunit builds before the test and disposes after it.
''' The instance drives the one main window P: it fills row 0 of its plugin grid, runs it through
''' the private runner, and lets callbacks act on each dialog or box the run shows. The files a test
''' makes go in Dossier, or in the plugin folder as listed in A_effacer, and Dispose removes them.
''' </summary>
Public Class Fonctions_existantes_Tests
    Implements IDisposable

    ''' <summary>
    ''' Every test acts on this shared main window. Vider and Dispose reset what the tests change so
    ''' that one test's state does not reach the next.
    ''' </summary>
    Private ReadOnly P As Form_DRANERO_BrasaNix = Harness.Principal()
    ''' <summary>
    ''' The GUID in "N" format has no dashes, so each instance gets its own temporary folder, and
    ''' parallel or repeated runs do not share drawings. The whole folder is deleted in Dispose.
    ''' </summary>
    Private ReadOnly Dossier As String = Path.Combine(Path.GetTempPath(), "LanraRel-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Each entry is deleted in Dispose as a file or as a folder, whichever exists, so the list may
    ''' mix both.
    ''' </summary>
    Private ReadOnly A_effacer As New List(Of String) ' what a test made in the plugin folder
    ''' <summary>
    ''' Set by a test and left in place for the whole test. Repondre calls it on every window that
    ''' is not the driven dialog T, for example to pick a file or type into an input box.
    ''' </summary>
    Private Avant_boite As Action(Of Form) ' run on each other box the dialog opens, before its answer
    ''' <summary>
    ''' Tests read these by position, as in Messages(3) or Skip(2).Take(2), so the order of the
    ''' boxes a dialog opens is part of what they check.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String) ' the messages (or titles) of those boxes
    ''' <summary>
    ''' Passed as the first argument to the private runner. Tests that configure a plugin switch it
    ''' to PARAMETRES and must switch it back before running in EXECUTER mode.
    ''' </summary>
    Private Type_exe As Form_DRANERO_BrasaNix.Type_Execution_plugin = Form_DRANERO_BrasaNix.Type_Execution_plugin.EXECUTER
    ''' <summary>
    ''' Used with reflection to reach the private handlers, fields and methods of the dialogs and of
    ''' the main window.
    ''' </summary>
    Private Const Cache = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' The folder must exist before Fichier_blocs saves into it. Vider clears whatever an earlier
    ''' test left on the shared window.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Dossier)
        Vider()
    End Sub

    ''' <summary>
    ''' Runs after every test, whether it passed or failed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Vider()
        Harness.Repondre_aux_fenetres()
        ' Repondre sets index 1 when a callback throws, and this puts the setting back to index 0
        ' for the next test.
        P.ToolStripComboBox_Save.SelectedIndex = 0
        ' Append adds Dossier after the plugin-folder entries, so the temporary folder is the last
        ' thing removed. Directory.Delete with True removes its contents too.
        For Each Chemin In A_effacer.Append(Dossier)
            If File.Exists(Chemin) Then File.Delete(Chemin)
            If Directory.Exists(Chemin) Then Directory.Delete(Chemin, True)
        Next
    End Sub

    ''' <summary>
    ''' Clears the open drawings and the grids on the shared window, then blanks row 0 of the plugin
    ''' grid.
    ''' </summary>
    Private Sub Vider()
        P.DWG1 = Nothing : P.DWG2 = Nothing : P.RichTextBox_Externe = Nothing
        P.DataGridView_DWG_1.Rows.Clear()
        For Each BD In {P.DataGridView_BD1, P.DataGridView_BD2}
            ' The import functions add columns as well as rows, so both are cleared. Otherwise the
            ' next import would find the old columns already there.
            BD.Rows.Clear() : BD.Columns.Clear()
        Next
        Ligne(Nothing, Nothing, Nothing)
        ' Executer_ligne reports success by checking that this cell is LightGreen. Resetting it to
        ' White stops a green left by an earlier run from passing a later one.
        P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Style.BackColor = Drawing.Color.White
    End Sub

    ''' <summary>
    ''' Fills the three cells of row 0 that the runner reads: the function shown, the dialog node it
    ''' opens, and the saved parameter text.
    ''' </summary>
    Private Sub Ligne(Fct As String, Noeud As String, Save As String)
        P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Value = Fct
        P.DataGridView_Dev.Item(P.Column_Noeud.Index, 0).Value = Noeud
        P.DataGridView_Dev.Item(P.Column_Save.Index, 0).Value = Save
    End Sub

    ''' <summary>A drawing file of block definitions "NAME:TAG:..." (a line, the attribute definitions; PORTE also a text and a
    ''' description); Dyn makes blocks dynamic with properties "NAME|prop:value|...".</summary>
    Private Function Fichier_blocs(Nom As String, Blocs() As String, Optional Dyn() As String = Nothing) As String
        ' Starts a new drawing that has the default tables, so the block table and both spaces
        ' exist before blocks are added.
        Dim db As New Database(True, True)
        Using tr = db.TransactionManager.StartTransaction()
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForWrite)
            For Each Bloc In Blocs
                ' The first field is the block name and the rest are attribute tags. For example,
                ' "ETIQ:INFO" gives block ETIQ with a single INFO attribute definition.
                Dim s = Bloc.Split(":"c), btr As New BlockTableRecord With {.Name = s(0)}
                bt.Add(btr)
                ' Every block gets this line, so each definition has geometry besides its
                ' attributes.
                btr.AppendEntity(New Line(New Point3d(0, 0, 0), New Point3d(100, 50, 0)))
                For Each Tag In s.Skip(1) : btr.AppendEntity(New AttributeDefinition With {.Tag = Tag}) : Next
                ' Only the PORTE definition goes on to get a text and a description.
                If s(0) <> "PORTE" Then Continue For
                btr.AppendEntity(New DBText With {.TextString = "Texte PORTE"})
                ' The "Porte battante" part of this text appears in the description column that
                ' the insertion test checks.
                btr.Comments = "#DRANERO##DESC#Porte battante#FIN##MARQUE#Acme#FIN#"
            Next
            tr.Commit()
        End Using
        Dim F = Path.Combine(Dossier, Nom)
        ' The saved file is read back as XML, so the dynamic flags are set by editing it, not
        ' through the database.
        db.SaveAs(F, DwgVersion.Newest)
        Dim Xml As New Xml.XmlDocument
        Xml.Load(F)
        ' When Dyn is Nothing, an empty array stands in, and the file is saved unchanged.
        For Each d In If(Dyn, {})
            ' Finds the BlockTableRecord element whose NameS child equals the block name before
            ' the first "|".
            Dim Bloc As Xml.XmlElement = Xml.SelectSingleNode("//O[@t='BlockTableRecord'][NameS='" & d.Split("|"c)(0) & "']")
            Bloc("Dyn").InnerText = "True"
            ' Each "prop:value" becomes one item with a tab and 0 between name and value. For
            ' example, "Largeur:90" gives "<i>Largeur", tab, "0", tab, "90</i>".
            Bloc("DynDefs").InnerXml = String.Concat(d.Split("|"c).Skip(1).Select(Function(v) "<i>" & v.Replace(":", vbTab & "0" & vbTab) & "</i>"))
        Next
        Xml.Save(F)
        Return F
    End Function

    ''' <summary>Inserts into a drawing file references "NAME:X:Y:value" ("P:" first: paper space); attributes REPERE, INFO, NOM,
    ''' NOMFOLIO take the part R of a value "R|D", DESIGNATION the part D (else "Porte R"), the others "".</summary>
    Private Shared Function Inserer(F As String, ParamArray Refs() As String) As String
        ' Opens an existing file into an empty database, reads it, and later saves it back to the
        ' same path.
        Dim db As New Database(False, False)
        db.ReadDwgFile(F, FileOpenMode.OpenForReadAndAllShare, False, "")
        Using tr = db.TransactionManager.StartTransaction()
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
            For Each Ref In Refs
                ' The "P:" prefix is removed before splitting, and the fields are name, X, Y and
                ' value. The value is joined to "|Porte " plus itself and split again. "P1" gives
                ' v = {"P1", "Porte P1"}, "P2|Porte deux" gives v(0) "P2" and v(1) "Porte deux",
                ' and "|Sans repère" gives an empty mark with designation "Sans repère".
                Dim s = Ref.Replace("P:", "").Split(":"c), v = (s(3) & "|Porte " & s(3)).Split("|"c)
                ' Each reference needs four fields, even when the value is empty, as in
                ' "FDP_PDG:0:0:".
                Dim br As New BlockReference(New Point3d(CDbl(s(1)), CDbl(s(2)), 0), bt(s(0)))
                CType(tr.GetObject(bt(If(Ref.StartsWith("P:"), BlockTableRecord.PaperSpace, BlockTableRecord.ModelSpace)), OpenMode.ForWrite), BlockTableRecord).AppendEntity(br)
                ' Walks the block's definition, so each attribute definition it holds gets a
                ' matching attribute on the new reference.
                For Each id As ObjectId In CType(tr.GetObject(bt(s(0)), OpenMode.ForRead), BlockTableRecord)
                    Dim ad = TryCast(tr.GetObject(id, OpenMode.ForRead), AttributeDefinition)
                    If ad Is Nothing Then Continue For
                    Dim ar As New AttributeReference
                    ' Places the attribute with the reference's transform, so it follows the
                    ' insertion point.
                    ar.SetAttributeFromBlock(ad, br.BlockTransform)
                    ar.TextString = If(ad.Tag = "DESIGNATION", v(1), If({"REPERE", "INFO", "NOM", "NOMFOLIO"}.Contains(ad.Tag), v(0), ""))
                    br.AttributeCollection.AppendAttribute(ar)
                Next
            Next
            ' Only drawings whose first reference is the zone, as Dessin makes them, get the text
            ' and the group.
            If Refs(0).StartsWith("DRANERO-ZONE") Then
                CType(tr.GetObject(db.CurrentSpaceId, OpenMode.ForWrite), BlockTableRecord).AppendEntity(New DBText With {.TextString = "Salle 1", .Position = New Point3d(50, 50, 0)})
                ' Entites lists only the block references of the current space, in the order they
                ' were appended: zone, PORTE v(0), PORTE v(1), ETIQ. So indices 1 and 3 are the
                ' first PORTE and the ETIQ.
                Dim Groupe As New Group(), Ents = Entites(tr, db)
                ' The group is put in the group dictionary before entities are appended to it, so
                ' it already belongs to the database when it takes their ids.
                CType(tr.GetObject(db.GroupDictionaryId, OpenMode.ForWrite), DBDictionary).SetAt("G1", Groupe)
                Groupe.Append(Ents(1).ObjectId) : Groupe.Append(Ents(3).ObjectId)
            End If
            tr.Commit()
        End Using
        ' Writes back to F, the file that Fichier_blocs made, so the returned path is the one
        ' passed in.
        db.Save()
        Return F
    End Function

    ''' <summary>A drawing file: dynamic block PORTE (REPERE, DESIGNATION, property Largeur 90), ETIQ (INFO), dynamic zone DRANERO-ZONE
    ''' (NOM, 60 x 20). Model space: zone "SALLE A" at (-10,-10), PORTE v(0) at X 0, v(1) at X 100, ETIQ v(2) at X 5, text
    ''' "Salle 1"; group G1 = first PORTE and ETIQ; paper space: PORTE v(3).</summary>
    Private Function Dessin(Nom As String, Optional v() As String = Nothing) As String
        ' The defaults give marks P1 and P2 to the model-space doors, E1 to the label and P3 to
        ' the paper-space door.
        v = If(v, {"P1", "P2", "E1", "P3"})
        ' The zone's four polygon points (0,20), (60,20), (60,0) and (0,0) make a 60 by 20
        ' rectangle. Inserted at (-10,-10), it spans X from -10 to 50, which holds PORTE v(0) at X
        ' 0 and ETIQ at X 5 but not PORTE v(1) at X 100. So only the first door gets zone "SALLE
        ' A".
        Return Inserer(Fichier_blocs(Nom & ".dwg", {"PORTE:REPERE:DESIGNATION", "ETIQ:INFO", "DRANERO-ZONE:NOM"},
            {"PORTE|Largeur:90", "DRANERO-ZONE|Pts_Poly_1 X:0|Pts_Poly_1 Y:20|Pts_Poly_2 X:60|Pts_Poly_2 Y:20|Pts_Poly_3 X:60|Pts_Poly_3 Y:0|Pts_Poly_4 X:0|Pts_Poly_4 Y:0"}),
            "DRANERO-ZONE:-10:-10:SALLE A", "PORTE:0:0:" & v(0), "PORTE:100:0:" & v(1), "ETIQ:5:0:" & v(2), "P:PORTE:20:0:" & v(3))
    End Function

    ''' <summary>
    ''' Reads the current space and keeps block references in enumeration order. Texts and lines are
    ''' skipped.
    ''' </summary>
    Private Shared Function Entites(tr As Transaction, db As Database) As List(Of BlockReference)
        Dim l As New List(Of BlockReference)
        For Each id As ObjectId In CType(tr.GetObject(db.CurrentSpaceId, OpenMode.ForRead), BlockTableRecord)
            Dim b = TryCast(tr.GetObject(id, OpenMode.ForRead), BlockReference)
            If b IsNot Nothing Then l.Add(b)
        Next
        Return l
    End Function

    ''' <summary>Opens a drawing file as the user does (Open_DWG with the main window's layout manager).</summary>
    Private Shared Function Ouvrir(F As String) As Database
        ' Open_DWG fills db. A False result fails the test at once, so callers never get an
        ' unopened database.
        Dim db As Database = Nothing
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            Assert.True(My_Class_DRANERO_Teigha.Open_DWG(db, F, Harness.Principal().lm1))
        End Using
        Return db
    End Function

    ''' <summary>"TAG=value" of the attributes in both spaces of a saved drawing, sorted.</summary>
    Private Shared Function Attributs(F As String) As List(Of String)
        ' Each saved file is reopened the way the user opens it, so the checks see what was
        ' written to disk, not the dialog's in-memory state.
        Dim db = Ouvrir(F), l As New List(Of String)
        Using tr = db.TransactionManager.StartTransaction()
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
            ' Both spaces are read, so the paper-space door's attribute is included. The first
            ' test relies on this for REPERE=P30.
            For Each Espace In {BlockTableRecord.ModelSpace, BlockTableRecord.PaperSpace}
                For Each id As ObjectId In CType(tr.GetObject(bt(Espace), OpenMode.ForRead), BlockTableRecord)
                    Dim br = TryCast(tr.GetObject(id, OpenMode.ForRead), BlockReference)
                    If br Is Nothing Then Continue For
                    For Each ida As ObjectId In br.AttributeCollection
                        Dim ar As AttributeReference = tr.GetObject(ida, OpenMode.ForRead)
                        l.Add(ar.Tag & "=" & ar.TextString)
                    Next
                Next
            Next
        End Using
        ' Sorting lets tests compare without caring about entity order, and it puts equal strings
        ' next to each other. For example, REPERE=P1 comes before REPERE=P20 and REPERE=P30.
        l.Sort()
        Return l
    End Function

    ''' <summary>
    ''' Returns the record names of a symbol table, such as the layer table or the block table, in
    ''' enumeration order.
    ''' </summary>
    Private Shared Function Noms(db As Database, Table As ObjectId) As List(Of String)
        Dim l As New List(Of String)
        Using tr = db.TransactionManager.StartTransaction()
            For Each id As ObjectId In CType(tr.GetObject(Table, OpenMode.ForRead), SymbolTable)
                l.Add(CType(tr.GetObject(id, OpenMode.ForRead), SymbolTableRecord).Name)
            Next
        End Using
        Return l
    End Function

    ''' <summary>Runs row 0 of the plugin grid (Play as "Exécuter" does, or its parameters as Type_exe says) while Action drives
    ''' the dialog T it shows; the row is first set to T and Save unless Save is Nothing. Reponses answer, in order, the dialog
    ''' T itself then the boxes it opens: C(ancel), O(K), Y(es), N(o). True when the row turns green.</summary>
    Private Function Executer_ligne(Of T As Form)(Save As String, Action As Action(Of T), Optional Reponses As String = "") As Boolean
        ' The dialog is created only to read its Text and Name for the row, and is disposed at
        ' once. The driven instance is the one the runner shows later.
        If Save IsNot Nothing Then
            Using f = Activator.CreateInstance(Of T)
                Ligne(f.Text, f.Name, Save)
            End Using
        End If
        ' Calls the private runner with the mode and row index 0, as the main window does. The
        ' call returns once every dialog and box it showed has been answered through Piloter.
        Piloter(Action, Reponses, Sub() GetType(Form_DRANERO_BrasaNix).GetMethod("Liste_BD_plugin_a_executer", Cache).Invoke(P, {Type_exe, 0}))
        ' The row turns green only when the run succeeded. A failed run leaves the White set by
        ' Vider.
        Return P.DataGridView_Dev.Item(P.Column_Fct.Index, 0).Style.BackColor = Drawing.Color.LightGreen
    End Function

    ''' <summary>Runs the model plugin Nom (MyPlugins-MODEL\EXEMPLES, put in the plugin folder as the first start does) from the
    ''' Executer tab on the drawings Dessins: double-click on its row, OK, then Action and Reponses as for Executer_ligne.</summary>
    Private Sub Executer_plugin(Of T As Form)(Nom As String, Dessins() As String, Action As Action(Of T), Reponses As String)
        ' File.Copy throws when the target exists, so each model plugin is copied once per test.
        ' Plugin_choisi then lists it for deletion and does not overwrite it.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MyPlugins-MODEL", "EXEMPLES", Nom & ".dranero"), Path.Combine(Harness.Dossier, Nom & ".dranero"))
        Plugin_choisi(Nom)
        ' The drawing path goes in the fifth cell of each new row of the drawing list.
        For Each d In Dessins : P.DataGridView_DWG_1.Rows.Add(Nothing, Nothing, Nothing, Nothing, d) : Next
        ' An "O" is put before the answers, so the first box that the double-click opens gets OK
        ' before the dialog T.
        Piloter(Action, "O" & Reponses, Sub() Appel(P, "DataGridView_traitement_a_effectuer_CellDoubleClick", New DataGridViewCellEventArgs(P.Column_Plugin.Index, P.DataGridView_traitement_a_effectuer.CurrentCell.RowIndex)))
    End Sub

    ''' <summary>Runs Lancer while Action drives the dialog T and Reponses answer the boxes.</summary>
    Private Sub Piloter(Of T As Form)(Action As Action(Of T), Reponses As String, Lancer As Action)
        ' The callback stores any exception here and does not throw inside the window loop. The
        ' exception is thrown again on the test's thread after Lancer returns.
        Dim Erreur As Exception = Nothing
        Harness.Avant_de_repondre = Sub(Fenetre) Repondre(Fenetre, Action, Erreur)
        ' Each letter's index in " OC   YN" is the DialogResult value: space is None, O is OK, C
        ' is Cancel, Y is Yes and N is No. For example, "COO" answers Cancel, OK, OK. The driven
        ' dialog is answered after Action has run, so Cancel on it usually closes it once driven.
        Harness.Repondre_aux_fenetres(Reponses.Select(Function(c) CType(" OC   YN".IndexOf(c), DialogResult)).ToArray)
        Try
            Lancer()
        Finally
            ' Cleared in Finally, so windows shown after this run, including those in Dispose, are
            ' not driven by a stale callback.
            Harness.Avant_de_repondre = Nothing
        End Try
        ' ExceptionDispatchInfo keeps the original stack trace, so a failed assertion inside
        ' Action points to its own line.
        If Erreur IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Erreur).Throw()
    End Sub

    ''' <summary>Before a box gets its answer: the dialog T gets Action (once), the others are noted and get Avant_boite.</summary>
    Private Sub Repondre(Of T As Form)(Fenetre As Form, ByRef Action As Action(Of T), ByRef Erreur As Exception)
        Try
            If Not TypeOf Fenetre Is T Then
                ' A private msgbox_text field is read when the box has one, so Messages holds the
                ' message and not the title. Other windows fall back to their Text.
                Messages.Add(If(Fenetre.GetType.GetField("msgbox_text", Cache)?.GetValue(Fenetre), Fenetre.Text))
                Avant_boite?.Invoke(Fenetre)
            ElseIf Action IsNot Nothing Then
                ' Action is cleared before it is called, through the ByRef closure variable of
                ' Piloter. So if the dialog T is shown again, it is answered without being driven
                ' a second time.
                Dim a = Action : Action = Nothing : a(Fenetre)
            End If
        Catch ex As Exception
            ' Only the first exception is kept, since later ones usually follow from it.
            Erreur = If(Erreur, ex)
            P.ToolStripComboBox_Save.SelectedIndex = 1 ' the closing save prompt would not get its answer
        End Try
    End Sub

    ''' <summary>Chooses a file (or "a" "b") in an open box the program makes itself, as typed in Mono's box.</summary>
    Private Shared Sub Fichier_choisi(Boite As Form, F As String)
        ' The box holds its file dialog in a private owner field. Any other box yields Nothing and
        ' is left alone, so this helper can be Avant_boite for every box.
        Dim Dialogue = TryCast(Boite.GetType.GetField("owner", Cache)?.GetValue(Boite), OpenFileDialog)
        If Dialogue Is Nothing Then Return
        ' The dialog's file and folder are set from the first path only. For example, the text "a"
        ' "b" in quotes is trimmed to a" "b, and splitting on quotes keeps a.
        GetType(FileDialog).GetMethod("SetFileAndDirectory", Cache).Invoke(Dialogue, {F.Trim(""""c).Split(""""c)(0)})
        ' The full text goes in the name box as typed, so several quoted paths reach the dialog's
        ' multi-file handling.
        CType(GetType(FileDialog).GetField("fileNameComboBox", Cache).GetValue(Dialogue), ComboBox).Text = F
    End Sub

    ''' <summary>Types a text into an InputBox.</summary>
    Private Shared Sub Saisir(Boite As Form, Texte As String)
        ' Only a window whose exact type is Form, as the input box is, gets the text. Single
        ' requires exactly one text box in it.
        If Boite.GetType Is GetType(Form) Then Boite.Controls.OfType(Of TextBox).Single.Text = Texte
    End Sub

    ''' <summary>Calls handlers of a dialog in order (Name + "_Click" unless the name holds "_Click").</summary>
    Private Shared Sub Clic(f As Object, ParamArray Noms() As String)
        ' For example, "Button_Importer" calls Button_Importer_Click, while
        ' "ToolStripButton1_Click_1" is called as written.
        For Each n In Noms : Appel(f, If(n.Contains("_Click"), n, n & "_Click"), EventArgs.Empty) : Next
    End Sub

    Private Shared Sub Appel(f As Object, Handler As String, e As EventArgs)
        ' The handler gets Nothing as sender, so only handlers that ignore the sender can be
        ' driven this way. Any exception comes back wrapped in TargetInvocationException by
        ' reflection.
        f.GetType.GetMethod(Handler, Cache).Invoke(f, {Nothing, e})
    End Sub

    ''' <summary>A handler that ends by handing a file to the desktop, which Mono cannot do (Win32Exception).</summary>
    Private Shared Sub Clic_bureau(f As Object, Nom As String)
        ' Passes only when the handler fails with a Win32Exception. Everything the handler does
        ' before that step, such as writing an export file, has already happened.
        Assert.IsType(Of ComponentModel.Win32Exception)(Assert.Throws(Of TargetInvocationException)(Sub() Clic(f, Nom)).InnerException)
    End Sub

    Private Shared Function Colonne(BD As DataGridView, Nom As String) As List(Of String)
        ' Joining with "" turns a Nothing cell into an empty string, so empty cells show as empty
        ' entries.
        Return BD.Rows.Cast(Of DataGridViewRow).Select(Function(l) CStr("" & l.Cells(Nom).Value)).ToList
    End Function

    ''' <summary>Asserts the values of columns "NAME:a,b,..." of a grid.</summary>
    Private Shared Sub Voir(BD As DataGridView, ParamArray Colonnes() As String)
        ' Everything after the first colon is compared with the column's values joined by commas.
        ' So "TEXTE:,,,,,Salle 1," expects seven rows with only the sixth filled. Values may hold
        ' colons, but column names cannot.
        For Each c In Colonnes : Assert.Equal(c.Substring(c.IndexOf(":") + 1), String.Join(",", Colonne(BD, c.Split(":"c)(0)))) : Next
    End Sub

    Private Shared Function Elements(Liste As IEnumerable) As List(Of String)
        Return Liste.Cast(Of Object).Select(Function(o) o.ToString).ToList
    End Function

    Private Shared Sub Cocher(Liste As CheckedListBox, Element As String)
        ' An element missing from the list gives index -1, which SetItemChecked rejects, so the
        ' test fails there.
        Liste.SetItemChecked(Elements(Liste.Items).IndexOf(Element), True)
    End Sub

    ''' <summary>Selects cells of a column as a click then Ctrl+clicks do.</summary>
    Private Shared Sub Choisir(BD As DataGridView, Nom As String, ParamArray Lignes() As Integer)
        ' The current cell is moved to the first listed row before the others are added to the
        ' selection, as the first click then Ctrl+clicks would do.
        BD.ClearSelection()
        BD.CurrentCell = BD.Item(Nom, Lignes(0))
        For Each i In Lignes : BD.Item(Nom, i).Selected = True : Next
    End Sub

    ''' <summary>Writes the plugin file Nom.dranero in the plugin folder and selects it in the plugin list, as when it is run.</summary>
    Private Function Plugin_choisi(Nom As String) As String
        Dim Plugin = Path.Combine(Harness.Dossier, Nom & ".dranero")
        ' The plugin and its -VAR.VARPLS companion are both listed for deletion, whether or not
        ' the run writes the companion.
        A_effacer.AddRange({Plugin, Plugin.Replace(".dranero", "-VAR.VARPLS")})
        ' A minimal plugin file is written only when none exists, so a copied model plugin keeps
        ' its content.
        If Not File.Exists(Plugin) Then File.WriteAllText(Plugin, "<?xml version=""1.0"" encoding=""UTF-8""?><SAVE><NOM>" & Nom & "</NOM><Description /><IMAGE>7</IMAGE><HTML></HTML><TABLEAU-DEV /><TABLEAU-VARIABLES /></SAVE>")
        Using Outils As New Class_Outils
            ' Rebuilds the plugin list from the plugin folder, so the new file shows up in it.
            Outils.Lister_les_Plugins_DEV(P.DataGridView_traitement_a_effectuer, P.TreeView_Path)
        End Using
        ' Single fails unless exactly one listed row has this path as its address.
        P.DataGridView_traitement_a_effectuer.CurrentCell = P.DataGridView_traitement_a_effectuer.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("Column_Adresse").Value = Plugin).Cells("Column_Plugin")
        Return Plugin
    End Function

    ' ---- Dialog_Tableur ----

    ''' <summary>The sheet's "Importer" panel: blocks whose name holds Bloc, from model space.</summary>
    Private Shared Sub Importer(f As Dialog_Tableur, Bloc As String)
        ' Both the combo text and the model-space box must be set before the click. The first test
        ' shows that an import with no space checked adds no rows.
        f.ComboBox_Import_Blocs_DWG.Text = Bloc
        f.CheckBox_espace_objet.Checked = True
        Clic(f, "Button_Importer")
    End Sub

    <Fact>
    Public Sub Tableur_importe_modifie_echange_avec_Excel_et_enregistre_DWG1()
        ' The same workbook path is given to the save and open dialogs, so the sheet exported to
        ' Excel is the one imported back.
        Dim Fic = Dessin("tableur"), Classeur = Path.Combine(Dossier, "feuille.xlsx")
        P.DWG1 = Ouvrir(Fic)
        P.SaveFileDialog_Excel_XLSX.FileName = Classeur
        P.OpenFileDialog_Excel_XLSX.FileName = Classeur
        Assert.True(Executer_ligne(Of Dialog_Tableur)("V0.1",
        Sub(f)
            Dim BD = f.DataGridView_BD1
            Assert.Equal({"DRANERO-ZONE", "ETIQ", "PORTE"}, Elements(f.ComboBox_Import_Blocs_DWG.Items).OrderBy(Function(s) s))
            ' Neither space is checked yet, so these imports must leave the grid empty.
            Clic(f, "Button_Importer", "ToolStripButton_Import")
            Assert.Equal(0, BD.RowCount)
            f.CheckBox_espace_papier.Checked = True
            f.TextBox_texte_rchercher.Text = "Salle"
            f.CheckBox_importer_presentations.Checked = True
            ' Importer also checks model space, so this import takes model, paper, the text "Salle
            ' 1" and the layout. That gives the seven rows checked next.
            Importer(f, "*")
            Assert.False(f.Panel_Import.Visible)
            Voir(BD, "DRANERO-TYPE:ATTRIBUTS_MODEL,ATTRIBUTS_MODEL,ATTRIBUTS_MODEL,ATTRIBUTS_MODEL,ATTRIBUTS_PAPER,TEXTE,LAYOUT", "TEXTE:,,,,,Salle 1,", "DRANERO-NOM_PRESENTATION:,,,,,,Layout1")
            ' Row 4 is the paper-space door, P3 in the drawing, edited in the grid.
            BD.Item("REPERE", 4).Value = "P30"
            Clic_bureau(f, "ToolStripButton_BD2_Exporter")
            Using Wb As New ClosedXML.Excel.XLWorkbook(Classeur)
                ' Edits the exported sheet as a user would in Excel. The cell holding P2 becomes
                ' P20, so the reimport brings in a change that the grid did not make.
                Wb.Worksheet("BD_DRANERO").CellsUsed(Function(c) c.GetString = "P2").Single.Value = "P20"
                Wb.Save()
            End Using
            Clic(f, "ToolStripButton_BD2_Importer_Excel", "EnregistrerToolStripButton")
            Voir(BD, "REPERE:,,P1,P20,P30,,")
        End Sub, "COOYOYYN"))
        ' The row keeps the saved text "V0.1", and the drawing on disk then holds the grid edit
        ' and the Excel edit together.
        Assert.Equal("V0.1", P.DataGridView_Dev.Item(P.Column_Save.Index, 0).Value)
        Assert.Equal({"REPERE=P1", "REPERE=P20", "REPERE=P30"}, Attributs(Fic).Where(Function(a) a.StartsWith("REPERE")))
    End Sub

    <Fact>
    Public Sub Tableur_organise_la_feuille_et_l_enrichit_par_les_outils()
        Dim Fic = Dessin("outils"), Portes As List(Of String) = Nothing
        P.DWG1 = Ouvrir(Fic)
        ' Answers every list box by unchecking its first item, and types CALQUE-NEUF into every
        ' input box the tools open.
        Avant_boite = Sub(b)
                          TryCast(b, Dialog_boite_de_dialogue_Bloc_Liste)?.CheckedListBox_liste_bloc.SetItemChecked(0, False)
                          Saisir(b, "CALQUE-NEUF")
                      End Sub
        Assert.True(Executer_ligne(Of Dialog_Tableur)("V0.1",
        Sub(f)
            Dim BD = f.DataGridView_BD1
            Clic(f, "ImporterInformationsToolStripMenuItem")
            ' Run before any import, this tool must report that the sheet holds no block.
            Assert.EndsWith("Erreur aucun bloc présent dans le tableur", f.RichTextBox_Info_Commande_2.Text)
            Importer(f, "*")
            Voir(BD, "DRANERO-NOM_BLOC:DRANERO-ZONE,ETIQ,PORTE,PORTE")
            ' The first propagation runs with two rows selected. The second, from row 2 alone,
            ' copies P1's designation to the other PORTE row, giving "Porte P1" in both.
            Choisir(BD, "DESIGNATION", 2, 3)
            Clic(f, "PropagerValeurAuxMemesBlocsToolStripMenuItem")
            Choisir(BD, "DESIGNATION", 2)
            Clic(f, "PropagerValeurAuxMemesBlocsToolStripMenuItem")
            Voir(BD, "DESIGNATION:,,Porte P1,Porte P1")
            Choisir(BD, "REPERE", 0)
            Clic(f, "ToolStripButton_ATTRIBUTS_BD2_DOWN")
            Voir(BD, "DRANERO-NOM_BLOC:ETIQ,DRANERO-ZONE,PORTE,PORTE")
            ' Moves row 0 back up, then hides the selected column and resizes, so column 0 is
            ' hidden and column 1 stays visible.
            Clic(f, "ToolStripButton_ATTRIBUTS_BD2_UP", "ToolStripButton_masquer_colonne", "ToolStripButton_Tailes_colonne_Click_1")
            Assert.Equal({"DRANERO-ZONE", "False", "True"}, {BD.Item("DRANERO-NOM_BLOC", 0).Value, BD.Columns(0).Visible.ToString, BD.Columns(1).Visible.ToString})
            ' Rows 1 and 2, ETIQ and a PORTE, survive the first deletion. The second keeps only
            ' rows whose block name equals row 1's, leaving the single door P1.
            Choisir(BD, "DRANERO-NOM_BLOC", 1, 2)
            Clic(f, "SupprimerLesLignesNonSélectionnéesToolStripMenuItem")
            Choisir(BD, "DRANERO-NOM_BLOC", 1)
            Clic(f, "SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem")
            Voir(BD, "REPERE:P1")
            Choisir(BD, "REPERE", 0)
            Clic(f, "SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem", "ToolStripButton_effacer_bd2")
            Assert.Equal({0, 6}, {BD.RowCount, BD.ColumnCount})
            Importer(f, "PORTE")
            ' The handles are kept to check the blocks that are recreated from each door at the
            ' end.
            Portes = Colonne(BD, "DRANERO-HANDLE")
            Clic(f, "ImporterInformationsZonesToolStripMenuItem", "InformationsGroupesToolStripMenuItem", "ImporterInformationsToolStripMenuItem", "ImporterLesTextesContenueDansLesBlocsToolStripMenuItem")
            ' Worked through Dessin: P1 lies in the zone rectangle and P2 does not, so only P1
            ' gets "SALLE A". P1 shares group G1 with ETIQ E1, and both doors carry Largeur 90 and
            ' the PORTE text.
            Voir(BD, "DRANERO-ZONE:SALLE A,", "GROUPE-INFO:E1,", "Largeur:90,90", "DRANERO-TEXTE-BLOCS:Texte PORTE,Texte PORTE")
            Clic(f, "CréerCalquesToolStripMenuItem_Click_1", "AfficherCalquesToolStripMenuItem")
            ' The layer list is opened without a modal answer, so it is found among the open forms
            ' and closed here.
            Dim Calques = Application.OpenForms.OfType(Of Dialog_calque_tableur).Single
            Assert.Contains("CALQUE-NEUF", Elements(Calques.ListBox_calques.Items))
            Calques.Close()
            Clic(f, "RecréerDesBlocsUnitiairesToolStripMenuItem")
        End Sub, "COOOY"))
        ' Both model-space doors were saved with the propagated designation. The paper-space door
        ' keeps "Porte P3".
        Assert.Equal(2, Attributs(Fic).Where(Function(a) a = "DESIGNATION=Porte P1").Count)
        Dim db = Ouvrir(Fic)
        Assert.Contains("CALQUE-NEUF", Noms(db, db.LayerTableId))
        ' Every imported door handle must exist as a block name, in the same order. This is what
        ' recreating unit blocks leaves in the saved drawing.
        Assert.Equal(Portes, Noms(db, db.BlockTableId).Intersect(Portes))
    End Sub

    ' ---- Dialog_VBA_ouvrir_dossier ----

    <Fact>
    Public Sub VBA_configure_enregistre_le_plugin_puis_exporte_vers_le_classeur_macro()
        Dim Fic = Dessin("vba"), Fic2 = Dessin("vba2", {"Q1", "Q2", "F1", "Q3"})
        ' The macro folder sits in the plugin folder, and MODELE.xlsm in it is the macro workbook
        ' that the dialog lists.
        Dim Dossier_VBA = Path.Combine(Harness.Dossier, "$-VBA"), Plugin = Path.Combine(Harness.Dossier, "VBA.dranero")
        A_effacer.AddRange({Plugin, Dossier_VBA})
        Directory.CreateDirectory(Dossier_VBA)
        Using Wb As New ClosedXML.Excel.XLWorkbook
            Wb.AddWorksheet("BD1") : Wb.AddWorksheet("BD2")
            Wb.SaveAs(Path.Combine(Dossier_VBA, "MODELE.xlsm"))
        End Using
        P.SaveFileDialog_DRANERO.FileName = Plugin
        P.DWG1 = Ouvrir(Fic)
        ' Every file box the dialog opens is given the second drawing, so "open DWG2" loads Fic2.
        Avant_boite = Sub(b) Fichier_choisi(b, Fic2)
        Type_exe = Form_DRANERO_BrasaNix.Type_Execution_plugin.PARAMETRES
        Executer_ligne(Of Dialog_VBA_ouvrir_dossier)("",
        Sub(f)
            ' The block names are sorted, and the macro list comes after them. The check expects
            ' only MODELE.xlsm there.
            Assert.Equal({"DRANERO-ZONE", "ETIQ", "PORTE", "MODELE.xlsm"}, Elements(f.CheckedListBox_liste_bloc_DWG1.Items).OrderBy(Function(s) s).Concat(Elements(f.CheckedListBox_liste_MACRO.Items)))
            Cocher(f.CheckedListBox_liste_bloc_DWG1, "PORTE")
            f.CheckedListBox_liste_MACRO.SetItemChecked(0, True)
            f.CheckBox_utiliser_deuxieme_DWG.Checked = True
            Clic(f, "Button_Ouvrir_fichier_DWG2")
            Cocher(f.CheckedListBox_liste_bloc_DWG2, "PORTE")
            f.CheckBox_reimporter_DWG1.Checked = True
            f.CheckBox_save_dwg1.Checked = True
            Clic(f, "OK_Button")
            Clic_bureau(f, "Button_ouvrir")
        End Sub, "COO")
        Assert.Equal(Fic2, P.DWG2.Filename)
        ' The configuration is written back into row 0 and into the plugin file named through the
        ' main window's save dialog.
        Dim Save As String = P.DataGridView_Dev.Item(P.Column_Save.Index, 0).Value
        Assert.Contains("#MAC#MODELE.xlsm", File.ReadAllText(Plugin))
        ' Only the lines starting with #DWG or #MAC are checked: one per checked block of each
        ' drawing and one for the macro.
        Assert.Equal({"#DWG1#PORTE", "#DWG2#PORTE", "#MAC#MODELE.xlsm"}, Save.Split({vbCrLf}, StringSplitOptions.None).Where(Function(l) l.StartsWith("#DWG") OrElse l.StartsWith("#MAC")))

        Type_exe = Form_DRANERO_BrasaNix.Type_Execution_plugin.EXECUTER
        ' Save is Nothing, so the row keeps the configuration saved above and runs it.
        Assert.True(Executer_ligne(Of Dialog_VBA_ouvrir_dossier)(Nothing, Nothing, "OO"))
        ' The run still turns green, though its last box reports the macro as missing.
        Assert.Equal("Macro introuvable MACRO", Messages.Last)
        Using Wb As New ClosedXML.Excel.XLWorkbook(Path.ChangeExtension(Fic, ".xlsm"))
            ' Column 9 of each sheet, below the header, holds the model-space marks: P1 and P2
            ' from the first drawing, Q1 and Q2 from the second. The paper-space doors P3 and Q3
            ' are not there.
            Assert.Equal({"P1", "P2", "Q1", "Q2"}, {"BD1", "BD2"}.SelectMany(Function(s) Wb.Worksheet(s).Column(9).CellsUsed.Skip(1).Select(Function(c) c.GetString)))
        End Using
        Voir(P.DataGridView_BD1, "REPERE:P1,P2")
        P.DWG1 = Nothing : P.DWG2 = Nothing
        ' With no drawings open the run must fail, so the row does not turn green.
        Assert.False(Executer_ligne(Of Dialog_VBA_ouvrir_dossier)(Nothing, Nothing))
        Assert.Contains("ERREUR - Merci de sélectionner des attributs à exporter ( DWG 2 )", P.RichTextBox_Info_Commande_1.Text)
    End Sub

    ' ---- Dialog_Etude_electrique_USER ----

    ''' <summary>The comparison the dialog saves: PORTE of both drawings, REPERE as unique mark, DESIGNATION compared.</summary>
    Private Shared ReadOnly Comparaison As String = String.Join(vbCrLf, "V0.1", "Portes", "2", "#DWG1#PORTE", "#DWG2#PORTE",
        "#DATA-1#True", "#DATA-1#False", "#DATA-2#REPERE", "#DATA-2#DESIGNATION", "#DATA-3#REPERE", "#DATA-3#DESIGNATION")

    ''' <summary>Runs the saved comparison on DWG1 and, when asked for, a 2nd drawing of PORTE values v.</summary>
    Private Function Comparer(Action As Action(Of Dialog_Etude_electrique_USER), v() As String, Reponses As String) As String
        ' The first drawing uses Dessin's default values, and the second gets the values v given
        ' by the test.
        P.DWG1 = Ouvrir(Dessin("comp1"))
        Dim Fic2 = Dessin("comp2", v)
        Avant_boite = Sub(b) Fichier_choisi(b, Fic2)
        ' T is inferred from Action, and the saved comparison is written into row 0 before the
        ' run.
        Assert.True(Executer_ligne(Comparaison, Action, Reponses))
        Return Fic2
    End Function

    <Fact>
    Public Sub Comparaison_configure_et_enregistre_le_plugin()
        ' The second drawing differs in one mark (P9 for P1) and one designation ("Porte deux" for
        ' P2).
        Dim Fic2 = Dessin("etude2", {"P9", "P2|Porte deux", "E1", "P3"}), Plugin = Path.Combine(Harness.Dossier, "Comparaison.dranero")
        A_effacer.Add(Plugin)
        P.SaveFileDialog_DRANERO.FileName = Plugin
        P.DWG1 = Ouvrir(Dessin("etude1"))
        Avant_boite = Sub(b) Fichier_choisi(b, Fic2)
        Type_exe = Form_DRANERO_BrasaNix.Type_Execution_plugin.PARAMETRES
        Executer_ligne(Of Dialog_Etude_electrique_USER)("",
        Sub(f)
            Dim C = f.DataGridView_correspondance
            Cocher(f.CheckedListBox_liste_bloc_DWG1, "PORTE")
            Clic(f, "Button_actualiser_fichier_1", "Button_open_file_2")
            Cocher(f.CheckedListBox_liste_bloc_DWG2, "PORTE")
            Clic(f, "Button_importer_att_fichier_2")
            ' The grids list both drawings' doors side by side. Rows 0 and 1 come from the first
            ' drawing and rows 2 and 3 from the second.
            Voir(f.DataGridView_DWG1, "REPERE:P1,P2,,")
            Voir(f.DataGridView_DWG2, "REPERE:,,P9,P2")
            C.Rows.Clear()
            Clic(f, "Button_Ajouter_ligne", "Button_Ajouter_ligne")
            ' Each "row:column:attribute" makes a cell current and picks the attribute in that
            ' column's list. Column 1 uses the cable list and column 2 the verification list.
            For Each Choix In {"0:1:REPERE", "0:2:REPERE", "1:1:DESIGNATION", "1:2:DESIGNATION"}
                Dim s = Choix.Split(":"c), Liste = If(s(1) = "1", f.ListBox_carnet_cables, f.ListBox_vérification)
                C.CurrentCell = C.Item(CInt(s(1)), CInt(s(0)))
                Liste.SelectedItem = s(2)
            Next
            ' Row 0 (REPERE) forms the unique mark, and row 1 (DESIGNATION) is only compared.
            C.Item(0, 0).Value = True
            C.Item(0, 1).Value = False
            f.RichTextBox_commentaire.Text = "Portes"
            Clic(f, "Button_analyser_parametre")
            Assert.Equal(Drawing.Color.Green, f.Button_analyser_parametre.BackColor)
            Clic(f, "Button_save_as_plugin")
            ' The save-as writes the plugin file, which must be listed and selected before the
            ' plain save can overwrite it.
            Plugin_choisi("Comparaison")
            f.RichTextBox_commentaire.Text = "Portes du plan"
            Clic(f, "Button_save_plugin")
        End Sub, "COOONNO")
        ' Replace matches "Portes" case by case, so only the comment line changes and the
        ' "#DWG1#PORTE" lines stay.
        Assert.Equal(Comparaison.Replace("Portes", "Portes du plan"), P.DataGridView_Dev.Item(P.Column_Save.Index, 0).Value)
        Assert.Contains("Portes du plan", File.ReadAllText(Plugin))
    End Sub

    <Fact>
    Public Sub Comparaison_recharge_un_commentaire_sur_deux_lignes_et_une_seule_correspondance()
        Using f As New Dialog_Etude_electrique_USER
            ' The comment holds a bare line feed while the fields are split on carriage return
            ' plus line feed, so the two-line comment is read back as one field.
            f.Load_save(String.Join(vbCrLf, "V0.1", "Portes" & vbLf & "du plan", "1", "#DATA-1#True", "#DATA-2#REPERE", "#DATA-3#REPERE"))
            Assert.Equal("Portes" & vbLf & "du plan", f.RichTextBox_commentaire.Text)
            Voir(f.DataGridView_correspondance, "Column_attributs_DWG1:REPERE")
        End Using
    End Sub

    <Fact>
    Public Sub Comparaison_decoche_une_partie_du_repere_absente_du_tableau()
        P.DWG1 = Ouvrir(Dessin("comp1"))
        Using f As New Dialog_Etude_electrique_USER
            ' Two correspondence rows are checked as the mark, but ABSENT is not an attribute of
            ' the table.
            f.Load_save(String.Join(vbCrLf, "V0.1", "Portes", "2", "#DWG1#PORTE", "#DATA-1#True", "#DATA-1#True", "#DATA-2#REPERE", "#DATA-2#ABSENT", "#DATA-3#REPERE", "#DATA-3#ABSENT"))
            ' Since ABSENT is not in the table, the unique mark is built from REPERE alone, giving
            ' P1 and P2.
            Voir(f.DataGridView_DWG1, "DRANERO-REPERE_UNIQUE-DWG1:P1,P2")
            Assert.Equal(False, f.DataGridView_correspondance.Item(0, 1).Value)
        End Using
    End Sub

    <Fact>
    Public Sub Comparaison_verifie_corrige_dans_les_deux_sens_et_enregistre()
        Dim Fic2 = Comparer(
        Sub(f)
            Dim G1 = f.DataGridView_DWG1, G2 = f.DataGridView_DWG2
            Clic(f, "Button_open_file_2")
            ' Both doors differ in designation ("Porte P1" against "Porte un", "Porte P2" against
            ' "Porte deux"), so both rows are in error.
            Voir(G1, "REPERE:P1,P2", "DRANERO-VERIFICATIONS:Erreur,Erreur")
            Voir(G2, "DRANERO-VERIFICATIONS:Erreur,Erreur")
            Clic(f, "ToolStripButton4", "ToolStripButton1_Click_1", "ToolStripMenuItem_Verife_doublon", "ToolStripMenuItem_verifier_cable_identique")
            Choisir(G1, "DESIGNATION", 0)
            ' The first correction copies the second drawing's value into the first for the
            ' selected row. The second copies the other way, so row 0 takes "Porte un" and the
            ' second drawing takes "Porte P2".
            Clic(f, "ToolStripMenuItem_DWG1", "ToolStripButton3")
            Voir(G1, "DESIGNATION:Porte un,Porte P2", "DRANERO-VERIFICATIONS:Ok,Ok")
            Voir(G2, "DESIGNATION:Porte un,Porte P2")
            Clic(f, "ToolStripButton_save", "ToolStripButton5")
        End Sub, {"P1|Porte un", "P2|Porte deux", "E1", "P3"}, "COOOOOYYNN")
        ' The third and fourth boxes answer the duplicate check and the identical-cable check.
        Assert.Equal({"Aucun doublon trouvé", "Aucune différence trouvée"}, Messages.Skip(2).Take(2))
        Assert.Contains("DESIGNATION=Porte un", Attributs(Path.Combine(Dossier, "comp1.dwg")))
        Assert.Contains("DESIGNATION=Porte P2", Attributs(Fic2))
    End Sub

    <Fact>
    Public Sub Comparaison_verifie_plusieurs_fichiers_a_la_suite()
        Dim A = Dessin("lotA"), B = Dessin("lotB", {"P1", "P2|Porte deux", "E1", "P3"})
        P.DWG1 = Ouvrir(Dessin("lot"))
        ' Both paths go into the file box in quotes, as a multiple selection is typed.
        Avant_boite = Sub(bo) Fichier_choisi(bo, """" & A & """ """ & B & """")
        Assert.True(Executer_ligne(Of Dialog_Etude_electrique_USER)(Comparaison,
        Sub(f)
            ' With this option on, the first drawing is reread before each file is compared.
            f.ActualiserLeDWG1ÀChaqueOuvertureDeFichierToolStripMenuItem.Checked = True
            Clic(f, "OuvrirPlusieursFichiersToolStripMenuItem")
            ' The grid shows the last file's difference: B has "Porte deux" where the first
            ' drawing has "Porte P2".
            Voir(f.DataGridView_DWG2, "REPERE:P2")
            Clic(f, "ToolStripButton3", "ToolStripButton_verifier")
            Assert.Equal(0, f.DataGridView_DWG2.RowCount)
        End Sub, "COOOYNN"))
        ' Each file of the batch is reported on its own line in the main window.
        For Each Fichier In {A, B} : Assert.Contains("Fichier " & Fichier & " - OK", P.RichTextBox_Info_Commande_1.Text) : Next
        Assert.Contains("DESIGNATION=Porte P2", Attributs(B))
    End Sub

    <Fact>
    Public Sub Comparaison_nettoie_les_tableaux()
        Comparer(
        Sub(f)
            Dim G1 = f.DataGridView_DWG1, G2 = f.DataGridView_DWG2
            Clic(f, "Button_open_file_2")
            ' P1 has no match, since the second drawing's first door has no mark. P2 differs in
            ' designation, and the empty third row comes from the unmarked door.
            Voir(G1, "DRANERO-VERIFICATIONS:Introuvable,Erreur,")
            ' Worked through Inserer: "|Sans repère" gives an empty REPERE and the designation
            ' "Sans repère".
            Voir(G2, "DESIGNATION:,Porte deux,Sans repère")
            Clic(f, "ToolStrip_effacer_lignes_sans_reperes_DWG2")
            Assert.DoesNotContain("Sans repère", Colonne(G2, "DESIGNATION"))
            ' After removing rows without errors, only P2 is left on both sides.
            Clic(f, "ToolStripButton2", "ToolStripButton_supp_lignes_sans_erreurs_DWG2", "ToolStripButton6")
            Voir(G1, "REPERE:P2")
            Voir(G2, "REPERE:P2")
            Choisir(G1, "REPERE", 0)
            Clic(f, "SupprimerLesLignesSélectionnéesToolStripMenuItem", "ToolStripButton_effacer_tableau_verif")
            ' Deleting the selected row empties the first grid, and clearing the verification
            ' table removes the second grid's columns.
            Assert.Equal({0, 0}, {G1.RowCount, G2.ColumnCount})
        End Sub, {"|Sans repère", "P2|Porte deux", "E1", "P3"}, "COOONNN")
    End Sub

    ' ---- Dialog_Insertion_Bloc ----

    <Fact>
    Public Sub Insertion_bloc_aux_ancres_cochees_groupe_et_enregistre()
        Dim Fic = Dessin("inserer"), Ancre As String = Nothing
        P.DWG1 = Ouvrir(Fic)
        Assert.True(Executer_ligne(Of Dialog_Insertion_Bloc)("V0.1",
        Sub(f)
            Dim BD = f.DataGridView_BD1
            Assert.Equal({"DRANERO-ZONE", "ETIQ", "PORTE"}, Elements(f.ComboBox_liste_bloc_a_inserer.Items).OrderBy(Function(s) s))
            Clic(f, "ToolStripButton_info_bloc_dynamique")
            Assert.EndsWith("Erreur aucun bloc présent dans le tableur", f.RichTextBox_info_commande_2.Text)
            f.ComboBox_DWG.Text = "PORTE"
            f.TextBox_attribut_a_rechercher.Text = "ETI"
            f.TextBox_texte_rchercher.Text = "Salle"
            ' The handlers add rows for the PORTE block, for the "ETI" search and for texts
            ' holding "Salle", then add dynamic, group and description columns.
            Clic(f, "Button_ajouter_attribut", "Button_ajouter_attribut_rechercher", "Button_ajouter_texte", "ToolStripButton_info_bloc_dynamique",
                 "ToolStripButton_info_groupe", "ToolStripButton_description_bloc", "ToolStripButton_Tailes_colonne")
            Voir(BD, "DRANERO-NOM_BLOC:PORTE,PORTE,ETIQ,", "DRANERO-TYPE:ATTRIBUTS_MODEL,ATTRIBUTS_MODEL,ATTRIBUTS_MODEL,TEXTE", "Largeur:90,90,,",
                 "DRANERO-GROUPE:G1/#/,,G1/#/,", "Column_Nomenclature_Description_Visible:Porte battante,Porte battante,,")
            f.TextBox_attribut_a_rechercher.Text = ""
            ' With the search text cleared and the table emptied, the search adds every
            ' model-space block.
            Clic(f, "ToolStripButton_BD1_Effacer_tableau", "Button_ajouter_attribut_rechercher")
            Voir(BD, "DRANERO-NOM_BLOC:DRANERO-ZONE,ETIQ,PORTE,PORTE")
            Choisir(BD, "DRANERO-NOM_BLOC", 0)
            Clic(f, "SupprimerLesLignesSELECTIONNESToolStripMenuItem")
            Choisir(BD, "DRANERO-NOM_BLOC", 0)
            ' With nothing chosen to insert, the first Insert click gives the first of the two
            ' boxes checked after the run.
            Clic(f, "SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem", "Button_Check_ALL", "Button_uncheck_all", "Button_Inserer")
            Voir(BD, "REPERE:P1,P2")
            f.ComboBox_liste_bloc_a_inserer.Text = "ETIQ"
            ' ETIQ is now chosen, but every row was unchecked, so this click gives the second box.
            Clic(f, "Button_Inserer")
            Choisir(BD, "DRANERO-NOM_BLOC", 0)
            Clic(f, "CocherLesLignesAvecLaMêmeValeurToolStripMenuItem")
            Choisir(BD, "REPERE", 1)
            Clic(f, "DécocherLesLignesAvecLaMêmeValeurToolStripMenuItem")
            ' Checking rows with the same block name checks both doors. Unchecking from P2's mark
            ' leaves only P1 checked as the anchor.
            Voir(BD, "Column_CHECK:True,False")
            ' The anchor's handle is kept, since the group is expected to take it as its name.
            Ancre = BD.Item("DRANERO-HANDLE", 0).Value
            f.CheckBox_créer_groupe.Checked = True
            Clic(f, "Button_Inserer")
            ' This grid edit is made after the insertion and still reaches the saved file.
            BD.Item("REPERE", 1).Value = "P20"
        End Sub, "COOOY"))
        Assert.Equal({"Merci de sélectionner un bloc à insérer", "Merci de sélectionner des blocs, pour définir la position des nouveaux blocs"}, Messages.Take(2))
        Assert.Contains("REPERE=P20", Attributs(Fic))
        Using tr = P.DWG1.TransactionManager.StartTransaction()
            Dim Etiquettes = Entites(tr, P.DWG1).Where(Function(b) b.Name = "ETIQ").ToList, Groupe As Group = Nothing
            ' The first ETIQ is the original at X 5. The new one sits at the anchor door's X 0.
            Assert.Equal({5.0, 0.0}, Etiquettes.Select(Function(b) b.Position.X))
            For Each d As DBDictionaryEntry In CType(tr.GetObject(P.DWG1.GroupDictionaryId, OpenMode.ForRead), DBDictionary)
                ' Finds the group by name, since groups are keyed in the dictionary separately
                ' from their names.
                If CType(tr.GetObject(d.Value, OpenMode.ForRead), Group).Name = Ancre Then Groupe = tr.GetObject(d.Value, OpenMode.ForRead)
            Next
            ' The group holds the anchor door and the new label, in that order.
            Assert.Equal({Ancre, Etiquettes(1).Handle.ToString}, Groupe.GetAllEntityIds.Select(Function(id) id.Handle.ToString))
        End Using
    End Sub

    ' ---- Dialog_creation_maj_dossier ----

    <Fact>
    Public Sub Dossier_cartouches_correspondance_folios_sommaire_presentations_et_PDF()
        ' Title blocks FDP_PDG, FDP_FOLIO "Schéma" and "Bornier" (project, folio, revision attributes), contents, own title block.
        Dim Tags = ":NUMAFF:NOMCLIENT:NOMSERVICE:TITREAFFAIRE:STITREAFFAIRE:TITREPLAN:STITREPLAN:NUMPLAN:FOLIO:NBRF:INDICE:MODIFA:DATEA:NOMDESSA:NOMVERIFA:NOMAPRA:NOMFOLIO"
        ' Tags starts with a colon, so each title block gets every project attribute. Inserer
        ' gives NOMFOLIO the values "Schéma", "Bornier" and empty for the cover page.
        Dim Fic = Inserer(Fichier_blocs("dossier.dwg", {"FDP_PDG" & Tags, "FDP_FOLIO" & Tags, "DRANERO_SOMMAIRE:FOLIO_000:INDICE_000:FOLIO_001:INDICE_001:FOLIO_002:INDICE_002", "MON_CARTOUCHE:CLIENT:AFFAIRE"}),
                        "FDP_PDG:0:0:", "FDP_FOLIO:500:0:Schéma", "FDP_FOLIO:1000:0:Bornier", "DRANERO_SOMMAIRE:50:0:", "MON_CARTOUCHE:1500:0:")
        ' Every input box the dialog opens gets the name of the user's own title block.
        Avant_boite = Sub(b) Saisir(b, "MON_CARTOUCHE")
        Executer_plugin(Of Dialog_creation_maj_dossier)("Dossier - Mise à jour", {Fic},
        Sub(f)
            Dim C = f.DataGridView_Infos_Cartouches
            f.TabControl1.SelectedIndex = 1 ' behind the key-file check: the handlers are called directly
            ' The tab change is refused, so the tab stays at 0.
            Assert.Equal(0, f.TabControl1.SelectedIndex)
            f.OpenFileDialog_DWG.FileName = Fic
            Clic(f, "Button_Importer_mes_blocs_Cartouche")
            Voir(C, "Column_Attribut:CLIENT,AFFAIRE")
            C.Item("Column_Liste", 0).Value = "Nom du Client"
            C.Item("Column_Liste", 1).Value = "N° d' Affaire"
            Clic(f, "Button2")
            C.Rows.Clear()
            ' The grid is cleared and then refilled from the stored mapping, which shows that the
            ' mapping was saved.
            Clic(f, "Button_actu_info")
            Voir(C, "Column_Liste:Nom du Client,N° d' Affaire")
            f.TextBox_numero_affaire.Text = "AF-42"
            f.TextBox_nom_client.Text = "Client"
            f.DataGridView_Indice.Item("Column_Date", 0).Value = "01/02/2026"
            f.DataGridView_Indice.Item("Column_Description_Indice", 0).Value = "Création"
            Clic(f, "Button_Indice", "Button1")
            ' The folio tree lists the cover page and the two FDP_FOLIO blocks, numbered 000 to
            ' 002.
            Assert.Equal({"000 - Page de garde", "001 - Schéma", "002 - Bornier"}, Elements(f.TreeView_Folio.Nodes("Noeud_Folios").Nodes).Select(Function(n) n.Replace("TreeNode: Folio ", "")))
        End Sub, "COOOOO")
        Assert.StartsWith("Vous pouvez contacter", Messages(1))
        Assert.Contains("MON_CARTOUCHE", File.ReadAllText(Path.Combine(Harness.Dossier, "Dossier - Mise à jour-VAR.VARPLS")))
        Assert.Contains("Plugin exécuté : Enregistrer le DWG", P.RichTextBox_Info_Commande_1.Text)
        Dim Valeurs = String.Join("|", Attributs(Fic))
        For Each a In {"NUMAFF=AF-42", "NOMCLIENT=Client", "MODIFA=Création", "DATEA=01/02/2026", "NBRF=2", "INDICE=A"}
            ' Three title blocks carry each attribute, and sorting puts equal strings together. So
            ' the value must appear three times in a row. NBRF=2 counts the two folios after the
            ' cover page.
            Assert.Contains(String.Join("|", Enumerable.Repeat(a, 3)), Valeurs)
        Next
        ' The user's title block takes the mapped values, and the contents block takes one folio
        ' name and index per page.
        For Each a In {"AFFAIRE=AF-42", "CLIENT=Client", "FOLIO=1", "FOLIO=2", "FOLIO_000=Page de garde", "FOLIO_001=Schéma", "FOLIO_002=Bornier", "INDICE_002=A"}
            Assert.Contains(a, Valeurs)
        Next
        Dim Presentations As New List(Of String), db = Ouvrir(Fic)
        Using tr = db.TransactionManager.StartTransaction()
            For Each d As DBDictionaryEntry In CType(tr.GetObject(db.LayoutDictionaryId, OpenMode.ForRead), DBDictionary) : Presentations.Add(d.Key) : Next
        End Using
        ' One layout per folio is added after Model.
        Assert.Equal({"Model", "Folio 0", "Folio 1", "Folio 2"}, Presentations)
        Assert.True(File.Exists(Path.ChangeExtension(Fic, ".pdf")))
    End Sub

    ' ---- Dialog_QR_CODE ----

    <Fact>
    Public Sub QR_code_image_en_DWG_de_blocs_PIXEL()
        Dim Fic = Path.Combine(Dossier, "qr.dwg"), Image As New Drawing.Bitmap(3, 2)
        ' Black where x + y is 0 or 3, that is, at pixels (0,0) and (2,1) of a 3 by 2 image.
        For x = 0 To 2 : For y = 0 To 1 : Image.SetPixel(x, y, If(x + y = 0 Or x + y = 3, Drawing.Color.Black, Drawing.Color.White)) : Next : Next
        ' xunit shadow-copies the program without the files shipped beside it: the template goes where the program looks.
        Dim Modele = Path.Combine(Path.GetDirectoryName(GetType(Dialog_QR_CODE).Assembly.Location), "QRCODE.DWG")
        If Not File.Exists(Modele) Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "QRCODE.DWG"), Modele)
        Executer_plugin(Of Dialog_QR_CODE)("Créer un QR code DWG", {Fichier_blocs("plan.dwg", {})},
        Sub(f)
            f.SaveFileDialog_DWG.FileName = Fic
            Clipboard.Clear()
            ' With the clipboard empty there is no image, so creating the drawing writes no file.
            Clic(f, "Button1", "Button2")
            Assert.False(File.Exists(Fic))
            ' Mono's clipboard gives back no image (not even one set in-process): the image a paste gives is set directly.
            f.PictureBox_chantier.Image = Image
            ' The drawing is written before the handler fails at handing it to the desktop.
            Clic_bureau(f, "Button2")
            Clic(f, "OK_Button")
        End Sub, "OOO")
        Assert.Contains("Plugin exécuté : Créer un QRcode DWG", P.RichTextBox_Info_Commande_1.Text)
        Dim db = Ouvrir(Fic)
        Using tr = db.TransactionManager.StartTransaction()
            ' Image rows count downward and drawing Y counts upward, so pixel (0,0) becomes a
            ' block at (0,1) and pixel (2,1) one at (2,0) on a 2-row image.
            Assert.Equal({"PIXEL 0,1", "PIXEL 2,0"}, Entites(tr, db).Select(Function(b) b.Name & " " & b.Position.X & "," & b.Position.Y))
        End Using
    End Sub

    ' ---- Dialog_Nomenclature_USER, opened by Dialog_Nomenclature ----

    ''' <summary>DWG1 := the drawing of Dessin, its model-space blocks in BD1 (as the import functions fill it), and row 0 :=
    ''' the Dialog_Nomenclature grouping BD1 by block name, with the given Excel and DWG templates.</summary>
    Private Sub Nomenclature(Nom As String, Optional Modele_excel As String = "", Optional Modele_DWG As String = "")
        P.DWG1 = Ouvrir(Dessin(Nom))
        ' The flag is held only during the import and is cleared before the dialog runs.
        P.Bool_en_cours_d_importation = True
        Using My_Class_Attributs As New Class_Attributs
            For Each Bloc In {"PORTE", "ETIQ", "DRANERO-ZONE"}
                ' Only model-space blocks are imported, so the nomenclature counts two doors, not
                ' three.
                My_Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(P.DataGridView_BD1, P.DWG1, Bloc, "DWG 1", "")
            Next
        End Using
        P.Bool_en_cours_d_importation = False
        ' The last two fields name the Excel and DWG templates, and they stay empty unless a test
        ' passes them.
        Ligne("Nomenclature", "Dialog_Nomenclature", String.Join(vbCrLf, "V0.1", "BD 1", "DWG 1", "DRANERO-NOM_BLOC", "", "", "False", "False", Modele_excel, Modele_DWG))
    End Sub

    <Fact>
    Public Sub Nomenclature_regeneree_organisee_et_enregistree()
        Nomenclature("nomenclature")
        ' Every input box, such as the name asked for a new column, gets "Marque".
        Avant_boite = Sub(b) Saisir(b, "Marque")
        Assert.True(Executer_ligne(Of Dialog_Nomenclature_USER)(Nothing,
        Sub(f)
            Dim N = f.DataGridView_Nomenclature, Choix = f.CheckedListBox_attributs_choix
            Voir(N, "Column_Nom_Bloc:PORTE,ETIQ,DRANERO-ZONE", "Column_QUANTITE:2,1,1")
            Cocher(Choix, "REPERE")
            Choix.SelectedItem = "REPERE"
            ' Checking REPERE splits the door line by mark, giving one line for P1 and one for P2.
            Voir(N, "Column_Nom_Bloc_Visible:PORTE# P1 #,PORTE# P2 #,ETIQ,DRANERO-ZONE")
            f.CheckedListBox_add_quantite.SelectedItem = "REPERE"
            Assert.Equal(0, f.CheckedListBox_add_quantite.CheckedItems.Count)
            ' Unchecking REPERE and refreshing merges the doors back into one line.
            Choix.SetItemChecked(Choix.SelectedIndex, False)
            Clic(f, "ToolStripButton_actu_tableau")
            Choisir(N, "Column_Nom_Bloc_Visible", 0)
            ' Adding the same column twice makes the second attempt give the duplicate-column box
            ' checked after the run.
            Clic(f, "ToolStripButton_Nomenclature_DOWN", "AjouterUneColonneToolStripMenuItem", "AjouterUneColonneToolStripMenuItem", "ToolStripButton_tailles_colonnes")
            Voir(N, "Column_Nom_Bloc_Visible:ETIQ,PORTE,DRANERO-ZONE")
            Choisir(N, "A_DRANERO_MARQUE", 1)
            N.CurrentCell.Value = "Acme"
            Clic(f, "CopierToolStripMenuItem2")
            Choisir(N, "A_DRANERO_MARQUE", 2)
            Clic(f, "CollerToolStripMenuItem2")
            Voir(N, "A_DRANERO_MARQUE:,Acme,Acme")
            Choisir(N, "Column_Nomenclature_Description_Visible", 2)
            ' A key press of character 24 on the selected description cell, sent straight to the
            ' grid's handler.
            Appel(f, "DataGridView_Nomenclature_KeyPress", New KeyPressEventArgs(ChrW(24)))
            Clic(f, "ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description", "EnregistrerToolStripButton")
            ' The zone, which has no description, is removed before the save.
            Voir(N, "Column_Nom_Bloc:ETIQ,PORTE")
            Assert.Contains("sauvegardé", f.RichTextBox_info_commande_2.Text)
        End Sub, "COOOOYN"))
        Assert.Equal("Colonne déja présente dans votre tableau", Messages(3))
    End Sub

    <Fact>
    Public Sub Nomenclature_images_enrichissement_et_exports()
        ' The outputs are, in order: the Excel list, the raw Excel export, the legend drawing, the
        ' list drawing and the document drawing.
        Dim Modele_excel = Path.Combine(Dossier, "modele.xlsx"), Sorties = {"liste.xlsx", "brut.xlsx", "legende.dwg", "liste.dwg", "dossier.dwg"}.Select(Function(n) Path.Combine(Dossier, n)).ToArray
        Using Wb As New ClosedXML.Excel.XLWorkbook
            Wb.AddWorksheet("Nomenclature")
            Wb.SaveAs(Modele_excel)
        End Using
        Nomenclature("exports", Modele_excel, Fichier_blocs("modele.dwg", {"DRANERO_Nomenclature_Titre", "DRANERO_Legende_Titre", "DRANERO_Nomenclature_Description:DESCRIPTION-LIGNE1:QUANTITE:NOM_BLOC", "DRANERO_Legende_Description:DESCRIPTION-LIGNE1:NOM_BLOC"}))
        Plugin_choisi("Nomenclature")
        ' The model plugins shipped beside the program, as its first start copies them into the plugin folder.
        Dim Modele_dossier = Path.Combine(Harness.Dossier, "$-FICHIERS", "MODEL-Dossier-Nomenclature.dwg")
        A_effacer.Add(Modele_dossier)
        Directory.CreateDirectory(Path.GetDirectoryName(Modele_dossier))
        ' The copy overwrites any template already there, and the template is listed for deletion.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MyPlugins-MODEL", "$-FICHIERS", "MODEL-Dossier-Nomenclature.dwg"), Modele_dossier, True)
        ' The raw export and its reimport go through the main window's dialogs, so both point at
        ' the same workbook.
        P.SaveFileDialog_Excel_XLSX.FileName = Sorties(1)
        P.OpenFileDialog_Excel_XLSX.FileName = Sorties(1)
        Assert.True(Executer_ligne(Of Dialog_Nomenclature_USER)(Nothing,
        Sub(f)
            Dim N = f.DataGridView_Nomenclature
            Clic(f, "ToolStripButton_additionner_att", "ToolStripButton_importer_info_groupe")
            Assert.Equal({"Largeur", "DRANERO-GROUPE"}, Elements(f.CheckedListBox_attributs_choix.Items).Intersect({"Largeur", "DRANERO-GROUPE"}))
            Clic(f, "ToolStripButton_creer_image")
            ' Images are written to a folder beside the drawing, one per block name.
            Assert.True(File.Exists(Path.Combine(Dossier, "_DRANERO_Images", "PORTE.jpg")))
            Assert.True(f.Column_IMAGE.Visible)
            Clic(f, "MasquerImageToolStripMenuItem", "ToolStripButton_aff_image", "MasquerImageToolStripMenuItem")
            Assert.False(f.Column_IMAGE.Visible)
            f.SaveFileDialog_Excel.FileName = Sorties(0)
            Clic(f, "ToolStripMenuItem_export_exel")
            Clic_bureau(f, "ExporterVersExcelBRUTToolStripMenuItem")
            Clic(f, "ImportExcelToolStripMenuItem")
            Voir(N, "Column_Nom_Bloc:PORTE,ETIQ,DRANERO-ZONE")
            For Each Sortie In {"2:ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende", "3:ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature", "4:CréerDocumentDWGToolStripMenuItem"}
                f.SaveFileDialog_DWG.FileName = Sorties(CInt(Sortie.Split(":"c)(0)))
                Clic_bureau(f, Sortie.Split(":"c)(1))
            Next
            ' Each block name loses its last character, so PORTE becomes PORT.
            Clic(f, "OptionChaqueBlocÀUnNomExemplePCA0S01O4NYPPLANCALNOVAToolStripMenuItem")
            Voir(N, "Column_Nom_Bloc:PORT,ETI,DRANERO-ZON")
        End Sub, "CYOOOOYOYOOOON"))
        ' The dialog reports the export's last step, handing the workbook to the desktop, as a failure.
        Assert.StartsWith("Erreur lors de la création du fichier excel", Messages(3))
        Using Wb As New ClosedXML.Excel.XLWorkbook(Sorties(0))
            ' Row 11 of the list sheet holds the door line: its name in column 1 and its quantity
            ' of 2 in column 5.
            Assert.Equal({"PORTE", "", "", "", "2"}, Enumerable.Range(1, 5).Select(Function(c) Wb.Worksheets.First.Cell(11, c).GetString))
        End Using
        Using Wb As New ClosedXML.Excel.XLWorkbook(Sorties(1))
            Assert.Equal("ETIQ", Wb.Worksheet("BD_DRANERO").Cell(3, 1).GetString)
        End Using
        ' The legend and list drawings both hold the first legend block.
        For Each Sortie In Sorties.Skip(2).Take(2)
            Dim db = Ouvrir(Sortie)
            Assert.Contains("DRANERO_NOMENCLATURE_LEGENDE_1", Noms(db, db.BlockTableId))
        Next
        ' The document drawing holds the door's name and quantity as attributes.
        Assert.Equal({"NOM_BLOC=PORTE", "QUANTITE=2"}, Attributs(Sorties(4)).Intersect({"NOM_BLOC=PORTE", "QUANTITE=2"}))
    End Sub
End Class
