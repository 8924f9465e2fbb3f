Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace Global.InovarServices.Candidaturas.Models

    ''' <summary>
    ''' A place given as district, municipality and parish: the answer to a
    ''' DistritoConcelhoFreguesia question, stored as its JSON text.
    ''' </summary>
    Public Class NaturalidadeResidencia
        Public Property IdDistrito As Integer
        Public Property IdConcelho As Integer
        Public Property IdFreguesia As Integer
        Public Property Distrito As String = ""
        Public Property Concelho As String = ""
        Public Property Freguesia As String = ""

        Public Shared Function Serialize(n As NaturalidadeResidencia) As String
            Return JsonConvert.SerializeObject(n)
        End Function

        ''' <summary>Nothing for an empty text or one that does not hold a place.</summary>
        Public Shared Function Deserialize(s As String) As NaturalidadeResidencia
            If String.IsNullOrWhiteSpace(s) Then Return Nothing
            Try
                Dim token = JToken.Parse(s)
                If token.Type <> JTokenType.Object Then Return Nothing
                Dim n = token.ToObject(Of NaturalidadeResidencia)()
                If n.Distrito Is Nothing Then n.Distrito = ""
                If n.Concelho Is Nothing Then n.Concelho = ""
                If n.Freguesia Is Nothing Then n.Freguesia = ""
                Return n
            Catch ex As JsonException
                Return Nothing
            End Try
        End Function
    End Class

End Namespace
