' Stand-in for the Teigha DWG SDK: namespaces the program only imports (it uses none of their
' types). Each holds one empty placeholder type so that its import resolves.

Namespace Global.Teigha.BoundaryRepresentation
    Public NotInheritable Class NamespacePlaceholder
    End Class
End Namespace

Namespace Global.Teigha.PlottingServices
    Public NotInheritable Class NamespacePlaceholder
    End Class
End Namespace

Namespace Global.Teigha.Publishing
    Public NotInheritable Class NamespacePlaceholder
    End Class
End Namespace

Namespace Global.Teigha.Branding
    Public NotInheritable Class NamespacePlaceholder
    End Class
End Namespace

Namespace Global.Teigha.LayerManager
    Public NotInheritable Class NamespacePlaceholder
    End Class
End Namespace

Namespace Global.Teigha.Customization
    Public NotInheritable Class NamespacePlaceholder
    End Class
End Namespace

Namespace Global.Teigha.TD.ApplicationServices
    Public NotInheritable Class NamespacePlaceholder
    End Class
End Namespace

Namespace Global.Teigha.Visualize
    Public NotInheritable Class NamespacePlaceholder
    End Class
End Namespace

Namespace Global.DWGdirect
    Public NotInheritable Class NamespacePlaceholder
    End Class
End Namespace

Namespace Global.TD_Mgd_23_12_17.TD_Mgd
    Public NotInheritable Class NamespacePlaceholder
    End Class
End Namespace

Namespace Global.TD_Mgd_23_12_17.TD_Mgd.TD_Mgd_CS
    Public NotInheritable Class NamespacePlaceholder
    End Class
End Namespace

Namespace Global.TD_Mgd_23_12_17.TD_Mgd.TD_Mgd_dotNetArx
    Public NotInheritable Class NamespacePlaceholder
    End Class
End Namespace

Namespace Global.TD_Mgd_23_12_17.TD_Mgd.TD_Mgd_dotNetDbsrvEx
    Public NotInheritable Class NamespacePlaceholder
    End Class
End Namespace

Namespace Global.TD_Mgd_23_12_17.TD_Mgd.TD_Mgd_VB
    Public NotInheritable Class NamespacePlaceholder
    End Class
End Namespace
