''' <summary>
''' Contract for an answering element: its question id, a two-string answer, validity checks and a
''' caption.
''' </summary>
Public Interface EuRespondoPerguntas

    Property IdPergunta() As String
    Function GetResposta() As Tuple(Of String, String)
    Function FaltaResposta() As Boolean
    Function PreenchimentoInvalido() As String
    Function GetLegenda() As String

End Interface
