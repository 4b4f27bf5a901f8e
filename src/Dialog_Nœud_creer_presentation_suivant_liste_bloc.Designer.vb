<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Nœud_creer_presentation_suivant_liste_bloc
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
        Me.Label_DWG = New System.Windows.Forms.Label()
        Me.ComboBox_DWG = New System.Windows.Forms.ComboBox()
        Me.Label_presentation_a_ne_pas_toucher = New System.Windows.Forms.Label()
        Me.ComboBox_presentation_a_ne_pas_toucher = New System.Windows.Forms.ComboBox()
        Me.Label_présentation_MODEL = New System.Windows.Forms.Label()
        Me.ComboBox_présentation_MODEL = New System.Windows.Forms.ComboBox()
        Me.CheckBox_présentation_model_pas_importante = New System.Windows.Forms.CheckBox()
        Me.Label_pourcentrage = New System.Windows.Forms.Label()
        Me.NumericUpDown_pourcentrage = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumericUpDown_pourcentrage, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 160)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 6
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
        'Label_DWG
        '
        Me.Label_DWG.AutoSize = True
        Me.Label_DWG.Location = New System.Drawing.Point(12, 15)
        Me.Label_DWG.Name = "Label_DWG"
        Me.Label_DWG.Text = "Dessin (blocs de sa BD) :"
        '
        'ComboBox_DWG
        '
        Me.ComboBox_DWG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_DWG.Items.AddRange(New Object() {"DWG 1", "DWG 2"})
        Me.ComboBox_DWG.Location = New System.Drawing.Point(200, 12)
        Me.ComboBox_DWG.Name = "ComboBox_DWG"
        Me.ComboBox_DWG.Size = New System.Drawing.Size(234, 21)
        Me.ComboBox_DWG.TabIndex = 0
        Me.ComboBox_DWG.Text = "DWG 1"
        '
        'Label_presentation_a_ne_pas_toucher
        '
        Me.Label_presentation_a_ne_pas_toucher.AutoSize = True
        Me.Label_presentation_a_ne_pas_toucher.Location = New System.Drawing.Point(12, 42)
        Me.Label_presentation_a_ne_pas_toucher.Name = "Label_presentation_a_ne_pas_toucher"
        Me.Label_presentation_a_ne_pas_toucher.Text = "Présentation à ne pas toucher :"
        '
        'ComboBox_presentation_a_ne_pas_toucher
        '
        Me.ComboBox_presentation_a_ne_pas_toucher.Location = New System.Drawing.Point(200, 39)
        Me.ComboBox_presentation_a_ne_pas_toucher.Name = "ComboBox_presentation_a_ne_pas_toucher"
        Me.ComboBox_presentation_a_ne_pas_toucher.Size = New System.Drawing.Size(234, 21)
        Me.ComboBox_presentation_a_ne_pas_toucher.TabIndex = 1
        '
        'Label_présentation_MODEL
        '
        Me.Label_présentation_MODEL.AutoSize = True
        Me.Label_présentation_MODEL.Location = New System.Drawing.Point(12, 69)
        Me.Label_présentation_MODEL.Name = "Label_présentation_MODEL"
        Me.Label_présentation_MODEL.Text = "Présentation modèle :"
        '
        'ComboBox_présentation_MODEL
        '
        Me.ComboBox_présentation_MODEL.Location = New System.Drawing.Point(200, 66)
        Me.ComboBox_présentation_MODEL.Name = "ComboBox_présentation_MODEL"
        Me.ComboBox_présentation_MODEL.Size = New System.Drawing.Size(234, 21)
        Me.ComboBox_présentation_MODEL.TabIndex = 2
        '
        'CheckBox_présentation_model_pas_importante
        '
        Me.CheckBox_présentation_model_pas_importante.AutoSize = True
        Me.CheckBox_présentation_model_pas_importante.Location = New System.Drawing.Point(12, 95)
        Me.CheckBox_présentation_model_pas_importante.Name = "CheckBox_présentation_model_pas_importante"
        Me.CheckBox_présentation_model_pas_importante.TabIndex = 3
        Me.CheckBox_présentation_model_pas_importante.Text = "Modèle indifférent : prendre une présentation autre que celle à ne pas toucher"
        '
        'Label_pourcentrage
        '
        Me.Label_pourcentrage.AutoSize = True
        Me.Label_pourcentrage.Location = New System.Drawing.Point(12, 126)
        Me.Label_pourcentrage.Name = "Label_pourcentrage"
        Me.Label_pourcentrage.Text = "Taille du bloc dans la fenêtre (%) :"
        '
        'NumericUpDown_pourcentrage
        '
        Me.NumericUpDown_pourcentrage.Location = New System.Drawing.Point(200, 124)
        Me.NumericUpDown_pourcentrage.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NumericUpDown_pourcentrage.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_pourcentrage.Name = "NumericUpDown_pourcentrage"
        Me.NumericUpDown_pourcentrage.Size = New System.Drawing.Size(80, 20)
        Me.NumericUpDown_pourcentrage.TabIndex = 4
        Me.NumericUpDown_pourcentrage.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'Dialog_Nœud_creer_presentation_suivant_liste_bloc
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 201)
        Me.Controls.Add(Me.Label_DWG)
        Me.Controls.Add(Me.ComboBox_DWG)
        Me.Controls.Add(Me.Label_presentation_a_ne_pas_toucher)
        Me.Controls.Add(Me.ComboBox_presentation_a_ne_pas_toucher)
        Me.Controls.Add(Me.Label_présentation_MODEL)
        Me.Controls.Add(Me.ComboBox_présentation_MODEL)
        Me.Controls.Add(Me.CheckBox_présentation_model_pas_importante)
        Me.Controls.Add(Me.Label_pourcentrage)
        Me.Controls.Add(Me.NumericUpDown_pourcentrage)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Nœud_creer_presentation_suivant_liste_bloc"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Créer les présentations suivant les blocs"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.NumericUpDown_pourcentrage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_DWG As System.Windows.Forms.Label
    Friend WithEvents ComboBox_DWG As System.Windows.Forms.ComboBox
    Friend WithEvents Label_presentation_a_ne_pas_toucher As System.Windows.Forms.Label
    Friend WithEvents ComboBox_presentation_a_ne_pas_toucher As System.Windows.Forms.ComboBox
    Friend WithEvents Label_présentation_MODEL As System.Windows.Forms.Label
    Friend WithEvents ComboBox_présentation_MODEL As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_présentation_model_pas_importante As System.Windows.Forms.CheckBox
    Friend WithEvents Label_pourcentrage As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_pourcentrage As System.Windows.Forms.NumericUpDown
End Class
