Namespace Global.InovarServices.Candidaturas.Models

    ''' <summary>
    ''' One entry of Emails.json: a name with its e-mail address.
    ''' </summary>
    Public Class ConfigEmailsCandidaturas
        Public Property Nome As String
        Public Property Email As String
    End Class

End Namespace
