' Builds a questionnaire form from a Questionario, with one GroupBox for each section that has an
' active question, and fills each group with answer controls chosen by question type and prefilled
' from an existing Candidatura. Saving first checks the visible controls for missing answers and
' then for invalid ones. Only when both checks pass are all answers collected into a new
' Candidatura, which gets the next registration number for its school year and is saved. An HTML
' summary of the same sections is then raised through Respondeu before the form closes. One combo
' question with a fixed UID can show or hide the other questions of the "Encarregado de educação"
' section.
Imports Gizmox.WebGUI.Forms
Imports InovarServices.Candidaturas
Imports InovarServices.Candidaturas.Models
Imports InovarMais.Core
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Extensions.Collections

Public Class JResponder

    ''' <summary>
    ''' Carries the HTML summary built by HtmlToReport and the saved application's
    ''' IsAnoEscolarEnsinoProfissional flag.
    ''' </summary>
    Public Event Respondeu(texto As String, isCursoProfissional As Boolean)
    Const ALTURA_LINHA As Integer = 25

    ''' <summary>
    ''' Set by PopulateForm and read by saving, HtmlToReport and CheckHideShowSeccaoEE, so
    ''' PopulateForm must run before any of them.
    ''' </summary>
    Dim q As Questionario

    Dim _isReadOnly As Boolean

    Public Sub PopulateForm(q As Questionario, c As Candidatura, isReadOnly As Boolean)
        Me.q = q
        Me._isReadOnly = isReadOnly

        btnGravar.Visible = (Not isReadOnly)

        ' Without an application the dictionary is empty, so every control starts with "".
        Dim dictRespostas = If(c Is Nothing, New Dictionary(Of String, String), c.Questionario.Respostas)

        ' Sections are taken in Ordem, and a section whose questions are all inactive gets no
        ' GroupBox at all.
        For Each s In (From x In q.Seccoes Where x.Perguntas.Any(Function(xx) xx.Ativa) Order By x.Ordem)
            Dim perguntas = (From x In s.Perguntas Where x.Ativa)
            Dim gb As New GroupBox With {.Text = s.Seccao, .Height = 35}
            pnlWrap.Controls.Add(gb)
            gb.Dock = DockStyle.Top
            ' Docking each new group at the top and bringing it to front stacks the sections in
            ' Ordem from top to bottom; the same applies to the questions inside a group.
            gb.BringToFront()

            For Each p In (From x In perguntas Order By x.Ordem)
                ' A question with no stored answer receives "".
                Dim respostaAtual As String = If(dictRespostas.ContainsKey(p.UID), dictRespostas(p.UID), "")
                Dim _control = GetControl(p.Tipo, gb.Width - 155, p.Opcoes, p.Pergunta,
                                         p.UID, p.RespostaObrigatoria, isReadOnly,
                                         respostaAtual, p.MaxLength)
                gb.Controls.Add(_control)
                _control.Dock = DockStyle.Top
                _control.BringToFront()
                ' The Tag keeps the question model next to its control.
                _control.Tag = p
                ' The group starts at 35 and grows by each control's height, so two 40-high
                ' controls give 115; HideShowSeccaoEE later adjusts this same height.
                gb.Height += _control.Height
            Next

        Next


    End Sub

    Private Function GetControl(t As TipoReposta, tamanho As Integer, l As List(Of String), legenda As String, uid As String, obrigatoria As Boolean, isReadOnly As Boolean, valor As String, maxLenght As Integer?) As Control

        ' Text, date, postal code and district/county/parish questions get dedicated controls, and
        ' every other type falls through to the combo box below.
        If t = TipoReposta.Caixadetextolinha OrElse _
            t = TipoReposta.Caixadetextomultilinha Then
            Dim cctext As New CustomControlCaixaDeTexto
            cctext.PopulateForm(legenda, valor, uid, obrigatoria, isReadOnly, t = TipoReposta.Caixadetextomultilinha, maxLenght)
            Return cctext
        ElseIf t = TipoReposta.Caixadetextodata Then
            Dim ccText As New CustomControlCaixaDeTextoData
            ccText.PopulateForm(legenda, valor, uid, obrigatoria, isReadOnly)
            Return ccText
        ElseIf t = TipoReposta.CodigoPostal Then
            Dim ccText As New CustomControlCodigoPostal
            ccText.PopulateForm(legenda, valor, uid, obrigatoria, isReadOnly)
            Return ccText
        ElseIf t = TipoReposta.DistritoConcelhoFreguesia Then
            Dim ccText As New CustomControlDistritoConcelhoFreguesia
            ccText.PopulateForm(legenda, valor, uid, obrigatoria, isReadOnly)
            Return ccText
        End If

        ' Only the question with this fixed UID gets a change callback; for all other questions
        ' the combo receives Nothing.
        Dim CustomAction As Action(Of String, String) = Nothing
        If uid = "e46f3d54-4b90-4063-b321-336e4031ec60" Then 'é encarregado de educação
            CustomAction = AddressOf CheckHideShowSeccaoEE
        End If

        Dim c As New CustomControlComboBox
        c.PopulateForm(legenda, valor, uid, l, obrigatoria, isReadOnly, CustomAction)
        Return c

    End Function

    ''' <summary>
    ''' Returns "section - legend" for each visible question in a visible group that reports
    ''' FaltaResposta; Insert(0) leaves the list in reverse order of the controls collection.
    ''' </summary>
    Private Function PerguntasProResponder() As List(Of String)
        Dim perguntasEmFalta As New List(Of String)

        For Each c As Control In pnlWrap.Controls
            Dim gb = TryCast(c, GroupBox)
            If gb Is Nothing Then Continue For
            If Not gb.Visible Then Continue For

            For Each ccontrol In gb.Controls
                Dim control = TryCast(ccontrol, EuRespondoPerguntas)
                If control Is Nothing Then Continue For
                If Not DirectCast(ccontrol, Control).Visible Then Continue For
                If control.FaltaResposta Then _
                    perguntasEmFalta.Insert(0, gb.Text & " - " & control.GetLegenda)
            Next


        Next

        Return perguntasEmFalta
    End Function

    ''' <summary>
    ''' Works like PerguntasProResponder, but lists the text of PreenchimentoInvalido for each
    ''' visible control where it is not empty.
    ''' </summary>
    Private Function PerguntasComRespostasInvalidas() As List(Of String)
        Dim perguntasNaoValidas As New List(Of String)

        For Each c As Control In pnlWrap.Controls
            Dim gb = TryCast(c, GroupBox)
            If gb Is Nothing Then Continue For
            If Not gb.Visible Then Continue For

            For Each ccontrol In gb.Controls
                Dim control = TryCast(ccontrol, EuRespondoPerguntas)
                If control Is Nothing Then Continue For
                If Not DirectCast(ccontrol, Control).Visible Then Continue For
                If control.PreenchimentoInvalido <> "" Then _
                    perguntasNaoValidas.Insert(0, gb.Text & " - " & control.PreenchimentoInvalido)
            Next


        Next

        Return perguntasNaoValidas
    End Function


    Private Sub btnGravar_Click(sender As System.Object, e As System.EventArgs) Handles btnGravar.Click

        ' Missing answers are reported before invalid ones, and either list stops the save, so
        ' nothing is written until both lists are empty.
        Dim perguntasEmFalta = PerguntasProResponder()
        If perguntasEmFalta.Count > 0 Then
            MyMsg.W("Falta preencher campos de preenchimento obrigatórios." & vbCrLf & String.Join(vbCrLf, perguntasEmFalta))
            Exit Sub
        End If

        Dim perguntasComRespostasInvalidas = Me.PerguntasComRespostasInvalidas()
        If perguntasComRespostasInvalidas.Count > 0 Then
            MyMsg.W("Os campos seguinte foram preenchidos com valores inválidos." & vbCrLf & String.Join(vbCrLf, perguntasComRespostasInvalidas))
            Exit Sub
        End If


        Dim c As New Candidatura
        Dim rc As New RespostasCandidatura

        rc.GUIDQuestionario = q.UID
        rc.Respostas = New Dictionary(Of String, String)
        rc.Data = Now.Date

        ' This loop does not check visibility, so answers from hidden questions are saved too; a
        ' repeated key keeps the last value.
        For Each ctrl As Control In pnlWrap.Controls
            Dim gb = TryCast(ctrl, GroupBox)
            If gb Is Nothing Then Continue For
            For Each ccontrol In gb.Controls
                Dim control = TryCast(ccontrol, EuRespondoPerguntas)
                If control Is Nothing Then Continue For
                Dim tr = control.GetResposta
                rc.Respostas(tr.Item1) = tr.Item2
            Next

        Next

        c.Questionario = rc


        ' The number is requested for the questionnaire's school year just before saving and is
        ' copied into the application.
        Dim nextN = PreInscricoesService.GetNextNumeroByAno(q.AnoLetivo)

        c.NumeroDeInscricao = nextN
        c.AnoLetivo = q.AnoLetivo
        c.Data = Now

        PreInscricoesService.Save(c)


        ' The summary is built from the saved application, so it shows exactly the stored answers.
        Dim texto = HtmlToReport(c)

        MyMsg.W("A sua candidatura foi efetuada com sucesso")
        RaiseEvent Respondeu(texto, c.IsAnoEscolarEnsinoProfissional)
        Me.Close()

        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Walks the sections in Ordem and skips those with no active question. It adds an h3 heading
    ''' per section and one bold-label line per question with the answer HTML-encoded, then joins
    ''' all lines with &lt;br&gt;.
    ''' </summary>
    Private Function HtmlToReport(c As Candidatura) As String
        Dim l As New List(Of String)

        For Each sec In q.Seccoes.OrderBy(Function(x) x.Ordem)
            Dim sec_perguntas = sec.Perguntas.FindAll(Function(x) x.Ativa)
            If Not sec_perguntas.Any Then Continue For

            Dim isEE As Boolean = False

            ' When this section is the guardian section and the fixed question was answered "Mãe"
            ' or "Pai", only that question is listed, matching the hidden controls on the form.
            If sec.Seccao = "Encarregado de educação" AndAlso c.Questionario.Respostas.ContainsKey("e46f3d54-4b90-4063-b321-336e4031ec60") Then
                isEE = {"Mãe", "Pai"}.Contains(c.Questionario.Respostas.Try("e46f3d54-4b90-4063-b321-336e4031ec60", ""))
            End If

            l.Add("<h3>{0}</h3><br>".FormatWith(sec.Seccao))
            For Each p In sec_perguntas.OrderBy(Function(x) x.Ordem)

                If isEE Then
                    If p.UID = "e46f3d54-4b90-4063-b321-336e4031ec60" Then
                        l.Add("<STRONG>{0} : </STRONG>  {1}".FormatWith(p.Pergunta, System.Net.WebUtility.HtmlEncode(c.Questionario.Respostas.Try(p.UID, ""))))
                    End If
                ElseIf p.Tipo = TipoReposta.DistritoConcelhoFreguesia Then
                    Dim resp = c.GetDistritoConcelhoFreguesia(p.UID)
                    ' A missing district/county/parish answer prints as empty fields, and the
                    ' "<Por preencher>" placeholder is removed from the parish.
                    If resp Is Nothing Then resp = New NaturalidadeResidencia
                    l.Add("<STRONG>{0} : </STRONG>  {1}".FormatWith(p.Pergunta & " - Distrito", System.Net.WebUtility.HtmlEncode(resp.Distrito)))
                    l.Add("<STRONG>{0} : </STRONG>  {1}".FormatWith(p.Pergunta & " - Concelho", System.Net.WebUtility.HtmlEncode(resp.Concelho)))
                    l.Add("<STRONG>{0} : </STRONG>  {1}".FormatWith(p.Pergunta & " - Freguesia", System.Net.WebUtility.HtmlEncode(resp.Freguesia.Replace("<Por preencher>", ""))))
                Else
                    l.Add("<STRONG>{0} : </STRONG>  {1}".FormatWith(p.Pergunta, System.Net.WebUtility.HtmlEncode(c.Questionario.Respostas.Try(p.UID, ""))))
                End If

            Next
            l.Add("<br>")
        Next

        Return String.Join("<br>", l)
    End Function

    ''' <summary>
    ''' For "Mãe" or "Pai", nothing changes unless some section whose trimmed name equals the answer
    ''' has an active question; in that case the other guardian questions are hidden. Any other
    ''' answer shows them.
    ''' </summary>
    Private Sub CheckHideShowSeccaoEE(idPergunta As String, resposta As String)
        If idPergunta = "e46f3d54-4b90-4063-b321-336e4031ec60" Then
            Dim isEE = {"Mãe", "Pai"}.Contains(resposta)
            If isEE AndAlso Not q.Seccoes.Any(Function(x) Trim(x.Seccao) = resposta AndAlso x.Perguntas.Any(Function(yy) yy.Ativa)) Then Return
            Me.HideShowSeccaoEE(Not isEE)
        End If
    End Sub

    ''' <summary>
    ''' Finds the guardian group by its text and toggles every answer control except the fixed
    ''' question. It sums only the heights of controls whose visibility actually changes, so hiding
    ''' two 40-high controls shrinks the group by 80, and repeating the same call changes nothing.
    ''' </summary>
    Private Sub HideShowSeccaoEE(show As Boolean)
        Dim seccao_ee As GroupBox = Nothing
        Dim l = UiExtensions.GetControlsOfType(pnlWrap, GetType(GroupBox))
        seccao_ee = l.FirstOrDefault(Function(x) x.Text = "Encarregado de educação")
        If seccao_ee Is Nothing Then Return

        Dim hAdd As Integer = 0
        If seccao_ee IsNot Nothing Then
            For Each _kid As Control In seccao_ee.Controls
                If Not TypeOf _kid Is EuRespondoPerguntas Then Continue For
                Dim kid = DirectCast(_kid, EuRespondoPerguntas)
                If kid.IdPergunta = "e46f3d54-4b90-4063-b321-336e4031ec60" Then Continue For
                If _kid.Visible <> show Then hAdd += _kid.Height
                _kid.Visible = show
            Next
            If show Then
                seccao_ee.Height += (hAdd)
            Else
                seccao_ee.Height -= (hAdd)
            End If
        End If
    End Sub

End Class
