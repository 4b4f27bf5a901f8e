<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Zone_Impression_Dossier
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
        Me.Label_bloc = New System.Windows.Forms.Label()
        Me.ComboBox_Bloc = New System.Windows.Forms.ComboBox()
        Me.CheckBox_PDF = New System.Windows.Forms.CheckBox()
        Me.Label_dossier = New System.Windows.Forms.Label()
        Me.TextBox_dossier_PDF = New System.Windows.Forms.TextBox()
        Me.Button_Parcourir = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog_PDF = New System.Windows.Forms.FolderBrowserDialog()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 109)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 7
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
        'Label_bloc
        '
        Me.Label_bloc.AutoSize = True
        Me.Label_bloc.Location = New System.Drawing.Point(12, 15)
        Me.Label_bloc.Name = "Label_bloc"
        Me.Label_bloc.TabIndex = 0
        Me.Label_bloc.Text = "Bloc cadre des zones d'impression :"
        '
        'ComboBox_Bloc
        '
        Me.ComboBox_Bloc.Location = New System.Drawing.Point(215, 12)
        Me.ComboBox_Bloc.Name = "ComboBox_Bloc"
        Me.ComboBox_Bloc.Size = New System.Drawing.Size(219, 21)
        Me.ComboBox_Bloc.TabIndex = 1
        Me.ComboBox_Bloc.Text = "FDP_FOLIO"
        '
        'CheckBox_PDF
        '
        Me.CheckBox_PDF.Location = New System.Drawing.Point(15, 42)
        Me.CheckBox_PDF.Name = "CheckBox_PDF"
        Me.CheckBox_PDF.Size = New System.Drawing.Size(419, 17)
        Me.CheckBox_PDF.TabIndex = 2
        Me.CheckBox_PDF.Text = "Imprimer les présentations en PDF"
        Me.CheckBox_PDF.UseVisualStyleBackColor = True
        '
        'Label_dossier
        '
        Me.Label_dossier.AutoSize = True
        Me.Label_dossier.Location = New System.Drawing.Point(12, 68)
        Me.Label_dossier.Name = "Label_dossier"
        Me.Label_dossier.TabIndex = 3
        Me.Label_dossier.Text = "Dossier PDF (vide : dossier du DWG 1) :"
        '
        'TextBox_dossier_PDF
        '
        Me.TextBox_dossier_PDF.Location = New System.Drawing.Point(15, 85)
        Me.TextBox_dossier_PDF.Name = "TextBox_dossier_PDF"
        Me.TextBox_dossier_PDF.Size = New System.Drawing.Size(380, 20)
        Me.TextBox_dossier_PDF.TabIndex = 4
        '
        'Button_Parcourir
        '
        Me.Button_Parcourir.Location = New System.Drawing.Point(401, 83)
        Me.Button_Parcourir.Name = "Button_Parcourir"
        Me.Button_Parcourir.Size = New System.Drawing.Size(33, 23)
        Me.Button_Parcourir.TabIndex = 5
        Me.Button_Parcourir.Text = "..."
        Me.Button_Parcourir.UseVisualStyleBackColor = True
        '
        'FolderBrowserDialog_PDF
        '
        '
        'Dialog_Zone_Impression_Dossier
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 150)
        Me.Controls.Add(Me.Button_Parcourir)
        Me.Controls.Add(Me.TextBox_dossier_PDF)
        Me.Controls.Add(Me.Label_dossier)
        Me.Controls.Add(Me.CheckBox_PDF)
        Me.Controls.Add(Me.ComboBox_Bloc)
        Me.Controls.Add(Me.Label_bloc)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Zone_Impression_Dossier"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Zones d'impression du dossier"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_bloc As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Bloc As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_PDF As System.Windows.Forms.CheckBox
    Friend WithEvents Label_dossier As System.Windows.Forms.Label
    Friend WithEvents TextBox_dossier_PDF As System.Windows.Forms.TextBox
    Friend WithEvents Button_Parcourir As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog_PDF As System.Windows.Forms.FolderBrowserDialog

End Class
