' Test helper: builds the main window's default instance behind the licence check, does what its
' Load does after the check, and answers the modal boxes a job opens so that no test blocks.
Imports System.Reflection

Public Module Harness
    Private Fenetre As Form_DRANERO_BrasaNix
    Private ReadOnly Reponses As New Queue(Of DialogResult)
    Private ReadOnly Deja As New HashSet(Of Form)
    Private Veilleur As Threading.Timer
    Public Dossier As String
    ''' <summary>Called on each box just before it gets its answer (e.g. to fill a dialog and press its own OK button).</summary>
    Public Avant_de_repondre As Action(Of Form)

    ''' <summary>The main window, built once for the whole run, as Load leaves it after the licence check.</summary>
    Public Function Principal() As Form_DRANERO_BrasaNix
        If Fenetre IsNot Nothing Then Return Fenetre
        Dossier = Path.Combine(Path.GetTempPath(), "LanraRel-tests-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Dossier)
        Veilleur = New Threading.Timer(AddressOf Repondre, Nothing, 100, 100)
        Fenetre = Global.LanraRel.My.MyProject.Forms.Form_DRANERO_BrasaNix
        Dim h = Fenetre.Handle
        Teigha.Runtime.Services.odActivate("<ODA_ACTIVATION_USER_INFO>", "<ODA_ACTIVATION_KEY>")
        GetType(Form_DRANERO_BrasaNix).GetField("services", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Fenetre, New Teigha.Runtime.Services)
        Fenetre.DataGridView_Dev.Rows.Add(10)
        Fenetre.Label_mon_dossier.Text = Dossier
        Using Outils As New Class_Outils
            Outils.Lister_les_Plugins_DEV(Fenetre.DataGridView_traitement_a_effectuer, Fenetre.TreeView_Path)
        End Using
        Dim Fonctions As New Form_Les_Fonctions
        Fonctions.Creer_fonction()
        Fonctions.Completer_combobox_fonction(Fenetre.Column_Fct)
        Fonctions.Dispose()
        Fenetre.ToolStripComboBox_Save.SelectedIndex = 0
        Return Fenetre
    End Function

    ''' <summary>Answers the next modal boxes, in order; a box with no answer left is cancelled.</summary>
    Public Sub Repondre_aux_fenetres(ParamArray Resultats() As DialogResult)
        SyncLock Reponses
            Reponses.Clear()
            For Each r In Resultats : Reponses.Enqueue(r) : Next
        End SyncLock
    End Sub

    Private Sub Repondre(Etat As Object)
        Dim Modales As List(Of Form)
        Try
            Modales = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).ToList
        Catch
            Exit Sub
        End Try
        For Each f In Modales
            SyncLock Reponses
                If Deja.Contains(f) Then Continue For
                Deja.Add(f)
                Dim r As DialogResult = If(Reponses.Count > 0, Reponses.Dequeue, DialogResult.Cancel)
                f.BeginInvoke(Sub() Donner(f, r))
            End SyncLock
        Next
    End Sub

    Private Sub Donner(f As Form, r As DialogResult)
        ' A box shown again once closed (file dialogs are reused) is answered again.
        AddHandler f.FormClosed, Sub()
                                     SyncLock Reponses
                                         Deja.Remove(f)
                                     End SyncLock
                                 End Sub
        If Avant_de_repondre IsNot Nothing Then Avant_de_repondre(f)
        ' Mono's file dialog returns OK only through its own Open/Save button, which takes the preset FileName.
        If r = DialogResult.OK AndAlso f.GetType.DeclaringType Is GetType(CommonDialog) AndAlso
           TypeOf f.GetType.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f) Is FileDialog Then
            CType(f.AcceptButton, Button).PerformClick()
        Else
            f.DialogResult = r
        End If
    End Sub

    ''' <summary>The last line written to the main window's log.</summary>
    Public Function Derniere_ligne_log() As String
        Dim Lignes = Principal.RichTextBox_Info_Commande_1.Lines.Where(Function(l) l.Trim <> "").ToList
        Return If(Lignes.Count = 0, "", Lignes.Last)
    End Function
End Module
