Namespace Global.InovarServices.Candidaturas

    ''' <summary>The documents an application must be given with (file Documentos.json).</summary>
    Public NotInheritable Class ConfigDocumentosService

        Private Sub New()
        End Sub

        Public Shared Function [Get]() As List(Of String)
            Return LerLista(Of String)("Documentos.json")
        End Function

        Public Shared Sub Save(documentos As List(Of String))
            GravarFicheiro("Documentos.json", documentos)
        End Sub

    End Class

End Namespace
