' Reads and writes XML settings files and moves DataGridView and ListBox contents in and out of
' them. A grid is stored as one child element per cell named "ROW<row>-<column>" under a section
' element. The open routines parse those names back into indexes, and the save routines walk rows
' then columns to produce them. Single values live as child elements of a named section, and
' missing sections or values are created on save. Builder methods write a fresh document with a
' SAVE or caller-named root, and path helpers build locations from the running assembly's folder
' or local application data.
Imports System.Xml
Public Class Class_Fichier_Ini

    ''' <summary>
    ''' Loads the file and visits every child of every element named Str_NOEUD, so all matching
    ''' sections feed the same grid. No rows are cleared first.
    ''' </summary>
    Public Sub Function_Open_DATAGRDIVEIW_Fichier_INI_XML(ByVal Str_NOEUD As String, ByRef MyDatagridview As DataGridView, ByVal Str_nom_fichier_ini As String)
        Dim xmlDoc As XmlDocument
        xmlDoc = New XmlDocument
        xmlDoc.Load(Str_nom_fichier_ini)
        Dim myNodeList As XmlNodeList
        myNodeList = xmlDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
        Dim j As Integer = 0

        '////////////////// ON BOUCLE ///////
        For Each node As XmlElement In myNodeList

            For Each Child As XmlElement In node.ChildNodes

                Dim Value_Objet As String = Child.InnerText()
                Dim Str_Nom_Object As String = Child.Name
                Dim Str_row As String = ""
                Dim Str_Colonne As String = ""
                ' Parses the element name: "ROW3-2" becomes "3-2", Mid keeps the characters before
                ' the dash ("3"), and removing "ROW3-" leaves "2" as the column. A name without a
                ' dash gives Mid a negative length, which throws.
                Str_row = Replace(Str_Nom_Object, "ROW", "")
                Str_row = Mid(Str_row, 1, Str_row.IndexOf("-"))
                Str_Colonne = Replace(Str_Nom_Object, "ROW" & Str_row & "-", "")


                '// Boucle qui crée les nouvelles lignes
                Dim int_row As Integer = CInt(Str_row)
                ' Adds RowCount - int_row + 1 rows when the target row is missing; with 2 rows and
                ' element row 2, the loop runs once, so row index 2 exists.
                If MyDatagridview.RowCount - 1 < int_row Then
                    Dim int_boucle As Integer = MyDatagridview.RowCount - int_row
                    For i As Integer = 0 To int_boucle
                        MyDatagridview.Rows.Add()
                    Next
                End If


                Dim int_colonne As Integer = 0
                Dim Bool_Erreur As Boolean = False
                ' Text that CInt cannot convert is treated as a column name rather than an index.
                Try
                    int_colonne = CInt(Str_Colonne)
                Catch
                    Bool_Erreur = True
                End Try
                If Bool_Erreur = False Then
                    MyDatagridview(int_colonne, int_row).Value = Value_Objet
                Else
                    MyDatagridview(Str_Colonne, int_row).Value = Value_Objet
                End If


            Next


        Next

    End Sub

    ''' <summary>
    ''' Loads the existing file so other content is kept, empties the matching sections, then
    ''' rewrites the grid into the first one. The file must already contain at least one Str_NOEUD
    ''' element, or Item(0) is Nothing when appending.
    ''' </summary>
    Public Sub Function_Save_DATAGRDIVEIW_Fichier_INI_XML(ByVal Str_NOEUD As String, MyDatagridview As DataGridView, ByVal Str_nom_fichier_ini As String)
        Dim xmlDoc As XmlDocument
        xmlDoc = New XmlDocument
        xmlDoc.Load(Str_nom_fichier_ini)
        Dim myNodeList As XmlNodeList
        myNodeList = xmlDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
        Dim j As Integer = 0

        For Each node As XmlElement In myNodeList
            ' RemoveAll drops attributes as well as children, so old cells from a larger grid
            ' don't survive the rewrite.
            node.RemoveAll()
        Next


        '///////// ON CREER LA NOUVELLE BASE DE DONNNEES ///////
        For i As Integer = 0 To MyDatagridview.RowCount - 1
            For k As Integer = 0 To MyDatagridview.ColumnCount - 1


                ' Columns(k).Index equals k here, so names follow display position, e.g. "ROW0-1"
                ' for row 0, second column.
                Dim child As XmlElement = xmlDoc.CreateElement("ROW" & i & "-" & MyDatagridview.Columns(k).Index)

                child.InnerText = MyDatagridview.Item(k, i).Value
                myNodeList.Item(0).AppendChild(child)
            Next
        Next

        xmlDoc.Save(Str_nom_fichier_ini)
        ' Style 64 is the information icon.
        MsgBox("Enregistrement réussi", 64, "DRANERO-BrasaNix")
    End Sub

    ''' <summary>
    ''' Returns the text of a child named Str_Name_Valeur inside Str_NOEUD sections, or the initial
    ''' empty string when nothing matches. Run-time errors are not passed to the caller.
    ''' </summary>
    Public Function Function_Read_Valeur_Fichier_INI_XML(ByVal Str_NOEUD As String, ByVal Str_Name_Valeur As String, ByVal Str_nom_fichier_ini As String) As String
        On Error Resume Next
        Dim ValueStr As String = ""
        Dim xmlDoc As XmlDocument
        xmlDoc = New XmlDocument
        xmlDoc.Load(Str_nom_fichier_ini)
        Dim myNodeList As XmlNodeList
        myNodeList = xmlDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
        Dim j As Integer = 0
        For Each node In myNodeList
            For Each Child In node.ChildNodes
                If Child.LocalName = Str_Name_Valeur Then
                    ValueStr = Child.InnerText
                    ' Exit For leaves only the inner loop, so when several sections hold the name,
                    ' the match in the last one is returned.
                    Exit For
                End If
            Next
        Next
        Return ValueStr
    End Function


    Public Sub Function_Save_Valeur_Fichier_INI_XML(ByVal Str_NOEUD As String, ByVal Str_Name_Valeur As String, ByVal Str_Valeur As String, ByVal Str_nom_fichier_INI As String)


        Dim xmlDoc As XmlDocument
        xmlDoc = New XmlDocument
        xmlDoc.Load(Str_nom_fichier_INI)
        Dim myNodeList As XmlNodeList
        myNodeList = xmlDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
        Dim found_node As Boolean = False

        '// ON VERIFIE SI LE NOEUD EXISTE
        If myNodeList.Count = 0 Then
            '// ON CREE LE NOEUD
            Dim root As XmlNode
            ' A missing section is created under the root before the value is added.
            root = xmlDoc.DocumentElement
            Dim child1 As XmlElement = xmlDoc.CreateElement(Str_NOEUD)
            ' The line break becomes a text node ahead of the appended value element.
            child1.InnerText = vbCrLf
            root.AppendChild(child1)
            myNodeList = xmlDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
            Dim child2 As XmlElement = xmlDoc.CreateElement(Str_Name_Valeur)
            child2.InnerText = Str_Valeur
            myNodeList.Item(0).AppendChild(child2)
            xmlDoc.Save(Str_nom_fichier_INI)
        Else


            ' Every section's first child with the name is updated, and found_node records whether
            ' any matched.
            Dim j As Integer = 0
            For Each node In myNodeList
                For Each Child As XmlElement In node.ChildNodes
                    If Child.LocalName = Str_Name_Valeur Then
                        Child.InnerText = Str_Valeur
                        found_node = True
                        Exit For
                    End If
                Next
            Next

            ' When no section contains the name, the value is appended to the first section.
            If found_node = False Then
                Dim child2 As XmlElement = xmlDoc.CreateElement(Str_Name_Valeur)
                child2.InnerText = Str_Valeur
                myNodeList.Item(0).AppendChild(child2)
            End If
            xmlDoc.Save(Str_nom_fichier_INI)
        End If
    End Sub

    ''' <summary>
    ''' Searches the whole document for elements named Str_Name_Valeur and returns the first one's
    ''' text. A load failure shows the message; the later DocumentElement access then fails inside
    ''' the outer Try and "" is returned.
    ''' </summary>
    Public Function Function_Read_Valeur_Fichier_DRANERO(ByVal Str_adresse_file As String, ByVal Str_Name_Valeur As String) As String
        Dim Str_Valeur_retour As String = ""
        Try

            Dim xmlDoc As XmlDocument
            xmlDoc = New XmlDocument
            Try
                xmlDoc.Load(Str_adresse_file)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Dim myNodeList As XmlNodeList
            myNodeList = xmlDoc.DocumentElement.GetElementsByTagName(Str_Name_Valeur)

            If myNodeList.Count > 0 Then
                Try
                    Str_Valeur_retour = myNodeList.Item(0).InnerText
                Catch

                End Try
            End If
            If Str_Valeur_retour = "" Then
                ' For names containing "Check", an empty result becomes False, which is stored as
                ' the string "False".
                If Str_Name_Valeur.Contains("Check") Then Str_Valeur_retour = False
            End If
        Catch ex As Exception

        End Try
        Return Str_Valeur_retour
    End Function


    ''' <summary>
    ''' Fills the grid from cells written by Sauvegarder_DRANERO_DATAGRIDVIEW after clearing
    ''' existing rows. Rows are appended rather than sized to the index, so elements must arrive
    ''' grouped by row and ascending from 0, as that writer produces them.
    ''' </summary>
    Public Sub Function_Open_DATAGRDIVEIW_Fichier_DRANERO(ByVal Str_adresse_file As String, ByVal Str_NOEUD As String, ByRef MyDatagridview As DataGridView)
        '///////// CLEAR MY DATAGRIDVIEW ////////

        MyDatagridview.Rows.Clear()
        Dim xmlDoc As XmlDocument
        xmlDoc = New XmlDocument
        xmlDoc.Load(Str_adresse_file)
        Dim myNodeList As XmlNodeList
        myNodeList = xmlDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)


        ''////////////////// ON BOUCLE ///////
        Dim Bool_New_Ligne As Boolean = False
        Dim int_row_comparaison As Integer = -1
        Dim j As Integer = 0
        For Each node As XmlElement In myNodeList

            For Each Child As XmlElement In node.ChildNodes

                Dim Value_Objet As String = Child.InnerText()
                Dim Str_Nom_Object As String = Child.Name
                Dim Str_row As String = ""
                Dim Str_Colonne As String = ""
                Str_row = Replace(Str_Nom_Object, "ROW", "")
                Str_row = Mid(Str_row, 1, Str_row.IndexOf("-"))
                Str_Colonne = Replace(Str_Nom_Object, "ROW" & Str_row & "-", "")

                '// AJOUT DE LIGNES DANS LE DATAGRID
                Dim int_row As Integer = CInt(Str_row)
                ' A new row is added only when the parsed row changes; for ROW0-0, ROW0-1, ROW1-0
                ' this adds rows at the first and third elements.
                If int_row_comparaison <> int_row Then
                    MyDatagridview.Rows.Add()
                    int_row_comparaison = int_row
                End If

                Dim int_colonne As Integer = 0
                Dim Bool_Erreur As Boolean = False
                Try
                    int_colonne = CInt(Str_Colonne)
                Catch
                    Bool_Erreur = True
                End Try
                If Bool_Erreur = False Then
                    ' Empty text is skipped, leaving the cell at its default value.
                    If Value_Objet <> vbNullString Then
                        If Value_Objet <> "" Then MyDatagridview(int_colonne, int_row).Value = Value_Objet
                    End If

                Else
                    If Value_Objet <> vbNullString Then
                        If Value_Objet <> "" Then MyDatagridview(Str_Colonne, int_row).Value = Value_Objet
                    End If

                End If


            Next


        Next


    End Sub

    ''' <summary>
    ''' Keeps the assembly location up to and including the last backslash, then appends the
    ''' updater's file name.
    ''' </summary>
    Public Function Path__EXE_Updater() As String
        Dim Path_Dossier As String
        Dim uri1 As String = System.Reflection.Assembly.GetExecutingAssembly().Location.ToString
        Path_Dossier = uri1.Substring(0, uri1.LastIndexOf("\") + 1)

        Return Path_Dossier & "Updater.exe"
    End Function

    Public Function Path_Myplugin_DRANERO_INI() As String

        Dim Path_Dossier As String
        ' Per-user folder under local application data; the trailing separator lets callers append
        ' file names directly.
        Path_Dossier = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\DRANERO\"
        Return Path_Dossier

    End Function

    '/// Path des plugins MODEL
    Public Function Path_Myplugin_MODEL_PLUGIN() As String
        Dim Path_Dossier As String
        Dim Uri1 As String = System.Reflection.Assembly.GetExecutingAssembly().Location.ToString
        ' Cuts at the platform separator character rather than a literal backslash.
        Path_Dossier = Uri1.Substring(0, Uri1.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
        Return Path_Dossier & "MyPlugins-MODEL\"
    End Function


    ''' <summary>
    ''' The folder comes from a label's text on the form's default instance, so it reflects whatever
    ''' that label shows at call time.
    ''' </summary>
    Public Function Path_Myplugin() As String


        '/////////////////// ON RECUPERE LE CHEMIN DES PLUGINS /////////
        Path_Myplugin = Form_DRANERO_BrasaNix.Label_mon_dossier.Text & "\"
    End Function

    ''' <summary>
    ''' The workbook is expected in a Ressources subfolder beside the assembly.
    ''' </summary>
    Public Function Path_Fichier_excel() As String
        Dim Path_Dossier As String
        Dim uri1 As String = System.Reflection.Assembly.GetExecutingAssembly().Location.ToString
        Path_Dossier = uri1.Substring(0, uri1.LastIndexOf("\") + 1)
        Return Path_Dossier & "Ressources\DRANERO-BrasaNix-Attributs.xlsx"
    End Function


    ''' <summary>
    ''' Builds a new document, so existing file content at Str_Path_plugin is overwritten by Save.
    ''' </summary>
    Public Sub Creer_fichier_MY_PLUGIN(ByVal Str_Path_plugin As String, ByVal Str_Nom_fonction As String, ByVal Str_Description_fonction As String, ByVal My_datagridview_DEV As DataGridView, ByVal My_datagridview_VARIABLE As DataGridView, ByVal Int_image As Integer, ByVal Str_adresse_HTML As String)
        Dim xmlDoc As XmlDocument
        xmlDoc = New XmlDocument


        Dim xmlDoc_declaration As XmlDeclaration
        xmlDoc_declaration = xmlDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        Dim root As XmlElement
        ' A new document has no root yet, so root is Nothing and InsertBefore places the
        ' declaration as the only node, ahead of SAVE.
        root = xmlDoc.DocumentElement
        xmlDoc.InsertBefore(xmlDoc_declaration, root)

        Dim Node_Save As XmlElement
        Node_Save = xmlDoc.CreateElement("SAVE")
        xmlDoc.AppendChild(Node_Save)
        ' Child order under SAVE is NOM, Description, IMAGE, HTML, the two tables, then ETUDE and
        ' CORRESPONDANCE; the last two are also filled from Str_adresse_HTML.
        Créer_noeud(xmlDoc, Node_Save, "NOM", Str_Nom_fonction)
        Créer_noeud(xmlDoc, Node_Save, "Description", Str_Description_fonction)
        ' Int_image is converted to its decimal text for the element.
        Créer_noeud(xmlDoc, Node_Save, "IMAGE", Int_image)
        Créer_noeud(xmlDoc, Node_Save, "HTML", Str_adresse_HTML)
        Sauvegarder_DRANERO_DATAGRIDVIEW(xmlDoc, Node_Save, My_datagridview_DEV, "TABLEAU-DEV")
        Sauvegarder_DRANERO_DATAGRIDVIEW(xmlDoc, Node_Save, My_datagridview_VARIABLE, "TABLEAU-VARIABLES")

        Créer_noeud(xmlDoc, Node_Save, "ETUDE", Str_adresse_HTML)
        Créer_noeud(xmlDoc, Node_Save, "CORRESPONDANCE", Str_adresse_HTML)
        xmlDoc.Save(Str_Path_plugin)


    End Sub


    ''' <summary>
    ''' Same document layout as Creer_fichier_MY_PLUGIN but with a caller-chosen root and a single
    ''' table, replacing the file.
    ''' </summary>
    Public Sub Sauvegarder_datagridview_dans_plugins(ByVal Str_Path_plugin As String, ByVal STR_NOEUD_PRINCIPALE As String, ByVal Str_NOEUD_TABLEAU As String, ByVal My_datagridview_DEV As DataGridView)
        Dim xmlDoc As XmlDocument
        xmlDoc = New XmlDocument


        Dim xmlDoc_declaration As XmlDeclaration
        xmlDoc_declaration = xmlDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        Dim root As XmlElement
        root = xmlDoc.DocumentElement
        xmlDoc.InsertBefore(xmlDoc_declaration, root)

        Dim Node_Save As XmlElement
        Node_Save = xmlDoc.CreateElement(STR_NOEUD_PRINCIPALE)
        xmlDoc.AppendChild(Node_Save)

        '///////// On cree le noeud du tableau //////////

        Sauvegarder_DRANERO_DATAGRIDVIEW(xmlDoc, Node_Save, My_datagridview_DEV, Str_NOEUD_TABLEAU)

        xmlDoc.Save(Str_Path_plugin)
    End Sub


    ''' <summary>
    ''' Appends a table element named Nom_du_noeud and writes cells row by row, then column by
    ''' column. That ordering is what lets the DRANERO grid reader detect row changes.
    ''' </summary>
    Private Sub Sauvegarder_DRANERO_DATAGRIDVIEW(ByRef XmlDoc As XmlDocument, ByVal element As XmlElement, ByVal MyDatagridview As DataGridView, ByVal Nom_du_noeud As String)

        '///////// ON CREER LE NOEUD DU TABLEAU //////////

        Dim child1 As XmlElement = XmlDoc.CreateElement(Nom_du_noeud)
        element.AppendChild(child1)

        '///////// ON CREER LA NOUVELLE BASE DE DONNNEES ///////
        For i As Integer = 0 To MyDatagridview.RowCount - 1
            For k As Integer = 0 To MyDatagridview.ColumnCount - 1


                Dim child As XmlElement = XmlDoc.CreateElement("ROW" & i & "-" & MyDatagridview.Columns(k).Index)
                ' A value that cannot be converted to text leaves the element empty instead of
                ' stopping the save.
                Try
                    child.InnerText = MyDatagridview.Item(k, i).Value
                Catch
                End Try


                child1.AppendChild(child)
            Next
        Next


    End Sub
    ''' <summary>
    ''' Appends one element whose text is Str_Valeur to the given parent.
    ''' </summary>
    Private Sub Créer_noeud(ByRef XmlDoc As XmlDocument, ByRef element As XmlElement, ByVal Str_TAG As String, ByVal Str_Valeur As String)
        Dim child1 As XmlElement = XmlDoc.CreateElement(Str_TAG)
        child1.InnerText = Str_Valeur
        element.AppendChild(child1)
    End Sub

    ''' <summary>
    ''' Clears the list, then adds the text of each child of every Str_NOEUD element in document
    ''' order, one item per child, with duplicates kept.
    ''' </summary>
    Public Sub Function_Read_Listbox_Fichier_DRANERO(ByVal Str_adresse_file As String, ByVal Str_NOEUD As String, ByRef MyListBox As ListBox)
        MyListBox.Items.Clear()

        Dim xmlDoc As XmlDocument
        xmlDoc = New XmlDocument
        xmlDoc.Load(Str_adresse_file)
        Dim myNodeList As XmlNodeList
        myNodeList = xmlDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
        Dim j As Integer = 0
        For Each node As XmlElement In myNodeList

            For Each Child In node.ChildNodes

                MyListBox.Items.Add(Child.InnerText())

            Next


        Next

    End Sub


End Class
