<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Nœud_Reperer_une_colonne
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
        Me.Label_Slectionne_BD = New System.Windows.Forms.Label()
        Me.ComboBox_BD = New System.Windows.Forms.ComboBox()
        Me.Label_Colonne = New System.Windows.Forms.Label()
        Me.ComboBox_Colonne = New System.Windows.Forms.ComboBox()
        Me.Label_Repere = New System.Windows.Forms.Label()
        Me.TextBox_Repere = New System.Windows.Forms.TextBox()
        Me.Label_variable_1 = New System.Windows.Forms.Label()
        Me.Label_variable_2 = New System.Windows.Forms.Label()
        Me.Label_variable_3 = New System.Windows.Forms.Label()
        Me.Label_variable_4 = New System.Windows.Forms.Label()
        Me.Label_variable_5 = New System.Windows.Forms.Label()
        Me.CheckBox_cellules_vides = New System.Windows.Forms.CheckBox()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 225)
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
        'Label_Slectionne_BD
        '
        Me.Label_Slectionne_BD.AutoSize = True
        Me.Label_Slectionne_BD.Location = New System.Drawing.Point(12, 15)
        Me.Label_Slectionne_BD.Name = "Label_Slectionne_BD"
        Me.Label_Slectionne_BD.TabIndex = 2
        Me.Label_Slectionne_BD.Text = "Base de données :"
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
        'Label_Colonne
        '
        Me.Label_Colonne.AutoSize = True
        Me.Label_Colonne.Location = New System.Drawing.Point(12, 42)
        Me.Label_Colonne.Name = "Label_Colonne"
        Me.Label_Colonne.TabIndex = 4
        Me.Label_Colonne.Text = "Colonne à repérer :"
        '
        'ComboBox_Colonne
        '
        Me.ComboBox_Colonne.Location = New System.Drawing.Point(230, 39)
        Me.ComboBox_Colonne.Name = "ComboBox_Colonne"
        Me.ComboBox_Colonne.Size = New System.Drawing.Size(204, 21)
        Me.ComboBox_Colonne.TabIndex = 5
        '
        'Label_Repere
        '
        Me.Label_Repere.AutoSize = True
        Me.Label_Repere.Location = New System.Drawing.Point(12, 69)
        Me.Label_Repere.Name = "Label_Repere"
        Me.Label_Repere.TabIndex = 6
        Me.Label_Repere.Text = "Repère :"
        '
        'TextBox_Repere
        '
        Me.TextBox_Repere.Location = New System.Drawing.Point(230, 66)
        Me.TextBox_Repere.Name = "TextBox_Repere"
        Me.TextBox_Repere.Size = New System.Drawing.Size(204, 21)
        Me.TextBox_Repere.TabIndex = 7
        '
        'Label_variable_1
        '
        Me.Label_variable_1.AutoSize = True
        Me.Label_variable_1.Location = New System.Drawing.Point(12, 93)
        Me.Label_variable_1.Name = "Label_variable_1"
        Me.Label_variable_1.TabIndex = 8
        Me.Label_variable_1.Text = "Repère = préfixe#départ#suffixe"
        '
        'Label_variable_2
        '
        Me.Label_variable_2.AutoSize = True
        Me.Label_variable_2.Location = New System.Drawing.Point(12, 114)
        Me.Label_variable_2.Name = "Label_variable_2"
        Me.Label_variable_2.TabIndex = 9
        Me.Label_variable_2.Text = "  préfixe : texte devant le compteur (ex : Q)"
        '
        'Label_variable_3
        '
        Me.Label_variable_3.AutoSize = True
        Me.Label_variable_3.Location = New System.Drawing.Point(12, 135)
        Me.Label_variable_3.Name = "Label_variable_3"
        Me.Label_variable_3.TabIndex = 10
        Me.Label_variable_3.Text = "  départ : 1, 01, 100 … ou a, b … (vide = 1)"
        '
        'Label_variable_4
        '
        Me.Label_variable_4.AutoSize = True
        Me.Label_variable_4.Location = New System.Drawing.Point(12, 156)
        Me.Label_variable_4.Name = "Label_variable_4"
        Me.Label_variable_4.TabIndex = 11
        Me.Label_variable_4.Text = "  suffixe : texte après le compteur (ex : Q#1#A → Q1A, Q2A …)"
        '
        'Label_variable_5
        '
        Me.Label_variable_5.AutoSize = True
        Me.Label_variable_5.Location = New System.Drawing.Point(12, 177)
        Me.Label_variable_5.Name = "Label_variable_5"
        Me.Label_variable_5.TabIndex = 12
        Me.Label_variable_5.Text = "  les #VARIABLES# du plugin sont remplacées avant"
        '
        'CheckBox_cellules_vides
        '
        Me.CheckBox_cellules_vides.AutoSize = True
        Me.CheckBox_cellules_vides.Location = New System.Drawing.Point(12, 198)
        Me.CheckBox_cellules_vides.Name = "CheckBox_cellules_vides"
        Me.CheckBox_cellules_vides.TabIndex = 13
        Me.CheckBox_cellules_vides.Text = "Ne repérer que les cellules vides"
        '
        'Dialog_Nœud_Reperer_une_colonne
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 266)
        Me.Controls.Add(Me.Label_Slectionne_BD)
        Me.Controls.Add(Me.ComboBox_BD)
        Me.Controls.Add(Me.Label_Colonne)
        Me.Controls.Add(Me.ComboBox_Colonne)
        Me.Controls.Add(Me.Label_Repere)
        Me.Controls.Add(Me.TextBox_Repere)
        Me.Controls.Add(Me.Label_variable_1)
        Me.Controls.Add(Me.Label_variable_2)
        Me.Controls.Add(Me.Label_variable_3)
        Me.Controls.Add(Me.Label_variable_4)
        Me.Controls.Add(Me.Label_variable_5)
        Me.Controls.Add(Me.CheckBox_cellules_vides)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Nœud_Reperer_une_colonne"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Repérer une colonne"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_Slectionne_BD As System.Windows.Forms.Label
    Friend WithEvents ComboBox_BD As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Colonne As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Colonne As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Repere As System.Windows.Forms.Label
    Friend WithEvents TextBox_Repere As System.Windows.Forms.TextBox
    Friend WithEvents Label_variable_1 As System.Windows.Forms.Label
    Friend WithEvents Label_variable_2 As System.Windows.Forms.Label
    Friend WithEvents Label_variable_3 As System.Windows.Forms.Label
    Friend WithEvents Label_variable_4 As System.Windows.Forms.Label
    Friend WithEvents Label_variable_5 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_cellules_vides As System.Windows.Forms.CheckBox
End Class
