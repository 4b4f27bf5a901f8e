' Fills combo boxes from a drawing database and propagates values between rows of a DataGridView
' that describe block references. The three list methods read the block table, the layout
' dictionary or model space inside transactions that are never committed and simply end when
' disposed. The two repère methods first reset receiver cells to a default value, then copy or
' append each emitter row's attribute into receiver rows that share a group token from the
' DRANERO-GROUPE column. Propager_COULEUR_groupe turns a row's DRANERO-COULEUR value into an ACI
' index and hands it through Deplacer_groupe and Bloc_Modification_Informations to Maj_color,
' which recolours each model-space member of the named drawing group. The propagation methods
' clear the shared Form_DRANERO_BrasaNix.Bool_en_cours_d_importation flag while they run and
' restore its previous value at the end.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime
Imports Teigha.GraphicsSystem
Imports Teigha
Imports Teigha.Colors

Partial Public Class Class_DRANERO_Teigha
    Implements IDisposable

    ''' <summary>
    ''' Lists user block definitions. Names containing * (anonymous definitions and the *Model_Space
    ''' / *Paper_Space records), external references, xref-dependent names containing | and names
    ''' containing _Space are all skipped. On a null database the method returns before clearing, so
    ''' the combo box keeps its old items.
    ''' </summary>
    Public Sub Liste_Blocks_BD_dans_ComboBox(ByRef MyComboBox As ComboBox, ByVal db As Database)
        If db Is Nothing Then
            Exit Sub
        End If
        MyComboBox.Items.Clear()
        ' Nothing is written here, so the transaction is never committed; disposing it ends the
        ' read.
        Using Tr As Transaction = db.TransactionManager.StartTransaction()
            ' Ouvre la table objets de base de données en lecture.
            Using bt As BlockTable = Tr.GetObject(db.BlockTableId, OpenMode.ForRead)

                For Each btrId As ObjectId In bt
                    Using btr As BlockTableRecord = Tr.GetObject(btrId, OpenMode.ForRead)
                        If btr.Name.ToString.Contains("*") = False Then
                            If btr.IsFromExternalReference = False Then
                                If btr.Name.ToString.Contains("|") = False Then
                                    If btr.Name.ToString.Contains("_Space") = False Then
                                        MyComboBox.Items.Add(btr.Name)
                                    End If
                                End If
                            End If
                        End If
                    End Using
                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Fills the combo box with layout names taken from the keys of the layout dictionary. Any key
    ''' whose upper-case form contains MODEL is left out, which removes the Model layout but also
    ''' any paper layout such as MODELE_A3.
    ''' </summary>
    Public Sub Liste_PRESENTATION_BD_dans_ComboBox(ByRef MyComboBox As ComboBox, ByVal db As Database)
        If db Is Nothing Then
            Exit Sub
        End If
        MyComboBox.Items.Clear()
        Using Tr As Transaction = db.TransactionManager.StartTransaction
            Using DictionnaireDesLayouts As DBDictionary = db.LayoutDictionaryId.GetObject(OpenMode.ForRead)
                For Each entreeLayout As DBDictionaryEntry In DictionnaireDesLayouts
                    Dim MyLayout As Layout
                    Dim IdObjet As ObjectId = entreeLayout.Value
                    Using db.TransactionManager
                        Using objet As DBObject = Tr.GetObject(IdObjet, OpenMode.ForRead, False, True)
                            MyLayout = objet
                            If entreeLayout.Key.ToUpper.Contains("MODEL") = False Then
                                MyComboBox.Items.Add(entreeLayout.Key)
                            End If
                        End Using
                    End Using
                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Finds the first model-space block reference whose resolved name equals
    ''' Str_name_bloc_a_importer and lists each of its attribute tags in collection order, duplicate
    ''' tags included. Only model space is scanned, and db is used without a null check.
    ''' </summary>
    Public Sub Lister_Attributs_dans_comobobox(ByRef MyComboBox As ComboBox, ByVal db As Database, ByVal Str_name_bloc_a_importer As String)

        MyComboBox.Items.Clear()
        Dim Bool_Bloc_introuvable As Boolean = False
        Using Tr As Transaction = db.TransactionManager.StartTransaction
            Using bt As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                Using btr As BlockTableRecord = Tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForRead)
                    For Each entityId As ObjectId In btr
                        ' A failure while opening or reading one entity is swallowed and the scan
                        ' moves on to the next entity. An error inside the attribute loop of a
                        ' matched block therefore also falls through here, and a later reference
                        ' may add its tags as well.
                        Try
                            ' Opened with forceOpenOnLockedLayer set, so references on locked
                            ' layers are read too; erased objects are not opened.
                            Using ent As DBObject = Tr.GetObject(entityId, OpenMode.ForRead, False, True)
                                Dim Str_TypeElement As String = ""
                                Try
                                    Str_TypeElement = ent.GetType().Name
                                Catch
                                    ' resume next
                                End Try

                                ' The type is compared by its exact runtime name, so classes
                                ' derived from BlockReference report their own name and are
                                ' skipped.
                                If Str_TypeElement = "BlockReference" Then
                                    ' bloc forcement en premier centralisé ou distance etc .....
                                    Using Myblock As BlockReference = ent
                                        ' declaration des variables
                                        Dim Is_DRANERO_block As Boolean = True
                                        Dim Str_BLock_Name As String = ""
                                        ' bloc normal ?
                                        If Myblock.IsDynamicBlock = False Then ' classique
                                            ' A static reference whose Name contains * points to
                                            ' an anonymous definition, so
                                            ' Str_True_Name_Bloc_ANONYME resolves the name to
                                            ' compare against. Dynamic references are resolved by
                                            ' Str_True_Name_Bloc_Dynamique instead of being read
                                            ' from Name.
                                            If Myblock.Name.Contains("*") = True Then ' c'est un bloc anonyme
                                                Using MyDraneroTeigha As New Class_DRANERO_Teigha
                                                    Str_BLock_Name = MyDraneroTeigha.Str_True_Name_Bloc_ANONYME(db, Tr, Myblock)
                                                End Using
                                            Else
                                                Str_BLock_Name = Myblock.Name
                                            End If
                                        Else ' c'est un bloc Dynamique
                                            Using MyDraneroTeigha As New Class_DRANERO_Teigha
                                                Str_BLock_Name = MyDraneroTeigha.Str_True_Name_Bloc_Dynamique(Tr, Myblock)
                                            End Using
                                        End If
                                        ' The first reference that matches ends the method; later
                                        ' references of the same block are not read.
                                        If Str_name_bloc_a_importer = Str_BLock_Name Then
                                            ' bloc reconnu
                                            For i As Integer = 0 To Myblock.AttributeCollection.Count - 1

                                                Using attref As AttributeReference = Myblock.AttributeCollection().Item(i).GetObject(OpenMode.ForRead, False, True)


                                                    ' on cherche bien tous les attributs de ce bloc
                                                    Dim Value_att As String = attref.Tag
                                                    MyComboBox.Items.Add(Value_att)
                                                End Using
                                            Next
                                            ' Exit Sub leaves through every enclosing Using,
                                            ' disposing the objects and the uncommitted
                                            ' transaction, and skips the not-found message below.
                                            Exit Sub
                                        End If
                                    End Using
                                End If
                            End Using
                        Catch
                            ' resume next
                        End Try
                    Next
                End Using
            End Using
        End Using
        ' Reached whenever the scan ends without Exit Sub. The combo box is then empty, or it
        ' holds tags from a match whose attribute loop failed part way.
        MsgBox("Bloc introuvable dans votre plan", MsgBoxStyle.Information, "DRANERO-BrasaNix")

    End Sub

    ''' <summary>
    ''' Copies the emitter attribute into receiver rows of the same group. Rows are identified by
    ''' the DRANERO-NOM_BLOC column. An emitter name of * accepts every row as an emitter, and a
    ''' receiver name of * accepts every group member as a receiver.
    ''' </summary>
    Public Sub Propager_repere_groupe(ByVal DWG As Database, ByRef MyDATAGRIDVIEW As DataGridView, ByVal Str_nom_bloc_emmeteur As String, ByVal Str_attribut_bloc_emmeteur As String, ByVal Str_nom_bloc_recepteur As String, ByVal Str_attribut_bloc_recepteur As String, ByVal Str_valeur_par_défaut As String)
        ' Saves the shared flag so it can be restored at the end; it reads False while the cells
        ' below are written.
        Dim Bool_old_info As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = False
        ' Phase one resets receiver cells to Str_valeur_par_défaut so that phase two can recognise
        ' an untouched cell by that value. With a named receiver, only its rows are reset. With *,
        ' every row except those of the emitter block is reset, so emitter values are not wiped.
        If Str_nom_bloc_recepteur <> "*" Then
            For i_recepteur As Integer = 0 To MyDATAGRIDVIEW.Rows.Count - 1
                If MyDATAGRIDVIEW.Item("DRANERO-NOM_BLOC", i_recepteur).Value = Str_nom_bloc_recepteur Then
                    MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value = Str_valeur_par_défaut
                End If
            Next
        Else
            For i_recepteur As Integer = 0 To MyDATAGRIDVIEW.Rows.Count - 1
                If Not MyDATAGRIDVIEW.Item("DRANERO-NOM_BLOC", i_recepteur).Value = Str_nom_bloc_emmeteur Then
                    MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value = Str_valeur_par_défaut
                End If
            Next
        End If
        ' Phase two visits emitter rows in grid order, and later emitters append to what earlier
        ' ones wrote into the same receiver.
        For i_emmeteur As Integer = 0 To MyDATAGRIDVIEW.Rows.Count - 1
            Dim Bool_ok_emmeteur As Boolean = False
            If MyDATAGRIDVIEW.Item("DRANERO-NOM_BLOC", i_emmeteur).Value = Str_nom_bloc_emmeteur Then
                Bool_ok_emmeteur = True
            Else
            End If
            If Str_nom_bloc_emmeteur = "*" Then
                Bool_ok_emmeteur = True
            End If
            If Bool_ok_emmeteur = True Then ' bloc en cours d'importation
                ' bloc Emmeteur recherche du groupe actif -  propagation 
                Dim Str_GROUPE_emmetteur As String = CType(MyDATAGRIDVIEW.Item("DRANERO-GROUPE", i_emmeteur).Value, String)
                If Str_GROUPE_emmetteur <> Nothing Then
                    If Str_GROUPE_emmetteur <> "" Then
                        ' The group cell is a /-separated list in which each group token is
                        ' followed by #. For example, G1/#/G2/#/ splits into G1, #, G2, # and an
                        ' empty last item, and only G1 and G2 are kept as tokens. Line feeds are
                        ' removed before comparing.
                        For Each Str_MyGroupe As String In Str_GROUPE_emmetteur.Split("/")
                            Str_MyGroupe = Str_MyGroupe.Replace(Chr(10), "")
                            If Str_MyGroupe <> "#" Then
                                If Str_MyGroupe <> "" Then
                                    ' Every row is tested for membership, the emitter row
                                    ' included; the index check in the warning branch keeps an
                                    ' emitter from flagging itself.
                                    For i_recepteur As Integer = 0 To MyDATAGRIDVIEW.Rows.Count - 1
                                        If Not MyDATAGRIDVIEW.Item("DRANERO-GROUPE", i_recepteur).Value = Nothing Then
                                            ' A row belongs to the group when its cell contains
                                            ' the whole token followed by "/#/". The token must
                                            ' start an entry, so token "G1" does not match a cell
                                            ' holding "XG1/#/".
                                            If ("/" & MyDATAGRIDVIEW.Item("DRANERO-GROUPE", i_recepteur).Value.ToString.Replace(Chr(10), "")).Contains("/" & Str_MyGroupe & "/#/") Then
                                                Dim Bool_ok_recepteur As Boolean = False
                                                If MyDATAGRIDVIEW.Item("DRANERO-NOM_BLOC", i_recepteur).Value = Str_nom_bloc_recepteur Then
                                                    Bool_ok_recepteur = True
                                                Else
                                                    If Str_nom_bloc_recepteur = "*" Then
                                                        Bool_ok_recepteur = True
                                                    End If
                                                End If
                                                If Bool_ok_recepteur = True Then
                                                    ' A receiver still holding the default value takes
                                                    ' the emitter value outright.
                                                    If MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value = Str_valeur_par_défaut Then
                                                        MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value = MyDATAGRIDVIEW.Item(Str_attribut_bloc_emmeteur, i_emmeteur).Value
                                                    Else ' déjà rempli ???
                                                        If Not MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value = Nothing Then ' recherche si null
                                                            If Not MyDATAGRIDVIEW.Item(Str_attribut_bloc_emmeteur, i_emmeteur).Value = Nothing Then ' recherche si null
                                                                ' Otherwise the emitter value is added only if it is
                                                                ' not already one of the dash-separated parts,
                                                                ' compared in upper case. Example: receiver A1 with
                                                                ' emitter B2 gives A1-B2; a later emitter a1 finds
                                                                ' -A1- inside -A1-B2- and changes nothing.
                                                                If ("-" & MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value.ToString & "-").ToUpper.Contains("-" & MyDATAGRIDVIEW.Item(Str_attribut_bloc_emmeteur, i_emmeteur).Value.ToString.ToUpper & "-") = False Then
                                                                    If MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value = "" Then
                                                                        MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value = MyDATAGRIDVIEW.Item(Str_attribut_bloc_emmeteur, i_emmeteur).Value
                                                                    Else
                                                                        MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value = MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value & "-" & MyDATAGRIDVIEW.Item(Str_attribut_bloc_emmeteur, i_emmeteur).Value
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                Else ' emmetteur et recepteur egallement dans le même groupe !!!! vérification> message erreur
                                                    ' A member row that is not a receiver but belongs to
                                                    ' the emitter block means two emitters share the
                                                    ' group. Both values are reported in red in the
                                                    ' form's information text and no cell is changed.
                                                    ' With * as the receiver name this branch is never
                                                    ' reached, because every member row is then a
                                                    ' receiver.
                                                    If MyDATAGRIDVIEW.Item("DRANERO-NOM_BLOC", i_recepteur).Value = Str_nom_bloc_emmeteur Then
                                                        If i_emmeteur <> i_recepteur Then
                                                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("ATTENTION DOUBLE ETIQUETTE EMMETEUR DANS GROUPE " & MyDATAGRIDVIEW.Item(Str_attribut_bloc_emmeteur, i_emmeteur).Value & " - " & MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        Next
        ' Puts back the flag value saved on entry.
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_old_info
    End Sub

    ''' <summary>
    ''' Runs the same two phases, with the same membership, merge and duplicate-emitter rules as
    ''' Propager_repere_groupe; only the warning text differs. A change to those rules in one method
    ''' is not carried over to the other.
    ''' </summary>
    Public Sub Propager_repere_zone(ByVal DWG As Database, ByRef MyDATAGRIDVIEW As DataGridView, ByVal Str_nom_bloc_emmeteur As String, ByVal Str_attribut_bloc_emmeteur As String, ByVal Str_nom_bloc_recepteur As String, ByVal Str_attribut_bloc_recepteur As String, ByVal Str_valeur_par_défaut As String)
        Dim Bool_old_info As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        ' The flag is saved and cleared exactly as in Propager_repere_groupe.
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = False
        ' Reset phase: rows of the named receiver block, or with * every row not belonging to the
        ' emitter block, receive the default value.
        If Str_nom_bloc_recepteur <> "*" Then
            For i_recepteur As Integer = 0 To MyDATAGRIDVIEW.Rows.Count - 1
                If MyDATAGRIDVIEW.Item("DRANERO-NOM_BLOC", i_recepteur).Value = Str_nom_bloc_recepteur Then
                    MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value = Str_valeur_par_défaut
                End If
            Next
        Else
            For i_recepteur As Integer = 0 To MyDATAGRIDVIEW.Rows.Count - 1
                If Not MyDATAGRIDVIEW.Item("DRANERO-NOM_BLOC", i_recepteur).Value = Str_nom_bloc_emmeteur Then
                    MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value = Str_valeur_par_défaut
                End If
            Next
        End If

        ' Each emitter row in grid order spreads its attribute to the members of each of its zone
        ' tokens.
        For i_emmeteur As Integer = 0 To MyDATAGRIDVIEW.Rows.Count - 1
            Dim Bool_ok_emmeteur As Boolean = False
            If MyDATAGRIDVIEW.Item("DRANERO-NOM_BLOC", i_emmeteur).Value = Str_nom_bloc_emmeteur Then
                Bool_ok_emmeteur = True
            Else
            End If
            If Str_nom_bloc_emmeteur = "*" Then
                Bool_ok_emmeteur = True
            End If
            If Bool_ok_emmeteur = True Then ' bloc en cours d'importation
                ' bloc Emmeteur recherche du groupe actif -  propagation 
                Dim Str_GROUPE_emmetteur As String = CType(MyDATAGRIDVIEW.Item("DRANERO-GROUPE", i_emmeteur).Value, String)
                If Str_GROUPE_emmetteur <> Nothing Then
                    If Str_GROUPE_emmetteur <> "" Then
                        For Each Str_MyGroupe As String In Str_GROUPE_emmetteur.Split("/")
                            Str_MyGroupe = Str_MyGroupe.Replace(Chr(10), "")
                            If Str_MyGroupe <> "#" Then
                                If Str_MyGroupe <> "" Then
                                    For i_recepteur As Integer = 0 To MyDATAGRIDVIEW.Rows.Count - 1
                                        If Not MyDATAGRIDVIEW.Item("DRANERO-GROUPE", i_recepteur).Value = Nothing Then
                                            ' Prefixing / lets the first entry of a cell match
                                            ' like the others. For example, cell Z3/#/ becomes
                                            ' /Z3/#/, which contains /Z3/#/ for token Z3.
                                            If ("/" & MyDATAGRIDVIEW.Item("DRANERO-GROUPE", i_recepteur).Value.ToString.Replace(Chr(10), "")).Contains("/" & Str_MyGroupe & "/#/") Then

                                                Dim Bool_ok_recepteur As Boolean = False
                                                If MyDATAGRIDVIEW.Item("DRANERO-NOM_BLOC", i_recepteur).Value = Str_nom_bloc_recepteur Then
                                                    Bool_ok_recepteur = True
                                                Else
                                                    If Str_nom_bloc_recepteur = "*" Then
                                                        Bool_ok_recepteur = True
                                                    End If
                                                End If
                                                If Bool_ok_recepteur = True Then
                                                    If MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value = Str_valeur_par_défaut Then
                                                        MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value = MyDATAGRIDVIEW.Item(Str_attribut_bloc_emmeteur, i_emmeteur).Value
                                                    Else ' déjà rempli ???
                                                        If Not MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value = Nothing Then
                                                            If Not MyDATAGRIDVIEW.Item(Str_attribut_bloc_emmeteur, i_emmeteur).Value = Nothing Then
                                                                ' Dashes on both sides make this a whole-part test.
                                                                ' Example: receiver A12 with emitter A1 tests -A12-
                                                                ' for -A1-, finds nothing, and the receiver becomes
                                                                ' A12-A1.
                                                                If ("-" & MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value.ToString & "-").ToUpper.Contains("-" & MyDATAGRIDVIEW.Item(Str_attribut_bloc_emmeteur, i_emmeteur).Value.ToString.ToUpper & "-") = False Then
                                                                    If MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value = "" Then
                                                                        MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value = MyDATAGRIDVIEW.Item(Str_attribut_bloc_emmeteur, i_emmeteur).Value
                                                                    Else
                                                                        MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value = MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value & "-" & MyDATAGRIDVIEW.Item(Str_attribut_bloc_emmeteur, i_emmeteur).Value
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                Else ' emmetteur et recepteur egallement dans le même groupe !!!! vérification
                                                    ' Only rows of the emitter block other than the
                                                    ' current emitter raise the warning.
                                                    If MyDATAGRIDVIEW.Item("DRANERO-NOM_BLOC", i_recepteur).Value = Str_nom_bloc_emmeteur Then
                                                        If i_emmeteur <> i_recepteur Then
                                                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("ATTENTION DOUBLE ETIQUETTE EMETTEUR DANS GROUPE " & MyDATAGRIDVIEW.Item(Str_attribut_bloc_emmeteur, i_emmeteur).Value & " - " & MyDATAGRIDVIEW.Item(Str_attribut_bloc_recepteur, i_recepteur).Value, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        Next
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_old_info
    End Sub

    ''' <summary>
    ''' Recolours drawing groups. For each emitter row, every group token of that row is looked up
    ''' among the grid rows, and the drawing group named by the token receives that emitter row's
    ''' colour index.
    ''' </summary>
    Public Sub Propager_COULEUR_groupe(ByVal DWG As Database, ByRef MyDATAGRIDVIEW As DataGridView, ByVal Str_nom_bloc_emmeteur As String)
        Dim Bool_old_info As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        ' The shared flag is saved, cleared and restored as in the repère methods.
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = False
        For i_emmeteur As Integer = 0 To MyDATAGRIDVIEW.Rows.Count - 1
            Dim Bool_ok_emmeteur As Boolean = False

            If MyDATAGRIDVIEW.Item("DRANERO-NOM_BLOC", i_emmeteur).Value = Str_nom_bloc_emmeteur Then
                Bool_ok_emmeteur = True
            Else
            End If
            If Str_nom_bloc_emmeteur = "*" Then
                Bool_ok_emmeteur = True
            End If
            Using MyClass_Attributs As New Class_Attributs
                ' Color_Index converts the row's DRANERO-COULEUR text into an index string. It is
                ' computed for every row, emitter or not, and converted with CInt at the call
                ' below.
                Dim Str_couleur_index As String = MyClass_Attributs.Color_Index(CStr(MyDATAGRIDVIEW.Item("DRANERO-COULEUR", i_emmeteur).Value))
                If Bool_ok_emmeteur = True Then ' bloc en cours d'importation
                    ' bloc Emmeteur recherche du groupe actif -  propagation 
                    Dim Str_GROUPE_emmetteur As String = CType(MyDATAGRIDVIEW.Item("DRANERO-GROUPE", i_emmeteur).Value, String)
                    If Str_GROUPE_emmetteur <> Nothing Then
                        If Str_GROUPE_emmetteur <> "" Then
                            For Each Str_MyGroupe As String In Str_GROUPE_emmetteur.Split("/")
                                Str_MyGroupe = Str_MyGroupe.Replace(Chr(10), "")

                                If Str_MyGroupe <> "#" Then
                                    If Str_MyGroupe <> "" Then
                                        For i_recepteur As Integer = 0 To MyDATAGRIDVIEW.Rows.Count - 1
                                            If Not MyDATAGRIDVIEW.Item("DRANERO-GROUPE", i_recepteur).Value = Nothing Then
                                                ' No leading / is added here, so this is a plain
                                                ' substring test: token G1 also matches a cell
                                                ' holding XG1/#/. Deplacer_groupe runs once per
                                                ' matching row, so a group listed on three rows is
                                                ' recoloured three times with the same index.
                                                If MyDATAGRIDVIEW.Item("DRANERO-GROUPE", i_recepteur).Value.ToString.Contains(Str_MyGroupe & "/#/") Then
                                                    Deplacer_groupe(DWG, Str_MyGroupe, CInt(Str_couleur_index))
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            End Using

        Next
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_old_info
    End Sub

    ''' <summary>
    ''' Looks up the group whose name equals Str_nom_groupe in the group dictionary and recolours
    ''' each of its member entities by handle. Every group is opened for write while the dictionary
    ''' is scanned, not only the one that matches.
    ''' </summary>
    Public Sub Deplacer_groupe(ByVal db As Database, ByVal Str_nom_groupe As String, ByVal Int_couleur As Integer)
        Using Tr As Transaction = db.TransactionManager.StartTransaction
            ' lecture des groupes présents
            Using GroupDictionary As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite)
                For Each entreeGroupe As DBDictionaryEntry In GroupDictionary
                    Dim IdObjet As ObjectId = entreeGroupe.Value
                    Using objet As DBObject = Tr.GetObject(IdObjet, OpenMode.ForWrite, False, True)
                        Dim Mygroupe As Group = DirectCast(objet, Group)
                        ' GetAllEntityIds returns an array that is used through late binding. For
                        ' an empty group, UBound gives -1 and the loop does not run.
                        Dim Entities As Object = Mygroupe.GetAllEntityIds
                        If Mygroupe.Name = Str_nom_groupe Then ' c'est le groupe cible
                            For i As Integer = 0 To UBound(Entities)
                                ' Only the handle string is passed on, so each member is located
                                ' again by scanning model space in Bloc_Modification_Informations.
                                Dim Str_Handle As String = Entities(i).handle.ToString
                                ' recherche des bloc Cibles
                                Bloc_Modification_Informations(db, Str_Handle, Int_couleur)
                            Next
                        End If
                    End Using
                Next
            End Using
            ' Without Commit, disposing the transaction aborts it, and the colour changes made in
            ' the nested transactions below would be undone.
            Tr.Commit() ' IMPORTANT !!!!

        End Using
    End Sub

    ''' <summary>
    ''' Starts its own transaction, which is nested inside the caller's when called from
    ''' Deplacer_groupe, and scans model space in order until an entity's handle string equals
    ''' Str_Handle. Each call costs one model-space pass, and members lying outside model space are
    ''' never matched, so they keep their colour.
    ''' </summary>
    Public Sub Bloc_Modification_Informations(ByVal db As Database, ByVal Str_Handle As String, ByVal Int_COuleur As Integer)
        Using Tr As Transaction = db.TransactionManager.StartTransaction
            Using bt As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite)
                Using btr As BlockTableRecord = Tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                    For Each entityId As ObjectId In btr
                        Try
                            ' Each entity is opened for write, locked layers included, before its
                            ' handle is compared.
                            Using ent As DBObject = Tr.GetObject(entityId, OpenMode.ForWrite, False, True)
                                Dim Str_TypeElement As String = ""
                                Try
                                    Str_TypeElement = ent.GetType().Name
                                Catch
                                    ' resume next
                                End Try

                                ' Exit For stops at the first match, since handles are unique
                                ' within a database; the Commit after the loop still runs.
                                If ent.Handle.ToString = Str_Handle Then
                                    Maj_color(ent, Int_COuleur)
                                    Exit For
                                End If
                            End Using
                        Catch
                            ' resume next
                        End Try
                    Next
                End Using
            End Using
            ' When nested, this commit only hands the change to the enclosing transaction, which
            ' must commit as well.
            Tr.Commit() ' IMPORTANT !!!!
        End Using
    End Sub

    ''' <summary>
    ''' Sets the colour through late binding on Object, so any entity exposing a color property is
    ''' accepted. The integer is used as an ACI index. A value outside the Short range, or one
    ''' refused by FromColorIndex, raises an error that the empty Catch swallows, leaving the entity
    ''' unchanged.
    ''' </summary>
    Private Sub Maj_color(ByRef Myobjet As Object, ByVal Int_COuleur As Integer)
        Try


            Myobjet.color = Color.FromColorIndex(ColorMethod.ByAci, CShort(Int_COuleur))

        Catch

        End Try
    End Sub
End Class
