Imports Gizmox.WebGUI.Forms.Resources
Imports InovarServices.Candidaturas.Models
Imports InovarMais.Core.Extensions
Imports Gizmox.WebGUI.Forms
Imports InovarAlunos.EmbeddedResources
Imports InovarMais.Core.Web.Extensions

Public Class JInserirEditarPergunta

#Region "Declarations"

    Private p As ConfiguracaoPerguntas
    Private seccoes As List(Of String)
    Public Event Grava(seccao As String, p As ConfiguracaoPerguntas)
    Private cbxPreenchida As Boolean = False
    Dim dirtyWarning As New WarningOnDirty


#End Region
#Region "Methods"

    ''' <summary>
    ''' Mostra os dados da pergunta no ecra
    ''' </summary>
    ''' <param name="seccoes">as secções existentes</param>
    ''' <param name="p">Os dados da pergunta que se vão mostrar/editar</param>

    Public Sub PopulateForm(seccoes As List(Of String), p As ConfiguracaoPerguntas)
        cbxPreenchida = False 'ao popular o form faz com que o mesmo não mostre opções vazias para as perguntas de opçao unica

        Me.seccoes = seccoes
        Me.p = p
        ' The dirty warning stays off while the controls are filled from p, and is switched back
        ' on at the end.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        FillCbxSeccoes()
        FillCbxTipoDeResposta()
        txtPergunta.Text = p.Pergunta
        ' This only matches an entry from seccoes or the blank first entry. An empty Seccao
        ' selects the blank one.
        cbxSeccao.SelectedItem = p.Seccao
        cbxTipoDeReposta.SelectedValue = p.Tipo
        cbRespostaObrigatoria.Checked = p.RespostaObrigatoria
        FillGrid()

        Dim listTipoRespota() As TipoReposta = {TipoReposta.OpcaoUnica, TipoReposta.MultiplasOpcoes}
        pnlPergunta.Enabled = Not p.Inovar
        Dim hide As Boolean = (p IsNot Nothing AndAlso p.UID = "e7dee2e8-a1d7-4a5d-9665-6d02e3b41f61")
        ' Options are editable only for single- or multiple-choice answers. For built-in (Inovar)
        ' questions, only the question with this UID keeps them editable.
        gbOpcoes.Enabled = listTipoRespota.Contains(CType(cbxTipoDeReposta.SelectedValue, TipoReposta)) AndAlso (hide OrElse Not p.Inovar)

        dirtyWarning.SetWarningsToEnableTo(True)
        cbxPreenchida = True 'ao popular o form faz com que o mesmo não mostre opções vazias para as opçoes unicas

    End Sub
    Public Sub FillGrid()
        Dim handle As Gizmox.WebGUI.Common.Resources.AssemblyResourceHandle = MyResources.GetIcon(MyResourcesIcons.small_delete)
        dgvOpcoes.Rows.Clear()
        For Each linha As String In p.Opcoes
            dgvOpcoes.Rows.Add(linha, handle)
        Next
    End Sub

#End Region
#Region "Events"

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        ' cbxSeccao is not a drop-down list, so a typed section that is not in seccoes is
        ' accepted.
        Dim seccao As String = cbxSeccao.Text
        Dim pergunta As String = txtPergunta.Text
        'se falatr preenxer algo , colocar aqui o erro que ilustra que tem de preencher os campos 
        Dim erros As New List(Of String)
        If seccao = "" Then erros.Add("-O campo secção esta vazio")
        If pergunta = "" Then erros.Add("-O campo pergunta esta vazio")
        If erros.Count > 0 Then
            MyMsg.W("Não é possivel adicionar a pergunta porque : {0}{1}".FormatWith(vbNewLine, String.Join(vbNewLine, erros)))
            Return
        End If
        p.Pergunta = txtPergunta.Text
        ' Every save sets Ativa to True, whatever it held before. Ordem is given by the caller.
        p.Seccao = seccao
        p.RespostaObrigatoria = cbRespostaObrigatoria.Checked
        p.Tipo = CType(cbxTipoDeReposta.SelectedValue, TipoReposta)
        p.Ativa = True
        Dim linhas As New List(Of String)
        ' The grid is the source of the options on save; p.Opcoes is replaced by its rows in
        ' order.
        For Each linha As DataGridViewRow In dgvOpcoes.Rows
            ' The grid's empty row for typing a new option is not an option.
            If linha.IsNewRow Then Continue For
            Dim cellValue = linha.Cells(0).Value
            linhas.Add(CStr(cellValue))
        Next
        p.Opcoes = linhas
        Me.Close()
        Me.Dispose()
        ' The event carries the values read before Close and Dispose, so handlers need nothing
        ' from the form.
        RaiseEvent Grava(seccao, p)

    End Sub
    Private Sub FillCbxTipoDeResposta()
        Dim dt As New DataTable
        'O DataTable é agora estruturado com o tipo de dados dos dicionários que vamos usar
        dt.SetStructure(Of TipoReposta, String)()

        dt.Rows.Add(TipoReposta.Texto, "Texto")
        dt.Rows.Add(TipoReposta.OpcaoUnica, "Opção única")
        dt.Rows.Add(TipoReposta.MultiplasOpcoes, "Múltiplas opções")
        dt.Rows.Add(TipoReposta.Data, "Data")
        dt.Rows.Add(TipoReposta.Localidade, "Código postal e localidade")
        dt.Rows.Add(TipoReposta.Numerico, "Numérico")



        'Define-se o dicionario como fonte do controlo com o DatafieldName como Key e DisplayMember como Value
        cbxTipoDeReposta.SetDataSource(dt, "Key", "Value")

    End Sub

    Private Sub FillCbxSeccoes()
        cbxSeccao.Items.Add("")
        For Each seccao In seccoes
            cbxSeccao.Items.Add(seccao)
        Next
    End Sub

    Private Sub btnAdicionaOpcao_Click(sender As Object, e As EventArgs) Handles btnAdicionaOpcao.Click
        Dim opcao As String = txtAdicionaOpcao.Text
        ' Only a fully empty text is ignored; duplicates and blanks of spaces are added.
        If opcao = "" Then Return
        Dim handle As Gizmox.WebGUI.Common.Resources.AssemblyResourceHandle = MyResources.GetIcon(MyResourcesIcons.small_delete)
        p.Opcoes.Add(opcao)

        dgvOpcoes.Rows.Add(opcao, handle)
        txtAdicionaOpcao.Text = ""
        UI.General.FocusSure(txtAdicionaOpcao)
    End Sub

    Private Sub cbxTipoDeReposta_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbxTipoDeReposta.SelectedValueChanged
        'quando a popular com os dados , o form não deve mostrar uma pergunta incompleta de opçao unica, logo esta subrotina só dsenvolve ao o utilizador mudar intencionalmente a comboBox de Tipo de resposta
        If Not cbxPreenchida Then Return
        Dim listTipoRespota() As TipoReposta = {TipoReposta.OpcaoUnica, TipoReposta.MultiplasOpcoes}
        gbOpcoes.Enabled = listTipoRespota.Contains(CType(cbxTipoDeReposta.SelectedValue, TipoReposta)) AndAlso Not p.Inovar

    End Sub

    Private Sub txtAdicionaOpcao_EnterKeyDown(objSender As Object, objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtAdicionaOpcao.EnterKeyDown
        Dim opcao As String = txtAdicionaOpcao.Text
        If opcao = "" Then Return
        Dim handle As Gizmox.WebGUI.Common.Resources.AssemblyResourceHandle = MyResources.GetIcon(MyResourcesIcons.small_delete)
        p.Opcoes.Add(opcao)
        dgvOpcoes.Rows.Add(opcao, handle)
        txtAdicionaOpcao.Text = ""
        UI.General.FocusSure(txtAdicionaOpcao)
    End Sub

    Private Sub dgvOpcoes_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvOpcoes.CellClick
        ' Column 1 is the delete icon column, so this depends on the column order set in the
        ' designer. Its header and the empty row for a new option hold no option to delete.
        If e.ColumnIndex = 1 AndAlso Not dgvOpcoes.SkipCellClick(e) AndAlso Not dgvOpcoes.Rows(e.RowIndex).IsNewRow Then 'significa que o utilizador clicou na imagem
            MyMsg.YN("Deseja remover o registo selecionado?", AddressOf RemoverRegistoSelecionado, e.RowIndex)
        End If
    End Sub

    Private Sub RemoverRegistoSelecionado(indexLinha As Integer)
        Dim opcao As String = dgvOpcoes.Rows(indexLinha).Cells(0).Value.ToString
        ' Remove drops the first equal text. With duplicate options, the rebuilt grid still shows
        ' one fewer copy.
        p.Opcoes.Remove(opcao)
        FillGrid()
    End Sub

#End Region

End Class
