<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Deplacer_blocs_sur_calques_DRANERO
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
        Me.Label_colonne = New System.Windows.Forms.Label()
        Me.ComboBox_Colonne = New System.Windows.Forms.ComboBox()
        Me.Label_prefixe = New System.Windows.Forms.Label()
        Me.TextBox_prefixe = New System.Windows.Forms.TextBox()
        Me.Label_couleur = New System.Windows.Forms.Label()
        Me.NumericUpDown_couleur = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox_calque_0 = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumericUpDown_couleur, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 129)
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
        'Label_colonne
        '
        Me.Label_colonne.AutoSize = True
        Me.Label_colonne.Location = New System.Drawing.Point(12, 15)
        Me.Label_colonne.Name = "Label_colonne"
        Me.Label_colonne.TabIndex = 0
        Me.Label_colonne.Text = "Colonne de BD1 contenant le calque :"
        '
        'ComboBox_Colonne
        '
        Me.ComboBox_Colonne.Location = New System.Drawing.Point(215, 12)
        Me.ComboBox_Colonne.Name = "ComboBox_Colonne"
        Me.ComboBox_Colonne.Size = New System.Drawing.Size(219, 21)
        Me.ComboBox_Colonne.TabIndex = 1
        Me.ComboBox_Colonne.Text = "DRANERO-LAYER"
        '
        'Label_prefixe
        '
        Me.Label_prefixe.AutoSize = True
        Me.Label_prefixe.Location = New System.Drawing.Point(12, 45)
        Me.Label_prefixe.Name = "Label_prefixe"
        Me.Label_prefixe.TabIndex = 2
        Me.Label_prefixe.Text = "Préfixe du calque :"
        '
        'TextBox_prefixe
        '
        Me.TextBox_prefixe.Location = New System.Drawing.Point(215, 42)
        Me.TextBox_prefixe.Name = "TextBox_prefixe"
        Me.TextBox_prefixe.Size = New System.Drawing.Size(219, 20)
        Me.TextBox_prefixe.TabIndex = 3
        Me.TextBox_prefixe.Text = "DRANERO-"
        '
        'Label_couleur
        '
        Me.Label_couleur.AutoSize = True
        Me.Label_couleur.Location = New System.Drawing.Point(12, 74)
        Me.Label_couleur.Name = "Label_couleur"
        Me.Label_couleur.TabIndex = 4
        Me.Label_couleur.Text = "Couleur des calques créés :"
        '
        'NumericUpDown_couleur
        '
        Me.NumericUpDown_couleur.Location = New System.Drawing.Point(215, 72)
        Me.NumericUpDown_couleur.Name = "NumericUpDown_couleur"
        Me.NumericUpDown_couleur.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown_couleur.TabIndex = 5
        Me.NumericUpDown_couleur.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumericUpDown_couleur.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_couleur.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'CheckBox_calque_0
        '
        Me.CheckBox_calque_0.Location = New System.Drawing.Point(15, 100)
        Me.CheckBox_calque_0.Name = "CheckBox_calque_0"
        Me.CheckBox_calque_0.Size = New System.Drawing.Size(419, 17)
        Me.CheckBox_calque_0.TabIndex = 6
        Me.CheckBox_calque_0.Text = "Passer les entités des blocs sur le calque 0"
        Me.CheckBox_calque_0.UseVisualStyleBackColor = True
        '
        'Dialog_Deplacer_blocs_sur_calques_DRANERO
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 170)
        Me.Controls.Add(Me.CheckBox_calque_0)
        Me.Controls.Add(Me.NumericUpDown_couleur)
        Me.Controls.Add(Me.Label_couleur)
        Me.Controls.Add(Me.TextBox_prefixe)
        Me.Controls.Add(Me.Label_prefixe)
        Me.Controls.Add(Me.ComboBox_Colonne)
        Me.Controls.Add(Me.Label_colonne)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Deplacer_blocs_sur_calques_DRANERO"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Déplacer les blocs sur les calques DRANERO"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.NumericUpDown_couleur, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_colonne As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Colonne As System.Windows.Forms.ComboBox
    Friend WithEvents Label_prefixe As System.Windows.Forms.Label
    Friend WithEvents TextBox_prefixe As System.Windows.Forms.TextBox
    Friend WithEvents Label_couleur As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_couleur As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox_calque_0 As System.Windows.Forms.CheckBox

End Class
