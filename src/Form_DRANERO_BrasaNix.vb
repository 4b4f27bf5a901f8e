' Holds the state of a Windows Forms window that works with two Teigha drawing databases side by
' side. Each database has its own layout manager field and its own group of copy fields, suffixed
' BD1 and BD2, so the two sets never share state. Menu and toolbar items and two timers are
' declared WithEvents so handlers can bind to them.
Imports System.IO.Compression
Imports System.Threading
Imports System.Windows.Forms
Imports System.Drawing.SystemIcons
Imports Microsoft.Office.Interop
Imports Teigha.DatabaseServices
Imports Teigha.Runtime

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public so code outside the form can assign a RichTextBox here; it stays Nothing until
    ''' assigned.
    ''' </summary>
    Public RichTextBox_Externe As RichTextBox

    ''' <summary>
    ''' Class-level Dim makes this Teigha services object private to the form; it is Nothing until
    ''' set.
    ''' </summary>
    Dim services As Teigha.Runtime.Services
    'VARIABLES PROPRE AU FICHIER personnel de l'utilisateur

    'VARIABLES PROPRE AU DWG1
    Public DWG1 As Teigha.DatabaseServices.Database
    ''' <summary>
    ''' Second drawing database, declared Public like DWG1, so other code can read or replace either
    ''' one.
    ''' </summary>
    Public DWG2 As Teigha.DatabaseServices.Database
    ''' <summary>
    ''' Public layout managers held alongside the databases; each starts as Nothing.
    ''' </summary>
    Public lm1 As Teigha.DatabaseServices.LayoutManager
    Public lm2 As Teigha.DatabaseServices.LayoutManager

    ''' <summary>
    ''' Declared without an As clause, so these fields are Object, late-bound, and compile only with
    ''' Option Strict Off; the counter starts at 0.
    ''' </summary>
    Dim liste_copier_BD1
    Dim colonne_copier_BD1
    Dim nbre_de_copie_BD1 As Integer

    ''' <summary>
    ''' Same three fields for the second set, kept apart so work on one set cannot overwrite the
    ''' other's values.
    ''' </summary>
    Dim liste_copier_BD2
    Dim colonne_copier_BD2
    Dim nbre_de_copie_BD2 As Integer

    ''' <summary>
    ''' Container from the designer pattern, used to dispose components together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these items, and assigning a new object to a field
    ''' moves its handlers to that object.
    ''' </summary>
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents ToolStripButton_BD1_Import_Excel As ToolStripButton
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents ToolStripButton_BD1_Effacer_tableau As ToolStripButton
    Friend WithEvents ToolStripSeparator16 As ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton4 As ToolStripDropDownButton
    Friend WithEvents DynamiqueToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImporterInformationBlocsDynamiquesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator42 As ToolStripSeparator
    Friend WithEvents VidéoTutorielToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NomDuGroupeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AttributsDuGroupeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator44 As ToolStripSeparator
    Friend WithEvents VidéoTutorielToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents CalquesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AfficherLaListeDesCalquesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CréerCalquesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator45 As ToolStripSeparator
    Friend WithEvents VidéoTutorielToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents DocumentsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CréerUnDocumentsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator46 As ToolStripSeparator
    Friend WithEvents VidéoTutorielToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents BlocsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExploserLesBlocsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImporterLesDescriptionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RecréerUnBlocUniquePourChaqueBlocsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator47 As ToolStripSeparator
    Friend WithEvents VidéoTutorielToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ZonesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImporterInformationsZoneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OuvrirDWGZoneModelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator48 As ToolStripSeparator
    Friend WithEvents VidéoTutorielToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As ToolStripSeparator
    Friend WithEvents ToolStripButton5 As ToolStripButton
    Friend WithEvents ToolStripSeparator39 As ToolStripSeparator
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so their handlers can update controls
    ''' directly.
    ''' </summary>
    Friend WithEvents Timer_etat_robot_sur_serveur As System.Windows.Forms.Timer
    Friend WithEvents Timer_ROBOT As System.Windows.Forms.Timer

End Class
