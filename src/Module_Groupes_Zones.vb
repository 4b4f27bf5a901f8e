Imports Teigha.DatabaseServices

''' <summary>
''' Shared by the node dialogs: the drawing and grid named by their "DWG 1/2" and "BD 1/2" ComboBoxes,
''' the checks made before Play and the block / attribute / column pickers.
''' </summary>
Module Module_Groupes_Zones

    Function DWG_choisi(ByVal Str_DWG As String) As Database
        Return If(Str_DWG = "DWG 2", Form_DRANERO_BrasaNix.DWG2, Form_DRANERO_BrasaNix.DWG1)
    End Function

    Function BD_choisie(ByVal Str_BD As String) As DataGridView
        Return If(Str_BD = "BD 2", Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DataGridView_BD1)
    End Function

    Function Bool_colonne(ByVal BD As DataGridView, ByVal Str_colonne As String) As Boolean
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            Return My_Class_DRANERO_Teigha.Verification_presence_colonne(BD, Str_colonne)
        End Using
    End Function

    ''' <summary>
    ''' True when every value is given, the drawing is open and the grid has every column; otherwise logs in red.
    ''' </summary>
    Function Bool_parametres_valides(ByVal Str_fonction As String, ByVal DWG As Database, ByVal Str_DWG As String, ByVal BD As DataGridView, ByVal Str_BD As String, ByVal Valeurs() As String, ByVal ParamArray Colonnes() As String) As Boolean
        Dim Str_erreur As String = ""
        If Valeurs.Any(Function(Str_valeur) Str_valeur = "") Then
            Str_erreur = "Merci de renseigner les blocs, attributs et colonnes"
        ElseIf DWG Is Nothing Then
            Str_erreur = "Aucun fichier " & Str_DWG & " ouvert"
        Else
            For Each Str_colonne As String In Colonnes
                If Not Bool_colonne(BD, Str_colonne) Then
                    Str_erreur = "Colonne " & Str_colonne & " absente de " & Str_BD
                    If Str_colonne = "DRANERO-GROUPE" Then Str_erreur &= " : exécuter d'abord « Informations des groupes »"
                    Exit For
                End If
            Next
        End If
        If Str_erreur = "" Then Return True
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Str_fonction & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        Return False
    End Function

    ''' <summary>
    ''' True when DWG1 is open, BD1 holds blocks and DWG1 has zones (blocks DRANERO-ZONE) without rotation; otherwise
    ''' logs in red. Zones are read by Class_Zone from DWG1 and given to the rows of BD1 only.
    ''' </summary>
    Function Bool_zones_valides(ByVal Str_fonction As String) As Boolean
        Dim DWG As Database = Form_DRANERO_BrasaNix.DWG1
        Dim Str_erreur As String = ""
        If DWG Is Nothing Then
            Str_erreur = "Aucun fichier DWG 1 ouvert"
        ElseIf Not Bool_colonne(Form_DRANERO_BrasaNix.DataGridView_BD1, "DRANERO-POSITION_X") Then
            Str_erreur = "Aucun bloc présent dans BD 1"
        Else
            Using My_Class_Attributs As New Class_Attributs
                If Not My_Class_Attributs.Presence_bloc_ESPACE_MODEL(DWG, "DRANERO-ZONE") Then Str_erreur = "Aucune zone (bloc DRANERO-ZONE) dans DWG 1"
            End Using
            Using My_Class_Zone As New Class_Zone
                If Str_erreur = "" AndAlso My_Class_Zone.ERREUR_Vérification_pas_de_rotation_zone(DWG) Then Str_erreur = "Une zone DRANERO-ZONE de DWG 1 est tournée : les zones doivent être sans rotation"
            End Using
        End If
        If Str_erreur = "" Then Return True
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Str_fonction & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        Return False
    End Function

    ''' <summary>
    ''' "" when the grid has Str_colonne and DRANERO-DWG and every drawing its rows name is open; otherwise the error
    ''' (Str_absente when a column is missing).
    ''' </summary>
    Function Str_erreur_lignes_DWG(ByVal BD As DataGridView, ByVal Str_colonne As String, ByVal Str_absente As String) As String
        If Not (Bool_colonne(BD, Str_colonne) And Bool_colonne(BD, "DRANERO-DWG")) Then Return Str_absente
        Dim Str_erreur As String = ""
        For Each Ligne As DataGridViewRow In BD.Rows
            If Ligne.Cells("DRANERO-DWG").Value = "DWG 1" And Form_DRANERO_BrasaNix.DWG1 Is Nothing Then Str_erreur = "Aucun fichier DWG 1 ouvert"
            If Ligne.Cells("DRANERO-DWG").Value = "DWG 2" And Form_DRANERO_BrasaNix.DWG2 Is Nothing Then Str_erreur = "Aucun fichier DWG 2 ouvert"
        Next
        Return Str_erreur
    End Function

    ''' <summary>Lists the blocks of the drawing in each ComboBox, keeping the text each one holds.</summary>
    Sub Lister_blocs(ByVal DWG As Database, ByVal ParamArray Les_ComboBox() As ComboBox)
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            For Each My_ComboBox As ComboBox In Les_ComboBox
                Dim Str_texte As String = My_ComboBox.Text
                My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_ComboBox(My_ComboBox, DWG)
                My_ComboBox.Text = Str_texte
            Next
        End Using
    End Sub

    ''' <summary>Lists the blocks of the drawing in the list, keeping checked the ones checked before (even those it lacks).</summary>
    Sub Lister_blocs_coches(ByVal DWG As Database, ByVal Liste As CheckedListBox)
        Dim Liste_cochee As New List(Of String)(Liste.CheckedItems.Cast(Of Object).Select(Function(o) o.ToString))
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_Checklistbox(Liste, DWG)
        End Using
        For Each Str_bloc As String In Liste_cochee
            If Not Liste.Items.Contains(Str_bloc) Then Liste.Items.Add(Str_bloc)
            Liste.SetItemChecked(Liste.Items.IndexOf(Str_bloc), True)
        Next
    End Sub

    ''' <summary>
    ''' The blocks to work on, all checked: every block of the drawing when Bool_tous, else the checked ones of the
    ''' list (#VARIABLES# replaced). Nothing, logged in red, when there is none.
    ''' </summary>
    Function Liste_blocs_a_traiter(ByVal Str_fonction As String, ByVal DWG As Database, ByVal Bool_tous As Boolean, ByVal Liste As CheckedListBox) As CheckedListBox
        Dim Liste_blocs As New CheckedListBox
        If Bool_tous Then
            Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_Checklistbox(Liste_blocs, DWG)
            End Using
            For i As Integer = 0 To Liste_blocs.Items.Count - 1
                Liste_blocs.SetItemChecked(i, True)
            Next
        Else
            For Each Str_bloc As Object In Liste.CheckedItems
                Liste_blocs.Items.Add(Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(Str_bloc.ToString), True)
            Next
        End If
        If Liste_blocs.CheckedItems.Count > 0 Then Return Liste_blocs
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Str_fonction & " - Aucun bloc à traiter", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        Return Nothing
    End Function

    ''' <summary>Lists the attribute tags of a block of the drawing, keeping the text of the ComboBox.</summary>
    Sub Lister_attributs(ByVal DWG As Database, ByVal My_ComboBox As ComboBox, ByVal Str_bloc As String)
        If DWG Is Nothing Or Str_bloc = "" Or Str_bloc = "*" Then Exit Sub
        Dim Str_texte As String = My_ComboBox.Text
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Lister_Attributs_dans_comobobox(My_ComboBox, DWG, Str_bloc)
        End Using
        My_ComboBox.Text = Str_texte
    End Sub

    ''' <summary>Lists the columns of the grid, keeping the text of the ComboBox.</summary>
    Sub Lister_colonnes(ByVal BD As DataGridView, ByVal My_ComboBox As ComboBox)
        Dim Str_texte As String = My_ComboBox.Text
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Colonne_dans_ComboBox(My_ComboBox, BD)
        End Using
        My_ComboBox.Text = Str_texte
    End Sub

    ''' <summary>Number of rows of the grid whose column holds a value other than Str_sauf.</summary>
    Function Int_lignes_renseignees(ByVal BD As DataGridView, ByVal Str_colonne As String, Optional ByVal Str_sauf As String = "") As Integer
        Return BD.Rows.Cast(Of DataGridViewRow).Count(Function(Ligne) CStr(Ligne.Cells(Str_colonne).Value) <> "" AndAlso CStr(Ligne.Cells(Str_colonne).Value) <> Str_sauf)
    End Function

End Module
