<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Nœud_lister_blocs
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
        Me.Label_DWG = New System.Windows.Forms.Label()
        Me.ComboBox_DWG = New System.Windows.Forms.ComboBox()
        Me.Label_BD = New System.Windows.Forms.Label()
        Me.ComboBox_BD = New System.Windows.Forms.ComboBox()
        Me.Label_inclure = New System.Windows.Forms.Label()
        Me.TextBox_inclure = New System.Windows.Forms.TextBox()
        Me.Label_exclure = New System.Windows.Forms.Label()
        Me.TextBox_exclure = New System.Windows.Forms.TextBox()
        Me.CheckBox_tous_blocs = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label_DWG
        '
        Me.Label_DWG.AutoSize = True
        Me.Label_DWG.Location = New System.Drawing.Point(12, 15)
        Me.Label_DWG.Name = "Label_DWG"
        Me.Label_DWG.TabIndex = 1
        Me.Label_DWG.Text = "Dessin :"
        '
        'ComboBox_DWG
        '
        Me.ComboBox_DWG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_DWG.FormattingEnabled = True
        Me.ComboBox_DWG.Items.AddRange(New Object() {"DWG 1", "DWG 2"})
        Me.ComboBox_DWG.Location = New System.Drawing.Point(170, 12)
        Me.ComboBox_DWG.Name = "ComboBox_DWG"
        Me.ComboBox_DWG.Size = New System.Drawing.Size(264, 21)
        Me.ComboBox_DWG.TabIndex = 2
        Me.ComboBox_DWG.SelectedIndex = 0
        '
        'Label_BD
        '
        Me.Label_BD.AutoSize = True
        Me.Label_BD.Location = New System.Drawing.Point(12, 42)
        Me.Label_BD.Name = "Label_BD"
        Me.Label_BD.TabIndex = 3
        Me.Label_BD.Text = "Base de données :"
        '
        'ComboBox_BD
        '
        Me.ComboBox_BD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_BD.FormattingEnabled = True
        Me.ComboBox_BD.Items.AddRange(New Object() {"BD 1", "BD 2"})
        Me.ComboBox_BD.Location = New System.Drawing.Point(170, 39)
        Me.ComboBox_BD.Name = "ComboBox_BD"
        Me.ComboBox_BD.Size = New System.Drawing.Size(264, 21)
        Me.ComboBox_BD.TabIndex = 4
        Me.ComboBox_BD.SelectedIndex = 0
        '
        'Label_inclure
        '
        Me.Label_inclure.AutoSize = True
        Me.Label_inclure.Location = New System.Drawing.Point(12, 69)
        Me.Label_inclure.Name = "Label_inclure"
        Me.Label_inclure.TabIndex = 5
        Me.Label_inclure.Text = "Nom contenant :"
        '
        'TextBox_inclure
        '
        Me.TextBox_inclure.Location = New System.Drawing.Point(170, 66)
        Me.TextBox_inclure.Name = "TextBox_inclure"
        Me.TextBox_inclure.Size = New System.Drawing.Size(264, 21)
        Me.TextBox_inclure.TabIndex = 6
        '
        'Label_exclure
        '
        Me.Label_exclure.AutoSize = True
        Me.Label_exclure.Location = New System.Drawing.Point(12, 96)
        Me.Label_exclure.Name = "Label_exclure"
        Me.Label_exclure.TabIndex = 7
        Me.Label_exclure.Text = "Nom ne contenant pas :"
        '
        'TextBox_exclure
        '
        Me.TextBox_exclure.Location = New System.Drawing.Point(170, 93)
        Me.TextBox_exclure.Name = "TextBox_exclure"
        Me.TextBox_exclure.Size = New System.Drawing.Size(264, 21)
        Me.TextBox_exclure.TabIndex = 8
        '
        'CheckBox_tous_blocs
        '
        Me.CheckBox_tous_blocs.AutoSize = True
        Me.CheckBox_tous_blocs.Location = New System.Drawing.Point(170, 120)
        Me.CheckBox_tous_blocs.Name = "CheckBox_tous_blocs"
        Me.CheckBox_tous_blocs.TabIndex = 9
        Me.CheckBox_tous_blocs.Text = "Inclure les blocs anonymes (*)"
        Me.CheckBox_tous_blocs.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 151)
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
        'Dialog_Nœud_lister_blocs
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 192)
        Me.Controls.Add(Me.Label_DWG)
        Me.Controls.Add(Me.ComboBox_DWG)
        Me.Controls.Add(Me.Label_BD)
        Me.Controls.Add(Me.ComboBox_BD)
        Me.Controls.Add(Me.Label_inclure)
        Me.Controls.Add(Me.TextBox_inclure)
        Me.Controls.Add(Me.Label_exclure)
        Me.Controls.Add(Me.TextBox_exclure)
        Me.Controls.Add(Me.CheckBox_tous_blocs)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Nœud_lister_blocs"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lister les blocs"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_DWG As System.Windows.Forms.Label
    Friend WithEvents ComboBox_DWG As System.Windows.Forms.ComboBox
    Friend WithEvents Label_BD As System.Windows.Forms.Label
    Friend WithEvents ComboBox_BD As System.Windows.Forms.ComboBox
    Friend WithEvents Label_inclure As System.Windows.Forms.Label
    Friend WithEvents TextBox_inclure As System.Windows.Forms.TextBox
    Friend WithEvents Label_exclure As System.Windows.Forms.Label
    Friend WithEvents TextBox_exclure As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_tous_blocs As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
