' Declares part of a Windows Forms dialog class: toolbar, menu, grid-column and file-dialog
' controls bound with WithEvents, plus form-level fields for a data-file path, a spreadsheet
' address, two label names, row and column copy state, and a Teigha drawing database with a layout
' manager.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Interop
Imports Teigha.DatabaseServices


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Dialog_Etude_electrique_USER
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form

    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Because these fields are declared WithEvents, Handles clauses in the class bind to their
    ''' events, and assigning a new control to a field moves those handlers onto the new instance.
    ''' </summary>
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' This checkbox column holds checked or unchecked cell values, while the next two text-box
    ''' columns hold text.
    ''' </summary>
    Friend WithEvents Column_Unique As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column_attributs_DWG1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_attributs_DWG2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents OuvrirPlusieursFichiersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContinuerVérificationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog_DWG As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActualiserLeDWG1ÀChaqueOuvertureDeFichierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActualiserLeDWG2ÀChaqueVérificationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupprimerLesCâblesIntrouvableDWG1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupprimerLesCâblesIntrouvableDWG2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton_verifier As System.Windows.Forms.ToolStripButton
    Friend WithEvents VérifierDoublonsDWG1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VérifierDoublonsDWG2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VérifierTenantDWG1Colonne2ToolStripMenuItem As ToolStripMenuItem

    '=================================================================
    '_______________________VARIABLES GLOBALES_________________________
    '=================================================================

    Public Str_save As String

#Region "Variables globales"
    ' VARIABLES GLOBALES PRIVEES _________________________________________________________________________________________________

    ' Le chemin du fichier de données
    ' Exemple : \\home$\Donnees_informatiques\personnelles\Programme Visual Studio\Etude_electrique_utilisateur.txt
    Dim str_Path_fichier_ini As String

#End Region

#Region "VARIABLES GLOBALES PRIVEES"

    ''' <summary>
    ''' Dim at class level declares a Private field, so these strings are reachable only inside this
    ''' class and stay Nothing until assigned.
    ''' </summary>
    Dim Str_Adresse_excel_bilan_puissance As String

    Dim str_VAR_nom_etiquette_principale As String
    Dim str_VAR_nom_etiquette_secondaire As String

#End Region

#Region "VARIABLES GLOBALES PUBLIQUE"

#End Region

#Region "VARIABLES UTILISEES POUR LA COPIE LIGNES et COLONNES"
    ''' <summary>
    ''' With no As clause this field is typed Object, so it can hold any value and member calls on
    ''' it are late-bound.
    ''' </summary>
    Dim colonne_copier_BD1
    ''' <summary>
    ''' Integer field that starts at 0 until code assigns a count.
    ''' </summary>
    Dim nbre_de_copie_BD1 As Integer


    ''' <summary>
    ''' Starts as Nothing, like the LayoutManager below, so any use before assignment raises a
    ''' NullReferenceException.
    ''' </summary>
    Dim DWG_TEMP As Database
    Dim lm_TEMP As Teigha.DatabaseServices.LayoutManager

#End Region

End Class
