<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Nomenclature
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
        Me.ComboBox_Colonne = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Differencier_blocs = New System.Windows.Forms.ComboBox()
        Me.ComboBox_aditionner_colonne = New System.Windows.Forms.ComboBox()
        Me.ComboBox_DWG = New System.Windows.Forms.ComboBox()
        Me.ComboBox_BD = New System.Windows.Forms.ComboBox()
        Me.CheckBox_creer_image_blocs = New System.Windows.Forms.CheckBox()
        Me.CheckBox_exporter_vers_BD2 = New System.Windows.Forms.CheckBox()
        Me.TextBox_fichier_excel = New System.Windows.Forms.TextBox()
        Me.TextBox_fichier_DWG = New System.Windows.Forms.TextBox()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 261)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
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
        'ComboBox_Colonne
        '
        Me.ComboBox_Colonne.Location = New System.Drawing.Point(12, 12)
        Me.ComboBox_Colonne.Name = "ComboBox_Colonne"
        Me.ComboBox_Colonne.Size = New System.Drawing.Size(300, 21)
        '
        'ComboBox_Differencier_blocs
        '
        Me.ComboBox_Differencier_blocs.Location = New System.Drawing.Point(12, 39)
        Me.ComboBox_Differencier_blocs.Name = "ComboBox_Differencier_blocs"
        Me.ComboBox_Differencier_blocs.Size = New System.Drawing.Size(300, 21)
        '
        'ComboBox_aditionner_colonne
        '
        Me.ComboBox_aditionner_colonne.Location = New System.Drawing.Point(12, 66)
        Me.ComboBox_aditionner_colonne.Name = "ComboBox_aditionner_colonne"
        Me.ComboBox_aditionner_colonne.Size = New System.Drawing.Size(300, 21)
        '
        'ComboBox_DWG
        '
        Me.ComboBox_DWG.Location = New System.Drawing.Point(12, 93)
        Me.ComboBox_DWG.Name = "ComboBox_DWG"
        Me.ComboBox_DWG.Size = New System.Drawing.Size(300, 21)
        '
        'ComboBox_BD
        '
        Me.ComboBox_BD.Location = New System.Drawing.Point(12, 120)
        Me.ComboBox_BD.Name = "ComboBox_BD"
        Me.ComboBox_BD.Size = New System.Drawing.Size(300, 21)
        '
        'CheckBox_creer_image_blocs
        '
        Me.CheckBox_creer_image_blocs.Location = New System.Drawing.Point(12, 147)
        Me.CheckBox_creer_image_blocs.Name = "CheckBox_creer_image_blocs"
        Me.CheckBox_creer_image_blocs.Size = New System.Drawing.Size(300, 21)
        Me.CheckBox_creer_image_blocs.Text = "creer image blocs"
        '
        'CheckBox_exporter_vers_BD2
        '
        Me.CheckBox_exporter_vers_BD2.Location = New System.Drawing.Point(12, 174)
        Me.CheckBox_exporter_vers_BD2.Name = "CheckBox_exporter_vers_BD2"
        Me.CheckBox_exporter_vers_BD2.Size = New System.Drawing.Size(300, 21)
        Me.CheckBox_exporter_vers_BD2.Text = "exporter vers BD2"
        '
        'TextBox_fichier_excel
        '
        Me.TextBox_fichier_excel.Location = New System.Drawing.Point(12, 201)
        Me.TextBox_fichier_excel.Name = "TextBox_fichier_excel"
        Me.TextBox_fichier_excel.Size = New System.Drawing.Size(300, 21)
        '
        'TextBox_fichier_DWG
        '
        Me.TextBox_fichier_DWG.Location = New System.Drawing.Point(12, 228)
        Me.TextBox_fichier_DWG.Name = "TextBox_fichier_DWG"
        Me.TextBox_fichier_DWG.Size = New System.Drawing.Size(300, 21)
        '
        'Dialog_Nomenclature
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 302)
        Me.Controls.Add(Me.ComboBox_Colonne)
        Me.Controls.Add(Me.ComboBox_Differencier_blocs)
        Me.Controls.Add(Me.ComboBox_aditionner_colonne)
        Me.Controls.Add(Me.ComboBox_DWG)
        Me.Controls.Add(Me.ComboBox_BD)
        Me.Controls.Add(Me.CheckBox_creer_image_blocs)
        Me.Controls.Add(Me.CheckBox_exporter_vers_BD2)
        Me.Controls.Add(Me.TextBox_fichier_excel)
        Me.Controls.Add(Me.TextBox_fichier_DWG)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Nomenclature"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Nomenclature"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ComboBox_Colonne As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Differencier_blocs As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_aditionner_colonne As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_DWG As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_BD As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_creer_image_blocs As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_exporter_vers_BD2 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_fichier_excel As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_fichier_DWG As System.Windows.Forms.TextBox
End Class
