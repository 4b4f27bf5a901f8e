' Exports paper-space layouts of a drawing database to PDF and supplies layout names to the form
' controls that pick them. Liste_Layout_dans_CheckedListBox fills a checked list with layout names
' in tab order. The dialog's grid then passes the chosen names to
' Imprimer_suivant_Dialog_Nœud_Creer_PDF_presentation, which makes either one merged PDF beside
' the drawing or one PDF per layout in the drawing's folder. Both paths end in
' Export_All_Folios_PDF_NOEUD_PDF, which builds the export parameters, drops layouts with no plot
' configuration, sizes the pages from the layouts' paper size and runs the export inside a
' transaction that is aborted afterwards. Export_Presentation_PDF repeats that pipeline for one
' named layout, without the dialog.
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports Microsoft.Win32.SafeHandles
Imports Teigha, Teigha.DatabaseServices, Teigha.Geometry
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Runtime.InteropServices.Marshal


''' <summary>
''' Instances are created in Using blocks around each export, so Dispose runs after each use; the
''' only fields are the disposal flag and the handle below.
''' </summary>
Public Class Class_PDF : Implements IDisposable

    Private disposed As Boolean = False
    ''' <summary>
    ''' Wraps a zero pointer, which SafeFileHandle treats as an invalid handle, so releasing it
    ''' closes nothing; it is only released in Dispose.
    ''' </summary>
    Private handle As SafeHandle = New SafeFileHandle(IntPtr.Zero, True)

    ' Implement IDisposable.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Tells the runtime that no finalisation work remains once the explicit release above has
        ' run.
        GC.SuppressFinalize(Me)
    End Sub

    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The flag turns repeated Dispose calls into no-ops, so the handle is released at most
        ' once.
        If disposed Then Exit Sub
        If disposing Then
            handle.Dispose()
            ' Free other state (managed objects).

        End If
        ' Free your own state (unmanaged objects).
        disposed = True
    End Sub
    ''' <summary>
    ''' Rebuilds the checked list from scratch with every layout except Model, ordered by tab
    ''' position. A DataGridView that is never shown acts as a sortable table of name and tab-order
    ''' pairs. Example: entries Model (0), Plan B (2) and Plan A (1) are listed as Plan A, then Plan
    ''' B.
    ''' </summary>
    Public Sub Liste_Layout_dans_CheckedListBox(ByRef CheckedListBox_pres As CheckedListBox, ByRef db As Database)
        'ajout récupération des layout
        CheckedListBox_pres.Items.Clear()
        Dim Mydatagridview As New DataGridView
        Mydatagridview.Columns.Add("Column_Name", "Column_Name")
        Mydatagridview.Columns.Add("Column_TabOrder", "Column_TabOrder")

        ' The transaction only scopes the layout reads; nothing is changed, so it is disposed
        ' without a commit.
        Using t As Transaction = db.TransactionManager.StartTransaction
            Using lays As DBDictionary =
                DirectCast(db.LayoutDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)
                ' Each dictionary entry adds one row; the order in which rows are added does not
                ' matter because of the sort below.
                For Each item As DBDictionaryEntry In lays
                    Dim row_index As Integer
                    row_index = Mydatagridview.Rows.Add()
                    Dim lay As ObjectId = item.Value
                    Using db.TransactionManager
                        ' Opens the layout for reading, skipping erased objects and forcing the
                        ' open even on a locked layer; layout dictionary values are Layout
                        ' objects, so the cast below holds.
                        Using acent As DBObject = t.GetObject(lay, OpenMode.ForRead, False, True)
                            Dim Myobjet_layout As Layout = DirectCast(acent, Layout)
                            Mydatagridview("Column_TabOrder", row_index).Value = Myobjet_layout.TabOrder
                            Mydatagridview("Column_Name", row_index).Value = item.Key

                        End Using
                    End Using

                Next
            End Using

        End Using
        ' Sorts rows by ascending tab order, the order in which the layout tabs appear in the
        ' drawing.
        Mydatagridview.Sort(Mydatagridview.Columns("Column_TabOrder"), System.ComponentModel.ListSortDirection.Ascending)
        'Liste les espaces papier dans la CheckedListBox
        For i = 0 To Mydatagridview.RowCount - 1
            If Not Mydatagridview("Column_Name", i).Value = "" Then
                ' Model space is left out, so only paper-space layouts can be checked.
                If Not Mydatagridview("Column_Name", i).Value = "Model" Then
                    CheckedListBox_pres.Items.Add(Mydatagridview("Column_Name", i).Value)
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Drives the export chosen in the dialog. With the merge box checked, one PDF named after the
    ''' drawing collects every layout listed in the grid. Otherwise each grid row is exported to its
    ''' own file named after the layout. The 210 and 297 passed on are only the page size used when
    ''' no layout size is read.
    ''' </summary>
    Public Sub Imprimer_suivant_Dialog_Nœud_Creer_PDF_presentation(ByRef db As Database, My_Form_CreerPDF As Dialog_Nœud_Creer_PDF_presentation, Mydatagridview As DataGridView)
        Dim Bool_export As Boolean = False
        Dim Directory_pdf As String = ""


        'création des présentations en pdf une par une
        If My_Form_CreerPDF.CheckBox_fusionner.Checked Then
            ' Example: plan.dwg gives plan.pdf and PLAN.DWG gives PLAN.pdf; an extension in any
            ' other casing, such as .Dwg, leaves no .pdf in the name, and the export is refused
            ' below.
            Directory_pdf = db.Filename.Replace(".dwg", ".pdf")
            Directory_pdf = Directory_pdf.Replace(".DWG", ".pdf")
            If Not Directory_pdf.Contains(".pdf") Then
                MsgBox("Erreur dans le nom de votre DWG", MsgBoxStyle.Information, "DRANERO-BrasaNix")
                Exit Sub
            Else
                Using Cls_pdf As New Class_PDF
                    Bool_export = Cls_pdf.Export_All_Folios_PDF_NOEUD_PDF(db, Directory_pdf, 210, 297, Mydatagridview, My_Form_CreerPDF, "")
                End Using
            End If
        Else

            Using Cls_pdf As New Class_PDF
                ' Per-layout files go next to the drawing; for example, layout A1 of a drawing in
                ' folder D becomes D\A1.pdf.
                Directory_pdf = Path.GetDirectoryName(db.Filename)
                For i = 0 To Mydatagridview.Rows.Count - 1
                    ' Reads the grid column whose name the dialog's column combo box currently
                    ' holds.
                    Dim Nom_presentation As String = Mydatagridview(My_Form_CreerPDF.ComboBox_Colonne.Text, i).Value
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Impression : " & Nom_presentation, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                    ' Bool_export is overwritten on every pass, so the open step below depends on
                    ' the last layout's result. Because the merge box is unchecked, the export
                    ' function exports only Nom_presentation.
                    Bool_export = Cls_pdf.Export_All_Folios_PDF_NOEUD_PDF(db, Directory_pdf & "\" & Nom_presentation & ".pdf", 210, 297, Mydatagridview, My_Form_CreerPDF, Nom_presentation)

                Next
            End Using
        End If

        If My_Form_CreerPDF.CheckBox_ouvrir.Checked And Bool_export Then
            ' In merged mode this opens the PDF file; in per-layout mode it opens the drawing's
            ' folder, each through the shell's default handler.
            Process.Start(Directory_pdf)
        End If


    End Sub


    ''' <summary>
    ''' Returns the chosen file path in merge mode or the chosen folder otherwise, and an empty
    ''' string when the user cancels either dialog.
    ''' </summary>
    Private Function Afficher_Dialog_Save_PDF(Bool_Fusionner As Boolean, ByRef OpenFileDialog_DWG As OpenFileDialog, ByRef SaveFileDialog_pdf As SaveFileDialog, ByRef FolderBrowserDialog_pdf As FolderBrowserDialog) As String
        'contrôle si option séléctionnée est de fusionner un sous PDF ou exporter tous en individuels
        Afficher_Dialog_Save_PDF = ""
        'vérifie que l'utilisateur a cliqué sur OK et si oui quel fichier a été choisi
        If Bool_Fusionner Then
            ' Proposes the drawing's name without its extension; only a lowercase .dwg is removed,
            ' so plan.dwg suggests plan.
            SaveFileDialog_pdf.FileName = Replace(OpenFileDialog_DWG.FileName, ".dwg", "")

            SaveFileDialog_pdf.InitialDirectory = Form_DRANERO_BrasaNix.STR_InitialDIRECTION
            If SaveFileDialog_pdf.ShowDialog = Windows.Forms.DialogResult.OK Then
                Afficher_Dialog_Save_PDF = SaveFileDialog_pdf.FileName
            End If

        Else
            If FolderBrowserDialog_pdf.ShowDialog = Windows.Forms.DialogResult.OK Then
                Afficher_Dialog_Save_PDF = FolderBrowserDialog_pdf.SelectedPath
            End If

        End If


    End Function

    ''' <summary>
    ''' Copies the checked entries, in the order the list holds them, into a new combo box;
    ''' unchecked entries are left out, and an empty selection gives an empty combo box.
    ''' </summary>
    Private Function Transformer_Checklistbox_en_combobox(ByRef MyChecklistbox As CheckedListBox) As ToolStripComboBox
        Transformer_Checklistbox_en_combobox = New ToolStripComboBox


        For i = 0 To MyChecklistbox.CheckedItems.Count - 1
            Transformer_Checklistbox_en_combobox.Items.Add(MyChecklistbox.CheckedItems.Item(i))
        Next


    End Function

    ''' <summary>
    ''' Any failing statement ends the export and the result is False. The
    ''' result is set to True once the end of the export block is reached.
    ''' </summary>
    Public Function Export_All_Folios_PDF_NOEUD_PDF(ByVal db As Database, ByVal outputFile As String, ByVal Pdf_width As Double, ByVal Pdf_height As Double, ByVal MyDatagridview As DataGridView, My_dialog_Noeud_creer_pdf_presentations As Dialog_Nœud_Creer_PDF_presentation, str_Nom_presentation_a_imprimer As String) As Boolean
        'ATTENTION LES FOLIOS NOMMES NONE NE SERONT PAS IMPRIMER
        On Error GoTo Erreur_export_folios
        ' The result stays False on every early exit below, including the case where no layout
        ' remains to export.
        Export_All_Folios_PDF_NOEUD_PDF = False
        Dim My_class_outils As New Class_Outils
        ' When the target is reported in use, the user gets a message and no export runs; this
        ' check comes before the empty-path test.
        If Not My_class_outils.FileInUse(outputFile) Then
            If outputFile.Length > 0 Then
                Using pdfParams As Export_Import.mPDFExportParams = New Export_Import.mPDFExportParams
                    pdfParams.Database = db
                    Using tm As TransactionManager = db.TransactionManager
                        Using t As Transaction = tm.StartTransaction
                            ' kCreateAlways creates the file or overwrites an existing one; the
                            ' stream must stay open until ExportPDF has returned, which the
                            ' nesting of the Using blocks ensures.
                            Using fs As New Teigha.Runtime.FileStreamBuf(outputFile,
                            False, Teigha.Runtime.FileShareMode.kShareDenyNo,
                            Teigha.Runtime.FileCreationDisposition.kCreateAlways)
                                pdfParams.OutputStream = fs
                                pdfParams.Flags = Export_Import.PDFExportFlags.kEmbededOptimizedTTF
                                ' Optionally assign document information before the call of the Export_Import.Export_Import.ExportPDF function
                                pdfParams.Title = ""
                                pdfParams.Author = ""
                                pdfParams.Subject = ""
                                pdfParams.Keywords = ""
                                pdfParams.Creator = ""
                                pdfParams.Producer = ""
                                pdfParams.UseHLR = False
                                pdfParams.FlateCompression = True
                                pdfParams.ASCIIHEXEncodeStream = False
                                ' Takes the current hatch DPI value as the black-and-white image
                                ' resolution; the hatch setting itself is written back unchanged
                                ' further down.
                                pdfParams.bwImagesDPI = UInteger.Parse(pdfParams.hatchDPI.ToString) 'kDefault
                                pdfParams.PrcBrepCompressionLevel = Export_Import.PRCCompressionLevel.kLevel_3
                                pdfParams.DCTCompression = True
                                pdfParams.UsePrcTessellationCompression = True
                                pdfParams.hatchDPI = UInteger.Parse(pdfParams.hatchDPI.ToString) 'milleu
                                Dim ShowDialog As Boolean = False
                                pdfParams.Versions = If(ShowDialog, Export_Import.PDFExportVersions.kPDFv1_6, Export_Import.PDFExportVersions.kPDFv1_6)
                                Dim psv As PlotSettingsValidator =
                            PlotSettingsValidator.Current
                                Dim styleSheets As System.Collections.Specialized.StringCollection =
                            psv.GetPlotStyleSheetList()
                                Dim index As Integer =
                            If(False,
                                styleSheets.IndexOf(
                                    String.Format("monochrome.ctb")), -1)
                                Dim sc As New System.Collections.Specialized.StringCollection
                                ' Merge mode takes every grid row's name from the selected column,
                                ' even names of layouts with no plot configuration; those are
                                ' removed in the next pass.
                                If My_dialog_Noeud_creer_pdf_presentations.CheckBox_fusionner.Checked Then
                                    'mettre tt les layouts dans StringCollection sc
                                    For i = 0 To MyDatagridview.Rows.Count - 1

                                        sc.Add(MyDatagridview(My_dialog_Noeud_creer_pdf_presentations.ComboBox_Colonne.Text, i).Value)
                                    Next

                                Else
                                    'mettre le seul layout à exporter
                                    sc.Add(str_Nom_presentation_a_imprimer)

                                End If

                                Using xl As DBDictionary =
                                DirectCast(db.LayoutDictionaryId.GetObject(
                                OpenMode.ForRead), DBDictionary)
                                    ' First pass: a layout whose plot configuration is None is
                                    ' removed from the list and the user is told. Example: list A,
                                    ' B with B set to None leaves only A and shows one message for
                                    ' B. Only the first matching entry is removed for each layout,
                                    ' so a name listed twice stays in the list once.
                                    For Each item As DBDictionaryEntry In xl
                                        Dim plotSet As PlotSettings =
                                    DirectCast(t.GetObject(item.Value,
                                    OpenMode.ForRead), PlotSettings)
                                        If plotSet.PlotConfigurationName = "None" Then
                                            'si le fichier est attribué à rien (none) le fichier ne sera pas inclu dans l'export
                                            For i = 0 To sc.Count - 1
                                                If sc(i) = item.Key.ToString Then
                                                    sc.RemoveAt(i)
                                                    MsgBox(item.Key & " " &
                                                       "Merci de définir la configuration de la présentation. Impression annulée", MsgBoxStyle.Information, "DRANERO-BrasaNix")
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Next
                                End Using

                                Using xl As DBDictionary =
                                DirectCast(db.LayoutDictionaryId.GetObject(
                                OpenMode.ForRead), DBDictionary)

                                    ' Second pass copies the paper size of the exported layouts
                                    ' into Pdf_width and Pdf_height; when no listed layout
                                    ' matches, the caller's values stay, which is 210 by 297 on
                                    ' the dialog path.
                                    For Each item As DBDictionaryEntry In xl
                                        If Not (-1 = index) Then


                                            Dim plotSet As PlotSettings =
                                        DirectCast(t.GetObject(item.Value,
                                        OpenMode.ForWrite), PlotSettings)

                                            psv.SetCurrentStyleSheet(plotSet,
                                                                 styleSheets(index))
                                        Else

                                            ' In single-layout mode only the named layout sets the
                                            ' page size. In merged mode every exported layout
                                            ' overwrites it in turn, so the last one iterated sizes
                                            ' every page, as the note below assumes.
                                            If Not My_dialog_Noeud_creer_pdf_presentations.CheckBox_fusionner.Checked Then
                                                If str_Nom_presentation_a_imprimer = item.Key.ToString Then
                                                    Dim plotSet_page As PlotSettings
                                                    plotSet_page = DirectCast(t.GetObject(item.Value, OpenMode.ForRead), PlotSettings)
                                                    ' Example: a layout whose paper size is 420 by 297
                                                    ' gives pages of 420 by 297.
                                                    Pdf_width = plotSet_page.PlotPaperSize.X
                                                    Pdf_height = plotSet_page.PlotPaperSize.Y
                                                End If
                                            ElseIf sc.Contains(item.Key.ToString) Then

                                                Dim plotSet_page As PlotSettings
                                                plotSet_page = DirectCast(t.GetObject(item.Value, OpenMode.ForRead), PlotSettings)
                                                Pdf_width = plotSet_page.PlotPaperSize.X
                                                Pdf_height = plotSet_page.PlotPaperSize.Y

                                            End If

                                        End If

                                    Next

                                    ' With every requested layout removed, nothing is exported and
                                    ' the result stays False; leaving here still disposes the
                                    ' stream, transaction and parameters through their Using
                                    ' blocks.
                                    If sc.Count = 0 Then Exit Function
                                    pdfParams.Layouts = sc
                                    Dim layoutCount As Integer =
                                Math.Max(1, sc.Count)
                                    ' Builds one page entry per exported layout, each with the
                                    ' same width and height; three layouts give three entries of
                                    ' dWidth by dHeight.
                                    Dim pageParams As New Teigha.GraphicsSystem.PageParamsCollection()
                                    Dim dWidth As Double = Double.Parse(Pdf_width)
                                    Dim dHeight As Double = Double.Parse(Pdf_height)
                                    ' All layouts have the same dimensions (for presetation mode)
                                    For i As Integer = 0 To layoutCount - 1
                                        Dim pParams As Teigha.GraphicsSystem.PageParams = New Teigha.GraphicsSystem.PageParams()
                                        pParams.setParams(dWidth, dHeight,
                                        0.0, 0.0, 0.0, 0.0)
                                        pageParams.Add(pParams)
                                    Next
                                    pdfParams.PageParams = pageParams

                                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Impression : " & "Paramétrage ok impression en cours", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Création en cours ..... ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                    ' Writes every layout named in pdfParams.Layouts to the output
                                    ' stream; an error here jumps to the error label, so the
                                    ' result is False.
                                    Export_Import.Export_Import.ExportPDF(pdfParams)
                                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Impression : " & "En finalisation", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

                                    ' Ends the transaction without committing; the size pass
                                    ' opened layouts only for reading, so nothing needs saving.
                                    t.Abort()
                                    Export_All_Folios_PDF_NOEUD_PDF = True
                                End Using
                            End Using
                        End Using
                    End Using
                End Using
            End If
        Else
            ' Reached only when the file is in use; the result stays False and the existing file
            ' is not opened.
            MsgBox("Fichier PDF en cours d'utilisation", MsgBoxStyle.Information, "Lecture seule")
        End If
        Exit Function
Erreur_export_folios:
        Export_All_Folios_PDF_NOEUD_PDF = False


    End Function

    ''' <summary>
    ''' Runs the same export pipeline for one named layout, without the dialog: the list holds only
    ''' str_Nom_presentation_a_imprimer, and the page size comes from that layout or stays at the
    ''' values passed in. Returns True only once ExportPDF has returned; a layout set to None, a
    ''' file in use or any error gives False.
    ''' </summary>
    Public Function Export_Presentation_PDF(ByVal db As Database, ByVal outputFile As String, ByVal Pdf_width As Double, ByVal Pdf_height As Double, str_Nom_presentation_a_imprimer As String) As Boolean
        On Error GoTo Erreur_export_presentation
        Export_Presentation_PDF = False
        Dim My_class_outils As New Class_Outils
        If Not My_class_outils.FileInUse(outputFile) Then
            If outputFile.Length > 0 Then
                Using pdfParams As Export_Import.mPDFExportParams = New Export_Import.mPDFExportParams
                    pdfParams.Database = db
                    Using tm As TransactionManager = db.TransactionManager
                        Using t As Transaction = tm.StartTransaction
                            Using fs As New Teigha.Runtime.FileStreamBuf(outputFile,
                            False, Teigha.Runtime.FileShareMode.kShareDenyNo,
                            Teigha.Runtime.FileCreationDisposition.kCreateAlways)
                                pdfParams.OutputStream = fs
                                pdfParams.Flags = Export_Import.PDFExportFlags.kEmbededOptimizedTTF
                                ' Optionally assign document information before the call of the Export_Import.Export_Import.ExportPDF function
                                pdfParams.Title = ""
                                pdfParams.Author = ""
                                pdfParams.Subject = ""
                                pdfParams.Keywords = ""
                                pdfParams.Creator = ""
                                pdfParams.Producer = ""
                                pdfParams.UseHLR = False
                                pdfParams.FlateCompression = True
                                pdfParams.ASCIIHEXEncodeStream = False
                                pdfParams.bwImagesDPI = UInteger.Parse(pdfParams.hatchDPI.ToString) 'kDefault
                                pdfParams.PrcBrepCompressionLevel = Export_Import.PRCCompressionLevel.kLevel_3
                                pdfParams.DCTCompression = True
                                pdfParams.UsePrcTessellationCompression = True
                                pdfParams.hatchDPI = UInteger.Parse(pdfParams.hatchDPI.ToString) 'milleu
                                Dim ShowDialog As Boolean = False
                                pdfParams.Versions = If(ShowDialog, Export_Import.PDFExportVersions.kPDFv1_6, Export_Import.PDFExportVersions.kPDFv1_6)
                                Dim psv As PlotSettingsValidator =
                            PlotSettingsValidator.Current
                                Dim styleSheets As System.Collections.Specialized.StringCollection =
                            psv.GetPlotStyleSheetList()
                                Dim index As Integer =
                            If(False,
                                styleSheets.IndexOf(
                                    String.Format("monochrome.ctb")), -1)
                                Dim sc As New System.Collections.Specialized.StringCollection
                                'mettre le layout à exporter
                                sc.Add(str_Nom_presentation_a_imprimer)

                                Using xl As DBDictionary =
                                DirectCast(db.LayoutDictionaryId.GetObject(
                                OpenMode.ForRead), DBDictionary)
                                    For Each item As DBDictionaryEntry In xl
                                        Dim plotSet As PlotSettings =
                                    DirectCast(t.GetObject(item.Value,
                                    OpenMode.ForRead), PlotSettings)
                                        ' A None configuration on the requested layout empties the
                                        ' one-entry list, so the count check below ends the call
                                        ' with False.
                                        If plotSet.PlotConfigurationName = "None" Then
                                            'si le fichier est attribué à rien (none) le fichier ne sera pas inclu dans l'export
                                            For i = 0 To sc.Count - 1
                                                If sc(i) = item.Key.ToString Then
                                                    sc.RemoveAt(i)
                                                    MsgBox(item.Key & " " &
                                                       "Merci de définir la configuration de la présentation. Impression annulée", MsgBoxStyle.Information, "DRANERO-BrasaNix")
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Next
                                End Using

                                Using xl As DBDictionary =
                                DirectCast(db.LayoutDictionaryId.GetObject(
                                OpenMode.ForRead), DBDictionary)
                                    For Each item As DBDictionaryEntry In xl
                                        If Not (-1 = index) Then
                                            Dim plotSet As PlotSettings =
                                        DirectCast(t.GetObject(item.Value,
                                        OpenMode.ForWrite), PlotSettings)

                                            psv.SetCurrentStyleSheet(plotSet,
                                                                 styleSheets(index))
                                        Else
                                            ' If no layout is named
                                            ' str_Nom_presentation_a_imprimer, Pdf_width and
                                            ' Pdf_height keep the values passed in.
                                            If str_Nom_presentation_a_imprimer = item.Key.ToString Then
                                                Dim plotSet_page As PlotSettings
                                                plotSet_page = DirectCast(t.GetObject(item.Value, OpenMode.ForRead), PlotSettings)
                                                Pdf_width = plotSet_page.PlotPaperSize.X
                                                Pdf_height = plotSet_page.PlotPaperSize.Y
                                            End If
                                        End If

                                    Next

                                    If sc.Count = 0 Then Exit Function
                                    pdfParams.Layouts = sc
                                    Dim layoutCount As Integer =
                                Math.Max(1, sc.Count)
                                    Dim pageParams As New Teigha.GraphicsSystem.PageParamsCollection()
                                    Dim dWidth As Double = Double.Parse(Pdf_width)
                                    Dim dHeight As Double = Double.Parse(Pdf_height)
                                    ' All layouts have the same dimensions (for presetation mode)
                                    For i As Integer = 0 To layoutCount - 1
                                        Dim pParams As Teigha.GraphicsSystem.PageParams = New Teigha.GraphicsSystem.PageParams()
                                        pParams.setParams(dWidth, dHeight,
                                        0.0, 0.0, 0.0, 0.0)
                                        pageParams.Add(pParams)
                                    Next
                                    pdfParams.PageParams = pageParams

                                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Impression : " & "Paramétrage ok impression en cours", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Création en cours ..... ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                    Export_Import.Export_Import.ExportPDF(pdfParams)
                                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Impression : " & "En finalisation", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

                                    ' Aborting discards the transaction; the result becomes True
                                    ' only when this point is reached without an error.
                                    t.Abort()
                                    Export_Presentation_PDF = True
                                End Using
                            End Using
                        End Using
                    End Using
                End Using
            End If
        Else
            ' The caller gets False, and the existing file is left as it was because no stream was
            ' opened on it.
            MsgBox("Fichier PDF en cours d'utilsiation", MsgBoxStyle.Information, "Lecture seul")
        End If
        Exit Function
Erreur_export_presentation:
        Export_Presentation_PDF = False


    End Function
End Class
