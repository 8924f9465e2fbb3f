' Stand-in for Visual WebGui (Gizmox.WebGUI.Common.Resources): a handle naming an icon or image
' resource. The stand-in grids draw a placeholder for it.
Namespace Gizmox.WebGUI.Common.Resources

    Public Class AssemblyResourceHandle
        Public Sub New(name As String)
            Me.Name = name
        End Sub

        ''' <summary>The resource name, e.g. the icon's file name.</summary>
        Public ReadOnly Property Name As String

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

End Namespace
