Imports Teigha.DatabaseServices

''' <summary>
''' Gives every entity of the groups of the emitter blocks (column DRANERO-GROUPE of BD1 or BD2) the colour of the emitter
''' (column DRANERO-COULEUR), in DWG1 or DWG2.
''' </summary>
Public Class Dialog_Propager_couleur
    ''' <summary>
    ''' Four lines: version, DWG, BD and emitter block.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_DWG.Text, ComboBox_BD.Text, ComboBox_bloc_emetteur.Text)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        ComboBox_BD.Text = Lignes(2)
        ComboBox_bloc_emetteur.Text = Lignes(3)
    End Sub

    Public Function Play() As Boolean
        Dim DWG As Database = DWG_choisi(ComboBox_DWG.Text)
        Dim BD As DataGridView = BD_choisie(ComboBox_BD.Text)
        Dim Str_bloc_emetteur As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_bloc_emetteur.Text)
        ' Before anything changes, this checks the drawing, the grid, the emitter name and the
        ' three columns DRANERO-NOM_BLOC, DRANERO-GROUPE and DRANERO-COULEUR.
        If Not Bool_parametres_valides(Me.Text, DWG, ComboBox_DWG.Text, BD, ComboBox_BD.Text, {Str_bloc_emetteur}, "DRANERO-NOM_BLOC", "DRANERO-GROUPE", "DRANERO-COULEUR") Then Return False

        ' The main form's import flag is saved here and restored in Finally. It therefore returns
        ' to its earlier value whether the propagation ends normally or throws.
        Dim Bool_importation As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        Try
            Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                My_Class_DRANERO_Teigha.Propager_COULEUR_groupe(DWG, BD, Str_bloc_emetteur)
            End Using
        Catch ex As Exception
            ' Any exception from the propagation is reported as an unreadable colour and stops the
            ' node with False.
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Couleur illisible dans " & ComboBox_BD.Text & " : " & ex.Message, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        Finally
            Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_importation
        End Try
        ' This counts emitter rows for the message. "*" accepts every block name; otherwise the
        ' name must match exactly, and the row must have a non-empty group. The grid's input row
        ' holds Nothing, which CStr turns into "", so it is never counted.
        Dim Int_emetteurs As Integer = BD.Rows.Cast(Of DataGridViewRow).Count(Function(Ligne) (Str_bloc_emetteur = "*" OrElse CStr(Ligne.Cells("DRANERO-NOM_BLOC").Value) = Str_bloc_emetteur) AndAlso CStr(Ligne.Cells("DRANERO-GROUPE").Value) <> "")
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : couleur de " & Int_emetteurs & " bloc(s) " & Str_bloc_emetteur & " donnée à leurs groupes dans " & ComboBox_DWG.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    Private Sub Dialog_Propager_couleur_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The emitter list is filled from the drawing chosen when the dialog loads.
        Lister_blocs(DWG_choisi(ComboBox_DWG.Text), ComboBox_bloc_emetteur)
    End Sub

    Private Sub ComboBox_DWG_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_DWG.SelectedIndexChanged
        ' IsHandleCreated stops the list being rebuilt while Load_save sets the DWG text before
        ' the dialog is shown. Load fills the list afterwards.
        If IsHandleCreated Then Lister_blocs(DWG_choisi(ComboBox_DWG.Text), ComboBox_bloc_emetteur)
    End Sub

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
