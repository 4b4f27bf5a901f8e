Imports Teigha.DatabaseServices

''' <summary>
''' Importe dans le tableau choisi une ligne par folio du schéma électrique (cartouches FDP_PDG et
''' FDP_FOLIO, de gauche à droite) : handle, position X, libellé du folio et les attributs demandés
''' du cartouche (Class_Outils_Schema).
''' </summary>
Public Class Dialog_Importer_information_schema_elec
    Public Str_save As String

    Private Sub Creer_save()
        ' The four lines are the version tag, drawing, table and raw attribute text; the text is
        ' converted only in Play.
        Str_save = String.Join(vbCrLf, {"V0.1", ComboBox_DWG.Text, ComboBox_BD.Text, TextBox_attributs.Text})
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        ' Missing lines make later indexes fail, and On Error then skips them.
        Dim Lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_DWG.Text = Lignes(1)
        ComboBox_BD.Text = Lignes(2)
        TextBox_attributs.Text = Lignes(3)
    End Sub

    Public Function Play() As Boolean
        ' Any drawing choice other than "DWG 2" selects DWG1.
        Dim DWG As Database = If(ComboBox_DWG.Text = "DWG 2", Form_DRANERO_BrasaNix.DWG2, Form_DRANERO_BrasaNix.DWG1)
        ' The attribute list is the converted text split on ";", trimmed, with empty entries
        ' dropped: "REPERE; ;TITRE;" gives {"REPERE", "TITRE"}.
        Dim Attributs() As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_attributs.Text).Split(";"c).Select(Function(s) s.Trim).Where(Function(s) s <> "").ToArray
        Dim Str_erreur As String = ""
        If DWG Is Nothing Then Str_erreur = "Aucun fichier ouvert en " & ComboBox_DWG.Text
        ' This check comes last, so its message wins when the drawing is also missing.
        If Attributs.Length = 0 Then Str_erreur = "Merci de saisir les attributs à importer"
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        Dim BD As DataGridView = If(ComboBox_BD.Text = "BD 2", Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DataGridView_BD1)
        Dim Int_folios As Integer = Int_Importer_folios(DWG, BD, Attributs, ComboBox_DWG.Text)
        ' Finding zero folios is reported in black instead of green, but Play still returns True.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Schéma électrique : " & Int_folios & " folio(s) importé(s) dans " & ComboBox_BD.Text, If(Int_folios = 0, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert))
        Return True
    End Function

    ''' <summary>
    ''' Ajoute au tableau une ligne par folio (DRANERO-TYPE PAGE_DE_GARDE ou FOLIO), dans l'ordre des X,
    ''' et une colonne par attribut du cartouche. Renvoie le nombre de lignes ajoutées.
    ''' </summary>
    Public Function Int_Importer_folios(DWG As Database, BD As DataGridView, Attributs() As String, Str_Name_DWG As String) As Integer
        ' The scratch grid has the four columns that the Class_Outils_Schema methods read and
        ' write. Because AllowUserToAddRows is False, the loops never meet a blank new row.
        Dim Variables As New DataGridView With {.AllowUserToAddRows = False}
        For Each Str_colonne In {"Column_Name", "Column_Attribut", "Column_Liste", "Column_Description"}
            Variables.Columns.Add(Str_colonne, Str_colonne)
        Next
        ' The folio nodes go under the root keyed "Noeud_Folios"; each child's Name is used as the
        ' block handle and its Text as the folio label.
        Dim Folios As New TreeView
        Folios.Nodes.Add("Noeud_Folios", "Folios")
        Dim Double_debut_schema As Double
        Using My_Dialog_Dossier As New Dialog_creation_maj_dossier
            ' The drawing limit found here is passed to the Class_Outils_Schema constructor as the
            ' start of the schema.
            Double_debut_schema = My_Dialog_Dossier.Trouver_Limite_dessin_DRANERO(DWG)
        End Using
        Using My_Class_Outils_Schema As New Class_Outils_Schema(Double_debut_schema, "", 0), My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_Outils_Schema.Liste_Folios_Dans_TreeView(DWG, Folios, Variables)
            ' Rows the listing left in the scratch grid are cleared, so only the attribute rows
            ' added below are queried.
            Variables.Rows.Clear()
            ' The five fixed columns, then one per attribute, are added before any row is written,
            ' so the cell lookups by name succeed.
            For Each Str_colonne In {"DRANERO-DWG", "DRANERO-TYPE", "DRANERO-HANDLE", "DRANERO-POSITION_X", "DRANERO-FOLIO"}
                My_Class_DRANERO_Teigha.Ajouter_colonne_datagridview(BD, Str_colonne, True)
            Next
            For Each Str_attribut In Attributs
                My_Class_DRANERO_Teigha.Ajouter_colonne_datagridview(BD, Str_attribut, False)
                ' Each query row carries the prefix "FDP_" and the attribute tag;
                ' Teigha_Importation_info fills its Column_Description for one folio.
                Variables.Rows.Add("FDP_", Str_attribut, "", "")
            Next
            For Each Folio As TreeNode In Folios.Nodes("Noeud_Folios").Nodes
                For Each Variable As DataGridViewRow In Variables.Rows
                    ' The descriptions are reset per folio, so a value read on the previous folio
                    ' never carries over to a folio without that attribute.
                    Variable.Cells("Column_Description").Value = ""
                Next
                My_Class_Outils_Schema.Teigha_Importation_info(DWG, Variables, Folio.Name)
                Dim Int_ligne As Integer = BD.Rows.Add()
                BD("DRANERO-DWG", Int_ligne).Value = Str_Name_DWG
                ' Only the exact label "Folio 000 - Page de garde" is typed PAGE_DE_GARDE; every
                ' other folio is FOLIO.
                BD("DRANERO-TYPE", Int_ligne).Value = If(Folio.Text = "Folio 000 - Page de garde", "PAGE_DE_GARDE", "FOLIO")
                BD("DRANERO-HANDLE", Int_ligne).Value = Folio.Name
                BD("DRANERO-POSITION_X", Int_ligne).Value = My_Class_Outils_Schema.Position_X_Bloc_Handle(DWG, Folio.Name)
                BD("DRANERO-FOLIO", Int_ligne).Value = Folio.Text
                For Each Variable As DataGridViewRow In Variables.Rows
                    ' The attribute tag names both the query row and the table column added for it
                    ' above.
                    BD(Variable.Cells("Column_Attribut").Value, Int_ligne).Value = Variable.Cells("Column_Description").Value
                Next
            Next
            ' The count of folio nodes equals the rows added, since each node adds exactly one
            ' row.
            Return Folios.Nodes("Noeud_Folios").Nodes.Count
        End Using
    End Function

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Creer_save()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
