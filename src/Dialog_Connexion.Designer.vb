<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Connexion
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
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(Dialog_Connexion))
        Me.Button_copier = New Windows.Forms.Button()
        Me.TextBox_Key = New Windows.Forms.TextBox()
        Me.Button_Connexion_PAYANTE = New Windows.Forms.Button()
        Me.Label_Clé_logiciel = New Windows.Forms.Label()
        Me.OpenFileDialog_Licence = New Windows.Forms.OpenFileDialog()
        Me.Button_DEMO = New Windows.Forms.Button()
        Me.Button_demande_de_prix = New Windows.Forms.Button()
        Me.Label1 = New Windows.Forms.Label()
        Me.Panel1 = New Windows.Forms.Panel()
        Me.Label2 = New Windows.Forms.Label()
        Me.TextBox_Email = New Windows.Forms.TextBox()
        Me.PictureBox2 = New Windows.Forms.PictureBox()
        Me.Button1 = New Windows.Forms.Button()
        Me.Button2 = New Windows.Forms.Button()
        Me.Label3 = New Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button_copier
        '
        Me.Button_copier.Font = New Drawing.Font("Arial", 10.0!)
        Me.Button_copier.ForeColor = Drawing.Color.Black
        Me.Button_copier.ImeMode = Windows.Forms.ImeMode.NoControl
        Me.Button_copier.Location = New Drawing.Point(382, 15)
        Me.Button_copier.Name = "Button_copier"
        Me.Button_copier.Size = New Drawing.Size(88, 23)
        Me.Button_copier.TabIndex = 73
        Me.Button_copier.Text = "Copier Clé"
        Me.Button_copier.UseVisualStyleBackColor = True
        '
        'TextBox_Key
        '
        Me.TextBox_Key.Enabled = False
        Me.TextBox_Key.Font = New Drawing.Font("Arial", 10.0!)
        Me.TextBox_Key.Location = New Drawing.Point(125, 15)
        Me.TextBox_Key.Name = "TextBox_Key"
        Me.TextBox_Key.Size = New Drawing.Size(252, 23)
        Me.TextBox_Key.TabIndex = 71
        '
        'Button_Connexion_PAYANTE
        '
        Me.Button_Connexion_PAYANTE.Font = New Drawing.Font("Arial", 12.0!, Drawing.FontStyle.Bold)
        Me.Button_Connexion_PAYANTE.ForeColor = Drawing.Color.DarkRed
        Me.Button_Connexion_PAYANTE.ImeMode = Windows.Forms.ImeMode.NoControl
        Me.Button_Connexion_PAYANTE.Location = New Drawing.Point(218, 292)
        Me.Button_Connexion_PAYANTE.Name = "Button_Connexion_PAYANTE"
        Me.Button_Connexion_PAYANTE.Size = New Drawing.Size(370, 30)
        Me.Button_Connexion_PAYANTE.TabIndex = 67
        Me.Button_Connexion_PAYANTE.Text = "Ouvrir le logiciel version PAYANTE"
        Me.Button_Connexion_PAYANTE.UseVisualStyleBackColor = True
        '
        'Label_Clé_logiciel
        '
        Me.Label_Clé_logiciel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Clé_logiciel.AutoSize = True
        Me.Label_Clé_logiciel.BackColor = Drawing.Color.Transparent
        Me.Label_Clé_logiciel.Font = New Drawing.Font("Arial", 10.0!)
        Me.Label_Clé_logiciel.ForeColor = Drawing.Color.Black
        Me.Label_Clé_logiciel.ImeMode = Windows.Forms.ImeMode.NoControl
        Me.Label_Clé_logiciel.Location = New Drawing.Point(16, 18)
        Me.Label_Clé_logiciel.Name = "Label_Clé_logiciel"
        Me.Label_Clé_logiciel.Size = New Drawing.Size(88, 16)
        Me.Label_Clé_logiciel.TabIndex = 72
        Me.Label_Clé_logiciel.Text = "Clé Logiciel :"
        '
        'OpenFileDialog_Licence
        '
        Me.OpenFileDialog_Licence.FileName = "DRANERO"
        Me.OpenFileDialog_Licence.Filter = "INI |*.ini"
        '
        'Button_DEMO
        '
        Me.Button_DEMO.Font = New Drawing.Font("Arial", 12.0!, Drawing.FontStyle.Bold)
        Me.Button_DEMO.ForeColor = Drawing.Color.DarkRed
        Me.Button_DEMO.ImeMode = Windows.Forms.ImeMode.NoControl
        Me.Button_DEMO.Location = New Drawing.Point(218, 255)
        Me.Button_DEMO.Name = "Button_DEMO"
        Me.Button_DEMO.Size = New Drawing.Size(370, 30)
        Me.Button_DEMO.TabIndex = 74
        Me.Button_DEMO.Text = "Ouvrir le logiciel version DEMONSTRATION *"
        Me.Button_DEMO.UseVisualStyleBackColor = True
        '
        'Button_demande_de_prix
        '
        Me.Button_demande_de_prix.Font = New Drawing.Font("Arial", 10.0!)
        Me.Button_demande_de_prix.ForeColor = Drawing.Color.Black
        Me.Button_demande_de_prix.ImeMode = Windows.Forms.ImeMode.NoControl
        Me.Button_demande_de_prix.Location = New Drawing.Point(485, 15)
        Me.Button_demande_de_prix.Name = "Button_demande_de_prix"
        Me.Button_demande_de_prix.Size = New Drawing.Size(285, 23)
        Me.Button_demande_de_prix.TabIndex = 75
        Me.Button_demande_de_prix.Text = "Demande de prix logiciel"
        Me.Button_demande_de_prix.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = Drawing.Color.Transparent
        Me.Label1.Font = New Drawing.Font("Arial", 10.0!)
        Me.Label1.ForeColor = Drawing.Color.Black
        Me.Label1.ImeMode = Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New Drawing.Point(655, 403)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New Drawing.Size(140, 16)
        Me.Label1.TabIndex = 76
        Me.Label1.Text = "* limité dans le temps"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label_Clé_logiciel)
        Me.Panel1.Controls.Add(Me.TextBox_Key)
        Me.Panel1.Controls.Add(Me.Button_copier)
        Me.Panel1.Controls.Add(Me.Button_demande_de_prix)
        Me.Panel1.Location = New Drawing.Point(13, 425)
        Me.Panel1.Margin = New Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New Drawing.Size(796, 53)
        Me.Panel1.TabIndex = 77
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = Drawing.Color.Transparent
        Me.Label2.Font = New Drawing.Font("Arial", 10.0!)
        Me.Label2.ForeColor = Drawing.Color.Black
        Me.Label2.ImeMode = Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New Drawing.Point(360, 186)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New Drawing.Size(96, 16)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "Adresse mail :"
        '
        'TextBox_Email
        '
        Me.TextBox_Email.Font = New Drawing.Font("Arial", 10.0!)
        Me.TextBox_Email.Location = New Drawing.Point(218, 205)
        Me.TextBox_Email.Name = "TextBox_Email"
        Me.TextBox_Email.Size = New Drawing.Size(371, 23)
        Me.TextBox_Email.TabIndex = 76
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = Drawing.Color.Transparent
        Me.PictureBox2.BackgroundImageLayout = Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), Drawing.Image)
        Me.PictureBox2.ImeMode = Windows.Forms.ImeMode.NoControl
        Me.PictureBox2.Location = New Drawing.Point(210, 30)
        Me.PictureBox2.Margin = New Windows.Forms.Padding(4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New Drawing.Size(409, 138)
        Me.PictureBox2.SizeMode = Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 79
        Me.PictureBox2.TabStop = False
        '
        'Button1
        '
        Me.Button1.Font = New Drawing.Font("Arial", 12.0!, Drawing.FontStyle.Bold)
        Me.Button1.ForeColor = Drawing.Color.DarkRed
        Me.Button1.ImeMode = Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New Drawing.Point(218, 328)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New Drawing.Size(370, 30)
        Me.Button1.TabIndex = 80
        Me.Button1.Text = "Fermer le logiciel"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New Drawing.Font("Arial", 12.0!, Drawing.FontStyle.Bold)
        Me.Button2.ForeColor = Drawing.Color.DarkRed
        Me.Button2.ImeMode = Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New Drawing.Point(775, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New Drawing.Size(37, 30)
        Me.Button2.TabIndex = 81
        Me.Button2.Text = "X"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = Drawing.Color.Transparent
        Me.Label3.Font = New Drawing.Font("Arial", 10.0!)
        Me.Label3.ForeColor = Drawing.Color.Black
        Me.Label3.ImeMode = Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New Drawing.Point(729, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New Drawing.Size(79, 16)
        Me.Label3.TabIndex = 82
        Me.Label3.Text = "12/05/2023"
        '
        'Dialog_Connexion
        '
        Me.AutoScaleDimensions = New Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = Windows.Forms.AutoScaleMode.Font
        Me.BackColor = Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New Drawing.Size(824, 500)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.TextBox_Email)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button_DEMO)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button_Connexion_PAYANTE)
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Connexion"
        Me.StartPosition = Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DRANERO-BrasaNix - Connexion"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Button_copier As Windows.Forms.Button
    Friend WithEvents TextBox_Key As Windows.Forms.TextBox
    Friend WithEvents Button_Connexion_PAYANTE As Windows.Forms.Button
    Friend WithEvents Label_Clé_logiciel As Windows.Forms.Label
    Friend WithEvents OpenFileDialog_Licence As Windows.Forms.OpenFileDialog
    Friend WithEvents Button_DEMO As Windows.Forms.Button
    Friend WithEvents Button_demande_de_prix As Windows.Forms.Button
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents TextBox_Email As Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As Windows.Forms.PictureBox
    Friend WithEvents Button1 As Windows.Forms.Button
    Friend WithEvents Button2 As Windows.Forms.Button
    Friend WithEvents Label3 As Windows.Forms.Label
End Class
