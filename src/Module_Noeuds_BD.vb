''' <summary>
''' Shared by the node dialogs of "MODIFICATIONS BASES DE DONNEES": the main window's grid named by
''' their "BD 1" / "BD 2" ComboBox, their column lists, the column check and the next mark of a counter.
''' </summary>
Module Module_Noeuds_BD

    ''' <summary>
    ''' DataGridView_BD1 for "BD 1", DataGridView_BD2 for "BD 2"; any other name logs in red (when
    ''' Bool_message) and gives Nothing.
    ''' </summary>
    Function Datagridview_BD(ByVal Str_BD As String, Optional ByVal Bool_message As Boolean = True) As DataGridView
        If Str_BD = "BD 1" Then Return Form_DRANERO_BrasaNix.DataGridView_BD1
        If Str_BD = "BD 2" Then Return Form_DRANERO_BrasaNix.DataGridView_BD2
        If Bool_message Then Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Base de données inconnue : """ & Str_BD & """ (BD 1 ou BD 2)", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        Return Nothing
    End Function

    ''' <summary>
    ''' Lists the columns of the grid named by Str_BD in each ComboBox, keeping the text each one holds.
    ''' </summary>
    Sub Remplir_liste_colonnes(ByVal Str_BD As String, ParamArray Les_ComboBox() As ComboBox)
        Dim Grille As DataGridView = Datagridview_BD(Str_BD, False)
        If Grille Is Nothing Then Exit Sub
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            For Each My_ComboBox As ComboBox In Les_ComboBox
                Dim Str_texte As String = My_ComboBox.Text
                My_Class_DRANERO_Teigha.Liste_Colonne_dans_ComboBox(My_ComboBox, Grille)
                My_ComboBox.Text = Str_texte
            Next
        End Using
    End Sub

    ''' <summary>
    ''' True when the grid has a column of that name; otherwise logs in red.
    ''' </summary>
    Function Bool_colonne_presente(ByVal Grille As DataGridView, ByVal Str_colonne As String) As Boolean
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            If Str_colonne <> "" AndAlso My_Class_DRANERO_Teigha.Verification_presence_colonne(Grille, Str_colonne) Then Return True
        End Using
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Colonne introuvable dans la base de données : """ & Str_colonne & """", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        Return False
    End Function

    ''' <summary>
    ''' The three parts of a mark "préfixe#départ#suffixe" (#VARIABLES# replaced); an empty départ is "1".
    ''' </summary>
    Function Parties_repere(ByVal Str_repere As String) As String()
        Str_repere = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(Str_repere)
        Using My_Class_Outils As New Class_Outils
            Dim Parties As String() = {1, 2, 3}.Select(Function(Int_partie) My_Class_Outils.Couper_Texte_en_3_en_fonction_hastag(Str_repere, Int_partie)).ToArray
            If Parties(1) = "" Then Parties(1) = "1"
            Return Parties
        End Using
    End Function

    ''' <summary>
    ''' The mark after Str_repere: a number keeps its width ("09" gives "10"), letters count a … z, aa.
    ''' </summary>
    Function Str_repere_suivant(ByVal Str_repere As String) As String
        If Str_repere <> "" AndAlso Str_repere.All(AddressOf Char.IsDigit) Then
            Return (CLng(Str_repere) + 1).ToString(New String("0"c, Str_repere.Length))
        End If
        Using My_Class_Outils_Schema As New Class_Outils_Schema(0, "", 0)
            Return My_Class_Outils_Schema.IncrementString(Str_repere)
        End Using
    End Function

End Module
