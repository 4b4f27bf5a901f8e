<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Nœud_maj_valeur_variable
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
        Me.Label_variables = New System.Windows.Forms.Label()
        Me.DataGridView_variables = New System.Windows.Forms.DataGridView()
        Me.Column_Variable = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Option = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column_Valeur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridView_variables, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 194)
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
        'Label_variables
        '
        Me.Label_variables.AutoSize = True
        Me.Label_variables.Location = New System.Drawing.Point(12, 12)
        Me.Label_variables.Name = "Label_variables"
        Me.Label_variables.Text = "Variables à mettre à jour"
        '
        'DataGridView_variables
        '
        Me.DataGridView_variables.Location = New System.Drawing.Point(12, 30)
        Me.DataGridView_variables.Name = "DataGridView_variables"
        Me.DataGridView_variables.Size = New System.Drawing.Size(422, 150)
        Me.DataGridView_variables.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_variables.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Variable, Me.Column_Option, Me.Column_Valeur})
        '
        'Column_Variable
        '
        Me.Column_Variable.HeaderText = "Variable"
        Me.Column_Variable.Name = "Column_Variable"
        Me.Column_Variable.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'Column_Option
        '
        Me.Column_Option.HeaderText = "Option"
        Me.Column_Option.Name = "Column_Option"
        Me.Column_Option.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column_Option.Items.AddRange(New Object() {"1 - Remettre à zéro", "2 - Ajouter 1", "3 - Ajouter 2", "4 - Texte (#VARIABLES# acceptées)"})
        '
        'Column_Valeur
        '
        Me.Column_Valeur.HeaderText = "Texte (option 4)"
        Me.Column_Valeur.Name = "Column_Valeur"
        Me.Column_Valeur.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'Dialog_Nœud_maj_valeur_variable
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 235)
        Me.Controls.Add(Me.Label_variables)
        Me.Controls.Add(Me.DataGridView_variables)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Nœud_maj_valeur_variable"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mettre à jour une variable"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DataGridView_variables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_variables As System.Windows.Forms.Label
    Friend WithEvents DataGridView_variables As System.Windows.Forms.DataGridView
    Friend WithEvents Column_Variable As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Option As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column_Valeur As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
