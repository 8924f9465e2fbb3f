' Drop-down question control. PopulateForm fills the list and preselects a stored value. When a
' callback is given, it wires the selection event so that each new choice is reported with the
' question id. The EuRespondoPerguntas members read the current selection back as the answer,
' using an empty string when nothing is selected.
Imports Gizmox.WebGUI.Forms

Public Class CustomControlComboBox
    Implements EuRespondoPerguntas

    Public Sub New()

        ' This call is required by the WebGUI Form Designer.
        Me.InitializeComponent()

    End Sub

    Public Property IdPergunta As String Implements EuRespondoPerguntas.IdPergunta

    ''' <summary>
    ''' Set by PopulateForm; only when True does an empty selection count as missing.
    ''' </summary>
    Dim obrigatorio As Boolean

    Public Property _onRespostaChanged As Action(Of String, String)

    Public Sub PopulateForm(legenda As String, valor As String, uidPergunta As String, opcoes As List(Of String), obrigatoria As Boolean, isReadOnly As Boolean, onRespostaChanged As System.Action(Of String, String))
        IdPergunta = uidPergunta
        lblLegenda.Text = legenda
        ' AddRange appends, so calling PopulateForm again keeps the earlier options as well.
        cbxValor.Items.AddRange(opcoes)
        cbxValor.Enabled = Not isReadOnly
        If valor <> "" Then
            ' Skipped for an empty stored value, leaving nothing selected. This runs before the
            ' handler is attached, so on the first call the initial value is not reported to the
            ' callback.
            cbxValor.SelectedItem = valor
        End If
        _onRespostaChanged = onRespostaChanged
        ' Removing first keeps repeated PopulateForm calls from subscribing the handler twice;
        ' with no callback the handler stays detached.
        RemoveHandler cbxValor.SelectedIndexChanged, AddressOf cbxValor_SelectedIndexChanged
        If _onRespostaChanged IsNot Nothing Then AddHandler cbxValor.SelectedIndexChanged, AddressOf cbxValor_SelectedIndexChanged
        obrigatorio = obrigatoria
    End Sub

    Public Function GetResposta() As System.Tuple(Of System.String, System.String) Implements EuRespondoPerguntas.GetResposta
        If Me.cbxValor.SelectedItem Is Nothing Then
            Return System.Tuple.Create(IdPergunta, "")
        Else
            Return System.Tuple.Create(IdPergunta, Me.cbxValor.SelectedItem.ToString)
        End If

    End Function

    Public Function FaltaResposta() As Boolean Implements EuRespondoPerguntas.FaltaResposta
        If Me.obrigatorio AndAlso cbxValor.SelectedItem Is Nothing Then Return True
        Return False
    End Function

    Public Function GetLegenda() As System.String Implements EuRespondoPerguntas.GetLegenda
        Return Me.lblLegenda.Text
    End Function

    Public Function PreenchimentoInvalido() As System.String Implements EuRespondoPerguntas.PreenchimentoInvalido
        ' Answers come only from the fixed option list, so there is no format rule to fail.
        Return ""
    End Function

    Private Sub cbxValor_SelectedIndexChanged(sender As Object, e As EventArgs)
        If _onRespostaChanged Is Nothing Then Exit Sub
        ' A cleared selection is not reported to the callback.
        If Me.cbxValor.SelectedItem Is Nothing Then Exit Sub
        _onRespostaChanged.Invoke(IdPergunta, Me.cbxValor.SelectedItem.ToString)
    End Sub
End Class
