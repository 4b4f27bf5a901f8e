' Writes status lines to the form's log pane and runs the selected plugin function, either over
' each listed drawing file or once without drawings. Maj_texte_information_logiciel colours each
' line and switches to a light dot mode once the pane grows too large; the execution methods turn
' full display back on when they finish. The Load handler first requires the login dialog and the
' DRANERO.ini file, then activates the drawing library and fills the plugin lists. Before a run,
' Save_variable copies the user variables aside; then every DataGridView_Dev row goes to
' Liste_BD_plugin_a_executer for each opened drawing. The bool_red flag lasts across log calls, so
' the closing summary turns red once any red line has been written.
Option Explicit On
Imports System.Net.NetworkInformation
Imports Teigha.DatabaseServices
Imports System.IO
Partial Public Class Form_DRANERO_BrasaNix
   Inherits Form

   ''' <summary>
   ''' Appends one line to the log pane in the requested colour. When display is switched off
   ''' through the menu item, it only shows a short run of dots instead.
   ''' </summary>
   Sub Maj_texte_information_logiciel(ByVal Str_texte_a_ajouter As String, Optional ByVal Type_Couleur As Type_Couleur_texte = Type_Couleur_texte.Noir)

      If NePasAfficherLToolStripMenuItem.Checked = False Then 'gestion de l'erreur Short of memory due to doing too much painting....

      ' Once set here, bool_red stays True, because this method never clears it. Every later
      ' A_DEFINIR line then comes out red.
      If Type_Couleur = Type_Couleur_texte.Rouge Then bool_red = True

      ' A_DEFINIR is resolved at call time: red if any red line has been logged since bool_red was
      ' last cleared, otherwise green.
      If Type_Couleur = Type_Couleur_texte.A_DEFINIR Then
         If bool_red = True Then Type_Couleur = Type_Couleur_texte.Rouge Else Type_Couleur = Type_Couleur_texte.Vert
      End If

      ' RichTextBox_Externe takes priority whenever it is set; the form's own pane is used only
      ' when it is Nothing.
      If IsNothing(RichTextBox_Externe) = True Then


         ' The length before the append is where the new line starts; everything appended after it
         ' (the line break and the text) is selected. Example: 10 characters plus "abc" selects
         ' positions 10 to 13.
         Dim Long_caractere_max As Integer
         Long_caractere_max = RichTextBox_Info_Commande_1.Text.Length
         RichTextBox_Info_Commande_1.AppendText(vbNewLine & Str_texte_a_ajouter)

         RichTextBox_Info_Commande_1.SelectionStart = Long_caractere_max
         RichTextBox_Info_Commande_1.SelectionLength = RichTextBox_Info_Commande_1.TextLength - Long_caractere_max
         ' The check uses the length before this append. The current line is still coloured, and
         ' only later calls switch to the dot branch.
         If Long_caractere_max > 400000 Then NePasAfficherLToolStripMenuItem.Checked = True

         If Type_Couleur = Type_Couleur_texte.Noir Then RichTextBox_Info_Commande_1.SelectionColor = Color.Black
         If Type_Couleur = Type_Couleur_texte.Rouge Then RichTextBox_Info_Commande_1.SelectionColor = Color.Red
         If Type_Couleur = Type_Couleur_texte.Vert Then RichTextBox_Info_Commande_1.SelectionColor = Color.Green

         ' Moving the caret to the end before ScrollToCaret keeps the newest line in view.
         RichTextBox_Info_Commande_1.SelectionStart = RichTextBox_Info_Commande_1.TextLength
         RichTextBox_Info_Commande_1.ScrollToCaret()

      Else
         ' Same append, select, colour and scroll sequence as above, applied to the external pane.
         Dim Long_caractere_max As Integer
         Long_caractere_max = RichTextBox_Externe.Text.Length
         RichTextBox_Externe.AppendText(vbNewLine & Str_texte_a_ajouter)

         RichTextBox_Externe.SelectionStart = Long_caractere_max
         RichTextBox_Externe.SelectionLength = RichTextBox_Externe.TextLength - Long_caractere_max
         If Long_caractere_max > 400000 Then NePasAfficherLToolStripMenuItem.Checked = True

         If Type_Couleur = Type_Couleur_texte.Noir Then RichTextBox_Externe.SelectionColor = Color.Black
         If Type_Couleur = Type_Couleur_texte.Rouge Then RichTextBox_Externe.SelectionColor = Color.Red
         If Type_Couleur = Type_Couleur_texte.Vert Then RichTextBox_Externe.SelectionColor = Color.Green

         RichTextBox_Externe.SelectionStart = RichTextBox_Externe.TextLength
         RichTextBox_Externe.ScrollToCaret()
      End If

   Else
      ' In dot mode each call adds "..." until the pane holds more than 100 characters, then it is
      ' emptied. Example: from empty, 34 calls reach 102 characters and the 35th call clears it.
      If IsNothing(RichTextBox_Externe) = True Then
         If RichTextBox_Info_Commande_1.TextLength > 100 Then
            RichTextBox_Info_Commande_1.Text = ""
         Else
            RichTextBox_Info_Commande_1.Text = RichTextBox_Info_Commande_1.Text & "..."
            Dim test As String
            test = RichTextBox_Info_Commande_1.TextLength
            If -(RichTextBox_Info_Commande_1.TextLength > 0) < 3 Then
               RichTextBox_Info_Commande_1.ScrollToCaret()
            Else
               If -(RichTextBox_Info_Commande_1.TextLength > 50) < 60 Then
                  RichTextBox_Info_Commande_1.ScrollToCaret()
               End If
            End If

         End If
      Else
         If RichTextBox_Externe.TextLength > 100 Then
            RichTextBox_Externe.Text = ""
         Else
            RichTextBox_Externe.Text = RichTextBox_Externe.Text & "..."
            Dim test As String
            test = RichTextBox_Externe.TextLength
            If -(RichTextBox_Externe.TextLength > 0) < 3 Then
               RichTextBox_Externe.ScrollToCaret()
            Else
               If -(RichTextBox_Externe.TextLength > 50) < 60 Then
                  RichTextBox_Externe.ScrollToCaret()
               End If
            End If

         End If
      End If
   End If

   End Sub

   ''' <summary>
   ''' Expands #NAME# tokens in the text, first from the variables grid and then from the built-in
   ''' DRANERO tokens, and returns the result.
   ''' </summary>
   Function Str_Convertir_texte_en_variable(ByVal Str_Texte As String) As String
      Str_Convertir_texte_en_variable = Str_Texte
      ' The loop stops one row short of the end, so the grid's last row is never used as a
      ' variable.
      For i = 0 To DataGridView_les_variables.Rows.Count - 2
         If DataGridView_les_variables.Item("Column_Variables", i).Value <> Nothing Then
            ' The token is the variable name with its spaces removed and upper-cased, for example
            ' "my var" gives #MYVAR#. String.Replace is case-sensitive, so the text must use the
            ' upper-case form.
            Str_Convertir_texte_en_variable = Str_Convertir_texte_en_variable.Replace("#" & DataGridView_les_variables.Item("Column_Variables", i).Value.Replace(" ", "").ToUpper & "#", DataGridView_les_variables.Item("Column_Valeur", i).Value)
         End If
      Next
      Dim Class_Ini As New Class_Fichier_Ini

      ' The built-in tokens are replaced after the user variables, so a user value that contains
      ' #DRANERO-PATH-PLUGINS# is expanded as well.
      Str_Convertir_texte_en_variable = Str_Convertir_texte_en_variable.Replace("#DRANERO-PATH-PLUGINS#", Class_Ini.Path_Myplugin)

      Dim Strtexte As String
      Strtexte = ""
      ' Uses the first BD1 column whose name does not contain "DRANERO". If there is no such
      ' column the token becomes an empty string.
      For i = 0 To DataGridView_BD1.Columns.Count - 1
         If Not DataGridView_BD1.Columns(i).Name.Contains("DRANERO") Then
            Strtexte = DataGridView_BD1.Columns(i).Name
            Exit For
         End If
      Next
      Str_Convertir_texte_en_variable = Str_Convertir_texte_en_variable.Replace("#DRANERO-FIRST-COLONNE-BD1#", Strtexte)
   End Function

   ''' <summary>
   ''' Writes the host and domain name to the console, followed by each network interface's
   ''' description, type and physical address.
   ''' </summary>
   Private Sub Gestion_Licence()

      Dim computerProperties As IPGlobalProperties = IPGlobalProperties.GetIPGlobalProperties()
      Dim nics() As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces()
      Console.WriteLine("Interface information for {0}.{1}     ",
      computerProperties.HostName, computerProperties.DomainName)

      ' With no interfaces, only the header and a notice are written.
      If nics Is Nothing OrElse nics.Length < 1 Then
         Console.WriteLine("  No network interfaces found.")
         Return
      End If

      Console.WriteLine("  Number of interfaces .................... : {0}", nics.Length)

      Dim adapter As NetworkInterface
      For Each adapter In nics
         Dim properties As IPInterfaceProperties = adapter.GetIPProperties()
         Console.WriteLine()
         Console.WriteLine(adapter.Description)
         Console.WriteLine(String.Empty.PadLeft(adapter.Description.Length, "="C))
         Console.WriteLine("  Interface type .......................... : {0}", adapter.NetworkInterfaceType)
         Console.Write("  Physical address ........................ : ")
         Dim address As PhysicalAddress = adapter.GetPhysicalAddress()
         Dim bytes() As Byte = address.GetAddressBytes()
         ' Each address byte is written as two hex digits with dashes between them, for example
         ' bytes 0A and 1B give "0A-1B".
         For i = 0 To bytes.Length - 1
            Console.Write("{0}", bytes(i).ToString("X2"))
            If i <> bytes.Length - 1 Then
               Console.Write("-")
            End If
         Next
         Console.WriteLine()
      Next

   End Sub

   ''' <summary>
   ''' Startup: login, configuration check, drawing library activation, function folder setup,
   ''' plugin listing and the one-time install offer.
   ''' </summary>
   Private Sub Form_DRANERO_BrasaNix_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      Dim Form As New Dialog_Connexion
      ' Any result other than OK from the login dialog closes the form before anything else is
      ' loaded.
      If Form.ShowDialog <> Windows.Forms.DialogResult.OK Then Me.Close() : Exit Sub
      Dim Class_Ini As New Class_Fichier_Ini

      If Not File.Exists(Class_Ini.Path_Myplugin_DRANERO_INI & "DRANERO.ini") Then
         MsgBox("Le fichier DRANERO.ini est introuvable, merci de prendre contact avec DRANERO-BrasaNix" & Class_Ini.Path_Myplugin_DRANERO_INI & "DRANERO.ini", MsgBoxStyle.Critical, "DRANERO-BrasaNix")
         Me.Close()
      Else

         ' Activation is done before the Services object is created, and no drawing is opened
         ' until both exist.
         Teigha.Runtime.Services.odActivate("<ODA_ACTIVATION_USER_INFO>", "<ODA_ACTIVATION_KEY>")

         services = New Teigha.Runtime.Services

         ' Ten empty rows are prepared in DataGridView_Dev so plugin entries can be dropped onto
         ' them.
         DataGridView_Dev.Rows.Add(10)

         Label_mon_dossier.Text = Class_Ini.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "MON_DOSSIER", Class_Ini.Path_Myplugin_DRANERO_INI & "DRANERO.ini")
         ' For one specific configured folder the setting is kept only if a particular key file
         ' exists. Otherwise it is treated as unset and the user is asked for a folder.
         If Label_mon_dossier.Text = "E:\OneDrive - DRANERO BRASANIX\13 - Mes fonctions" Then
            If Not File.Exists("E:\INFO-DRANERO-ORDI.KEY") Then Label_mon_dossier.Text = ""
         End If

         ' With no function folder, the user picks one and the model plugin folder is copied into
         ' it, overwriting files of the same name.
         If Label_mon_dossier.Text = "" Then
            MsgBox("Merci de définir l'adresse de votre dossier fonction", MsgBoxStyle.Information, "DRANERO-BrasaNix")
            Definir_dossier_fonction()
            My.Computer.FileSystem.CopyDirectory(Class_Ini.Path_Myplugin_MODEL_PLUGIN, Label_mon_dossier.Text, True)

         End If


         Using class_ini_Fonction As New Class_Outils
            class_ini_Fonction.Lister_les_Plugins_DEV(DataGridView_traitement_a_effectuer, TreeView_Path)
         End Using
         ' A temporary Form_Les_Fonctions builds the function list and fills the Column_Fct combo
         ' column, then is disposed.
         Dim Form_dranero_fonction As New Form_Les_Fonctions
         Form_dranero_fonction.Creer_fonction()
         Form_dranero_fonction.Completer_combobox_fonction(Column_Fct)
         Form_dranero_fonction.Dispose()

         Dim Class_Ini2 As New Class_Fichier_Ini
         Button_variable_PATH.Text = "#DRANERO-PATH-PLUGINS#  - Adresse du dossier plugin exemple : " & Class_Ini2.Path_Myplugin()
         ' The USB timer starts only when bool_KEY_USB was already set before Load.
         If bool_KEY_USB = True Then Timer_USB.Start()
         'gestion du fichier d'installation
         Try
            ' The missing DRANERO-INSTALL.ini marks a first start. The marker is written whether
            ' the user accepts or cancels, so the offer appears only once. The plugin list is
            ' reloaded to include any copied folders.
            If Not File.Exists(Class_Ini.Path_Myplugin_DRANERO_INI & "DRANERO-INSTALL.ini") Then
               If MsgBox("Souhaitez vous installer les nouveaux plugins ?", MsgBoxStyle.OkCancel, "DRANERO-BrasaNix") = MsgBoxResult.Ok Then
                  My.Computer.FileSystem.CopyDirectory(Class_Ini.Path_Myplugin_MODEL_PLUGIN, Label_mon_dossier.Text, True)
               End If


               My.Computer.FileSystem.CopyFile(Class_Ini.Path_Myplugin_MODEL_PLUGIN & "DRANERO.ini", Class_Ini.Path_Myplugin_DRANERO_INI & "DRANERO-INSTALL.ini", True)
               Using class_ini_Fonction As New Class_Outils
                  class_ini_Fonction.Lister_les_Plugins_DEV(DataGridView_traitement_a_effectuer, TreeView_Path)
               End Using
            End If
         Catch
            ' If anything in the install step throws, the marker is still written and the list
            ' reloaded, so the offer is not repeated on the next start.
            My.Computer.FileSystem.CopyFile(Class_Ini.Path_Myplugin_MODEL_PLUGIN & "DRANERO.ini", Class_Ini.Path_Myplugin_DRANERO_INI & "DRANERO-INSTALL.ini", True)
            Using class_ini_Fonction As New Class_Outils
               class_ini_Fonction.Lister_les_Plugins_DEV(DataGridView_traitement_a_effectuer, TreeView_Path)
            End Using
         End Try

         ' Index 0 requires the save combo box to hold at least one item.
         ToolStripComboBox_Save.SelectedIndex = 0

      End If

   End Sub
   ''' <summary>
   ''' Moves files from the "Service References" folder next to the running assembly up into the
   ''' assembly's own folder.
   ''' </summary>
   Private Sub Restaurer_fonction()
      Dim strPATH_TEMP_AND_NAME_FILE As String = System.Reflection.Assembly.GetExecutingAssembly().Location.ToString
      Dim strPATH_TEMP As String = strPATH_TEMP_AND_NAME_FILE.Substring(0, strPATH_TEMP_AND_NAME_FILE.LastIndexOf("\") + 1)
      Dim Path_Plugin_2022 As String = strPATH_TEMP & "Service References"

      ' The move happens only when a specific marker file is present in that folder.
      If File.Exists(Path_Plugin_2022 & "\WinBitmap_4.02_11.txv") Then

         Dim DI As IO.DirectoryInfo
         Dim FI As IO.FileInfo
         DI = New IO.DirectoryInfo(Path_Plugin_2022)
         For Each FI In DI.GetFiles
            Try
               My.Computer.FileSystem.CopyFile(FI.FullName, strPATH_TEMP & FI.Name, True)
            Catch
               ' A file that fails to copy is skipped and left in place; a failed delete is
               ' ignored, so the file stays in both folders.
               Continue For
            End Try
            Try
               My.Computer.FileSystem.DeleteFile(FI.FullName)
            Catch
            End Try
         Next
      End If


   End Sub

   Private Sub treeView_Outils_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
      e.Effect = DragDropEffects.Move
   End Sub

   Private Sub treeView_Outils_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
      e.Effect = e.AllowedEffect
   End Sub

   ''' <summary>
   ''' Starts a move drag that carries the dragged tree item itself.
   ''' </summary>
   Private Sub treeView_Outils_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs)
      Me.DoDragDrop(e.Item, DragDropEffects.Move)
   End Sub

   ''' <summary>
   ''' The drop target only advertises Copy, whatever the source allows.
   ''' </summary>
   Private Sub DataGridView_Dev_DragEnter(sender As Object, e As DragEventArgs) Handles DataGridView_Dev.DragEnter
      e.Effect = DragDropEffects.Copy
   End Sub

   ''' <summary>
   ''' Fills one DataGridView_Dev row from a dropped DataObject whose FileDrop payload is an array
   ''' of marker, function name and node.
   ''' </summary>
   Private Sub DataGridView_Dev_DragDrop(sender As Object, e As DragEventArgs) Handles DataGridView_Dev.DragDrop
      ' Every failing statement in this handler is skipped silently, including the TreeView casts
      ' of a grid sender.
      On Error Resume Next

      Dim pSource As Point
      Dim pTarget As Point
      pTarget = CType(sender, DataGridView).PointToClient(New Point(e.X, e.Y))

      Dim targetRowIndex As Integer

      ' A drop outside any row gives RowIndex -1, so the writes below fail and are skipped under
      ' On Error Resume Next.
      targetRowIndex = CType(sender, DataGridView).HitTest(pTarget.X, pTarget.Y).RowIndex

      pSource = CType((sender), TreeView).PointToClient(New Point(e.X, e.Y))
      Dim droppedNode As TreeNode
      droppedNode = CType(sender, TreeView).GetNodeAt(pSource)
      Dim test As Object
      test = e.Data

      Dim fileName As String
      fileName = e.Data.GetType.ToString
      If fileName = "System.Windows.Forms.DataObject" Then
         Dim filePath As Object = e.Data.GetData("FileDrop")
         Dim arrFiles As Object() = DirectCast(e.Data.GetData("FileDrop"), Object())

         ' Only payloads whose first element is "1" are accepted: element 1 goes to the function
         ' column, element 2 to the node column, and the saved parameter name is cleared.
         If arrFiles(0) = "1" Then
            DataGridView_Dev.Item(Column_Fct.Index, targetRowIndex).Value = arrFiles(1)
            DataGridView_Dev.Item(Column_Noeud.Index, targetRowIndex).Value = arrFiles(2)
            DataGridView_Dev.Item(Column_Save.Index, targetRowIndex).Value = ""
         End If
      End If
   End Sub


   ''' <summary>
   ''' Runs the plugin in row Int_row_a_executer of the processing grid over every drawing in
   ''' DataGridView_DWG_1. When that grid has no rows, it falls back to a drawing-free run.
   ''' </summary>
   Private Sub Executer_fonction_depuis_DATAGRIDVIEW_TRAITEMENT_A_EFFECTUER(ByVal Int_row_a_executer As Integer)


      ' The condition is true exactly when DataGridView_DWG_1 has at least one row.
      If -1 < DataGridView_DWG_1.Rows.Count - 1 Then

         DataGridView_BD2.Columns.Clear()
         DataGridView_BD1.Columns.Clear()
         DataGridView_BD2.Rows.Clear()
         DataGridView_BD1.Rows.Clear()
         RESET_texte_information_logiciel()
         Maj_texte_information_logiciel("")
         Maj_texte_information_logiciel("")
         Maj_texte_information_logiciel("//////////////////////  Execution //////////////////////")

         ' Saving the variable values first lets Reset_variable bring them back after plugins
         ' change them.
         Save_variable()

         For i = 0 To DataGridView_DWG_1.Rows.Count - 1
            Dim Class_Ini As New Class_Fichier_Ini
            Dim Str_name_exec As String
            ' The same selected row is used on every pass, so the plugin is opened again for each
            ' drawing.
            Str_name_exec = DataGridView_traitement_a_effectuer.Item(Column_Adresse.Index, Int_row_a_executer).Value

            open_fonction(Str_name_exec, DataGridView_traitement_a_effectuer.Item("Column_Nom_plugin", Int_row_a_executer).Value)

            Maj_texte_information_logiciel("...............")
            Maj_texte_information_logiciel("Ouverture du fichier  : " & DataGridView_DWG_1.Item(Column_DWG_1.Index, i).Value)

            ' A row with an empty path is still logged, but no drawing is opened and no plugin
            ' runs for it.
            If DataGridView_DWG_1.Item(Column_DWG_1.Index, i).Value <> "" Then
               Using Class_Teigha As New Class_DRANERO_Teigha
                  Class_Teigha.Open_DWG(DWG1, DataGridView_DWG_1.Item(Column_DWG_1.Index, i).Value, lm1, False)
               End Using

               ' Second drawings are paired with first drawings by row index; a missing or empty
               ' match leaves DWG2 unset for that pass.
               If DataGridView_DWG_2.Rows.Count > i Then
                  If DataGridView_DWG_2.Item(Column_DWG_2.Index, i).Value <> "" Then
                     Using Class_Teigha As New Class_DRANERO_Teigha
                        Class_Teigha.Open_DWG(DWG2, DataGridView_DWG_2.Item(Column_DWG_2.Index, i).Value, lm2, False)
                     End Using
                  End If
               End If

               ' Every DataGridView_Dev row is passed, including empty ones;
               ' Liste_BD_plugin_a_executer receives each row index.
               For k = 0 To DataGridView_Dev.Rows.Count - 1
                  Liste_BD_plugin_a_executer(Type_Execution_plugin.EXECUTER, k)
               Next
            End If

            ' Both drawing references are cleared after each pass so the next row starts without
            ' them.
            DWG1 = Nothing
            DWG2 = Nothing
         Next

         Maj_texte_information_logiciel("...............")

         ' These summary lines use A_DEFINIR, so they show red if any error line was logged during
         ' the run and green otherwise.
         Maj_texte_information_logiciel("//////////////////////////////////////////////////////////", Type_Couleur_texte.A_DEFINIR)
         Maj_texte_information_logiciel(Date.Now & " - Traitement effectué", Type_Couleur_texte.A_DEFINIR)
         Maj_texte_information_logiciel("//////////////////////////////////////////////////////////", Type_Couleur_texte.A_DEFINIR)
         Maj_texte_information_logiciel("")

         reset_logiciel(True)

         ' Turns full display back on for the next run, even if the run switched to dot mode
         ' partway through.
         NePasAfficherLToolStripMenuItem.Checked = False

      Else
         ' Without drawings, a run is allowed only for rows whose category matches the image key
         ' meaning no drawing is needed.
         If DataGridView_traitement_a_effectuer.Item(Column_Categorie.Index, Int_row_a_executer).Value <> My.Forms.Form_DRANERO_BrasaNix.ImageList_Icone.Images.Keys.Item(int_image_sans_besoins_de_DWG).ToString Then
            MsgBox("Merci d'ajouter un fichier DWG", MsgBoxStyle.Information, "DRANERO-BrasaNix")
            Maj_texte_information_logiciel("Merci d'ajouter des fichiers DWG", Type_Couleur_texte.Rouge)
            Exit Sub
         End If
         Executer_fonction_SANS_DWG(Int_row_a_executer)
      End If
   End Sub
   ''' <summary>
   ''' Same preparation, plugin loop and summary as the drawing run, but performed once and with no
   ''' drawing opened.
   ''' </summary>
   Private Sub Executer_fonction_SANS_DWG(ByVal Int_row_a_executer As Integer)

      DataGridView_BD2.Columns.Clear()
      DataGridView_BD1.Columns.Clear()
      DataGridView_BD2.Rows.Clear()
      DataGridView_BD1.Rows.Clear()
      RESET_texte_information_logiciel()
      Maj_texte_information_logiciel("")
      Maj_texte_information_logiciel("")
      Maj_texte_information_logiciel("//////////////////////  Execution //////////////////////")

      Save_variable()

      Dim Class_Ini As New Class_Fichier_Ini
      Dim Str_name_exec As String
      Str_name_exec = DataGridView_traitement_a_effectuer.Item(Column_Adresse.Index, Int_row_a_executer).Value

      open_fonction(Str_name_exec, DataGridView_traitement_a_effectuer.Item("Column_Nom_plugin", Int_row_a_executer).Value)

      Maj_texte_information_logiciel("...............")


      For k = 0 To DataGridView_Dev.Rows.Count - 1
         Liste_BD_plugin_a_executer(Type_Execution_plugin.EXECUTER, k)
      Next

      Maj_texte_information_logiciel("...............")

      Maj_texte_information_logiciel("//////////////////////////////////////////////////////////", Type_Couleur_texte.A_DEFINIR)
      Maj_texte_information_logiciel(Date.Now & " - Traitement effectué", Type_Couleur_texte.A_DEFINIR)
      Maj_texte_information_logiciel("//////////////////////////////////////////////////////////", Type_Couleur_texte.A_DEFINIR)
      Maj_texte_information_logiciel("")

      reset_logiciel(True)

      NePasAfficherLToolStripMenuItem.Checked = False

   End Sub

   ''' <summary>
   ''' Restores each variable value from the copy made by Save_variable, leaving out the grid's last
   ''' row.
   ''' </summary>
   Private Sub Reset_variable()
      For i = 0 To DataGridView_les_variables.Rows.Count - 2
         DataGridView_les_variables.Item("Column_Valeur", i).Value = DataGridView_les_variables.Item("Column_Valeur_SAVE", i).Value
      Next
   End Sub

   ''' <summary>
   ''' Copies each current variable value into Column_Valeur_SAVE, with the same last-row exclusion
   ''' as Reset_variable.
   ''' </summary>
   Private Sub Save_variable()
      For i = 0 To DataGridView_les_variables.Rows.Count - 2
         DataGridView_les_variables.Item("Column_Valeur_SAVE", i).Value = DataGridView_les_variables.Item("Column_Valeur", i).Value
      Next
   End Sub

   Private Sub DataGridView_Dev_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs)

   End Sub
   ''' <summary>
   ''' Dispatches one DataGridView_Dev row by mode: PARAMETRES opens its parameters and logs the
   ''' function, EXECUTER runs it with the saved parameter name, and TEST only logs it.
   ''' </summary>
   Private Sub Executer_plugin(ByVal My_form As Object, ByVal Type_exe As Type_Execution_plugin, ByVal Int_row As Integer)

      ' Bool_en_cours_d_importation is True for the duration of the dispatch.
      Bool_en_cours_d_importation = True

      Dim Name_fct As String
      Name_fct = DataGridView_Dev.Item(Column_Noeud.Index, Int_row).Value
      Dim Save_Name_fct As String
      Save_Name_fct = DataGridView_Dev.Item(Column_Save.Index, Int_row).Value

      If Type_exe = Type_Execution_plugin.PARAMETRES Then
         Ouvrir_Parametre(My_form, Save_Name_fct, Int_row)
         If DataGridView_Dev.Item(Column_Fct.Index, Int_row).Value <> Nothing Then
            If DataGridView_Dev.Item(Column_Fct.Index, Int_row).Value <> "" Then
               Maj_texte_information_logiciel("Ouvrir Paramètres : " & DataGridView_Dev.Item(Column_Fct.Index, Int_row).Value)
            End If
         End If
      End If
      If Type_exe = Type_Execution_plugin.EXECUTER Then Executer_fonction(My_form, Save_Name_fct, Int_row)


      ' TEST mode calls no plugin code and only writes the function name to the log.
      If Type_exe = Type_Execution_plugin.TEST Then
         If DataGridView_Dev.Item(Column_Fct.Index, Int_row).Value <> Nothing Then
            If DataGridView_Dev.Item(Column_Fct.Index, Int_row).Value <> "" Then
               Maj_texte_information_logiciel("Test plugin : " & DataGridView_Dev.Item(Column_Fct.Index, Int_row).Value)
            End If
         End If
      End If


      ' The flag is cleared only on this line, so it stays True if a call above throws.
      Bool_en_cours_d_importation = False
   End Sub

End Class
