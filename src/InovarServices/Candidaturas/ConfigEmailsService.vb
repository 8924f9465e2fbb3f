Imports InovarServices.Candidaturas.Models

Namespace Global.InovarServices.Candidaturas

    ''' <summary>The e-mail addresses set for the applications (file Emails.json).</summary>
    Public NotInheritable Class ConfigEmailsService

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Reads Emails.json from the data folder; a missing file gives an empty list, so callers
        ''' need not check for Nothing.
        ''' </summary>
        Public Shared Function [Get]() As List(Of ConfigEmailsCandidaturas)
            Return LerLista(Of ConfigEmailsCandidaturas)("Emails.json")
        End Function

        Public Shared Sub Save(emails As List(Of ConfigEmailsCandidaturas))
            ' Rewrites the whole file with the given list.
            GravarFicheiro("Emails.json", emails)
        End Sub

    End Class

End Namespace
