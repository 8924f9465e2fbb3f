''' <summary>
''' Shows one question as a label and a text box and reports its answer through the
''' EuRespondoPerguntas interface, with no numeric or length options. PopulateForm sets the id,
''' text, enabled state and required flag that the other methods read. FaltaResposta trims the text
''' and strips hyphens before testing for empty, so text made only of hyphens counts as unanswered.
''' PreenchimentoInvalido always returns an empty string, so no format check is done.
''' </summary>
Public Class CustomControlCaixaDeTextoData
    Implements EuRespondoPerguntas

    Public Property IdPergunta As String Implements EuRespondoPerguntas.IdPergunta


    Private obrigatorio As Boolean

    Public Sub PopulateForm(legenda As String, valor As String, uidPergunta As String, obrigatoria As Boolean, isReadOnly As Boolean)
        IdPergunta = uidPergunta
        lblLegenda.Text = legenda
        txtValor.Text = valor
        txtValor.Enabled = isReadOnly = False
        obrigatorio = obrigatoria
    End Sub

    Public Function GetResposta() As Tuple(Of String, String) Implements EuRespondoPerguntas.GetResposta
        Return Tuple.Create(IdPergunta, txtValor.Text)
    End Function


    Public Function FaltaResposta() As Boolean Implements EuRespondoPerguntas.FaltaResposta
        Return obrigatorio AndAlso String.Equals(txtValor.Text.Trim.Replace("-", ""), "")
    End Function

    Public Function GetLegenda() As String Implements EuRespondoPerguntas.GetLegenda
        Return lblLegenda.Text
    End Function


    Public Function PreenchimentoInvalido() As String Implements EuRespondoPerguntas.PreenchimentoInvalido
        Return ""
    End Function

End Class
