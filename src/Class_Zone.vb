' Assigns each row of a block grid (BD1) to the DRANERO-ZONE blocks whose four-corner outline
' contains that row's position, and can report whether any zone block in model space is rotated.
' Information_Bloc_dans_ZONE refills the form's BD2 grid with zone rows. For each BD1 point it
' then loops over BD2, calling Nom_de_la_zone for the label and Bool_Test_interieur_Zone_Avec_BD2
' for the containment test, which filters with a bounding box before the ray test in
' IsPointInPolygon4. Both helpers read Form_DRANERO_BrasaNix.DataGridView_BD2 directly, so they
' only give results while BD2 still holds zone rows; the main method clears BD2 when it ends.
Imports System.Runtime.InteropServices '<-- Ne pas oublié
Imports Microsoft.Win32.SafeHandles '<-- Ne pas oublié

Imports System
Imports Microsoft.VisualBasic
Imports System.Linq
Imports System.Math


Imports System.Runtime.CompilerServices
Imports System.Resources
Imports System.ComponentModel

Imports Teigha.Geometry

Imports Teigha.LayerManager

Imports Teigha
Imports Teigha.Runtime
Imports Teigha.Colors
Imports Teigha.DatabaseServices
Imports Teigha.TD.ApplicationServices
Imports MgdWrxMap = Teigha.Runtime

Public Class Class_Zone
    Implements IDisposable

    Private disposed As Boolean = False
    Private handle As SafeHandle = New SafeFileHandle(IntPtr.Zero, True)

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' The disposed flag makes repeat calls do nothing. The handle is disposed only on the
    ''' disposing path, while the forced collection and finalizer wait run on either path, with any
    ''' exception from them swallowed.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If disposed Then
            Return
        End If

        If disposing Then
            handle.Dispose()

        End If

        Try
            GC.Collect()
            GC.WaitForPendingFinalizers()

        Catch

        End Try
        disposed = True
    End Sub
    ''' <summary>
    ''' Returns True as soon as one DRANERO-ZONE reference in model space has a rotation that is
    ''' not zero. The corner tests in this class assume unrotated zones.
    ''' </summary>
    Public Function ERREUR_Vérification_pas_de_rotation_zone(ByRef db As Database) As Boolean
        ' Stays False when model space has no DRANERO-ZONE reference or when all of them have a
        ' rotation of exactly zero.
        ERREUR_Vérification_pas_de_rotation_zone = False

        Using trans As Transaction = db.TransactionManager.StartTransaction
            Dim bTable As BlockTable = DirectCast(db.BlockTableId.GetObject(DatabaseServices.OpenMode.ForWrite), BlockTable)
            Try

                Using btr As BlockTableRecord = trans.GetObject(bTable(BlockTableRecord.ModelSpace), DatabaseServices.OpenMode.ForWrite)
                    For Each id As ObjectId In btr
                        Try
                            ' The last argument opens entities on locked layers as well. Any
                            ' exception while reading one entity is swallowed by the surrounding
                            ' Try, so an unreadable entity counts as not rotated and the scan
                            ' moves on.
                            Using ent As DBObject = trans.GetObject(id, DatabaseServices.OpenMode.ForWrite, False, True)
                                'Check the type of object...
                                Dim thisObjectType As String = ""
                                Try
                                    thisObjectType = ent.GetType.Name
                                Catch ex As System.Exception

                                End Try
                                ' The runtime type name must equal "BlockReference" exactly, so
                                ' types derived from BlockReference have other names and are
                                ' skipped.
                                If thisObjectType = "BlockReference" Then
                                    Using br As BlockReference = DirectCast(ent, BlockReference)
                                        Dim blockname As String = ""
                                        ' The true block name is resolved in one of three ways:
                                        ' through the dynamic-block helper for dynamic blocks,
                                        ' through the anonymous-block helper for names containing
                                        ' "*", or else from br.Name as it is.
                                        If br.IsDynamicBlock = False Then
                                            If br.Name.Contains("*") Then

                                                Using class_teigha As New Class_DRANERO_Teigha
                                                    blockname = class_teigha.Str_True_Name_Bloc_ANONYME(db, trans, br)
                                                End Using

                                            Else
                                                blockname = br.Name
                                            End If
                                        Else
                                            Using class_teigha As New Class_DRANERO_Teigha
                                                blockname = class_teigha.Str_True_Name_Bloc_Dynamique(trans, br)
                                            End Using
                                        End If
                                        If blockname = "DRANERO-ZONE" Then

                                            ' Rotation is compared to zero with no tolerance, so
                                            ' even a tiny angle left by editing is reported.
                                            If br.Rotation <> 0 Then
                                                ERREUR_Vérification_pas_de_rotation_zone = True
                                                ' Leaving here exits the Using blocks and the
                                                ' Finally, so the transaction is disposed without
                                                ' reaching Commit below.
                                                Exit Function
                                            End If

                                        End If
                                    End Using
                                End If

                            End Using
                        Catch ex As System.Exception

                        End Try
                    Next
                End Using
            Finally
                If bTable IsNot Nothing Then bTable.Dispose()
            End Try
            trans.Commit()
        End Using

    End Function
    Public Sub Information_Bloc_dans_ZONE(ByVal DataGridView_BD1 As System.Windows.Forms.DataGridView)

        ' When no drawing is set on the form, the method does nothing and the BD1 grid is left
        ' untouched.
        If Not Form_DRANERO_BrasaNix.DWG1 = Nothing Then


            ' The import flag stays True for the whole scan and is reset only at the normal end of
            ' the method.
            Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = True


            Using class_module As New Class_DRANERO_Teigha

                'On crée une colonne a la fin qui contient la zone
                class_module.Ajouter_colonne_datagridview(DataGridView_BD1, "DRANERO-ZONE", True, True)

            End Using

            'On met en vide la colonne zone
            For i = 0 To DataGridView_BD1.RowCount - 1 Step +1
                ' Every zone cell is blanked first, so rows outside all zones end as "" and
                ' results from an earlier run are replaced rather than appended to.
                DataGridView_BD1("DRANERO-ZONE", i).Value = ""

            Next

            'On extrait les informations des zones
            Form_DRANERO_BrasaNix.DataGridView_BD2.Rows.Clear()
            Dim Class_Attributs As New Class_Attributs
            ' BD2 is rebuilt from DWG1 for the DRANERO-ZONE block. The corner test below reads its
            ' Pts_Poly corner columns and its DRANERO-POSITION columns, so those columns must be
            ' present after these two imports.
            Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DWG1, "DRANERO-ZONE", "DWG 2", "")

            'On source les informations du bloc DRANERO-ZONE (nom, position, rotation)
            Class_Attributs.Importer_Information_Dynamique(Form_DRANERO_BrasaNix.DWG1, Form_DRANERO_BrasaNix.DataGridView_BD2)

            ' With no zone rows the inner loop below runs zero times, so every zone cell in BD1
            ' stays "".
            If Form_DRANERO_BrasaNix.DataGridView_BD2.Rows.Count = 0 Then
                If MsgBox("Aucune zone trouvé dans votre plan, merci d'insérer le bloc DRANERO-ZONE", MsgBoxStyle.Critical, "DRANERO-BrasaNix") = -1 Then Exit Sub

            End If

            'On boucle le datagrdiview pour trouver les element contenue dans les zones
            For jj As Integer = 0 To DataGridView_BD1.RowCount - 1 Step +1
                'La colonne X et Y doivent etre ajouté
                If IsNumeric(DataGridView_BD1.Rows(jj).Cells("DRANERO-POSITION_X").Value) Then
                    ' Rows whose X or Y cell is not numeric are skipped and keep an empty zone
                    ' cell.
                    If IsNumeric(DataGridView_BD1.Rows(jj).Cells("DRANERO-POSITION_Y").Value) Then
                        Dim X As Double = DataGridView_BD1.Rows(jj).Cells("DRANERO-POSITION_X").Value
                        Dim Y As Double = DataGridView_BD1.Rows(jj).Cells("DRANERO-POSITION_Y").Value


                        ' Every zone row is tested, so a point lying in several zones collects all
                        ' their names. For example, zones named "B1/E2" and "C" give "B1/E2 / C":
                        ' " / " separates zones, while "/" joins the parts of one zone name.
                        For k = 0 To Form_DRANERO_BrasaNix.DataGridView_BD2.Rows.Count - 1 Step +1
                            'Boucle pour verifier si bloc existe dans la zone
                            Dim Nom_zone As String = Nom_de_la_zone(k)

                            If Bool_Test_interieur_Zone_Avec_BD2(k, X, Y) = True Then
                                If DataGridView_BD1("DRANERO-ZONE", jj).Value = "" Then
                                    DataGridView_BD1("DRANERO-ZONE", jj).Value = Nom_zone
                                Else
                                    DataGridView_BD1("DRANERO-ZONE", jj).Value = DataGridView_BD1("DRANERO-ZONE", jj).Value & " / " & Nom_zone
                                End If

                            End If

                        Next
                    End If
                End If

            Next

            Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = False
            ' BD2 is cleared again, so the zone rows exist only during this call and the two
            ' helpers cannot be used on them afterwards.
            Form_DRANERO_BrasaNix.DataGridView_BD2.Rows.Clear()
        End If

    End Sub
    ''' <summary>
    ''' X is a BD2 row index. Builds the zone name by joining with "/" the values of every editable
    ''' column that is not a fixed DRANERO column or a Pts_ corner column. Empty values and "/"
    ''' values are skipped, so values "A", "", "B" give "A/B".
    ''' </summary>
    Private Function Nom_de_la_zone(ByVal X As Integer) As String
        'Inventaire des groupe de zone
        Nom_de_la_zone = ""
        ' Columns are visited in grid order, so the parts of the name follow the display order of
        ' the editable attribute columns.
        For mmm As Integer = 0 To Form_DRANERO_BrasaNix.DataGridView_BD2.ColumnCount - 1 Step +1
            Dim Column_Nom As String = Form_DRANERO_BrasaNix.DataGridView_BD2.Columns.Item(mmm).Name
            'Il faut trouver la colonne
            If Form_DRANERO_BrasaNix.DataGridView_BD2.Columns(mmm).ReadOnly = False Then

                If Column_Nom <> "DRANERO-DWG" Then
                    If Column_Nom <> "DRANERO-TYPE" Then
                        If Column_Nom <> "DRANERO-HANDLE" Then
                            If Column_Nom <> "DRANERO-POSITION_X" Then
                                If Column_Nom <> "DRANERO-POSITION_Y" Then
                                    If Column_Nom <> "DRANERO-NOM_BLOC" Then
                                        If Column_Nom <> "DRANERO-COULEUR" Then
                                            If Column_Nom <> "DRANERO-LAYER" Then
                                                ' Any column whose name contains "Pts_" anywhere is
                                                ' excluded, which removes all the corner-coordinate
                                                ' columns.
                                                If Column_Nom.Contains("Pts_") = False Then
                                                    If Not Form_DRANERO_BrasaNix.DataGridView_BD2.Item(mmm, X).Value = "" Then
                                                        If Not Form_DRANERO_BrasaNix.DataGridView_BD2.Item(mmm, X).Value = "/" Then
                                                            If Nom_de_la_zone = "" Then
                                                                Nom_de_la_zone = Form_DRANERO_BrasaNix.DataGridView_BD2.Item(mmm, X).Value
                                                            Else
                                                                Nom_de_la_zone = Nom_de_la_zone & "/" & Form_DRANERO_BrasaNix.DataGridView_BD2.Item(mmm, X).Value
                                                            End If


                                                        End If


                                                    End If
                                                End If

                                            End If

                                        End If
                                    End If
                                End If

                            End If
                        End If
                    End If
                End If
            End If
        Next

    End Function
    ''' <summary>
    ''' Int_row_visibilite is a BD2 row index. The test point is in drawing coordinates, while the
    ''' Pts_Poly columns hold corner offsets from the zone's insertion point.
    ''' </summary>
    Public Function Bool_Test_interieur_Zone_Avec_BD2(ByVal Int_row_visibilite As Integer, ByVal double_TEST_x As Double, ByVal double_TEST_y As Double) As Boolean
        Bool_Test_interieur_Zone_Avec_BD2 = False

        Dim bool_MODIFIE_selon_calcul_sur_X As Boolean = False
        Dim bool_MODIFIE_selon_calcul_sur_Y As Boolean = False
        'On verifie pas toutes les fenetres
        Dim Int64_row_de_zone As Integer = 0
        Dim point_rel_1x As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("Pts_Poly_1 X", Int_row_visibilite).Value
        Dim point_rel_1y As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("Pts_Poly_1 Y", Int_row_visibilite).Value
        Dim point_rel_2x As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("Pts_Poly_2 X", Int_row_visibilite).Value
        Dim point_rel_2y As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("Pts_Poly_2 Y", Int_row_visibilite).Value
        Dim point_rel_3x As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("Pts_Poly_3 X", Int_row_visibilite).Value
        Dim point_rel_3y As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("Pts_Poly_3 Y", Int_row_visibilite).Value
        Dim point_rel_4x As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("Pts_Poly_4 X", Int_row_visibilite).Value
        Dim point_rel_4y As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("Pts_Poly_4 Y", Int_row_visibilite).Value

        'Etapes 1 (trouvé min et max)
        Dim maxx As Double = Math.Max(point_rel_2x, point_rel_3x)
        ' These bounds assume a fixed corner order: 1 top-left, 2 top-right, 3 bottom-right, 4
        ' bottom-left, with no rotation. The max X is taken from corners 2 and 3 and the min Y
        ' from corners 3 and 4.
        Dim minx As Double = Math.Min(point_rel_1x, point_rel_4x)
        Dim maxy As Double = Math.Max(point_rel_1y, point_rel_2y)
        Dim miny As Double = Math.Min(point_rel_3y, point_rel_4y)


        'Etape 2 (trouvé les min et max general)


        Dim minxX As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("DRANERO-POSITION_X", Int_row_visibilite).Value + minx
        ' The bounding box is made absolute by adding the insertion point. For example, position
        ' (100, 50) with corners (-10, 5), (10, 5), (10, -5), (-10, -5) gives X 90..110 and Y
        ' 45..55.
        Dim maxxX As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("DRANERO-POSITION_X", Int_row_visibilite).Value + maxx
        Dim minyY As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("DRANERO-POSITION_Y", Int_row_visibilite).Value + miny
        Dim maxyY As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("DRANERO-POSITION_Y", Int_row_visibilite).Value + maxy


        '4 points d'angles 
        Dim point_1X As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("DRANERO-POSITION_X", Int_row_visibilite).Value + Form_DRANERO_BrasaNix.DataGridView_BD2.Item("Pts_Poly_1 X", Int_row_visibilite).Value
        Dim point_1Y As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("DRANERO-POSITION_Y", Int_row_visibilite).Value + Form_DRANERO_BrasaNix.DataGridView_BD2.Item("Pts_Poly_1 Y", Int_row_visibilite).Value
        Dim point_2X As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("DRANERO-POSITION_X", Int_row_visibilite).Value + Form_DRANERO_BrasaNix.DataGridView_BD2.Item("Pts_Poly_2 X", Int_row_visibilite).Value
        Dim point_2Y As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("DRANERO-POSITION_Y", Int_row_visibilite).Value + Form_DRANERO_BrasaNix.DataGridView_BD2.Item("Pts_Poly_2 Y", Int_row_visibilite).Value
        Dim point_3X As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("DRANERO-POSITION_X", Int_row_visibilite).Value + Form_DRANERO_BrasaNix.DataGridView_BD2.Item("Pts_Poly_3 X", Int_row_visibilite).Value
        Dim point_3Y As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("DRANERO-POSITION_Y", Int_row_visibilite).Value + Form_DRANERO_BrasaNix.DataGridView_BD2.Item("Pts_Poly_3 Y", Int_row_visibilite).Value
        Dim point_4X As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("DRANERO-POSITION_X", Int_row_visibilite).Value + Form_DRANERO_BrasaNix.DataGridView_BD2.Item("Pts_Poly_4 X", Int_row_visibilite).Value
        Dim point_4Y As Double = Form_DRANERO_BrasaNix.DataGridView_BD2.Item("DRANERO-POSITION_Y", Int_row_visibilite).Value + Form_DRANERO_BrasaNix.DataGridView_BD2.Item("Pts_Poly_4 Y", Int_row_visibilite).Value

        '4 angle plan
        '2 step = visibilite + interieur
        'Step 1 verifie si le point test en x est dans la zone de visibilité
        If minxX <= double_TEST_x Then
            If double_TEST_x <= maxxX Then
                If minyY <= double_TEST_y Then
                    If double_TEST_y <= maxyY Then
                        bool_MODIFIE_selon_calcul_sur_Y = True
                        'Step 2 on verifie si le point teste est a linterieur du poly
                    End If
                End If
            End If
        End If

        If bool_MODIFIE_selon_calcul_sur_Y = True Then
            'La premiere chose a faire et de trouver si le point test est dans la zone visisbleou nom,

            'On pourrait réduire la zone de calcul par les extreme dune zone comme on le voit ici 
            'C'est compliqué mais ça sufit de savoir qu'on peut faire d'énorme gain de temps en fesant
            'des test png
            Dim myPolygon() As PointF = {New PointF(point_1X, point_1Y), New PointF(point_2X, point_2Y), New PointF(point_3X, point_3Y), New PointF(point_4X, point_4Y)}
            'Step2
            Dim testPoint As PointF = New PointF(double_TEST_x, double_TEST_y)
            Bool_Test_interieur_Zone_Avec_BD2 = Class_Zone.IsPointInPolygon4(myPolygon, testPoint)
        End If

    End Function
    Public Shared Function IsPointInPolygon4(ByVal polygon() As PointF, ByVal testPoint As PointF) As Boolean
        IsPointInPolygon4 = False
        ' j trails i as the previous vertex and starts at the last vertex, so the first edge
        ' tested is the closing edge from the last vertex to the first. An empty array skips the
        ' loop and returns False.
        Dim j As Integer = polygon.Count() - 1
        For i As Integer = 0 To polygon.Count() - 1
            ' An edge counts only when one endpoint is strictly below the test Y and the other is
            ' at or above it. This half-open rule counts a vertex lying exactly on the ray once,
            ' and it guarantees the two Y values differ, so the division below never divides by
            ' zero.
            If polygon(i).Y < testPoint.Y AndAlso polygon(j).Y >= testPoint.Y OrElse polygon(j).Y < testPoint.Y AndAlso polygon(i).Y >= testPoint.Y Then
                ' This is the X where the edge crosses the horizontal line through the test point;
                ' each crossing to the left toggles the result (even-odd rule). For the square
                ' (0,0),(10,0),(10,10),(0,10) and test (5,5), only the edge at X=0 crosses left of
                ' 5, giving one toggle, so the result is True.
                If polygon(i).X + (testPoint.Y - polygon(i).Y) / (polygon(j).Y - polygon(i).Y) * (polygon(j).X - polygon(i).X) < testPoint.X Then
                    IsPointInPolygon4 = Not IsPointInPolygon4
                End If
            End If
            j = i
        Next
    End Function

End Class
