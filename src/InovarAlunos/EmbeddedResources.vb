Imports Gizmox.WebGUI.Common.Resources

Namespace Global.InovarAlunos.EmbeddedResources

    Public Enum MyResourcesIcons
        info
        AccessorySpreadsheet
        ConvertIdent
        small_delete
        Apagar
        delete_icon
    End Enum

    Public Enum MyResourcesImages
        _aproved
    End Enum

    ''' <summary>
    ''' The program's icons and images, by name. Their art is not part of this module: the host
    ''' shows a blank placeholder for each.
    ''' </summary>
    Public Class MyResources
        Public Shared Function GetIcon(icon As MyResourcesIcons) As AssemblyResourceHandle
            Return New AssemblyResourceHandle(icon.ToString())
        End Function

        Public Shared Function GetImage(image As MyResourcesImages) As AssemblyResourceHandle
            Return New AssemblyResourceHandle(image.ToString())
        End Function
    End Class

End Namespace
