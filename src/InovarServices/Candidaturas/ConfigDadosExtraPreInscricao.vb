Imports InovarServices.Candidaturas.Models

Namespace Global.InovarServices.Candidaturas

    ''' <summary>The application questionnaire of each school year (file Questionario_{ano}.json).</summary>
    Public NotInheritable Class ConfigDadosExtraPreInscricao

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The questionnaire saved for that school year. A year with none starts from the built-in
        ''' questionnaire shipped with the program, under a new UID, and is saved at once so that
        ''' its UID stays the one its applications refer to.
        ''' </summary>
        Public Shared Function [Get](ano As Integer) As Questionario
            Dim q = LerGravado(ano)
            If q Is Nothing Then
                q = LerRecurso(Of Questionario)("QuestionarioBase.json")
                q.UID = Guid.NewGuid.ToString
                q.AnoLetivo = ano
                Save(ano, q)
            End If
            Return q
        End Function

        Public Shared Sub Save(ano As Integer, q As Questionario)
            GravarFicheiro(NomeFicheiro(ano), q)
        End Sub

        ''' <summary>The questionnaire saved for that year, Nothing when there is none.</summary>
        Friend Shared Function LerGravado(ano As Integer) As Questionario
            Return LerFicheiro(Of Questionario)(NomeFicheiro(ano))
        End Function

        ''' <summary>The saved questionnaires: UID → the school year each was saved for.</summary>
        Friend Shared Function AnosDosGravados() As Dictionary(Of String, Integer)
            Dim anos As New Dictionary(Of String, Integer)
            For Each caminho In IO.Directory.GetFiles(PastaDados(), "Questionario_*.json")
                Dim ano As Integer
                If Not Integer.TryParse(IO.Path.GetFileNameWithoutExtension(caminho).Substring("Questionario_".Length), ano) Then Continue For
                Dim q = LerGravado(ano)
                If q IsNot Nothing AndAlso q.UID IsNot Nothing Then anos(q.UID) = ano
            Next
            Return anos
        End Function

        Private Shared Function NomeFicheiro(ano As Integer) As String
            Return String.Format("Questionario_{0}.json", ano)
        End Function

    End Class

End Namespace
