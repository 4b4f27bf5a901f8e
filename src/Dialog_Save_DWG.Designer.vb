<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Save_DWG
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
        Me.CheckBox_DWG1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_DWG2 = New System.Windows.Forms.CheckBox()
        Me.RadioButton_enregistrer = New System.Windows.Forms.RadioButton()
        Me.CheckBox_message = New System.Windows.Forms.CheckBox()
        Me.RadioButton_enregistrer_sous = New System.Windows.Forms.RadioButton()
        Me.Label_Version = New System.Windows.Forms.Label()
        Me.ComboBox_Version = New System.Windows.Forms.ComboBox()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 180)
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
        'CheckBox_DWG1
        '
        Me.CheckBox_DWG1.Location = New System.Drawing.Point(12, 12)
        Me.CheckBox_DWG1.Name = "CheckBox_DWG1"
        Me.CheckBox_DWG1.AutoSize = True
        Me.CheckBox_DWG1.Text = "DWG1"
        Me.CheckBox_DWG1.Checked = True
        '
        'CheckBox_DWG2
        '
        Me.CheckBox_DWG2.Location = New System.Drawing.Point(12, 35)
        Me.CheckBox_DWG2.Name = "CheckBox_DWG2"
        Me.CheckBox_DWG2.AutoSize = True
        Me.CheckBox_DWG2.Text = "DWG2"
        '
        'RadioButton_enregistrer
        '
        Me.RadioButton_enregistrer.Location = New System.Drawing.Point(12, 58)
        Me.RadioButton_enregistrer.Name = "RadioButton_enregistrer"
        Me.RadioButton_enregistrer.AutoSize = True
        Me.RadioButton_enregistrer.Text = "Enregistrer"
        Me.RadioButton_enregistrer.Checked = True
        '
        'CheckBox_message
        '
        Me.CheckBox_message.Location = New System.Drawing.Point(32, 81)
        Me.CheckBox_message.Name = "CheckBox_message"
        Me.CheckBox_message.AutoSize = True
        Me.CheckBox_message.Text = "Demander avant d'enregistrer"
        '
        'RadioButton_enregistrer_sous
        '
        Me.RadioButton_enregistrer_sous.Location = New System.Drawing.Point(12, 104)
        Me.RadioButton_enregistrer_sous.Name = "RadioButton_enregistrer_sous"
        Me.RadioButton_enregistrer_sous.AutoSize = True
        Me.RadioButton_enregistrer_sous.Text = "Enregistrer sous (fenêtre de choix du fichier)"
        '
        'Label_Version
        '
        Me.Label_Version.AutoSize = True
        Me.Label_Version.Location = New System.Drawing.Point(12, 127)
        Me.Label_Version.Name = "Label_Version"
        Me.Label_Version.Text = "Version du fichier enregistré sous"
        '
        'ComboBox_Version
        '
        Me.ComboBox_Version.Location = New System.Drawing.Point(12, 145)
        Me.ComboBox_Version.Name = "ComboBox_Version"
        Me.ComboBox_Version.Size = New System.Drawing.Size(422, 21)
        Me.ComboBox_Version.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Version.Items.AddRange(New Object() {"Version d'origine", "Dernière version"})
        Me.ComboBox_Version.Text = "Version d'origine"
        '
        'Dialog_Save_DWG
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 221)
        Me.Controls.Add(Me.CheckBox_DWG1)
        Me.Controls.Add(Me.CheckBox_DWG2)
        Me.Controls.Add(Me.RadioButton_enregistrer)
        Me.Controls.Add(Me.CheckBox_message)
        Me.Controls.Add(Me.RadioButton_enregistrer_sous)
        Me.Controls.Add(Me.Label_Version)
        Me.Controls.Add(Me.ComboBox_Version)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Save_DWG"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enregistrer le DWG"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents CheckBox_DWG1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_DWG2 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton_enregistrer As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox_message As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton_enregistrer_sous As System.Windows.Forms.RadioButton
    Friend WithEvents Label_Version As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Version As System.Windows.Forms.ComboBox
End Class
