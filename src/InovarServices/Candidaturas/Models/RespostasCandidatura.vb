Namespace Global.InovarServices.Candidaturas.Models

    ''' <summary>The answers of one application: question UID → answer text.</summary>
    Public Class RespostasCandidatura
        ''' <summary>The UID of the questionnaire that was answered.</summary>
        Public Property GUIDQuestionario As String
        Public Property Respostas As New Dictionary(Of String, String)
        Public Property Data As Date
    End Class

End Namespace
