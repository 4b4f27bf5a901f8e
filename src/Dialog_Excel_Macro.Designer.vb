<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Excel_Macro
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label_fichier_macro = New System.Windows.Forms.Label()
        Me.TextBox_fichier_macro = New System.Windows.Forms.TextBox()
        Me.Label_Nom_Macro = New System.Windows.Forms.Label()
        Me.TextBox_Nom_Macro = New System.Windows.Forms.TextBox()
        Me.Label_fichier_destination = New System.Windows.Forms.Label()
        Me.TextBox_fichier_destination = New System.Windows.Forms.TextBox()
        Me.CheckBox_exporter_BD1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_exporter_BD2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_reimporter = New System.Windows.Forms.CheckBox()
        Me.CheckBox_ouvrir_excel = New System.Windows.Forms.CheckBox()
        Me.CheckBox_supprimer_excel = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 216)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 11
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'Label_fichier_macro
        '
        Me.Label_fichier_macro.AutoSize = True
        Me.Label_fichier_macro.Location = New System.Drawing.Point(12, 12)
        Me.Label_fichier_macro.Name = "Label_fichier_macro"
        Me.Label_fichier_macro.Text = "Classeur modèle contenant la macro (feuilles BD1 et BD2) :"
        '
        'TextBox_fichier_macro
        '
        Me.TextBox_fichier_macro.Location = New System.Drawing.Point(12, 30)
        Me.TextBox_fichier_macro.Name = "TextBox_fichier_macro"
        Me.TextBox_fichier_macro.Size = New System.Drawing.Size(422, 20)
        Me.TextBox_fichier_macro.TabIndex = 1
        Me.TextBox_fichier_macro.Text = "#DRANERO-PATH-PLUGINS#$-VBA\MACRO.xlsm"
        '
        'Label_Nom_Macro
        '
        Me.Label_Nom_Macro.AutoSize = True
        Me.Label_Nom_Macro.Location = New System.Drawing.Point(12, 59)
        Me.Label_Nom_Macro.Name = "Label_Nom_Macro"
        Me.Label_Nom_Macro.Text = "Nom de la macro :"
        '
        'TextBox_Nom_Macro
        '
        Me.TextBox_Nom_Macro.Location = New System.Drawing.Point(200, 56)
        Me.TextBox_Nom_Macro.Name = "TextBox_Nom_Macro"
        Me.TextBox_Nom_Macro.Size = New System.Drawing.Size(234, 20)
        Me.TextBox_Nom_Macro.TabIndex = 3
        Me.TextBox_Nom_Macro.Text = "MACRO"
        '
        'Label_fichier_destination
        '
        Me.Label_fichier_destination.AutoSize = True
        Me.Label_fichier_destination.Location = New System.Drawing.Point(12, 85)
        Me.Label_fichier_destination.Name = "Label_fichier_destination"
        Me.Label_fichier_destination.Text = "Classeur à créer (vide : nom du DWG 1 en .xlsm) :"
        '
        'TextBox_fichier_destination
        '
        Me.TextBox_fichier_destination.Location = New System.Drawing.Point(12, 103)
        Me.TextBox_fichier_destination.Name = "TextBox_fichier_destination"
        Me.TextBox_fichier_destination.Size = New System.Drawing.Size(422, 20)
        Me.TextBox_fichier_destination.TabIndex = 5
        '
        'CheckBox_exporter_BD1
        '
        Me.CheckBox_exporter_BD1.AutoSize = True
        Me.CheckBox_exporter_BD1.Checked = True
        Me.CheckBox_exporter_BD1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_exporter_BD1.Location = New System.Drawing.Point(12, 132)
        Me.CheckBox_exporter_BD1.Name = "CheckBox_exporter_BD1"
        Me.CheckBox_exporter_BD1.TabIndex = 6
        Me.CheckBox_exporter_BD1.Text = "Exporter BD 1 (feuille BD1)"
        '
        'CheckBox_exporter_BD2
        '
        Me.CheckBox_exporter_BD2.AutoSize = True
        Me.CheckBox_exporter_BD2.Location = New System.Drawing.Point(220, 132)
        Me.CheckBox_exporter_BD2.Name = "CheckBox_exporter_BD2"
        Me.CheckBox_exporter_BD2.TabIndex = 7
        Me.CheckBox_exporter_BD2.Text = "Exporter BD 2 (feuille BD2)"
        '
        'CheckBox_reimporter
        '
        Me.CheckBox_reimporter.AutoSize = True
        Me.CheckBox_reimporter.Checked = True
        Me.CheckBox_reimporter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_reimporter.Location = New System.Drawing.Point(12, 158)
        Me.CheckBox_reimporter.Name = "CheckBox_reimporter"
        Me.CheckBox_reimporter.TabIndex = 8
        Me.CheckBox_reimporter.Text = "Réimporter les BD exportées après la macro"
        '
        'CheckBox_ouvrir_excel
        '
        Me.CheckBox_ouvrir_excel.AutoSize = True
        Me.CheckBox_ouvrir_excel.Location = New System.Drawing.Point(12, 184)
        Me.CheckBox_ouvrir_excel.Name = "CheckBox_ouvrir_excel"
        Me.CheckBox_ouvrir_excel.TabIndex = 9
        Me.CheckBox_ouvrir_excel.Text = "Ouvrir le classeur à la fin"
        '
        'CheckBox_supprimer_excel
        '
        Me.CheckBox_supprimer_excel.AutoSize = True
        Me.CheckBox_supprimer_excel.Location = New System.Drawing.Point(220, 184)
        Me.CheckBox_supprimer_excel.Name = "CheckBox_supprimer_excel"
        Me.CheckBox_supprimer_excel.TabIndex = 10
        Me.CheckBox_supprimer_excel.Text = "Sinon, supprimer le classeur"
        '
        'Dialog_Excel_Macro
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 257)
        Me.Controls.Add(Me.Label_fichier_macro)
        Me.Controls.Add(Me.TextBox_fichier_macro)
        Me.Controls.Add(Me.Label_Nom_Macro)
        Me.Controls.Add(Me.TextBox_Nom_Macro)
        Me.Controls.Add(Me.Label_fichier_destination)
        Me.Controls.Add(Me.TextBox_fichier_destination)
        Me.Controls.Add(Me.CheckBox_exporter_BD1)
        Me.Controls.Add(Me.CheckBox_exporter_BD2)
        Me.Controls.Add(Me.CheckBox_reimporter)
        Me.Controls.Add(Me.CheckBox_ouvrir_excel)
        Me.Controls.Add(Me.CheckBox_supprimer_excel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Excel_Macro"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Exécuter une macro Excel"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_fichier_macro As System.Windows.Forms.Label
    Friend WithEvents TextBox_fichier_macro As System.Windows.Forms.TextBox
    Friend WithEvents Label_Nom_Macro As System.Windows.Forms.Label
    Friend WithEvents TextBox_Nom_Macro As System.Windows.Forms.TextBox
    Friend WithEvents Label_fichier_destination As System.Windows.Forms.Label
    Friend WithEvents TextBox_fichier_destination As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_exporter_BD1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_exporter_BD2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_reimporter As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_ouvrir_excel As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_supprimer_excel As System.Windows.Forms.CheckBox
End Class
