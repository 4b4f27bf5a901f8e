Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' Inserts, for each BD1 row, the image of the block named in a BD1 column (the block scaled into
''' a 500 x 400 frame, as the nomenclature dossier does) at the row's position plus an offset.
''' </summary>
Public Class Dialog_Insertion_image_bloc_DRANERO
    ''' <summary>
    ''' Holds the saved settings text. Load_save copies the incoming text here, and Creer_save
    ''' rebuilds it when OK is clicked.
    ''' </summary>
    Public Str_save As String

    ''' <summary>
    ''' Writes a version line, then one value per line: column, X offset, Y offset. Load_save reads
    ''' indexes 1 to 3 in this same order, so both methods must change together.
    ''' </summary>
    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, {"V0.1", ComboBox_Colonne.Text, TextBox_decalage_X.Text, TextBox_decalage_Y.Text})
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' If a save has fewer lines, the index error is ignored and the remaining controls keep
        ' their current text.
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_Colonne.Text = lignes(1)
        TextBox_decalage_X.Text = lignes(2)
        TextBox_decalage_Y.Text = lignes(3)
    End Sub

    ''' <summary>
    ''' Returns False with a red message on any setup error or when nothing is inserted. It returns
    ''' True once at least one image is placed.
    ''' </summary>
    Public Function Play() As Boolean
        Dim BD As DataGridView = Form_DRANERO_BrasaNix.DataGridView_BD1
        Dim Str_colonne As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne.Text)
        Dim Str_X As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_decalage_X.Text)
        Dim Str_Y As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_decalage_Y.Text)
        Dim Str_erreur As String = ""
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            If Form_DRANERO_BrasaNix.DWG1 Is Nothing Then
                Str_erreur = "Aucun DWG 1 ouvert"
            ElseIf Not IsNumeric(Str_X) Or Not IsNumeric(Str_Y) Then
                Str_erreur = "Décalage non numérique : " & Str_X & " / " & Str_Y
            Else
                ' The loop does not stop at the first failure, so only the last missing column is
                ' reported. An empty column name counts as missing.
                For Each Str_c In {"DRANERO-POSITION_X", "DRANERO-POSITION_Y", Str_colonne}
                    If Str_c = "" OrElse Not My_Class_DRANERO_Teigha.Verification_presence_colonne(BD, Str_c) Then Str_erreur = "Colonne absente de BD1 : " & Str_c
                Next
            End If
            If Str_erreur <> "" Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                Return False
            End If

            ' Keeps one block-name list per drawing. Each list is filled the first time a row uses
            ' that drawing, not once per row.
            Dim Blocs_DWG As New Dictionary(Of Database, ComboBox)
            Dim Int_nombre As Integer = 0
            Using My_Class_DRANERO_Nomenclature As New Class_DRANERO_Nomenclature
                For i = 0 To BD.Rows.Count - 1
                    ' Appending "" turns an empty cell into an empty string, so the test below
                    ' does not fail on Nothing.
                    Dim Str_bloc As String = BD.Item(Str_colonne, i).Value & ""
                    If Str_bloc = "" Or Not IsNumeric(BD.Item("DRANERO-POSITION_X", i).Value) Or Not IsNumeric(BD.Item("DRANERO-POSITION_Y", i).Value) Then Continue For
                    ' A row goes to DWG2 only if the DRANERO-DWG column exists and the row holds
                    ' exactly "DWG 2". AndAlso keeps the missing column from being indexed.
                    Dim db = If(My_Class_DRANERO_Teigha.Verification_presence_colonne(BD, "DRANERO-DWG") AndAlso BD.Item("DRANERO-DWG", i).Value = "DWG 2", Form_DRANERO_BrasaNix.DWG2, Form_DRANERO_BrasaNix.DWG1)
                    ' A row that targets a drawing that is not open is skipped without a message.
                    If db Is Nothing Then Continue For
                    If Not Blocs_DWG.ContainsKey(db) Then
                        Blocs_DWG(db) = New ComboBox
                        My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_ComboBox(Blocs_DWG(db), db)
                    End If
                    ' A missing block is reported for each row that names it. That row is not
                    ' counted.
                    If Not Blocs_DWG(db).Items.Contains(Str_bloc) Then
                        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Bloc absent du DWG : " & Str_bloc, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                        Continue For
                    End If
                    ' Example: POSITION_X 100 with offset 20 and POSITION_Y 50 with offset -10
                    ' give the point (120, 40, 0).
                    Dim Point_image As New Point3d(CDbl(BD.Item("DRANERO-POSITION_X", i).Value) + CDbl(Str_X), CDbl(BD.Item("DRANERO-POSITION_Y", i).Value) + CDbl(Str_Y), 0)
                    My_Class_DRANERO_Nomenclature.Insertion_Bloc_DYNAMIQUE_Model_Space(db, Str_bloc, "0", "0", 1, Point_image, "")
                    Int_nombre += 1
                Next
            End Using
            ' Rows can all be skipped with no error raised, so this check is what turns "nothing
            ' done" into a failure.
            If Int_nombre = 0 Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucune image insérée", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                Return False
            End If
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Int_nombre & " image(s) de bloc insérée(s)", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Saves the text first and puts it back after the column list is refilled, so a choice set
    ''' earlier by Load_save is kept.
    ''' </summary>
    Private Sub Dialog_Insertion_image_bloc_DRANERO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Str_texte As String = ComboBox_Colonne.Text
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Colonne_dans_ComboBox(ComboBox_Colonne, Form_DRANERO_BrasaNix.DataGridView_BD1)
        End Using
        ComboBox_Colonne.Text = Str_texte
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
