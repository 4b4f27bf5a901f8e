<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Nœud_trier_2_colonnes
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
        Me.Label_Colonne_1 = New System.Windows.Forms.Label()
        Me.ComboBox_Colonne_1 = New System.Windows.Forms.ComboBox()
        Me.Label_Colonne_2 = New System.Windows.Forms.Label()
        Me.ComboBox_Colonne_2 = New System.Windows.Forms.ComboBox()
        Me.Label_Ordre = New System.Windows.Forms.Label()
        Me.ComboBox_Ordre = New System.Windows.Forms.ComboBox()
        Me.DataGridView_Sort = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridView_Sort, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 212)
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
        Me.Label_BD.Text = "Base de données"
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
        'Label_Colonne_1
        '
        Me.Label_Colonne_1.AutoSize = True
        Me.Label_Colonne_1.Location = New System.Drawing.Point(12, 61)
        Me.Label_Colonne_1.Name = "Label_Colonne_1"
        Me.Label_Colonne_1.Text = "Première colonne (#VARIABLES# acceptées)"
        '
        'ComboBox_Colonne_1
        '
        Me.ComboBox_Colonne_1.Location = New System.Drawing.Point(12, 79)
        Me.ComboBox_Colonne_1.Name = "ComboBox_Colonne_1"
        Me.ComboBox_Colonne_1.Size = New System.Drawing.Size(422, 21)
        '
        'Label_Colonne_2
        '
        Me.Label_Colonne_2.AutoSize = True
        Me.Label_Colonne_2.Location = New System.Drawing.Point(12, 110)
        Me.Label_Colonne_2.Name = "Label_Colonne_2"
        Me.Label_Colonne_2.Text = "Deuxième colonne (#VARIABLES# acceptées)"
        '
        'ComboBox_Colonne_2
        '
        Me.ComboBox_Colonne_2.Location = New System.Drawing.Point(12, 128)
        Me.ComboBox_Colonne_2.Name = "ComboBox_Colonne_2"
        Me.ComboBox_Colonne_2.Size = New System.Drawing.Size(422, 21)
        '
        'Label_Ordre
        '
        Me.Label_Ordre.AutoSize = True
        Me.Label_Ordre.Location = New System.Drawing.Point(12, 159)
        Me.Label_Ordre.Name = "Label_Ordre"
        Me.Label_Ordre.Text = "Ordre"
        '
        'ComboBox_Ordre
        '
        Me.ComboBox_Ordre.Location = New System.Drawing.Point(12, 177)
        Me.ComboBox_Ordre.Name = "ComboBox_Ordre"
        Me.ComboBox_Ordre.Size = New System.Drawing.Size(422, 21)
        Me.ComboBox_Ordre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Ordre.Items.AddRange(New Object() {"Croissant", "Décroissant"})
        Me.ComboBox_Ordre.Text = "Croissant"
        '
        'DataGridView_Sort
        '
        Me.DataGridView_Sort.Location = New System.Drawing.Point(12, 208)
        Me.DataGridView_Sort.Name = "DataGridView_Sort"
        Me.DataGridView_Sort.Size = New System.Drawing.Size(422, 120)
        Me.DataGridView_Sort.Visible = False
        '
        'Dialog_Nœud_trier_2_colonnes
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 253)
        Me.Controls.Add(Me.Label_BD)
        Me.Controls.Add(Me.ComboBox_BD)
        Me.Controls.Add(Me.Label_Colonne_1)
        Me.Controls.Add(Me.ComboBox_Colonne_1)
        Me.Controls.Add(Me.Label_Colonne_2)
        Me.Controls.Add(Me.ComboBox_Colonne_2)
        Me.Controls.Add(Me.Label_Ordre)
        Me.Controls.Add(Me.ComboBox_Ordre)
        Me.Controls.Add(Me.DataGridView_Sort)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Nœud_trier_2_colonnes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Trier suivant 2 colonnes"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DataGridView_Sort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_BD As System.Windows.Forms.Label
    Friend WithEvents ComboBox_BD As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Colonne_1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Colonne_1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Colonne_2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Colonne_2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Ordre As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Ordre As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView_Sort As System.Windows.Forms.DataGridView
End Class
