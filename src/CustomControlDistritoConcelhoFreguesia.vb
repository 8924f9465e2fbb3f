' Asks one question through three cascading combo boxes for distrito, concelho and freguesia, and
' returns the answer as a serialized NaturalidadeResidencia. PopulateForm must run first: it
' stores the question id and required flag, fills the distrito list, then restores any saved
' answer. Picking a distrito reloads the concelho list, and picking a concelho reloads the
' freguesia list, through the SelectedValueChanged handlers. GetResposta pairs the question id
' with the three selected ids and their display texts.
Imports Gizmox.WebGUI.Forms
Imports InovarServices.GLOBAL_
Imports InovarServices.Candidaturas.Models

Public Class CustomControlDistritoConcelhoFreguesia
	Implements EuRespondoPerguntas

	Private sUtil As New UtilService
	Public Property IdPergunta As String Implements EuRespondoPerguntas.IdPergunta
	Private obrigatorio As Boolean

	Public Sub PopulateForm(pergunta As String, valor As String, uidPergunta As String, obrigatoria As Boolean, isReadOnly As Boolean)
		' Kept for FaltaResposta, which is the only place the required flag is read.
		obrigatorio = obrigatoria
		IdPergunta = uidPergunta

		cbxDistrito.Enabled = Not (isReadOnly)
		cbxConcelho.Enabled = Not (isReadOnly)
		cbxFreguesia.Enabled = Not (isReadOnly)

		lblDistrito.Text = String.Format("{0} - {1}", pergunta, "distrito")
		lblConcelho.Text = String.Format("{0} - {1}", pergunta, "concelho")
		lblFreguesia.Text = String.Format("{0} - {1}", pergunta, "freguesia")

		PreencheComboDistrito()
		SetValues(valor)
	End Sub

	Function GetResposta() As System.Tuple(Of String, String) Implements EuRespondoPerguntas.GetResposta
		Return System.Tuple.Create(IdPergunta, GetTextoResposta())
	End Function

	Function FaltaResposta() As Boolean Implements EuRespondoPerguntas.FaltaResposta
		' A required answer is missing only when all three combos have no selected value, so
		' picking just a distrito already counts as answered.
		If obrigatorio AndAlso cbxDistrito.SelectedValue Is Nothing AndAlso cbxConcelho.SelectedValue Is Nothing AndAlso cbxFreguesia.SelectedValue Is Nothing Then Return True
		Return False
	End Function

	Public Function GetLegenda() As String Implements EuRespondoPerguntas.GetLegenda
		Return ""
	End Function

	Public Function PreenchimentoInvalido() As String _
		Implements EuRespondoPerguntas.PreenchimentoInvalido
		Return ""
	End Function

	Private Function GetTextoResposta() As String
		Dim natRes = New NaturalidadeResidencia
		' CInt of Nothing gives 0, so a combo with no selection is saved with id 0 next to its
		' displayed text.
		natRes.IdDistrito = CInt(cbxDistrito.SelectedValue)
		natRes.IdConcelho = CInt(cbxConcelho.SelectedValue)
		natRes.IdFreguesia = CInt(cbxFreguesia.SelectedValue)
		natRes.Distrito = cbxDistrito.Text
		natRes.Concelho = cbxConcelho.Text
		natRes.Freguesia = cbxFreguesia.Text

		Return NaturalidadeResidencia.Serialize(natRes)
	End Function

	Private Sub SetValues(valor As String)
		Dim natRes = NaturalidadeResidencia.Deserialize(valor)

		' When no saved answer can be read, the combos keep the freshly loaded distrito list and
		' no selections.
		If natRes Is Nothing Then Return

		' Each child list is loaded from its parent's selection before the child's value is set,
		' because a value can only be selected once its row is in the bound table.
		cbxDistrito.SelectedValue = natRes.IdDistrito
		PreencheComboConcelho(Utils.CInteger(cbxDistrito.SelectedValue), cbxConcelho)
		cbxConcelho.SelectedValue = natRes.IdConcelho
		PreencheComboFreguesia(Utils.CInteger(cbxConcelho.SelectedValue), cbxFreguesia)
		cbxFreguesia.SelectedValue = natRes.IdFreguesia
	End Sub

	Private Sub cbxDistrito_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles cbxDistrito.SelectedValueChanged
		If cbxDistrito.SkipSelectedValueChanged(Of Integer)(False) Then Return
		PreencheComboConcelho(Utils.CInteger(cbxDistrito.SelectedValue), cbxConcelho)
		cbxConcelho.TrySetAutoDropDownWidth()
	End Sub

	Private Sub cbxConcelho_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles cbxConcelho.SelectedValueChanged
		' Unlike the distrito handler, the skip applies only while an item is selected, so a
		' change to no concelho still reloads the freguesia list.
		If cbxConcelho.SkipSelectedValueChanged(Of Integer)(False) AndAlso cbxConcelho.SelectedItem IsNot Nothing Then Return
		PreencheComboFreguesia(Utils.CInteger(cbxConcelho.SelectedValue), cbxFreguesia)
		cbxFreguesia.TrySetAutoDropDownWidth()
	End Sub

	Private Sub PreencheComboDistrito()
		Dim res = sUtil.Get_Distritos.ToDataTable()
		res.InsertInNewRowAtPosition(0, 0, "Sem informação")

		cbxDistrito.DataSource = res
		cbxDistrito.DisplayMember = "Value"
		cbxDistrito.ValueMember = "Key"

	End Sub

	Private Sub PreencheComboConcelho(pkDistrito As Integer, ByRef cmbToFill As ComboBox)
		Dim res = sUtil.Get_Concelhos(pkDistrito).ToDataTable()

		cmbToFill.SelectedItem = Nothing
		cmbToFill.SelectedIndex = -1
		cmbToFill.DataSource = res
		cmbToFill.DisplayMember = "Value"
		cmbToFill.ValueMember = "Key"
		cmbToFill.Tag = 0
	End Sub

	Private Sub PreencheComboFreguesia(pkConcelho As Integer, ByRef cmbToFill As ComboBox)
		Dim res = sUtil.Get_FreguesiasNaoExtintas(pkConcelho, -1).ToDataTable

		cmbToFill.DataSource = res
		cmbToFill.DisplayMember = "Value"
		cmbToFill.ValueMember = "Key"
		cmbToFill.Tag = 0
	End Sub
End Class
