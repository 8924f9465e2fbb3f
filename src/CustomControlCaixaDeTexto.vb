' Shows one text question as a label and a text box and reports its answer through the
' EuRespondoPerguntas interface. PopulateForm must run first, because it stores the question id
' and the required flag that the other methods read. GetResposta pairs that id with the box's
' text. FaltaResposta and PreenchimentoInvalido check the entry.
Imports InovarAlunos.Commons
Public Class CustomControlCaixaDeTexto
    Implements EuRespondoPerguntas

    Public Property IdPergunta As String Implements EuRespondoPerguntas.IdPergunta

    Private obrigatorio As Boolean

    Public Sub PopulateForm(legenda As String, valor As String, uidPergunta As String, obrigatoria As Boolean, isReadOnly As Boolean, numerico As Boolean, maxLength As Integer?)
        IdPergunta = uidPergunta
        lblLegenda.Text = legenda
        txtValor.Text = valor
        ' Parsed as Enabled = (isReadOnly = False), so a read-only question disables the box
        ' rather than hiding it.
        txtValor.Enabled = isReadOnly = False
        obrigatorio = obrigatoria
        If numerico Then
            ' Set only when numerico is true; otherwise any validator the box already has stays in
            ' place.
            txtValor.Validator = Utils.PositiveIntegerComVazios()
        End If
        If maxLength.HasValue Then
            txtValor.MaxLength = maxLength.Value
        End If
    End Sub

    Public Function GetResposta() As Tuple(Of String, String) Implements EuRespondoPerguntas.GetResposta
        Return Tuple.Create(IdPergunta, txtValor.Text)
    End Function


    Public Function FaltaResposta() As Boolean Implements EuRespondoPerguntas.FaltaResposta
        ' Whitespace-only text counts as missing, since it is trimmed first. A question that is
        ' not required is never reported missing.
        Return obrigatorio AndAlso String.Equals(txtValor.Text.Trim, "")
    End Function

    Public Function GetLegenda() As String Implements EuRespondoPerguntas.GetLegenda
        Return lblLegenda.Text
    End Function


    Public Function PreenchimentoInvalido() As String Implements EuRespondoPerguntas.PreenchimentoInvalido
        ' Only the two fixed question ids here get a Utils.ValidaNIF check. A failed check returns
        ' the label as the message, and an empty string means the entry passed.
        Dim isTipoNif As Boolean = IdPergunta = "df1fdef6-c871-443d-9dc9-c85c7d3f5679"
        Dim isEncNif As Boolean = IdPergunta = "f9a19284-91d6-400a-a0d0-4d13e2151b93"
        If (isTipoNif OrElse isEncNif) Then
            Dim nif As String = txtValor.Text
            Dim isValido As Boolean = Utils.ValidaNIF(nif)
            If isValido = False Then
                Return GetLegenda()
            End If
        End If

        Return ""
    End Function
End Class
