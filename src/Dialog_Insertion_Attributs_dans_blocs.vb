Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' Adds an attribute (tag + default value) to a block of DWG1 or DWG2: to its definition (below its last attribute)
''' and to every model-space reference of it that lacks the tag.
''' </summary>
Public Class Dialog_Insertion_Attributs_dans_blocs
    Public Str_save As String

    Private Sub Creer_save()
        ' The five saved lines are the version tag, drawing, block, attribute tag and default
        ' value.
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_DWG.Text, ComboBox_bloc.Text, TextBox_attribut.Text, TextBox_valeur.Text)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' Missing lines in an older or shorter save are skipped and leave their fields unchanged.
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        ComboBox_bloc.Text = Lignes(2)
        TextBox_attribut.Text = Lignes(3)
        TextBox_valeur.Text = Lignes(4)
    End Sub

    Private Function DWG() As Database
        ' The combo is read on each call, so every use in one Play run refers to the same drawing.
        Return DWG_choisi(ComboBox_DWG.Text)
    End Function

    Public Function Play() As Boolean
        If DWG() Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier " & ComboBox_DWG.Text & " ouvert", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        Dim Str_bloc As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_bloc.Text)
        ' The tag is trimmed, upper-cased and spaces become underscores: " ma ref " becomes
        ' "MA_REF". The tag comparisons below are exact and rely on this form.
        Dim Str_tag As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_attribut.Text).Trim.ToUpper.Replace(" ", "_")
        Dim Str_valeur As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_valeur.Text)
        If Str_bloc = "" Or Str_tag = "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Merci de renseigner le bloc et l'attribut", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        Dim Int_references As Integer = 0
        ' All changes share one transaction. The early return for a missing block leaves without
        ' Commit, so the transaction is aborted on dispose and the drawing is unchanged.
        Using tr As Transaction = DWG().TransactionManager.StartTransaction
            Using bt As BlockTable = tr.GetObject(DWG().BlockTableId, OpenMode.ForRead)
                Dim Id_definition As ObjectId
                Dim Bool_bloc_trouve As Boolean = False
                For Each btrId As ObjectId In bt
                    ' Every record is opened for write, but only the one named like the block is
                    ' changed.
                    Using btr As BlockTableRecord = tr.GetObject(btrId, OpenMode.ForWrite)
                        If btr.Name = Str_bloc Then
                            ' The id is either the existing definition with this tag or the one
                            ' just created.
                            Id_definition = Definition_attribut(tr, btr, Str_tag, Str_valeur)
                            Bool_bloc_trouve = True
                        End If
                    End Using
                Next
                If Not Bool_bloc_trouve Then
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Bloc introuvable : " & Str_bloc, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                    Return False
                End If
                ' The definition is read back so that its properties can be copied onto the new
                ' attribute references.
                Dim Definition As AttributeDefinition = tr.GetObject(Id_definition, OpenMode.ForRead)
                Using Espace_objet As BlockTableRecord = tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForRead)
                    For Each id As ObjectId In Espace_objet
                        ' GetObject skips erased objects and forces objects on locked layers open,
                        ' and TryCast turns non-references into Nothing, which are skipped.
                        Dim Ref As BlockReference = TryCast(tr.GetObject(id, OpenMode.ForWrite, False, True), BlockReference)
                        If Ref Is Nothing OrElse Ref.Name <> Str_bloc Then Continue For
                        Dim Bool_present As Boolean = False
                        ' References that already carry the tag keep their value and are not
                        ' counted.
                        For Each attId As ObjectId In Ref.AttributeCollection
                            Using Att As AttributeReference = tr.GetObject(attId, OpenMode.ForRead, False, True)
                                If Att.Tag = Str_tag Then Bool_present = True
                            End Using
                        Next
                        If Not Bool_present Then
                            Using Att As New AttributeReference
                                ' The block transform places the new attribute relative to the
                                ' reference's position, scale and rotation.
                                Att.SetAttributeFromBlock(Definition, Ref.BlockTransform)
                                Att.TextString = Str_valeur
                                Ref.AttributeCollection.AppendAttribute(Att)
                            End Using
                            ' Only references that received the attribute are counted in the
                            ' report.
                            Int_references += 1
                        End If
                    Next
                End Using
            End Using
            tr.Commit()
        End Using
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : attribut " & Str_tag & " ajouté au bloc " & Str_bloc & " et à " & Int_references & " référence(s)", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    ''' <summary>The definition of the tag in the block, added below the block's last attribute when it has none.</summary>
    Private Function Definition_attribut(tr As Transaction, btr As BlockTableRecord, Str_tag As String, Str_valeur As String) As ObjectId
        ' Derniere ends as the last attribute definition met in the record's order, and sets the
        ' new one's height, position and layer.
        Dim Derniere As AttributeDefinition = Nothing
        For Each id As ObjectId In btr
            Dim Def As AttributeDefinition = TryCast(tr.GetObject(id, OpenMode.ForRead), AttributeDefinition)
            If Def Is Nothing Then Continue For
            ' An existing definition with the tag is returned unchanged, so running twice adds no
            ' second definition.
            If Def.Tag = Str_tag Then Return id
            Derniere = Def
        Next
        ' With no attribute in the block, height 2.5 and the default position are kept.
        Using Nouvelle As New AttributeDefinition With {.Tag = Str_tag, .TextString = Str_valeur, .Height = 2.5}
            If Derniere IsNot Nothing Then
                Nouvelle.Height = Derniere.Height
                ' The new one goes 1.5 heights below the last: for the last at Y = 10 with height
                ' 2.5, the new one sits at Y = 6.25, same X, Z 0.
                Nouvelle.Position = New Point3d(Derniere.Position.X, Derniere.Position.Y - 1.5 * Derniere.Height, 0)
            End If
            Definition_attribut = btr.AppendEntity(Nouvelle)
            ' The layer is copied from the last attribute.
            If Derniere IsNot Nothing Then Nouvelle.Layer = Derniere.Layer
        End Using
    End Function

    Private Sub Lister_blocs()
        ' The current block text is saved and put back after the combo is refilled from the chosen
        ' drawing.
        Dim Str_bloc As String = ComboBox_bloc.Text
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_ComboBox(ComboBox_bloc, DWG())
        End Using
        ComboBox_bloc.Text = Str_bloc
    End Sub

    Private Sub Dialog_Insertion_Attributs_dans_blocs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Lister_blocs()
    End Sub

    Private Sub ComboBox_DWG_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_DWG.SelectedIndexChanged
        ' Selection changes made before the form has a handle (for example by Load_save) do not
        ' list blocks; the Load handler lists them once.
        If IsHandleCreated Then Lister_blocs()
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
