<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Récuperer_informations_plan_exe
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
        Me.Label_plan = New System.Windows.Forms.Label()
        Me.ComboBox_Plan_exe = New System.Windows.Forms.ComboBox()
        Me.Button_Parcourir = New System.Windows.Forms.Button()
        Me.Label_bloc = New System.Windows.Forms.Label()
        Me.TextBox_Bloc = New System.Windows.Forms.TextBox()
        Me.CheckBox_effacer_BD1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_zones = New System.Windows.Forms.CheckBox()
        Me.OpenFileDialog_DWG = New System.Windows.Forms.OpenFileDialog()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 139)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 8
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
        'Label_plan
        '
        Me.Label_plan.AutoSize = True
        Me.Label_plan.Location = New System.Drawing.Point(12, 9)
        Me.Label_plan.Name = "Label_plan"
        Me.Label_plan.TabIndex = 0
        Me.Label_plan.Text = "Plan d'exécution (fichier DWG ou XREF du DWG 1) :"
        '
        'ComboBox_Plan_exe
        '
        Me.ComboBox_Plan_exe.Location = New System.Drawing.Point(15, 26)
        Me.ComboBox_Plan_exe.Name = "ComboBox_Plan_exe"
        Me.ComboBox_Plan_exe.Size = New System.Drawing.Size(380, 21)
        Me.ComboBox_Plan_exe.TabIndex = 1
        '
        'Button_Parcourir
        '
        Me.Button_Parcourir.Location = New System.Drawing.Point(401, 25)
        Me.Button_Parcourir.Name = "Button_Parcourir"
        Me.Button_Parcourir.Size = New System.Drawing.Size(33, 23)
        Me.Button_Parcourir.TabIndex = 2
        Me.Button_Parcourir.Text = "..."
        Me.Button_Parcourir.UseVisualStyleBackColor = True
        '
        'Label_bloc
        '
        Me.Label_bloc.AutoSize = True
        Me.Label_bloc.Location = New System.Drawing.Point(12, 62)
        Me.Label_bloc.Name = "Label_bloc"
        Me.Label_bloc.TabIndex = 3
        Me.Label_bloc.Text = "Bloc à récupérer :"
        '
        'TextBox_Bloc
        '
        Me.TextBox_Bloc.Location = New System.Drawing.Point(125, 59)
        Me.TextBox_Bloc.Name = "TextBox_Bloc"
        Me.TextBox_Bloc.Size = New System.Drawing.Size(309, 20)
        Me.TextBox_Bloc.TabIndex = 4
        '
        'CheckBox_effacer_BD1
        '
        Me.CheckBox_effacer_BD1.Location = New System.Drawing.Point(15, 90)
        Me.CheckBox_effacer_BD1.Name = "CheckBox_effacer_BD1"
        Me.CheckBox_effacer_BD1.Size = New System.Drawing.Size(419, 17)
        Me.CheckBox_effacer_BD1.TabIndex = 5
        Me.CheckBox_effacer_BD1.Text = "Effacer BD1 avant l'importation"
        Me.CheckBox_effacer_BD1.Checked = True
        Me.CheckBox_effacer_BD1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_effacer_BD1.UseVisualStyleBackColor = True
        '
        'CheckBox_zones
        '
        Me.CheckBox_zones.Location = New System.Drawing.Point(15, 113)
        Me.CheckBox_zones.Name = "CheckBox_zones"
        Me.CheckBox_zones.Size = New System.Drawing.Size(419, 17)
        Me.CheckBox_zones.TabIndex = 6
        Me.CheckBox_zones.Text = "Ajouter la zone de chaque bloc (zones DRANERO-ZONE du DWG 1)"
        Me.CheckBox_zones.UseVisualStyleBackColor = True
        '
        'OpenFileDialog_DWG
        '
        Me.OpenFileDialog_DWG.Filter = "Fichiers DWG(*.dwg)|*.dwg"
        Me.OpenFileDialog_DWG.Title = "Plan d'exécution"
        '
        'Dialog_Récuperer_informations_plan_exe
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 180)
        Me.Controls.Add(Me.CheckBox_zones)
        Me.Controls.Add(Me.CheckBox_effacer_BD1)
        Me.Controls.Add(Me.TextBox_Bloc)
        Me.Controls.Add(Me.Label_bloc)
        Me.Controls.Add(Me.Button_Parcourir)
        Me.Controls.Add(Me.ComboBox_Plan_exe)
        Me.Controls.Add(Me.Label_plan)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Récuperer_informations_plan_exe"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Récupérer les informations du plan d'exécution"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_plan As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Plan_exe As System.Windows.Forms.ComboBox
    Friend WithEvents Button_Parcourir As System.Windows.Forms.Button
    Friend WithEvents Label_bloc As System.Windows.Forms.Label
    Friend WithEvents TextBox_Bloc As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_effacer_BD1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_zones As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog_DWG As System.Windows.Forms.OpenFileDialog

End Class
