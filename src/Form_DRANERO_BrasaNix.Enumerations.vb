' Declares three enumerations nested in the form's partial class, naming text colour choices,
' plugin run modes and import kinds.
Imports TD_Mgd_23_12_17.TD_Mgd
Imports TD_Mgd_23_12_17.TD_Mgd.TD_Mgd_CS
Imports TD_Mgd_23_12_17.TD_Mgd.TD_Mgd_dotNetArx
Imports TD_Mgd_23_12_17.TD_Mgd.TD_Mgd_dotNetDbsrvEx
Imports TD_Mgd_23_12_17.TD_Mgd.TD_Mgd_VB
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Members have no explicit values, so they number from zero in declaration order; reordering
    ''' changes their integer values.
    ''' </summary>
    Public Enum Type_Couleur_texte
        Rouge
        Vert
        Noir
        A_DEFINIR
    End Enum

    Public Enum Type_Execution_plugin
        PARAMETRES
        TEST
        EXECUTER
    End Enum

    Public Enum Type_Importation
        ATTRIBUTS_PAPER
        ATTRIBUTS_MODEL
        TEXTE
        TEXTE_PAPIER
        BLOC
        PRESENTATION
        LAYOUT
    End Enum

End Class
