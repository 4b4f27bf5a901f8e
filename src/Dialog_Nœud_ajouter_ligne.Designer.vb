<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Nœud_ajouter_ligne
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
        Me.Label_Nombre = New System.Windows.Forms.Label()
        Me.NumericUpDown_Nombre = New System.Windows.Forms.NumericUpDown()
        Me.Label_Colonne = New System.Windows.Forms.Label()
        Me.ComboBox_Colonne = New System.Windows.Forms.ComboBox()
        Me.Label_Valeur = New System.Windows.Forms.Label()
        Me.TextBox_Valeur = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumericUpDown_Nombre, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 120)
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
        Me.Label_BD.Location = New System.Drawing.Point(12, 15)
        Me.Label_BD.Name = "Label_BD"
        Me.Label_BD.TabIndex = 2
        Me.Label_BD.Text = "Base de données :"
        '
        'ComboBox_BD
        '
        Me.ComboBox_BD.Location = New System.Drawing.Point(230, 12)
        Me.ComboBox_BD.Name = "ComboBox_BD"
        Me.ComboBox_BD.Size = New System.Drawing.Size(204, 21)
        Me.ComboBox_BD.TabIndex = 3
        Me.ComboBox_BD.Items.AddRange(New Object() {"BD 1", "BD 2"})
        Me.ComboBox_BD.Text = "BD 1"
        '
        'Label_Nombre
        '
        Me.Label_Nombre.AutoSize = True
        Me.Label_Nombre.Location = New System.Drawing.Point(12, 42)
        Me.Label_Nombre.Name = "Label_Nombre"
        Me.Label_Nombre.TabIndex = 4
        Me.Label_Nombre.Text = "Nombre de lignes :"
        '
        'NumericUpDown_Nombre
        '
        Me.NumericUpDown_Nombre.Location = New System.Drawing.Point(230, 39)
        Me.NumericUpDown_Nombre.Name = "NumericUpDown_Nombre"
        Me.NumericUpDown_Nombre.Size = New System.Drawing.Size(204, 21)
        Me.NumericUpDown_Nombre.TabIndex = 5
        Me.NumericUpDown_Nombre.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_Nombre.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDown_Nombre.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label_Colonne
        '
        Me.Label_Colonne.AutoSize = True
        Me.Label_Colonne.Location = New System.Drawing.Point(12, 69)
        Me.Label_Colonne.Name = "Label_Colonne"
        Me.Label_Colonne.TabIndex = 6
        Me.Label_Colonne.Text = "Colonne à remplir (option) :"
        '
        'ComboBox_Colonne
        '
        Me.ComboBox_Colonne.Location = New System.Drawing.Point(230, 66)
        Me.ComboBox_Colonne.Name = "ComboBox_Colonne"
        Me.ComboBox_Colonne.Size = New System.Drawing.Size(204, 21)
        Me.ComboBox_Colonne.TabIndex = 7
        '
        'Label_Valeur
        '
        Me.Label_Valeur.AutoSize = True
        Me.Label_Valeur.Location = New System.Drawing.Point(12, 96)
        Me.Label_Valeur.Name = "Label_Valeur"
        Me.Label_Valeur.TabIndex = 8
        Me.Label_Valeur.Text = "Valeur :"
        '
        'TextBox_Valeur
        '
        Me.TextBox_Valeur.Location = New System.Drawing.Point(230, 93)
        Me.TextBox_Valeur.Name = "TextBox_Valeur"
        Me.TextBox_Valeur.Size = New System.Drawing.Size(204, 21)
        Me.TextBox_Valeur.TabIndex = 9
        '
        'Dialog_Nœud_ajouter_ligne
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 161)
        Me.Controls.Add(Me.Label_BD)
        Me.Controls.Add(Me.ComboBox_BD)
        Me.Controls.Add(Me.Label_Nombre)
        Me.Controls.Add(Me.NumericUpDown_Nombre)
        Me.Controls.Add(Me.Label_Colonne)
        Me.Controls.Add(Me.ComboBox_Colonne)
        Me.Controls.Add(Me.Label_Valeur)
        Me.Controls.Add(Me.TextBox_Valeur)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Nœud_ajouter_ligne"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ajouter des lignes"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.NumericUpDown_Nombre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_BD As System.Windows.Forms.Label
    Friend WithEvents ComboBox_BD As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Nombre As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_Nombre As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label_Colonne As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Colonne As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Valeur As System.Windows.Forms.Label
    Friend WithEvents TextBox_Valeur As System.Windows.Forms.TextBox
End Class
