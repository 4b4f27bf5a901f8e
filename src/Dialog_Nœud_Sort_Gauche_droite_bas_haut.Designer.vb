<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Nœud_Sort_Gauche_droite_bas_haut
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
        Me.Label_BD = New System.Windows.Forms.Label()
        Me.ComboBox_BD = New System.Windows.Forms.ComboBox()
        Me.Label_hauteur = New System.Windows.Forms.Label()
        Me.TextBox_hauteur = New System.Windows.Forms.TextBox()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 113)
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
        'Label_BD
        '
        Me.Label_BD.AutoSize = True
        Me.Label_BD.Location = New System.Drawing.Point(12, 12)
        Me.Label_BD.Name = "Label_BD"
        Me.Label_BD.Text = "Base de données à trier (colonnes DRANERO-POSITION_X / _Y)"
        '
        'ComboBox_BD
        '
        Me.ComboBox_BD.Location = New System.Drawing.Point(12, 30)
        Me.ComboBox_BD.Name = "ComboBox_BD"
        Me.ComboBox_BD.Size = New System.Drawing.Size(422, 21)
        Me.ComboBox_BD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_BD.Items.AddRange(New Object() {"BD1", "BD2"})
        Me.ComboBox_BD.Text = "BD1"
        '
        'Label_hauteur
        '
        Me.Label_hauteur.AutoSize = True
        Me.Label_hauteur.Location = New System.Drawing.Point(12, 61)
        Me.Label_hauteur.Name = "Label_hauteur"
        Me.Label_hauteur.Text = "Hauteur d'une ligne d'éléments (#VARIABLES# acceptées)"
        '
        'TextBox_hauteur
        '
        Me.TextBox_hauteur.Location = New System.Drawing.Point(12, 79)
        Me.TextBox_hauteur.Name = "TextBox_hauteur"
        Me.TextBox_hauteur.Size = New System.Drawing.Size(422, 20)
        Me.TextBox_hauteur.Text = "50"
        '
        'Dialog_Nœud_Sort_Gauche_droite_bas_haut
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 154)
        Me.Controls.Add(Me.Label_BD)
        Me.Controls.Add(Me.ComboBox_BD)
        Me.Controls.Add(Me.Label_hauteur)
        Me.Controls.Add(Me.TextBox_hauteur)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Nœud_Sort_Gauche_droite_bas_haut"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Trier de gauche à droite et de bas en haut"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_BD As System.Windows.Forms.Label
    Friend WithEvents ComboBox_BD As System.Windows.Forms.ComboBox
    Friend WithEvents Label_hauteur As System.Windows.Forms.Label
    Friend WithEvents TextBox_hauteur As System.Windows.Forms.TextBox
End Class
