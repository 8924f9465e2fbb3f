' Lets a user edit a questionnaire of sections and questions shown in one ListView, with one row
' per question sorted by section Ordem and then by question Ordem. PopulateForm must run first. It
' stores the questionnaire in q, which every handler reads and changes in place, and it builds the
' rows. Row checkboxes, the delete button, the add/edit dialog, drag and drop and the context menu
' change q and persist all of it through ConfigDadosExtraPreInscricao.Save. Add, edit, delete and
' the context menu also rebuild the rows through FillListView, which then limits each row's drops
' to rows of its own section.
Imports Gizmox.WebGUI.Common.Resources
Imports Gizmox.WebGUI.Forms
Imports System.Drawing

Imports InovarServices.Candidaturas
Imports InovarServices.Candidaturas.Models

Imports InovarMais.Core.Web.UI
Imports InovarMais.Core.Web.Style
Imports InovarMais.Core.Web.Extensions
Imports InovarMais.Core.Web.Extensions.UI
Imports Drawing


Public Class GestaoFormularioDeCandidatura
	Inherits InovarMais.Core.Web.UserControlBase

	''' <summary>
	''' The questionnaire being edited, shared by every handler; it is Nothing until PopulateForm is
	''' called.
	''' </summary>
	Dim q As Questionario


	Public Sub PopulateForm(q As Questionario)
		Me.q = q
		FillListView()
	End Sub

    ''' <summary>
    ''' Rebuilds every row from q rather than patching rows, so the displayed order always follows
    ''' the stored Ordem values; rows stay grouped by section, which the drag-drop renumbering
    ''' relies on.
    ''' </summary>
    Public Sub FillListView()
        lvConfig.Items.Clear()
        For Each s As ConfiguracaoSeccoes In q.Seccoes.OrderBy(Function(x) x.Ordem)
			For Each p As ConfiguracaoPerguntas In s.Perguntas.OrderBy(Function(x) x.Ordem)
                AddItemToListView(p, s.Seccao)
            Next
        Next

		' New ListViewItems carry no drag settings, so drag targets must be set again after each
		' rebuild.
		UpdateDragTargets()
    End Sub

    ''' <summary>
    ''' Joins at most the first ten items with commas: count reaches 11 after the tenth add and the
    ''' loop stops, so 12 options show only the first 10; an empty list gives an empty string.
    ''' </summary>
    Private Function PretyListToString(l As List(Of String)) As String
        Dim lx As New List(Of String)
        Dim count As Integer = 1
        For Each itm In l
            If count > 10 Then
                Exit For
            End If
            lx.Add(itm)
            count += 1
        Next
        Return String.Join(",", lx)
    End Function

	Private Sub AddItemToListView(p As ConfiguracaoPerguntas, s As String)
		Dim litem As New ListViewItem
		litem.ContextMenu = ContextMenu1
		litem.SubItems.Add(s)
		litem.SubItems.Add(p.Pergunta)

        ' Only list and multiple-choice questions show their options; other types leave the column
        ' blank.
        Dim opcoes As String = If({TipoReposta.Lista, TipoReposta.MultiplaEscolha}.Contains(p.Tipo), PretyListToString(p.Opcoes), "")
		litem.SubItems.Add(opcoes)


		Dim cbxAtivo As New CheckBox()
		cbxAtivo.Name = "cbxAtivo"
		cbxAtivo.CheckAlign = ContentAlignment.MiddleCenter
		cbxAtivo.Checked = p.Ativa
		' The Tag holds the question, which the checkbox handlers cast back.
		cbxAtivo.Tag = p
		AddHandler cbxAtivo.CheckedChanged, AddressOf UpdatePerguntaAtiva
		litem.SubItems.Add(cbxAtivo)


		Dim cbxObrigatoria As New CheckBox()
		cbxObrigatoria.Name = "cbxObrigatoria"
		cbxObrigatoria.CheckAlign = ContentAlignment.MiddleCenter
		cbxObrigatoria.Checked = p.RespostaObrigatoria
		cbxObrigatoria.Tag = p
		AddHandler cbxObrigatoria.CheckedChanged, AddressOf UpdatePerguntaObrigatoria
		litem.SubItems.Add(cbxObrigatoria)


		Dim b As New Button()
		b.Text = "x"
		' The button keeps its row so ApagaLinha can reach the question through the row's Tag.
		b.Tag = litem
		b.CustomTemplate = "BtApagarGridFlat_Style"
		Styler.ForceApply(b)
		' Questions flagged Inovar get no delete button, so they cannot be removed from this list.
		If Not p.Inovar
			litem.SubItems.Add(b)
			AddHandler b.Click, AddressOf ApagaLinha
		End If

		' Every row's Tag holds its question, which the drag, double-click and context menu code
		' casts back.
		litem.Tag = p

		lvConfig.Items.Add(litem)
	End Sub

	Private Sub btnAdicionarPergunta_Click(sender As System.Object, e As System.EventArgs) Handles btnAdicionarPergunta.Click
        ' A new question starts as text type with a fresh GUID UID, so NovaLinha finds no match
        ' and takes the insert path.
        Dim p As New ConfiguracaoPerguntas
        p.Tipo = TipoReposta.Texto
        p.UID = Guid.NewGuid.ToString
        Dim f As New JInserirEditarPergunta
		f.PopulateForm(q.Seccoes.Select(Function(x) x.Seccao).Distinct.ToList, p)
		AddHandler f.Grava, AddressOf NovaLinha
		f.ShowDialog()

	End Sub

	''' <summary>
	''' Runs when the dialog raises Grava, for both new and edited questions. It works from
	''' p.Seccao, not the seccao argument, and it saves q after either path.
	''' </summary>
	Private Sub NovaLinha(seccao As String, p As ConfiguracaoPerguntas)

		' A section name not yet in q becomes a new section after the last one. For example,
		' sections with Ordem 1 to 3 give the new one Ordem 4; the first section gets Ordem 1.
		Dim s = q.Seccoes.FirstOrDefault(Function(x) x.Seccao = p.Seccao)
		If s Is Nothing Then
			Dim smaxOrdem = If(q.Seccoes.Any(), q.Seccoes.Max(Function(x) x.Ordem) + 1, 1)
			q.Seccoes.Add(New ConfiguracaoSeccoes With {.Seccao = p.Seccao, .Ordem = smaxOrdem})
		End If

		' The search by UID across all sections decides between inserting and editing.
		Dim pupdate = q.Seccoes.SelectMany(Function(x) x.Perguntas).FirstOrDefault(Function(x) x.UID = p.UID)
		If pupdate Is Nothing

			' The section is known to exist here, because the step above adds it when it is
			' missing.
			Dim perguntas = q.Seccoes.FirstOrDefault(Function(x) x.Seccao = p.Seccao).Perguntas
			' The new question goes last in its section; for example, Ordem values 1, 2 and 5 give
			' it 6, and an empty section gives 1.
			Dim maxOrdem = If(perguntas.Any(), perguntas.Max(Function(x) x.Ordem) + 1, 1)
			p.Ordem = maxOrdem
			q.Seccoes.FirstOrDefault(Function(x) x.Seccao = p.Seccao).Perguntas.Add(p)
			FillListView()
		Else
			' The edited question is the stored one. Moved to another section, it goes to its end.
			Dim antiga = GetSeccao(p)
			If antiga.Seccao <> p.Seccao Then
				antiga.Perguntas.Remove(p)
				Dim perguntas = q.Seccoes.First(Function(x) x.Seccao = p.Seccao).Perguntas
				p.Ordem = If(perguntas.Any(), perguntas.Max(Function(x) x.Ordem) + 1, 1)
				perguntas.Add(p)
			End If
			FillListView()
		End If
		ConfigDadosExtraPreInscricao.Save(SessionHelper.GetFromSession.AnoLectivo.Inteiro, q)
	End Sub

	Private Sub lvConfig_DoubleClick(sender As System.Object, e As System.EventArgs) Handles lvConfig.DoubleClick
		Dim lselected = lvConfig.SelectedItem
		If lselected Is Nothing Then Exit Sub

		Dim p = TryCast(lselected.Tag, ConfiguracaoPerguntas)
		If p Is Nothing Then Exit Sub

		Dim f As New JInserirEditarPergunta
		' The stored question object itself goes to the dialog, so NovaLinha finds its UID and
		' takes the edit path.
		f.PopulateForm(q.Seccoes.Select(Function(x) x.Seccao).Distinct.ToList, p)
		AddHandler f.Grava, AddressOf NovaLinha
		f.ShowDialog()

	End Sub

	''' <summary>
	''' Writes the flag straight onto the question in q and saves; the rows are not rebuilt, because
	''' the checkbox already shows the new state.
	''' </summary>
	Private Sub UpdatePerguntaObrigatoria(sender As Object, e As EventArgs)
		Dim cbx = TryCast(sender, CheckBox)
		Dim p = TryCast(cbx.Tag, ConfiguracaoPerguntas)
		If p Is Nothing Then Return
		p.RespostaObrigatoria = cbx.Checked
		ConfigDadosExtraPreInscricao.Save(SessionHelper.GetFromSession.AnoLectivo.Inteiro, q)
	End Sub

	Private Sub UpdatePerguntaAtiva(sender As Object, e As EventArgs)
		Dim cbx = TryCast(sender, CheckBox)
		Dim p = TryCast(cbx.Tag, ConfiguracaoPerguntas)
		If p Is Nothing Then Return
		p.Ativa = cbx.Checked
		ConfigDadosExtraPreInscricao.Save(SessionHelper.GetFromSession.AnoLectivo.Inteiro, q)
	End Sub

    Private Sub btnPreview_Click(sender As System.Object, e As System.EventArgs) Handles btnPreview.Click
        Dim f As New JResponder
        f.PopulateForm(q, Nothing, False)
		f.ShowDialog()
	End Sub

	Private Sub btnConfigEmail_Click(sender As System.Object, e As System.EventArgs) Handles btnConfigEmail.Click
		Dim f As New JConfigEmailCandidaturas
		f.PopulateForm()
		f.Show()
	End Sub

	Private Sub btnDocumentos_Click(sender As System.Object, e As System.EventArgs) Handles btnDocumentos.Click
		Dim f As New JConfigDocumentosCandidaturas
		f.PopulateForm()
		f.Show()
	End Sub

	''' <summary>
	''' Passes the question to Confirma through the yes/no prompt instead of deleting at once.
	''' </summary>
	Private Sub ApagaLinha(sender As Object, e As EventArgs)
		Dim b = TryCast(sender, Button)
		Dim litem = TryCast(b.Tag, ListViewItem)
		Dim p = TryCast(litem.Tag, ConfiguracaoPerguntas)

		MyMsg.YN("Deseja apagar o registo selecionado", AddressOf Confirma, p)
	End Sub

	''' <summary>
	''' The section is found by c.Seccao, and every question with c's UID is removed. The section
	''' entry stays in q even when it is left empty.
	''' </summary>
	Private Sub Confirma(c As ConfiguracaoPerguntas)
		Dim seccao = q.Seccoes.FirstOrDefault(Function(x) x.Seccao = c.Seccao)
        If seccao Is Nothing Then Exit Sub

		seccao.Perguntas.RemoveAll(Function(x) x.UID = c.UID)
		ConfigDadosExtraPreInscricao.Save(SessionHelper.GetFromSession.AnoLectivo.Inteiro, q)
		FillListView()
	End Sub

	''' <summary>
	''' Gives the dropped row the target's Ordem, then renumbers the rows from the target's index
	''' onward. For example, with a target Ordem of 3, the source gets 3 and the rows after it get
	''' 4, 5, 6 and so on.
	''' </summary>
	Private Sub lvConfig_DragDrop(sender As Object, e As DragEventArgs) Handles lvConfig.DragDrop
		Dim targetComponent As Component = TryCast(e, DragDropEventArgs).ExplicitTarget
		Dim sourceComponent As Component = TryCast(e, DragDropEventArgs).Source

		Dim targetItem As ListViewItem = TryCast(targetComponent, ListViewItem)
		Dim sourceItem As ListViewItem = TryCast(sourceComponent, ListViewItem)

		Dim targetOrdem As Integer = targetItem.Index
		Dim sourceOrdem As Integer = sourceItem.Index

		Dim targetC As ConfiguracaoPerguntas = TryCast(targetItem.Tag, ConfiguracaoPerguntas)
		Dim sourceC As ConfiguracaoPerguntas = TryCast(sourceItem.Tag, ConfiguracaoPerguntas)

		Dim ordempergunta As Integer = targetC.Ordem
		sourceC.Ordem = ordempergunta

		Dim ordem = ordempergunta + 1
		Dim seccao = sourceC.Seccao

        ' The rows are moved in place and not rebuilt, so the list shows the new order without a
        ' call to FillListView.
        lvConfig.MoveItem(sourceOrdem, targetOrdem)

        For i = targetOrdem To lvConfig.Items.Count - 1
            Dim item = lvConfig.Items(i)
            Dim c = TryCast(item.Tag, ConfiguracaoPerguntas)
            ' Renumbering stops at the first row of another section; drag targets keep both rows
            ' within one section.
            If c.Seccao <> seccao Then Exit For
            c.Ordem = ordem
            ordem += 1
        Next

		lvConfig.Update()
		Save()
	End Sub

	''' <summary>
	''' Groups the rows by section name so that each row's DragTargets holds only the rows of its
	''' own section, itself included.
	''' </summary>
	Private Sub UpdateDragTargets()
		Dim dto As New Dictionary(Of String, List(Of Component))
		For Each item As ListViewItem In lvConfig.Items
			Dim tag As ConfiguracaoPerguntas = TryCast(item.Tag, ConfiguracaoPerguntas)
			If dto.ContainsKey(tag.Seccao) = False Then dto(tag.Seccao) = New List(Of Component)
			dto(tag.Seccao).Add(item)
		Next
		For Each item As ListViewItem In lvConfig.Items
			item.AllowDrag = True
			item.AllowDrop = True
			AddHandler item.DragDrop, AddressOf lvConfig_DragDrop
			Dim configTag = TryCast(item.Tag, ConfiguracaoPerguntas)
			item.DragTargets = dto(configTag.Seccao).ToArray()
		Next
	End Sub

    ''' <summary>
    ''' Saves and rebuilds even when TrocarOrdemItens declines the move.
    ''' </summary>
    Private Sub MoveItemParaCima(c As ConfiguracaoPerguntas)
        TrocarOrdemItens(c, c.Ordem, c.Ordem - 1)
        SaveAndFillListView()
    End Sub

    Private Sub MoveItemParaBaixo(c As ConfiguracaoPerguntas)
        TrocarOrdemItens(c, c.Ordem, c.Ordem + 1)
        SaveAndFillListView()
    End Sub
	''' <summary>
	''' Swaps the Ordem values of the questions at two adjacent positions in one section. For
	''' example, moving Ordem 2 up gives the questions at 2 the value 1 and those at 1 the value 2.
	''' </summary>
	Private Sub TrocarOrdemItens(pergunta As ConfiguracaoPerguntas, origem As Integer, destino As Integer)
		Dim secao = GetSeccao(pergunta)
        Dim maxOrdem = secao.Perguntas.Max(Function(x) x.Ordem)


		' Moves off the ends are ignored. Moving up from Ordem 1 gives a destino of 0, and moving
		' down from the maximum leaves both values at or above maxOrdem.
		If Math.Abs(origem - destino) <> 1 Then Exit Sub
		If origem = 0 Then Exit Sub
		If destino = 0 Then Exit Sub
		If origem >= maxOrdem AndAlso destino >= maxOrdem Then Exit Sub

        ' Both groups are collected before any change, so the second group never picks up the
        ' questions just given the value destino.
        Dim p = secao.Perguntas.Where(Function(x) x.Ordem = origem).ToList()
        Dim p2 = secao.Perguntas.Where(Function(x) x.Ordem = destino).ToList()

        p.ForEach(Sub(o) o.Ordem = destino)
        p2.ForEach(Sub(o) o.Ordem = origem)
	End Sub


#Region "Menu Contexto"

	''' <summary>
	''' Each context menu item acts on the question in the selected row.
	''' </summary>
	Private Sub miSubirSeccao_Click(sender As Object, e As EventArgs) Handles miSubirSeccao.Click
		Dim lselected = lvConfig.SelectedItem
        Dim c = TryCast(lselected.Tag, ConfiguracaoPerguntas)
		MoveCategoriaParaCima(c)
	End Sub

	Private Sub miDescerSeccao_Click(sender As Object, e As EventArgs) Handles miDescerSeccao.Click
		Dim lselected = lvConfig.SelectedItem
		Dim c = TryCast(lselected.Tag, ConfiguracaoPerguntas)

		MoveCategoriaParaBaixo(c)
	End Sub

	Private Sub miSubirLegenda_Click(sender As Object, e As EventArgs) Handles miSubirLegenda.Click
		Dim lselected = lvConfig.SelectedItem
		Dim c = TryCast(lselected.Tag, ConfiguracaoPerguntas)
		MoveItemParaCima(c)

	End Sub

	Private Sub miDescerLegenda_Click(sender As Object, e As EventArgs) Handles miDescerLegenda.Click
		Dim lselected = lvConfig.SelectedItem
		Dim c = TryCast(lselected.Tag, ConfiguracaoPerguntas)

		MoveItemParaBaixo(c)
	End Sub

	''' <summary>
	''' Swaps Ordem with the section just above it. For example, section 3 becomes 2 and the old
	''' section 2 becomes 3. A section at Ordem 1 is left as it is.
	''' </summary>
	Private Sub MoveCategoriaParaCima(c As ConfiguracaoPerguntas)
		Dim ordemparcima = 1
		Dim seccao = GetSeccao(c)
        If seccao.Ordem = 1 Then Exit Sub

		Dim pordem = seccao.Ordem
        ordemparcima = seccao.Ordem - 1

		Dim pAntes = q.Seccoes.FirstOrDefault(Function(x) x.Ordem = ordemparcima)
		' When no section holds the Ordem just above, only this section's value drops by one.
		If Not pAntes Is Nothing Then pAntes.Ordem = pordem
		seccao.Ordem = ordemparcima


		SaveAndFillListView()


	End Sub

	''' <summary>
	''' Mirrors MoveCategoriaParaCima, and a section already at the highest Ordem stays where it is.
	''' </summary>
	Private Sub MoveCategoriaParaBaixo(c As ConfiguracaoPerguntas)
		Dim maxOrdem = q.Seccoes.Max(Function(x) x.Ordem)
		Dim seccao = GetSeccao(c)
		If seccao.Ordem = maxOrdem Then Exit Sub

		Dim ordemP = seccao.Ordem
		Dim ordemparabaixo = ordemP + 1


		Dim pDepois = q.Seccoes.FirstOrDefault(Function(x) x.Ordem = ordemparabaixo)
		If Not pDepois Is Nothing Then pDepois.Ordem = ordemP
		seccao.Ordem = ordemparabaixo


		SaveAndFillListView()
	End Sub


	Private Sub SaveAndFillListView()
		Save()
		FillListView()
	End Sub

	''' <summary>
	''' Persists the whole questionnaire under the session's AnoLectivo.Inteiro value.
	''' </summary>
	Private Sub Save()
		ConfigDadosExtraPreInscricao.Save(SessionHelper.GetFromSession.AnoLectivo.Inteiro, q)
	End Sub


	''' <summary>
	''' Finds the section that actually contains the question by UID, independent of p.Seccao;
	''' returns Nothing when no section holds it.
	''' </summary>
	Private Function GetSeccao(p As ConfiguracaoPerguntas) As ConfiguracaoSeccoes
		Dim c = q.Seccoes.FirstOrDefault(Function(x) x.Perguntas.Any(Function(y) y.UID = p.UID))
		Return c
	End Function

#End Region

End Class
