<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Insertion_image_bloc_DRANERO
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
        Me.Label_decalage = New System.Windows.Forms.Label()
        Me.TextBox_decalage_X = New System.Windows.Forms.TextBox()
        Me.TextBox_decalage_Y = New System.Windows.Forms.TextBox()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 89)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 5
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
        Me.Label_colonne.Text = "Colonne de BD1 du bloc à représenter :"
        '
        'ComboBox_Colonne
        '
        Me.ComboBox_Colonne.Location = New System.Drawing.Point(215, 12)
        Me.ComboBox_Colonne.Name = "ComboBox_Colonne"
        Me.ComboBox_Colonne.Size = New System.Drawing.Size(219, 21)
        Me.ComboBox_Colonne.TabIndex = 1
        Me.ComboBox_Colonne.Text = "DRANERO-NOM_BLOC"
        '
        'Label_decalage
        '
        Me.Label_decalage.AutoSize = True
        Me.Label_decalage.Location = New System.Drawing.Point(12, 45)
        Me.Label_decalage.Name = "Label_decalage"
        Me.Label_decalage.TabIndex = 2
        Me.Label_decalage.Text = "Décalage de l'image depuis le bloc (X / Y) :"
        '
        'TextBox_decalage_X
        '
        Me.TextBox_decalage_X.Location = New System.Drawing.Point(250, 42)
        Me.TextBox_decalage_X.Name = "TextBox_decalage_X"
        Me.TextBox_decalage_X.Size = New System.Drawing.Size(88, 20)
        Me.TextBox_decalage_X.TabIndex = 3
        Me.TextBox_decalage_X.Text = "0"
        '
        'TextBox_decalage_Y
        '
        Me.TextBox_decalage_Y.Location = New System.Drawing.Point(346, 42)
        Me.TextBox_decalage_Y.Name = "TextBox_decalage_Y"
        Me.TextBox_decalage_Y.Size = New System.Drawing.Size(88, 20)
        Me.TextBox_decalage_Y.TabIndex = 4
        Me.TextBox_decalage_Y.Text = "-500"
        '
        'Dialog_Insertion_image_bloc_DRANERO
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 130)
        Me.Controls.Add(Me.TextBox_decalage_Y)
        Me.Controls.Add(Me.TextBox_decalage_X)
        Me.Controls.Add(Me.Label_decalage)
        Me.Controls.Add(Me.ComboBox_Colonne)
        Me.Controls.Add(Me.Label_colonne)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Insertion_image_bloc_DRANERO"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Insérer les images des blocs"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_colonne As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Colonne As System.Windows.Forms.ComboBox
    Friend WithEvents Label_decalage As System.Windows.Forms.Label
    Friend WithEvents TextBox_decalage_X As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_decalage_Y As System.Windows.Forms.TextBox

End Class
