Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Vbe.Interop
Imports System.IO

Public Class Class_DRANERO_Excel
    Implements IDisposable

#Region "DECLARATION EXCEL"
    Dim oXL As Excel.Application
    Dim oWB As Excel.Workbook
    Public oSheet As Excel.Worksheet
    Private disposed As Boolean = False
    ''' <summary>
    ''' The handle wraps IntPtr.Zero and is disposed only on the explicit Dispose path.
    ''' </summary>
    Private handle As Runtime.InteropServices.SafeHandle = New Microsoft.Win32.SafeHandles.SafeFileHandle(IntPtr.Zero, True)
#End Region

#Region "DECLARATION VARIABLES INFRASTROUCTURE"
    Sub New()
        oXL = New Excel.Application
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            ' Saves and closes any workbook still active before the COM references are released.
            ' Errors are ignored so disposal always continues.
            Close_excel_schema()
        Catch
        End Try
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Me.disposed Then
            Return
        End If
        If disposing Then
            handle.Dispose()
        End If
        ' The sheet is released only when one was ever assigned. oWB and oXL are released in
        ' every case, and Excel is quit before oXL is released.
        If Not oSheet Is Nothing Then
            Try
                Runtime.InteropServices.Marshal.ReleaseComObject(oSheet)
            Catch
            End Try
        End If
        Try
            Runtime.InteropServices.Marshal.ReleaseComObject(oWB)
        Catch
        End Try
        Try
            oXL.Quit()
        Catch
        End Try
        Try
            Runtime.InteropServices.Marshal.ReleaseComObject(oXL)
        Catch
        End Try
        ' Collect followed by WaitForPendingFinalizers lets the runtime wrappers finalize, so
        ' Excel's reference counts drop and its process can exit.
        Try
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
        Catch
        End Try
        ' Marks the instance as disposed so a second call returns at once.
        disposed = True
    End Sub
#End Region

#Region "Export_Nomenclature"
    Sub Nomenclature_dans_excel_AVEC_IMAGE(ByRef DataGridView_Nomenclature As DataGridView, ByRef Str_OpenFileDialog_DWG As String, ByRef SaveFileDialog_Excel As SaveFileDialog, ByVal adresse_save As String)
        ' From here each failing statement is skipped, except opening and saving the template, so
        ' one bad row or image does not stop the export.
        On Error Resume Next
        'TITRE QUI VA DANS EXCEL
        Dim titre_excel As String
        titre_excel = InputBox("Merci d'indiquer un titre", "DRANERO-BrasaNix", Str_OpenFileDialog_DWG & " - " & Now.ToLongDateString & " " & Now.ToLongTimeString)

        'POUR PERMETTRE A EXCEL DE PRENDRE LES IMAGES IL FAUT IMPERATIVEMENT
        'UN coup d'enregistrement EXCEL IMAGE, ON CREER LE FICHIER IMAGE
        Dim File_excel_FOLDER As String = Path.GetDirectoryName(SaveFileDialog_Excel.FileName) & "\_DRANERO_Images\"
        ' CreateDirectory leaves an existing folder untouched, so running it again is harmless.
        If Not File.Exists(File_excel_FOLDER) Then
            Directory.CreateDirectory(File_excel_FOLDER)
        End If

        'SI ON VA PLUS LOIN ENVISAGEABLE PASSE FICHIER finstance FIELD
        'PAR DEFAUT ON AJOUTE EN 11 
        On Error GoTo 0
        oWB = CType(oXL, Excel._Application).Workbooks.Open(adresse_save) 'Ouvre & assigne
        On Error Resume Next

        oXL.Visible = False
        oXL.UserControl = False

        'ON RECUPERE DEJA LES ASSIGNATION D'EXCEL DANS puisque ouvert manuellement precedement
        oSheet = CType(oWB, Excel._Workbook).ActiveSheet 'worksheet assignation'

        'CONFIGURATION TITRE 
        oSheet.Cells(7, 1).Value = titre_excel

        'COMPTEUR POUR AJOUTER IMAGE EXCEL
        Dim count_add_excel As Double = 0

        ' The first picture's top sits 190 points down the sheet. Each later picture moves 99.75
        ' points, close to the 100-point row height. Row i's picture top is 190 + 99.75 * i, so
        ' the third row (i = 2) starts at 389.5.
        count_add_excel = 175
        count_add_excel = count_add_excel + 15

        'ENREGISTREMENT DES LIGNES
        For i = 0 To DataGridView_Nomenclature.RowCount - 1
            ' Data rows start at row 11 and are made 100 points tall so the 155 x 70 picture fits
            ' inside its row.
            oSheet.Rows(11 + i).RowHeight = 100

            'FICHIER FINAL IMAGE
            Dim file_excel As String
            ' Rows with the same block name share one JPEG path, so a later row's image overwrites
            ' the earlier file.
            file_excel = Path.Combine(Path.GetDirectoryName(SaveFileDialog_Excel.FileName), "_DRANERO_Images", DataGridView_Nomenclature.Item("Column_Nom_Bloc", i).Value & ".jpg")

            'REDUCTION IMAGE TAILLE
            Dim Bitmap_save As Bitmap

            'ON SAVE DEJA dans la colonne cachée
            Bitmap_save = DirectCast(DataGridView_Nomenclature.Item("Column_IMAGE", i).Value, Bitmap)
            ' The image is written to disk first because AddPicture only takes a file path.
            Bitmap_save.Save(file_excel, System.Drawing.Imaging.ImageFormat.Jpeg)

            'AJOUT IMAGE 
            If File.Exists(file_excel) Then
                ' LinkToFile False and SaveWithDocument True embed the picture, so the workbook
                ' does not need the image folder afterwards. The picture sits at left 1 with width
                ' 155 and height 70.
                oSheet.Shapes.AddPicture(file_excel, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 1, count_add_excel, 190 - 35, 90 - 20)
            End If

            count_add_excel = count_add_excel + 99.75

            ' Columns A to E are block name, description, manufacturer, reference and quantity.
            ' Column order here must match the template opened above.
            oSheet.Cells(11 + i, 1).Value = DataGridView_Nomenclature.Item("Column_Nom_Bloc_Visible", i).Value
            oSheet.Cells(11 + i, 2).Value = DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", i).Value
            oSheet.Cells(11 + i, 3).Value = DataGridView_Nomenclature.Item("Column_Fabricant", i).Value
            oSheet.Cells(11 + i, 4).Value = DataGridView_Nomenclature.Item("Column_REFERENCE", i).Value
            oSheet.Cells(11 + i, 5).Value = DataGridView_Nomenclature.Item("Column_QUANTITE", i).Value

        Next


        ' Saves the active workbook, which is the one opened above as long as nothing else was
        ' activated on oXL.
        On Error GoTo 0
        CType(oXL, Excel._Application).ActiveWorkbook.Save()
        CType(oXL, Excel._Application).ActiveWorkbook.Close()

        ' Set after the close, so it only affects later operations on this instance.
        CType(oXL, Excel._Application).DisplayAlerts = False
    End Sub

    Sub Nomenclature_dans_excel_SANS_IMAGE(ByRef DataGridView_Nomenclature As DataGridView, ByRef Str_OpenFileDialog_DWG As String, ByRef SaveFileDialog_Excel As SaveFileDialog, ByVal adresse_save As String)
        On Error Resume Next
        'TITRE QUI VA DANS EXCEL
        Dim titre_excel As String
        titre_excel = InputBox("Merci d'indiquer un titre", "DRANERO-BrasaNix", Str_OpenFileDialog_DWG & " - " & Now.ToLongDateString & " " & Now.ToLongTimeString)


        'SI ON VA PLUS LOIN ENVISAGEABLE PASSE FICHIER finstance FIELD
        'PAR DEFAUT ON AJOUTE EN 11 
        On Error GoTo 0
        oWB = CType(oXL, Excel._Application).Workbooks.Open(adresse_save) 'Ouvre & assigne
        On Error Resume Next

        oXL.Visible = False
        oXL.UserControl = False

        'ON RECUPERE DEJA LES ASSIGNATION D'EXCEL DANS puisque ouvert manuellement precedement
        oSheet = CType(oWB, Excel._Workbook).ActiveSheet 'worksheet assignation'

        'CONFIGURATION TITRE 
        oSheet.Cells(7, 1).Value = titre_excel

        'COMPTEUR POUR AJOUTER IMAGE EXCEL
        Dim count_add_excel As Double = 0

        count_add_excel = 175
        count_add_excel = count_add_excel + 15

        'ENREGISTREMENT DES LIGNES
        For i = 0 To DataGridView_Nomenclature.RowCount - 1

            oSheet.Cells(11 + i, 1).Value = DataGridView_Nomenclature.Item("Column_Nom_Bloc_Visible", i).Value
            oSheet.Cells(11 + i, 2).Value = DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", i).Value
            oSheet.Cells(11 + i, 3).Value = DataGridView_Nomenclature.Item("Column_Fabricant", i).Value
            oSheet.Cells(11 + i, 4).Value = DataGridView_Nomenclature.Item("Column_REFERENCE", i).Value
            oSheet.Cells(11 + i, 5).Value = DataGridView_Nomenclature.Item("Column_QUANTITE", i).Value

        Next

        On Error GoTo 0
        CType(oXL, Excel._Application).ActiveWorkbook.Save()
        CType(oXL, Excel._Application).ActiveWorkbook.Close()

        CType(oXL, Excel._Application).DisplayAlerts = False
    End Sub
#End Region

#Region "MAJ_BD_ATTRIBUTS"
    Sub Importer_ATTRIBUTS_depuis_excel(ByRef MyDatagridview As DataGridView, ByVal adresse_open_excel As String, Optional ByVal Str_Name_Sheet As String = "")
        'CONTROLE SI DATAGRIDVIEW Attributs EST VIDE ET SUPERIEUR à 0
        If MyDatagridview.Columns.Count = 0 Then Exit Sub
        If MyDatagridview.Rows.Count = 0 Then Exit Sub
        'ATTENTION LA VALEUR MAX DE LIGNES EXCEL SONT 10 000
        If MyDatagridview.Rows.Count + 1 > 10000 Then
            MsgBox("Attention logiciel limité à 10000 lignes, des lignes peuvent ne pas être importées", vbInformation, "DRANERO-BrasaNix")
        End If
        'ATTENTION LA VALEUR MAX DE COLONNES EXCEL SONT 600
        If MyDatagridview.Columns.Count + 1 > 600 Then
            MsgBox("Attention logiciel limité à 600 colonnes, des colonnes peuvent ne pas être importées", vbInformation, "DRANERO-BrasaNix")
        End If

        On Error Resume Next

        If adresse_open_excel = "" Then Exit Sub
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = False

        'ON OUVRE SEULEMENT LE FICHIER CELA SUFFFIT
        oWB = Nothing
        oWB = CType(oXL, Excel._Application).Workbooks.Open(adresse_open_excel) 'Ouvre & assigne

        ' Returns when the workbook could not be opened, because Open errors are skipped above.
        If oWB Is Nothing Then Exit Sub

        oXL.Visible = False
        oXL.UserControl = False

        'ON RECUPERE DEJA LES ASSIGNATION D'EXCEL DANS puisque ouvert manuellement precedement
        oSheet = CType(oWB, Excel._Workbook).ActiveSheet 'worksheet assignation'

        Dim Activ_Sheet As Boolean = False

        'SELECTION DE LA BONNE FEUILLE EXCEL DRANERO NOM
        Dim ws As Excel.Worksheet
        ' The sheet name must match exactly. With the default empty name no sheet matches, and the
        ' else branch reports the sheet as missing.
        For Each ws In CType(oWB, Excel._Workbook).Sheets
            Dim x As String = ws.Name
            If x = Str_Name_Sheet Then
                oSheet = ws
                Activ_Sheet = True
            End If
        Next

        If Activ_Sheet Then
            'RECHERCHE LIGNE VIDE 
            Dim Count_Lines As Integer = 0
            ' Finds the first empty cell in column A, so Count_Lines counts the header row plus
            ' the data rows. For example, a header in A1, data in A2:A5 and A6 empty give
            ' Count_Lines = 5. If no blank is found within 10001 rows, Count_Lines stays 0 and the
            ' import stops at the check below.
            For j As Integer = 0 To 10000
                If Convert.ToString(oSheet.Cells(j + 1, 1).Value) = "" Then
                    Count_Lines = j
                    Exit For
                End If
            Next

            'RECHERCHE Colonne VIDE
            Dim Count_Column As Integer = 0
            ' Count_Column is the number of contiguous header cells in row 1. The scan stops at
            ' the first cell that is Nothing.
            For j As Integer = 0 To 10000
                If oSheet.Cells(1, j + 1).Value Is Nothing Then
                    Count_Column = j
                    Exit For
                End If
            Next

            ' Zero means A1 is empty or no blank was found in column A within the scanned range.
            If Count_Lines = 0 Then
                MsgBox("Erreur aucune ligne", vbInformation, "DRANERO-BrasaNix")
                Exit Sub
            End If

            'ON RECUPERE VALEUR EXCEL EN TABLEAU 
            'EXEMPLE A1 - AU - ZZ10 vous e passez le array direct dans la range de A1 au - DERNIER NUMERO DE LIGNE (voir rappel sub quand obtentionligne)
            Dim MyRange As Excel.Range

            ' Reads the sheet in one call as a 1-based 2D array. Row 1 holds the headers. ZZ is
            ' column 702, so headers or data beyond ZZ are never read.
            MyRange = oSheet.Range("A1", "ZZ" & Count_Lines)
            Dim myArr As Object

            myArr = MyRange.Value

            ' Nothing here means the range read failed.
            If myArr Is Nothing Then
                MsgBox("Erreur trop de données à importer", vbInformation, "DRANERO-BrasaNix")
                Exit Sub
            End If

            Dim Column_Name As String = "Non Vide"
            Dim Break As Boolean = False

            ' For each grid column this holds the 1-based Excel column index, stored as text.
            ' Nothing means no Excel header matched that column name, and such columns are skipped
            ' below.
            Dim list_number(MyDatagridview.Columns.Count - 1) As String

            'CREATION UNE LISTE DEFINISSANT LE CORRESPONDANCE ENTRE LISTE DE LA DATAGRIDVIEW 
            'ET LISTE DE EXCEL DANS L'ORDRE
            For i = 0 To Count_Column 'colonne
                'NOM COLONNE EXCEL
                Dim column_excel As String

                column_excel = myArr(1, i + 1)

                'ON COMPARE AVEC TOUT LES NOMS DES COLONNES D'ATTRIBUTS
                For j = 0 To MyDatagridview.Columns.Count - 1 'colonne
                    'ON RECUPERE CHAQUE TITRE DE COLONNE POUR ALLER DANS L'ORDRE dans EXCELL
                    Dim column_datagridview As String
                    column_datagridview = MyDatagridview.Columns(j).Name

                    ' The comparison is exact and case-sensitive. If the same header appears
                    ' twice, the later Excel column wins.
                    If column_excel = column_datagridview Then
                        'ON CREER LA LISTE DES NUMEROS COLONNES EN FAISANT CORRESPONDRE AUX NOMS
                        list_number(j) = i + 1
                    End If
                Next
            Next

            Dim column_begin As String
            column_begin = ""

            ' Picks the key column used to match rows. DRANERO-HANDLE or Column_Nom_Bloc_Visible
            ' stops the search at whichever comes first. Any other name containing HANDLE selects
            ' DRANERO-HANDLE but keeps searching.
            For i = 0 To MyDatagridview.Columns.Count - 1
                If MyDatagridview.Columns(i).Name = "DRANERO-HANDLE" Then
                    column_begin = "DRANERO-HANDLE"
                    Exit For
                ElseIf MyDatagridview.Columns(i).Name = "Column_Nom_Bloc_Visible" Then
                    column_begin = "Column_Nom_Bloc_Visible"
                    Exit For
                ElseIf MyDatagridview.Columns(i).Name.Contains("HANDLE") Then
                    column_begin = "DRANERO-HANDLE"
                End If
            Next

            'DEBUT LIGNE A AJOUTER
            For j = 0 To Count_Lines - 1
                'COLONNE EXCEL ou la valeur HANDLE
                Dim Column_Excel As Integer
                Column_Excel = list_number(MyDatagridview.Columns(column_begin).Index)

                'ON RECUPERE LA VALEUR POUR AVOIR LA LIGNE CORRESPONDANTE 
                'ON DOIT LIRE LIGNE PAR COLONNE CAR LES VALEUR SONT LES TITRES DES COLONNES
                'OBJECTIF FAIRE CORRESPONDRE LES IDENTIFIANT MTG AU ACAD
                Dim IDENTIFIANT_Excel As String = myArr(1 + j, Column_Excel)

                'VU QUE PROCESSUS LENT ON VA AFFICHER LES LIGNES TRAITEES POUR INFORMER UTILISATEUR
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importation Excel - Ligne " & j, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

                'SI VALEUR IDENTIFIANT EXCEL A AJOUTER N'EST PAS VIDE
                If IDENTIFIANT_Excel <> "" Then
                    Break = False

                    'ON REMONTE TOUT CELLULES DE COLONNE JUSQU'à TROUVER IDENTIFIANT CORRESPONDANT
                    For K = 0 To MyDatagridview.RowCount - 1
                        'SI IDENTIFIANT CORRESPONDANT
                        If Convert.ToString(MyDatagridview(column_begin, K).Value) = IDENTIFIANT_Excel Then
                            'ON REMONTE TOUS 
                            'ON REMONTE TOUT LES COLONNES POUR REMPLIR LES LIGNE
                            For i = 0 To MyDatagridview.ColumnCount - 1
                                If list_number(i) <> Nothing Then
                                    'ON RECUPERE NUMERO COLONNE EXCEL POUR CONNAITRE LA VALEUR QU'ON DOIT AJOUTER EXEMPLE I = 2 ET C'est 5
                                    Dim column_number_excel As Integer = list_number(i)

                                    ' Read-only and image columns are never written, whatever the
                                    ' workbook holds. This matches the grey shading applied on
                                    ' export.
                                    If MyDatagridview.Columns(i).ReadOnly = False Then
                                        'ON NE CHANGE PAS SI L'IMAGE PAS PLUS TARD GERER
                                        If MyDatagridview.Columns(i).GetType().Name <> "DataGridViewImageColumn" Then
                                            Dim Value_to_add As String = myArr(1 + j, column_number_excel)

                                            'ON VERIFIE SI DEJA LA BONNE VALEUR EXISTE SINON ON ENVOIE LA VALEUR
                                            If Not MyDatagridview(i, K).Value = Value_to_add Then
                                                Form_DRANERO_BrasaNix.str_BD1_value_save_temp = MyDatagridview(i, K).Value
                                                'RAJOUT LA COLONNE
                                                MyDatagridview(i, K).Value = Value_to_add
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                            Exit For
                        End If
                    Next
                End If
            Next

        Else
            MsgBox("La feuille " & Str_Name_Sheet & " est introuvable, merci d'importer un fichier EXCEL LANRAREL", vbExclamation, "DRANERO-BrasaNix")
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("La feuille " & Str_Name_Sheet & " est introuvable, merci d'importer un fichier EXCEL LANRAREL", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        End If

        ' The workbook stays open on oXL after import. Close_excel_schema or Dispose later saves
        ' and closes it.
        CType(oXL, Excel._Application).DisplayAlerts = False
    End Sub

    'POUR EXCEL SCHEMA CLASS DICT
    Sub Open_excel_schema(ByVal adresse_save_excel As String)
        'SI ON VA PLUS LOIN ENVISAGEABLE PASSE FICHIER finstance FIELD
        'PAR DEFAUT ON AJOUTE EN 11 
        oWB = CType(oXL, Excel._Application).Workbooks.Open(adresse_save_excel) 'Ouvre & assigne

        oXL.Visible = False
        oXL.UserControl = False

        'ON RECUPERE DEJA LES ASSIGNATION D'EXCEL DANS puisque ouvert manuellement precedement
        oSheet = CType(oWB, Excel._Workbook).ActiveSheet 'worksheet assignation'
    End Sub

    ''' <summary>
    ''' Only acts when a workbook is active, and always saves before closing.
    ''' </summary>
    Sub Close_excel_schema()
        On Error Resume Next
        If Not CType(oXL, Excel._Application).ActiveWorkbook Is Nothing Then
            CType(oXL, Excel._Application).ActiveWorkbook.Save()
            CType(oXL, Excel._Application).ActiveWorkbook.Close()
            CType(oXL, Excel._Application).DisplayAlerts = False
        End If
    End Sub

    ''' <summary>
    ''' Uses its own Excel instance, separate from oXL. It builds a new workbook whose single sheet
    ''' is named BD_DRANERO, which MAJ_Attribut_dans_excel later requires.
    ''' </summary>
    Sub Liste_Attribut_dans_excel(ByRef MyDatagridview As DataGridView, ByVal adresse_save_excel As String)
        On Error Resume Next

        Dim misValue As Object = System.Reflection.Missing.Value
        Dim xlRng As Excel.Range = Nothing
        Dim xlFont As Excel.Font = Nothing
        Dim xlQryTables As Excel.QueryTables = Nothing
        Dim xlQryTable As Excel._QueryTable = Nothing
        Dim strSource As Object = "E:\"

        Dim xlApp As Object = New Excel.Application()
        Dim xlBooks As Excel.Workbooks = xlApp.Workbooks
        Dim xlBook As Excel._Workbook = xlBooks.Add(misValue)
        Dim xlSheets As Excel.Sheets = xlBook.Worksheets
        Dim xlSheet As Excel._Worksheet = xlSheets(1)
        xlSheet.Name = "BD_DRANERO"


        'ON AJOUTE TITRE
        If MyDatagridview.ColumnCount > 0 Then
            Dim strData As Object = New Object()

            ' The header row is made bold before the bulk write. Writing values keeps that
            ' formatting.
            xlRng = xlSheet.Range("A1", xlSheet.Cells(1, MyDatagridview.ColumnCount))
            xlRng.Value(misValue) = strData
            xlFont = xlRng.Font
            xlFont.Bold = True

            'ON CREER UN TABLEAU AVEC LA DIMENSION DE CE QU'ON VA ENREGISTRER
            Dim Table(MyDatagridview.RowCount + 1, MyDatagridview.ColumnCount) As Object
            'DABORD ON AJOUTE LES ENTETES DES COLONNES
            Dim cl As Integer = 0
            For cline As Integer = 0 To MyDatagridview.ColumnCount - 1
                Table(0, cl) = MyDatagridview.Columns(cline).Name
                cl += 1
            Next

            Dim New_value As String
            'ON AJOUTE DONC AVEC DONC UN DECALLLAGE DE 1
            For j = 0 To MyDatagridview.RowCount - 1
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Exportation Excel - Ligne " & j, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

                Dim count As Integer = 0
                For i = 0 To MyDatagridview.ColumnCount - 1
                    ' The leading apostrophe makes Excel keep every value as text, so handles and
                    ' references such as "1E5" or "007" are not turned into numbers. A Nothing
                    ' cell value becomes a lone apostrophe, which is an empty text cell.
                    New_value = "'" & MyDatagridview(i, j).Value
                    Table(j + 1, count) = New_value
                    count += 1
                Next
            Next


            'ON REDEFINIT LA DIMENSION POUR QUE CA SOIT LE MEME NOMBRE DE LIGNES EN METTANT VALEUR FICHIER SOURCE DONC DATAGRID ET DONC DIMENSION + 1 pour les entetes
            xlRng = xlSheet.Range("A1", misValue)
            xlRng = xlRng.Resize(MyDatagridview.RowCount + 1, MyDatagridview.ColumnCount)
            ' One bulk assignment writes the whole block, instead of one COM call per cell.
            xlRng.Value(misValue) = Table
            xlRng.Columns.AutoFit()
            'ON MET LES BORDURES
            xlRng.Columns.Borders.LineStyle = 1

            'ON BLOQUE EN ENLEVANT ON PEUT MODIFIER SI UTILISATEUR VEUT MAIS ON NE PEUT PAS SAVOIR SI LUI MEME CHANGE
            For i = 0 To MyDatagridview.ColumnCount - 1
                ' Read-only grid columns are shaded across the whole sheet column, which marks the
                ' values import will not apply.
                If MyDatagridview.Columns.Item(i).ReadOnly Then
                    'CHANGE COULEUR DE FOND
                    xlSheet.Columns(i + 1).Interior.Color = ColorTranslator.ToOle(Color.LightGray)
                End If
            Next
        End If

        'ON SAUVELA FEUILLE
        Err.Clear()
        xlBook.SaveAs(Filename:=adresse_save_excel,
        AccessMode:=Excel.XlSaveAsAccessMode.xlNoChange)
        If Err.Number <> 0 Then
            MsgBox("EXPORTATION ANNULEE - ENREGISTREMENT IMPOSSIBLE : " & adresse_save_excel, vbExclamation, "DRANERO-BrasaNix")
        End If
        xlBook.Close(False, misValue, misValue)
        ' Quit, dropping the references and the forced collection together let the separate Excel
        ' process end.
        xlApp.Quit()

        xlApp = Nothing
        xlBooks = Nothing
        xlBook = Nothing
        xlSheets = Nothing
        xlSheet = Nothing

        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    Sub MAJ_Attribut_dans_excel(ByRef MyDatagridview As DataGridView, ByVal adresse_excel As String)
        On Error Resume Next

        Dim misValue As Object = System.Reflection.Missing.Value
        Dim xlRng As Excel.Range = Nothing
        Dim xlFont As Excel.Font = Nothing
        Dim xlQryTables As Excel.QueryTables = Nothing
        Dim xlQryTable As Excel._QueryTable = Nothing

        Dim xlApp As Object = New Excel.Application()
        Dim xlBooks As Excel.Workbooks = xlApp.Workbooks

        Dim xlBook As Excel._Workbook = xlBooks.Open(adresse_excel, misValue, misValue, misValue, misValue, misValue, Excel.XlSaveAsAccessMode.xlNoChange, misValue, misValue, misValue, misValue, misValue, System.Reflection.Missing.Value)
        Dim xlSheets As Excel.Sheets = xlBook.Worksheets
        ' Item fails on a missing name. Under On Error Resume Next xlSheet stays Nothing and the
        ' check below catches it.
        Dim xlSheet As Excel._Worksheet = xlSheets.Item("BD_DRANERO")

        Dim Abort_export As Boolean = False

        If xlSheet Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("MISE A JOUR ANNULEE -  FEUILLE 'BD_DRANERO' INTROUVABLE", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            MsgBox("MISE A JOUR ANNULEE -  FEUILLE 'BD_DRANERO' INTROUVABLE")
            Abort_export = True
        End If

        ' With no columns nothing is written, but the workbook is still closed below.
        If MyDatagridview.ColumnCount <= 0 Then
            Abort_export = True

        End If

        'ON AJOUTE TITRE
        If Abort_export = False Then
            Dim strData As Object = New Object()

            xlRng = xlSheet.Range("A1", xlSheet.Cells(1, MyDatagridview.ColumnCount))
            xlRng.Value(misValue) = strData
            xlFont = xlRng.Font
            xlFont.Bold = True

            'ON CREER UN TABLEAU AVEC LA DIMENSION DE CE QU'ON VA ENREGISTRER
            Dim Table(MyDatagridview.RowCount + 1, MyDatagridview.ColumnCount) As Object
            'DABORD ON AJOUTE LES ENTETES DES COLONNES
            Dim cl As Integer = 0
            For cline As Integer = 0 To MyDatagridview.ColumnCount - 1
                Table(0, cl) = MyDatagridview.Columns(cline).Name
                cl += 1
            Next

            Dim New_value As String
            'ON AJOUTE DONC AVEC DONC UN DECALLLAGE DE 1
            For j = 0 To MyDatagridview.RowCount - 1
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Exportation Excel - Ligne " & j, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

                Dim count As Integer = 0
                For i = 0 To MyDatagridview.ColumnCount - 1
                    New_value = "'" & MyDatagridview(i, j).Value
                    Table(j + 1, count) = New_value
                    count += 1
                Next
            Next

            'ON VA EFFACER TOUT DANS CETTE FEUILLE AVANT DE COMPLETER LES LIGNES
            xlSheet.Cells.ClearContents()

            'ON REDEFINIT LA DIMENSION POUR QUE CA SOIT LE MEME NOMBRE DE LIGNES EN METTANT VALEUR FICHIER SOURCE DONC DATAGRID ET DONC DIMENSION + 1 pour les entetes
            xlRng = xlSheet.Range("A1", misValue)
            xlRng = xlRng.Resize(MyDatagridview.RowCount + 1, MyDatagridview.ColumnCount)
            xlRng.Value(misValue) = Table
            xlRng.Columns.AutoFit()
            'ON MET LES BORDURES
            xlRng.Columns.Borders.LineStyle = 1

            'ON BLOQUE EN ENLEVANT ON PEUT MODIFIER SI UTILISATEUR VEUT MAIS ON NE PEUT PAS SAVOIR SI LUI MEME CHANGE
            For i = 0 To MyDatagridview.ColumnCount - 1
                If MyDatagridview.Columns.Item(i).ReadOnly Then
                    'CHANGE COULEUR DE FOND
                    xlSheet.Columns(i + 1).Interior.Color = ColorTranslator.ToOle(Color.LightGray)
                End If
            Next
        End If

        'ON SAUVELA FEUILLE
        xlBook.Close(True)
        xlApp.Quit()

        xlApp = Nothing
        xlBooks = Nothing
        xlBook = Nothing
        xlSheets = Nothing
        xlSheet = Nothing

        GC.Collect()
        GC.WaitForPendingFinalizers()

    End Sub

#End Region

#Region "Account - Ouverture les deux BD"
    Sub Liste_Attribut_dans_excel_les_deux_BD(ByRef MyDatagridview_1 As DataGridView, ByRef MyDatagridview_2 As DataGridView, ByVal adresse_excel As String, ByVal Str_nom_macro As String)
        On Error Resume Next

        Dim misValue As Object = System.Reflection.Missing.Value
        Dim xlQryTables As Excel.QueryTables = Nothing
        Dim xlQryTable As Excel._QueryTable = Nothing
        Dim strSource As Object = "E:\"

        Dim xlApp As Object = New Excel.Application()
        Dim xlBooks As Excel.Workbooks = xlApp.Workbooks

        xlBooks.Open(adresse_excel)
        'on prend premier doc
        Dim xlBook As Excel._Workbook = xlBooks.Item(1)

        Dim xlSheets As Excel.Sheets = xlBook.Worksheets
        'ON VERIFIE LA PRESENCE EXCEL SI BD1 OU BD2 ALORS ON SORT AVEC MESSAGE
        Dim xlSheet As Excel._Worksheet = xlSheets.Item("BD1")
        Dim xlSheet_2 As Excel._Worksheet = xlSheets.Item("BD2")

        If (xlSheet Is Nothing AndAlso Not MyDatagridview_1 Is Nothing) OrElse (xlSheet_2 Is Nothing AndAlso Not MyDatagridview_2 Is Nothing) Then
            MsgBox("Votre fichier doit comporter les feuilles BD1 et BD2", MsgBoxStyle.Information, "DRANERO-BrasaNix")
        Else
            'ON RENOMME FOLIOS
            Renommer_folios(xlSheet, xlSheet_2)

            If Not MyDatagridview_1 Is Nothing Then Completer_Excel(MyDatagridview_1, xlSheet)
            If Not MyDatagridview_2 Is Nothing Then Completer_Excel(MyDatagridview_2, xlSheet_2)
        End If

        'ON POUVAIT AUSSI INTEGRER LES MACROS LORS DE L'ENREGISTREMENT DU FICHIER OU VIA LES DEV
        'INTEGRER LE FICHIER BAS A EXCEL
        'ON RECOMMANDE AU CLIENT D'ENVOYER UN FICHIER AVEC LA BONNE MACRO INTEGREE CA SERAIT LE PLUS SIMPLE

        'ON FAIT APPEL A L'INTEGRATION MACRO
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Début exécution de la macro " & Str_nom_macro & ". Vérifier si le logiciel s'ouvre et vous demande d'effectuer une action", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
        executer_macro(xlApp, Str_nom_macro)
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Fin exécution de la macro " & Str_nom_macro, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

        'ON SAUVELA FEUILLE
        xlBook.Save()
        xlBook.Close(False)
        xlApp.Quit()

        xlApp = Nothing
        xlBooks = Nothing
        xlBook = Nothing
        xlSheets = Nothing
        xlSheet = Nothing

        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ''' <summary>
    ''' Sheet names must be unique in a workbook. Renaming fails if another sheet already uses the
    ''' name, and so does a Nothing sheet.
    ''' </summary>
    Private Sub Renommer_folios(ByRef m_objSheet As Excel._Worksheet, ByRef m_objSheet_2 As Excel._Worksheet)
        Try
            m_objSheet.Name = "BD1"
            m_objSheet_2.Name = "BD2"
        Catch
            MsgBox("Votre fichier ne doit pas comporter de feuille BD1 ou BD2")
        End Try
    End Sub

    ''' <summary>
    ''' Any error raised while the macro runs also lands here and is reported as a missing macro.
    ''' </summary>
    Private Sub executer_macro(ByRef m_objExcel As Excel.Application, ByVal Str_nom_macro As String)
        Try
            m_objExcel.Run(Str_nom_macro)
        Catch ex As Exception
            MsgBox("Macro introuvable " & Str_nom_macro, MsgBoxStyle.Information, "DRANERO-BrasaNix")
        End Try
    End Sub

    Sub Liste_Attribut_dans_excel_les_deux_BD_SAVE_asup(ByRef MyDatagridview_1 As DataGridView, ByRef MyDatagridview_2 As DataGridView, ByVal adresse_save_excel As String)
        Dim misValue As Object = System.Reflection.Missing.Value
        Dim xlQryTables As Excel.QueryTables = Nothing
        Dim xlQryTable As Excel._QueryTable = Nothing
        Dim strSource As Object = "E:\"

        Dim xlApp As Object = New Excel.Application()
        Dim xlBooks As Excel.Workbooks = xlApp.Workbooks
        Dim xlBook As Excel._Workbook = xlBooks.Add(misValue)
        Dim xlSheets As Excel.Sheets = xlBook.Worksheets


        ' Sheets.Add with no arguments inserts before the active sheet, so the new sheet becomes
        ' index 1.
        xlSheets.Add()


        Dim xlSheet As Excel._Worksheet = xlSheets(1)
        Dim xlSheet_2 As Excel._Worksheet = xlSheets(2)

        xlSheet.Name = "BD1"
        xlSheet_2.Name = "BD2"

        Completer_Excel(MyDatagridview_1, xlSheet)
        Completer_Excel(MyDatagridview_2, xlSheet_2)

        'ON AJOUTE LE CODE MACRO 4 TESTS 
        Try
            'AJOUTER MODULE VB META INTEGRATEUR
            Dim VBModule As VBComponent
            VBModule = xlApp.VBE.ActiveVBProject.VBComponents.Import("E:\OneDrive - DRANERO BRASANIX\03-Dev\DRANERO BrasaNix - LanraRel\WindowsApplication5\bin\Resources\MyPlugin\$-FICHIERS\MACRO_Exemple_1.bas")
            'on peut changer les propriétés du module si dans nécessaire ici pas
            xlApp.Run("MACRO")
        Catch ex As Exception
            MsgBox("Merci de valider l'activation macro par développement : Menu Office -> Options Excel -> Centre de gestion de la confidentialité -> Paramètres du Centre de gestion de la confidentialité -> Paramètres des macros -> Accès approuvé au modèle d'objet du projet VBA", MsgBoxStyle.Information, "DRANERO-BrasaNix")
        End Try

        'ON SAUVELA FEUILLE
        Try
            xlBook.SaveAs(Filename:=adresse_save_excel,
            AccessMode:=Excel.XlSaveAsAccessMode.xlNoChange)
        Finally
            xlBook.Close(False, misValue, misValue)
            xlApp.Quit()
        End Try

        xlApp = Nothing
        xlBooks = Nothing
        xlBook = Nothing
        xlSheets = Nothing
        xlSheet = Nothing

        Try
            GC.Collect()
            GC.WaitForPendingFinalizers()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Only visible columns are exported, packed to the left. For example, grid columns A
    ''' (visible), B (hidden) and C (visible) give Excel columns 1 = A and 2 = C. Column 3 is still
    ''' inside the written range and receives blanks.
    ''' </summary>
    Private Sub Completer_Excel(ByRef MyDatagridview As DataGridView, ByRef m_objSheet As Excel._Worksheet)
        Dim m_objRange As Excel.Range = Nothing
        Dim m_objFont As Excel.Font = Nothing
        Dim misValue As Object = System.Reflection.Missing.Value

        If MyDatagridview.ColumnCount = 0 Then Exit Sub

        If MyDatagridview.ColumnCount > 0 Then

            Dim strData As Object = New Object()

            m_objRange = m_objSheet.Range("A1", m_objSheet.Cells(1, MyDatagridview.ColumnCount))
            m_objRange.Value(misValue) = strData
            m_objFont = m_objRange.Font
            m_objFont.Bold = True

            'ON CREER UN TABLEAU AVEC LA DIMENSION DE CE QU'ON VA ENREGISTRER
            Dim Table(MyDatagridview.RowCount + 1, MyDatagridview.ColumnCount) As Object
            'DABORD ON AJOUTE LES ENTETES DES COLONNES
            Dim cl As Integer = 0
            For cline As Integer = 0 To MyDatagridview.ColumnCount - 1
                If MyDatagridview.Columns(cline).Visible Then
                    Table(0, cl) = MyDatagridview.Columns(cline).Name
                    cl += 1
                End If
            Next

            Dim New_value As String
            'ON AJOUTE DONC AVEC DONC UN DECALLLAGE DE 1 3 5 pour laisser la place aux onglets
            For j = 0 To MyDatagridview.RowCount - 1
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Exportation Excel - Ligne " & j, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

                Dim count As Integer = 0
                For i = 0 To MyDatagridview.ColumnCount - 1
                    If MyDatagridview.Columns(i).Visible Then
                        ' If a cell value cannot be read, the cell is written as empty text
                        ' instead of failing the row.
                        Try
                            New_value = "'" & MyDatagridview(i, j).Value
                        Catch
                            New_value = "'"
                        End Try


                        Table(j + 1, count) = New_value
                        count += 1
                    End If
                Next
            Next

            'ON REDEFINIT LA DIMENSION POUR QUE CA SOIT LE MEME NOMBRE DE LIGNES EN METTANT VALEUR FICHIER SOURCE DONC DATAGRID ET DONC DIMENSION + 1 pour les entetes
            m_objRange = m_objSheet.Range("A1", misValue)
            m_objRange = m_objRange.Resize(MyDatagridview.RowCount + 1, MyDatagridview.ColumnCount)
            m_objRange.Value(misValue) = Table
            m_objRange.Columns.AutoFit()
            'ON MET LES BORDURES
            m_objRange.Columns.Borders.LineStyle = 1
        End If
    End Sub

#End Region

#Region "Export_document"
    ''' <summary>
    ''' Fills a user template on the active sheet. Up to four prompted messages go at chosen cells,
    ''' then rows are written either through column mapping or as all columns from a chosen one.
    ''' </summary>
    Sub Liste_DOCUMENT_DATAGRIDVIEW_dans_excel(ByRef MyDatagridview As DataGridView, ByVal adresse_save_excel As String, ByVal My_Dialog_Document_Excel As Dialog_Document_Excel)
        On Error Resume Next
        'ON CREER UN EXCEL
        Dim Str_texte As String = ""

        oWB = CType(oXL, Excel._Application).Workbooks.Open(adresse_save_excel) 'Ouvre & assigne

        oXL.Visible = False
        oXL.UserControl = False

        'ON RECUPERE DEJA LES ASSIGNATION D'EXCEL DANS puisque ouvert manuellement precedement
        oSheet = CType(oWB, Excel._Workbook).ActiveSheet 'worksheet assignation'

        Dim Class_fichier_ini As New Class_Fichier_Ini

        '#####################################
        '#####################################
        '####### MESSAGES 
        '#####################################
        '#####################################
        'SI ON A RENSEIGNEE LES MESSAGES ET SELECTIONNER COORDONNEES
        'ON LES AJOUTE AU FICHIER EXCEL

        If My_Dialog_Document_Excel.ComboBox_Message_Row_1.Text <> "" Then
            If My_Dialog_Document_Excel.ComboBox_message_column_1.Text <> "" Then
                'ON MET UNE CONDITION POUR AJOUTER LES MESSAGES ET BIEN INDIQUER MESSAGE 1 2 3 4 ETC SANS QU'IL SOIT MERGE 
                Dim message_1 As String

                'SI TEXTE RENSEIGNE 1 ALORS ON AJOUTE
                message_1 = InputBox(My_Dialog_Document_Excel.TextBox_Message_1.Text)

                ' The combo text is converted to Integer. Non-numeric text makes the write fail,
                ' and it is skipped.
                Dim row_number_Excel_Message As Integer = My_Dialog_Document_Excel.ComboBox_Message_Row_1.Text
                Dim Column_number_Excel_Message As Integer = My_Dialog_Document_Excel.ComboBox_message_column_1.Text

                ' InputBox returns an empty string on Cancel, so the cell then gets empty text.
                oSheet.Cells(row_number_Excel_Message, Column_number_Excel_Message).Value = "'" & message_1
            End If
        End If

        If My_Dialog_Document_Excel.ComboBox_Message_Row_2.Text <> "" Then
            If My_Dialog_Document_Excel.ComboBox_message_column_2.Text <> "" Then
                'ON MET UNE CONDITION POUR AJOUTER LES MESSAGES ET BIEN INDIQUER MESSAGE 1 2 3 4 ETC SANS QU'IL SOIT MERGE 
                Dim message_2 As String

                message_2 = InputBox(My_Dialog_Document_Excel.TextBox_Message_2.Text)

                Dim row_number_Excel_Message As Integer = My_Dialog_Document_Excel.ComboBox_Message_Row_2.Text
                Dim Column_number_Excel_Message As Integer = My_Dialog_Document_Excel.ComboBox_message_column_2.Text

                oSheet.Cells(row_number_Excel_Message, Column_number_Excel_Message).Value = "'" & message_2
            End If
        End If

        If My_Dialog_Document_Excel.ComboBox_Message_Row_3.Text <> "" Then
            If My_Dialog_Document_Excel.ComboBox_message_column_3.Text <> "" Then
                'ON MET UNE CONDITION POUR AJOUTER LES MESSAGES ET BIEN INDIQUER MESSAGE 1 2 3 4 ETC SANS QU'IL SOIT MERGE 
                Dim message_3 As String

                message_3 = InputBox(My_Dialog_Document_Excel.TextBox_Message_3.Text)

                Dim row_number_Excel_Message As Integer = My_Dialog_Document_Excel.ComboBox_Message_Row_3.Text
                Dim Column_number_Excel_Message As Integer = My_Dialog_Document_Excel.ComboBox_message_column_3.Text

                oSheet.Cells(row_number_Excel_Message, Column_number_Excel_Message).Value = "'" & message_3
            End If
        End If

        If My_Dialog_Document_Excel.ComboBox_Message_Row_4.Text <> "" Then
            If My_Dialog_Document_Excel.ComboBox_message_column_4.Text <> "" Then
                'ON MET UNE CONDITION POUR AJOUTER LES MESSAGES ET BIEN INDIQUER MESSAGE 1 2 3 4 ETC SANS QU'IL SOIT MERGE 
                Dim message_4 As String

                message_4 = InputBox(My_Dialog_Document_Excel.TextBox_Message_4.Text)

                Dim row_number_Excel_Message As Integer = My_Dialog_Document_Excel.ComboBox_Message_Row_4.Text
                Dim Column_number_Excel_Message As Integer = My_Dialog_Document_Excel.ComboBox_message_column_4.Text

                oSheet.Cells(row_number_Excel_Message, Column_number_Excel_Message).Value = "'" & message_4
            End If
        End If

        '##########################
        '############################
        '############################
        '####### ENREGISTREMENT DES BD_ATTRIBUTS A PARTIR DE CELLULES SI UTILISATEUR A PRECISER CORRESPONDANCE
        Dim row_number_begin As Integer = My_Dialog_Document_Excel.ComboBox_row_debut.Text
        Dim column_number_begin As Integer = My_Dialog_Document_Excel.ComboBox_column_debut.Text
        ' count_ligne_BD is shared by both modes, so any rows written by the mapping block push
        ' the all-columns block down.
        Dim count_ligne_BD As Integer = 0
        'SI UTILISATEUR CHOISI DONC XL1 CORRESPONDANCE LETTRE 1
        'par defaut au début on fait ce premier enregistrement si utilisateur veut tout
        'en attribut on fait ensuite les modifications
        If My_Dialog_Document_Excel.RadioButton_faire_correspondre_colonne.Checked Then
            For j = 0 To MyDatagridview.RowCount - 1
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Création ligne excel " & j, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                ' Combos A to J map to consecutive Excel columns starting at column_number_begin.
                ' An empty combo leaves its cell untouched but keeps its slot. For example, with
                ' begin column 3, combo B writes to column 4.
                If My_Dialog_Document_Excel.ComboBox_Colonne_A.Text <> "" Then
                    oSheet.Cells(row_number_begin + count_ligne_BD, column_number_begin).Value = "'" & MyDatagridview.Item(My_Dialog_Document_Excel.ComboBox_Colonne_A.Text, j).Value
                End If
                If My_Dialog_Document_Excel.ComboBox_Colonne_B.Text <> "" Then
                    oSheet.Cells(row_number_begin + count_ligne_BD, column_number_begin + 1).Value = "'" & MyDatagridview.Item(My_Dialog_Document_Excel.ComboBox_Colonne_B.Text, j).Value
                End If
                If My_Dialog_Document_Excel.ComboBox_Colonne_C.Text <> "" Then
                    oSheet.Cells(row_number_begin + count_ligne_BD, column_number_begin + 2).Value = "'" & MyDatagridview.Item(My_Dialog_Document_Excel.ComboBox_Colonne_C.Text, j).Value
                End If
                If My_Dialog_Document_Excel.ComboBox_Colonne_D.Text <> "" Then
                    oSheet.Cells(row_number_begin + count_ligne_BD, column_number_begin + 3).Value = "'" & MyDatagridview.Item(My_Dialog_Document_Excel.ComboBox_Colonne_D.Text, j).Value
                End If
                If My_Dialog_Document_Excel.ComboBox_Colonne_E.Text <> "" Then
                    oSheet.Cells(row_number_begin + count_ligne_BD, column_number_begin + 4).Value = "'" & MyDatagridview.Item(My_Dialog_Document_Excel.ComboBox_Colonne_E.Text, j).Value
                End If
                If My_Dialog_Document_Excel.ComboBox_Colonne_F.Text <> "" Then
                    oSheet.Cells(row_number_begin + count_ligne_BD, column_number_begin + 5).Value = "'" & MyDatagridview.Item(My_Dialog_Document_Excel.ComboBox_Colonne_F.Text, j).Value
                End If
                If My_Dialog_Document_Excel.ComboBox_Colonne_G.Text <> "" Then
                    oSheet.Cells(row_number_begin + count_ligne_BD, column_number_begin + 6).Value = "'" & MyDatagridview.Item(My_Dialog_Document_Excel.ComboBox_Colonne_G.Text, j).Value
                End If
                If My_Dialog_Document_Excel.ComboBox_Colonne_H.Text <> "" Then
                    oSheet.Cells(row_number_begin + count_ligne_BD, column_number_begin + 7).Value = "'" & MyDatagridview.Item(My_Dialog_Document_Excel.ComboBox_Colonne_H.Text, j).Value
                End If
                If My_Dialog_Document_Excel.ComboBox_Colonne_I.Text <> "" Then
                    oSheet.Cells(row_number_begin + count_ligne_BD, column_number_begin + 8).Value = "'" & MyDatagridview.Item(My_Dialog_Document_Excel.ComboBox_Colonne_I.Text, j).Value
                End If
                If My_Dialog_Document_Excel.ComboBox_Colonne_J.Text <> "" Then
                    oSheet.Cells(row_number_begin + count_ligne_BD, column_number_begin + 9).Value = "'" & MyDatagridview.Item(My_Dialog_Document_Excel.ComboBox_Colonne_J.Text, j).Value
                End If
                count_ligne_BD += 1
            Next
        End If

        '####################################
        '#######################################
        '#######################################
        '######## AJOUT DE TOUT LES ATTRIBUTS
        'ON CREER UN TABLEAU AVEC LA DIMENSION DE CE QU'ON VA ENREGISTRER
        'EN RAPPEL A PARTIR de la ligne 15 ca commence les ecritures

        If My_Dialog_Document_Excel.RadioButton_all_BD.Checked Then
            'ON RECUPERE INDEX
            Dim Index_a_partir_de As Integer = 0

            'RECUPERE INDEX EXCEL COLONNES AU DEBUT donc AUTOINCREMENT
            Dim count_colonne_BD As Integer = 0

            'on cherche le nombre correspondant 
            For i = 0 To MyDatagridview.Columns.Count - 1
                ' If no column name matches, Index_a_partir_de stays 0 and every column is
                ' written.
                If MyDatagridview.Columns(i).Name = My_Dialog_Document_Excel.ComboBox_Colonne_a_partir_de.Text Then
                    Index_a_partir_de = i
                    Exit For
                End If
            Next

            'AJOUT TITRE SI DEMANDE
            If My_Dialog_Document_Excel.CheckBox_add_titre.Checked Then
                For i = Index_a_partir_de To MyDatagridview.Columns.Count - 1
                    ' Titles use HeaderText, whereas the other exports write column Name.
                    oSheet.Cells(row_number_begin + count_ligne_BD, column_number_begin + count_colonne_BD).Value = "'" & MyDatagridview.Columns(i).HeaderText
                    count_colonne_BD += 1
                Next
                count_ligne_BD += 1
                count_colonne_BD = 0
            End If

            For j = 0 To MyDatagridview.RowCount - 1
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Création ligne excel " & j, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                'ON BOUCLE SUR TOUTES LES COLONNES QU'ON VA RAJOUTER EN COMMENCANT PAR CELLE INDIQUE PAR UTILISATEUR
                'ON RAJOUTE LA COLONNE PAR RAPPORT A CELLE A PARTIR DE
                'EXEMPLE i commence 6 et on stock dans colonne 0 dans excel
                'La suivante incrémente 1 dans i = 7 et on stock 1 
                For i = Index_a_partir_de To MyDatagridview.Columns.Count - 1
                    'DONC ON REAUTOINCREMENTE
                    oSheet.Cells(row_number_begin + count_ligne_BD, column_number_begin + count_colonne_BD).Value = "'" & MyDatagridview.Item(i, j).Value
                    count_colonne_BD += 1
                Next
                count_ligne_BD += 1
                count_colonne_BD = 0
            Next

            'ON AJOUTE MISE EN PAGE POUR LES COLONNES EXEL EST CE UTILES?
            For i = Index_a_partir_de To MyDatagridview.Columns.Count - 1
                oSheet.Rows.Item(i).EntireColumn.AutoFit
            Next

            For i = 0 To MyDatagridview.Rows.Count - 1
                oSheet.Rows.Item(i).EntireRow.AutoFit
            Next

            For i = Index_a_partir_de To MyDatagridview.Columns.Count - 1
                oSheet.Rows.Item(i).EntireColumn.AutoFit
            Next
        End If


        CType(oXL, Excel._Application).ActiveWorkbook.Save()
        CType(oXL, Excel._Application).ActiveWorkbook.Close()

        CType(oXL, Excel._Application).DisplayAlerts = False
    End Sub
#End Region

#Region "Export_MACROS"
    Sub Importation_et_excution_MACRO(ByVal adresse_save_excel As String, ByVal adresse_MACRO As String, ByVal Str_nom_Macro As String)
        On Error Resume Next
        'ON CREER UN EXCEL
        Dim Str_texte As String = ""

        oWB = CType(oXL, Excel._Application).Workbooks.Open(adresse_save_excel) 'Ouvre & assigne

        ' Excel is shown and left under user control so the macro can interact with the user.
        oXL.Visible = True
        oXL.UserControl = True

        'ON AJOUTE LE CODE MACRO 4 TESTS 
        'ON RECUPERE DEJA LES ASSIGNATION D'EXCEL DANS puisque ouvert manuellement precedement
        oSheet = CType(oWB, Excel._Workbook).ActiveSheet 'worksheet assignation'

        Dim VBModule As VBComponent

        'AJOUTER MODULE VB META INTEGRATEUR
        VBModule = CType(oXL, Excel._Application).VBE.ActiveVBProject.VBComponents.Import(adresse_MACRO)
        'on peut changer les propriétés du module si dans nécessaire ici pas
        CType(oXL, Excel._Application).Run(Str_nom_Macro, oSheet)
        'on supprime le module importe pour ne pas poluer excel 
        CType(oXL, Excel._Application).VBE.ActiveVBProject.VBComponents.Remove(VBModule)

        CType(oXL, Excel._Application).ActiveWorkbook.Save()
        CType(oXL, Excel._Application).ActiveWorkbook.Close()

        ' Alerts are switched back on, unlike the other methods on oXL.
        CType(oXL, Excel._Application).DisplayAlerts = True
    End Sub
#End Region

#Region "ARCHIVE - MAJ_BD_ATTRIBUTS"
    Sub Importer_ATTRIBUTS_depuis_excel_ARCHIVE(ByRef MyDatagridview As DataGridView, ByVal adresse_open_excel As String)
        On Error Resume Next

        If adresse_open_excel = "" Then Exit Sub
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = False

        'ON OUVRE SEULEMENT LE FICHIER CELA SUFFFIT
        oWB = CType(oXL, Excel._Application).Workbooks.Open(adresse_open_excel) 'Ouvre & assigne

        oXL.Visible = False
        oXL.UserControl = False

        'ON RECUPERE DEJA LES ASSIGNATION D'EXCEL DANS puisque ouvert manuellement precedement
        oSheet = CType(oWB, Excel._Workbook).ActiveSheet 'worksheet assignation'

        'Pour eviter c'est comme deplacement ca irait en boucle infinie boucle do loop
        Dim Break As String = "Non Vide"
        Dim change_line As Boolean = False

        'ON COMMENCE A REGARDER SUR QUELLE LIGNE COMMENCE LA BASE
        'SUPPOSEE DE DOUBLE CHECK PRESENCE PLUSIEURS ON MET ICI SEULEMENT En checkant si au moins une ligne a 1l'identifiant correpond
        Dim begin_row As Integer = 1
        'ON CREER LA CORRESPONDANCE ENTRE PROGRAMME EXCEL
        Dim list_number(MyDatagridview.Columns.Count - 1) As String

        'CREATION UNE LISTE DEFINISSANT LE CORRESPONDANCE ENTRE LISTE DE LA DATAGRIDVIEW 
        'ET LISTE DE EXCEL DANS L'ORDRE
        For i = 0 To MyDatagridview.Columns.Count - 1 'colonne
            'NOM COLONNE EXCEL
            Dim column_excel As String

            ' Only the first Columns.Count Excel columns are searched for headers.
            column_excel = oSheet.Cells(1, i + 1).Value

            'ON COMPARE AVEC TOUT LES NOMS DES COLONNES D'ATTRIBUTS
            For j = 0 To MyDatagridview.Columns.Count - 1 'colonne
                'ON RECUPERE CHAQUE TITRE DE COLONNE POUR ALLER DANS L'ORDRE dans EXCELL
                Dim column_datagridview As String
                column_datagridview = MyDatagridview.Columns(j).Name

                If column_excel = column_datagridview Then
                    'ON CREER LA LISTE DES NUMEROS COLONNES EN FAISANT CORRESPONDRE AUX NOMS
                    list_number(j) = i + 1
                End If
            Next
        Next

        'DEBUT LIGNE A AJOUTER
        While Break <> ""
            'COLONNE EXCEL ou la valeur HANDLE
            Dim Column_Excel As Integer
            Column_Excel = list_number(MyDatagridview.Columns("DRANERO-HANDLE").Index)

            'ON RECUPERE LA VALEUR POUR AVOIR LA LIGNE CORRESPONDANTE 
            'ON DOIT LIRE LIGNE PAR COLONNE CAR LES VALEUR SONT LES TITRES DES COLONNES
            'OBJECTIF FAIRE CORRESPONDRE LES HANDLE MTG AU ACAD
            Dim IDENTIFIANT_Excel As String = oSheet.Cells(1 + begin_row, Column_Excel).Value

            'VU QUE PROCESSUS LENT ON VA AFFICHER LES LIGNES TRAITEES POUR INFORMER UTILISATEUR
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importation Excel - Ligne " & begin_row, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

            'SI VALEUR HANDLE A AJOUTER N'EST PAS VIDE
            If IDENTIFIANT_Excel <> "" Then
                change_line = False

                'ON REMONTE TOUT CELLULES DE COLONNE JUSQU'à TROUVER HANDLE CORRESPONDANT
                For K = 0 To MyDatagridview.RowCount - 1

                    'SI HANDLE CORRESPONDANT
                    If Convert.ToString(MyDatagridview("DRANERO-HANDLE", K).Value) = IDENTIFIANT_Excel Then
                        'ON REMONTE TOUS 
                        'ON REMONTE TOUT LES COLONNES POUR REMPLIR LES LIGNE
                        For i = 0 To MyDatagridview.ColumnCount - 1
                            'ON RECUPERE NUMERO COLONNE EXCEL POUR CONNAITRE LA VALEUR QU'ON DOIT AJOUTER EXEMPLE I = 2 ET C'est 5
                            Dim column_number_excel As Integer = list_number(i)
                            'EXEMPLE ON AJOUTE VALEUR I = 0 dans datagrid
                            MyDatagridview(i, K).Value = oSheet.Cells(1 + begin_row, column_number_excel).Value
                        Next
                        Exit For
                    End If
                Next

            Else
                If change_line Then
                    Break = ""
                    Exit While
                Else : change_line = True
                End If
            End If

            begin_row += 1
        End While


        ' The workbook is only read here, so it is closed without Save.
        CType(oXL, Excel._Application).ActiveWorkbook.Close()

        CType(oXL, Excel._Application).DisplayAlerts = False
    End Sub

    Sub Liste_Attribut_dans_excel_archive(ByRef MyDatagridview As DataGridView, ByVal adresse_save_excel As String, ByVal name_file_dwg As String)
        On Error Resume Next

        oWB = CType(oXL, Excel._Application).Workbooks.Open(adresse_save_excel) 'Ouvre & assigne

        oXL.Visible = False
        oXL.UserControl = False

        'ON RECUPERE DEJA LES ASSIGNATION D'EXCEL DANS puisque ouvert manuellement precedement
        oSheet = CType(oWB, Excel._Workbook).ActiveSheet 'worksheet assignation'

        'ON AJOUTE TOUT LES TITRES EN PREMIER AUX CELLULES
        For i = 0 To (MyDatagridview.ColumnCount - 1)
            ' Row 1 receives the grid column names, which are the headers import matches on.
            oSheet.Cells(1, i + 1).Value = MyDatagridview.Columns(i).Name
        Next

        '################################################

        'ON CREER UN TABLEAU AVEC LA DIMENSION DE CE QU'ON VA ENREGISTRER
        Dim Table(2 + MyDatagridview.RowCount - 1, MyDatagridview.ColumnCount - 1 + 1) As String

        'ON AJOUTE DONC AVEC DONC UN DECALLLAGE DE 1 DANS EXCEL
        For j = 0 To MyDatagridview.RowCount - 1
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Exportation Excel - Ligne " & j, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

            'ON AJOUTE la cste dans tableau
            Dim New_value As String

            'ON AJOUTE POUR CHAQUE COLONNE
            For i = 0 To MyDatagridview.ColumnCount - 1
                'ON BOUCLE SUR LES COLONNES RAJOUTEES
                If MyDatagridview.Columns(i).Name = "HANDLE" Then
                    ' Only the column named HANDLE is written as text with the apostrophe prefix.
                    ' Other values keep their type.
                    New_value = "'" & MyDatagridview(i, j).Value

                    'ON CHANGE LA DIMENSION POUR QUE CELA SOIT LE MEME NOMBRE DE BOUCLE du DATAGRIDVIEW
                    Table(j, i) = New_value
                Else
                    Table(j, i) = MyDatagridview(i, j).Value
                End If
            Next

            '########################################

            If j = MyDatagridview.RowCount - 1 Then
                'ON RECUPERE FEUILLE OU ON VA TRAVAILLER
                Dim xlRng1 As Microsoft.Office.Interop.Excel.Range = oSheet.Range(2 + (MyDatagridview.RowCount - 1), MyDatagridview.ColumnCount - 1 + 1)
                xlRng1.Value = Table
                'On doit définir les address
                Dim Ligne_debut As Integer = 2
                'POINT DEPART 1ere colonne 1ere ligne
                Dim xlRange As Excel.Range = CType(oSheet.Cells(Ligne_debut, 1), Excel.Range)

                'POINT FIN DERNIERE LIGNE ET 
                Dim number_of_line As Integer = MyDatagridview.RowCount
                Dim xlRangeTwo As Excel.Range = CType(oSheet.Cells(Ligne_debut + number_of_line - 1, MyDatagridview.ColumnCount), Excel.Range)

                'ON AJOUTE LA VALEUR DE TABLE SUR SA RANGE
                Dim xlRng As Microsoft.Office.Interop.Excel.Range = oSheet.get_Range(xlRange, xlRangeTwo)
                xlRng.Value = Table
            End If
        Next

        '#############################################
        'ON AJOUTE MISE EN PAGE POUR LES COLONNES EXEL EST CE UTILES?
        'ON REGLE LES HAUTEUR ET LARGEUR
        For i = 0 To MyDatagridview.ColumnCount - 1
            oSheet.Rows.Item(i).EntireColumn.AutoFit
        Next
        '#############################################

        CType(oXL, Excel._Application).ActiveWorkbook.Save()
        CType(oXL, Excel._Application).ActiveWorkbook.Close()

        CType(oXL, Excel._Application).DisplayAlerts = False
    End Sub
#End Region


End Class
