<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Creer_plan_temp_suppresion_blocs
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
        Me.Label_liste_bloc = New System.Windows.Forms.Label()
        Me.CheckedListBox_liste_bloc = New System.Windows.Forms.CheckedListBox()
        Me.Label_nom_fichier = New System.Windows.Forms.Label()
        Me.TextBox_nom_fichier = New System.Windows.Forms.TextBox()
        Me.CheckBox_ouvrir_DWG2 = New System.Windows.Forms.CheckBox()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 249)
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
        'Label_liste_bloc
        '
        Me.Label_liste_bloc.AutoSize = True
        Me.Label_liste_bloc.Location = New System.Drawing.Point(12, 12)
        Me.Label_liste_bloc.Name = "Label_liste_bloc"
        Me.Label_liste_bloc.TabIndex = 1
        Me.Label_liste_bloc.Text = "Blocs à supprimer du plan temporaire :"
        '
        'CheckedListBox_liste_bloc
        '
        Me.CheckedListBox_liste_bloc.Location = New System.Drawing.Point(12, 30)
        Me.CheckedListBox_liste_bloc.Name = "CheckedListBox_liste_bloc"
        Me.CheckedListBox_liste_bloc.Size = New System.Drawing.Size(418, 154)
        Me.CheckedListBox_liste_bloc.TabIndex = 2
        Me.CheckedListBox_liste_bloc.CheckOnClick = True
        '
        'Label_nom_fichier
        '
        Me.Label_nom_fichier.AutoSize = True
        Me.Label_nom_fichier.Location = New System.Drawing.Point(12, 195)
        Me.Label_nom_fichier.Name = "Label_nom_fichier"
        Me.Label_nom_fichier.TabIndex = 3
        Me.Label_nom_fichier.Text = "Nom du plan temporaire :"
        '
        'TextBox_nom_fichier
        '
        Me.TextBox_nom_fichier.Location = New System.Drawing.Point(160, 192)
        Me.TextBox_nom_fichier.Name = "TextBox_nom_fichier"
        Me.TextBox_nom_fichier.Size = New System.Drawing.Size(270, 20)
        Me.TextBox_nom_fichier.TabIndex = 4
        Me.TextBox_nom_fichier.Text = "PLAN-TEMP"
        '
        'CheckBox_ouvrir_DWG2
        '
        Me.CheckBox_ouvrir_DWG2.Location = New System.Drawing.Point(12, 219)
        Me.CheckBox_ouvrir_DWG2.Name = "CheckBox_ouvrir_DWG2"
        Me.CheckBox_ouvrir_DWG2.Size = New System.Drawing.Size(418, 21)
        Me.CheckBox_ouvrir_DWG2.TabIndex = 5
        Me.CheckBox_ouvrir_DWG2.Text = "Ouvrir le plan temporaire en DWG 2"
        '
        'Dialog_Creer_plan_temp_suppresion_blocs
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 290)
        Me.Controls.Add(Me.Label_liste_bloc)
        Me.Controls.Add(Me.CheckedListBox_liste_bloc)
        Me.Controls.Add(Me.Label_nom_fichier)
        Me.Controls.Add(Me.TextBox_nom_fichier)
        Me.Controls.Add(Me.CheckBox_ouvrir_DWG2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Creer_plan_temp_suppresion_blocs"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Créer un plan temporaire sans blocs"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_liste_bloc As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox_liste_bloc As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label_nom_fichier As System.Windows.Forms.Label
    Friend WithEvents TextBox_nom_fichier As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_ouvrir_DWG2 As System.Windows.Forms.CheckBox
End Class
