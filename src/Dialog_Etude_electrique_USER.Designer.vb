Partial Class Dialog_Etude_electrique_USER
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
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

    Private int_row_en_cours_verification As Integer = -1

    Public Bool_en_cours_d_importation As Boolean = False
    Dim bool_modification_fichier_dwg_en_cours As Object = False
    Dim bool_utilisateur_a_definit_variable As Boolean = False
    Private bool_en_cours_douverture As Boolean = True
    Private STR_VAR_Name_Colonne_REPERE_DWG1 As String = "DRANERO-REPERE_UNIQUE-DWG1"
    Private STR_VAR_Name_Colonne_REPERE_DWG2 As String = "DRANERO-REPERE_UNIQUE-DWG2"
    Private bool_annuler_verification As Boolean = False

    Private Bool_VAR_VERIFICATION_espaces As Boolean = True
    Private Bool_VAR_VERIFICATION_MINUSCULE As Boolean = True
    Private Bool_VAR_VERIFICATION_VIRGULE As Boolean = True

    Private str_BD1_value_save_temp As String = ""
    Private bool_image_creer As Boolean = False

    Private bool_importation_carnet_cable_verif As Boolean = False

End Class
