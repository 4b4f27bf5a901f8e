<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Importer_texte_bloc_dans_attributs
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
        Me.Label_attribut = New System.Windows.Forms.Label()
        Me.TextBox_Attribut = New System.Windows.Forms.TextBox()
        Me.Label_numero = New System.Windows.Forms.Label()
        Me.NumericUpDown_numero_texte = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumericUpDown_numero_texte, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 99)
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
        'Label_bloc
        '
        Me.Label_bloc.AutoSize = True
        Me.Label_bloc.Location = New System.Drawing.Point(12, 15)
        Me.Label_bloc.Name = "Label_bloc"
        Me.Label_bloc.TabIndex = 0
        Me.Label_bloc.Text = "Bloc (vide : tous les blocs) :"
        '
        'ComboBox_Bloc
        '
        Me.ComboBox_Bloc.Location = New System.Drawing.Point(215, 12)
        Me.ComboBox_Bloc.Name = "ComboBox_Bloc"
        Me.ComboBox_Bloc.Size = New System.Drawing.Size(219, 21)
        Me.ComboBox_Bloc.TabIndex = 1
        '
        'Label_attribut
        '
        Me.Label_attribut.AutoSize = True
        Me.Label_attribut.Location = New System.Drawing.Point(12, 45)
        Me.Label_attribut.Name = "Label_attribut"
        Me.Label_attribut.TabIndex = 2
        Me.Label_attribut.Text = "Attribut à compléter :"
        '
        'TextBox_Attribut
        '
        Me.TextBox_Attribut.Location = New System.Drawing.Point(215, 42)
        Me.TextBox_Attribut.Name = "TextBox_Attribut"
        Me.TextBox_Attribut.Size = New System.Drawing.Size(219, 20)
        Me.TextBox_Attribut.TabIndex = 3
        '
        'Label_numero
        '
        Me.Label_numero.AutoSize = True
        Me.Label_numero.Location = New System.Drawing.Point(12, 74)
        Me.Label_numero.Name = "Label_numero"
        Me.Label_numero.TabIndex = 4
        Me.Label_numero.Text = "N° du texte (0 : tous les textes) :"
        '
        'NumericUpDown_numero_texte
        '
        Me.NumericUpDown_numero_texte.Location = New System.Drawing.Point(215, 72)
        Me.NumericUpDown_numero_texte.Name = "NumericUpDown_numero_texte"
        Me.NumericUpDown_numero_texte.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown_numero_texte.TabIndex = 5
        '
        'Dialog_Importer_texte_bloc_dans_attributs
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 140)
        Me.Controls.Add(Me.NumericUpDown_numero_texte)
        Me.Controls.Add(Me.Label_numero)
        Me.Controls.Add(Me.TextBox_Attribut)
        Me.Controls.Add(Me.Label_attribut)
        Me.Controls.Add(Me.ComboBox_Bloc)
        Me.Controls.Add(Me.Label_bloc)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Importer_texte_bloc_dans_attributs"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Importer les textes des blocs dans les attributs"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.NumericUpDown_numero_texte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_bloc As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Bloc As System.Windows.Forms.ComboBox
    Friend WithEvents Label_attribut As System.Windows.Forms.Label
    Friend WithEvents TextBox_Attribut As System.Windows.Forms.TextBox
    Friend WithEvents Label_numero As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_numero_texte As System.Windows.Forms.NumericUpDown

End Class
