Imports System.Configuration
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports InovarServices.Candidaturas
Imports InovarServices.Candidaturas.Models
Imports InovarServices.GLOBAL_
Imports InovarMais.Core.Web.Extensions.UI

''' <summary>The Candidaturas tab (GestaoCandidatura) and its dialogs.</summary>
Public Class CandidaturasTests
    ''' <summary>
    ''' Keys of the answers dictionary. Nova files the tax number under NIF_ and the school year
    ''' under ANO_. The answer filed under MORADA comes back as the student's Morada once the
    ''' application is converted.
    ''' </summary>
    Const NIF_ = "df1fdef6-c871-443d-9dc9-c85c7d3f5679", ANO_ = "e7dee2e8-a1d7-4a5d-9665-6d02e3b41f61", MORADA = "6482353a-9ae3-4083-8718-c6a28774b8f8"
    ''' <summary>
    ''' Grid column indexes. Column 0 holds the date, and columns 1 to 7 are checked in
    ''' ListaAsCandidaturasDoAnoComOsIcones, where CONSULTAR, OBS and IDENT hold the info,
    ''' AccessorySpreadsheet and ConvertIdent icons.
    ''' </summary>
    Const NOME = 4, CONSULTAR = 5, OBS = 6, IDENT = 7

    ''' <summary>
    ''' xUnit builds a new instance for every test, so Reiniciar runs before each test.
    ''' </summary>
    Public Sub New()
        Reiniciar()
    End Sub

    ''' <summary>An application to the session year's questionnaire; extra: question UID, answer, ...</summary>
    Private Shared Sub Nova(nome As String, Optional nif As String = "123456789", Optional anoEscolar As String = "5.º ano",
                            Optional ano As Integer = 2026, Optional dia As Integer = 1, Optional extra As String() = Nothing)
        ' The name and school-year answers are always filled. The tax-number answer is left out
        ' entirely when nif is Nothing.
        Dim r As New Dictionary(Of String, String) From {{Candidatura.UID_NOME, nome}, {ANO_, anoEscolar}}
        If nif IsNot Nothing Then r(NIF_) = nif
        ' extra is read as question/answer pairs. With Nothing, the bound is -1 and the loop does
        ' not run; with an odd length, extra(i + 1) would throw.
        For i = 0 To If(extra?.Length, 0) - 1 Step 2 : r(extra(i)) = extra(i + 1) : Next
        ' Every application is dated in March 2026 at 10:00 on day dia and answers the 2026
        ' questionnaire, whatever ano is. Its number is the next one for ano.
        PreInscricoesService.Save(New Candidatura With {.AnoLetivo = ano, .Data = New Date(2026, 3, dia, 10, 0, 0),
            .NumeroDeInscricao = PreInscricoesService.GetNextNumeroByAno(ano),
            .Questionario = New RespostasCandidatura With {.GUIDQuestionario = ConfigDadosExtraPreInscricao.Get(2026).UID, .Respostas = r}})
    End Sub

    Private Shared Function Abrir() As GestaoCandidatura
        Dim m = Menu(AbrirJanelaPrincipal())
        ' Index 1 is the Candidaturas tab, the second of the two tabs checked in ArranqueTests.
        m.TabControl1.SelectedIndex = 1
        Return m.GestaoCandidatura1
    End Function

    Private Shared Function Grelha(g As GestaoCandidatura) As DataGridView
        Return Achar(Of DataGridView)(g, "DGCandidaturas")
    End Function

    Private Shared Function Celula(g As GestaoCandidatura, coluna As Integer, linha As Integer) As String
        ' An empty cell value comes back as Nothing rather than an empty string, as asserted for
        ' the IDENT icon of an already converted application.
        Return Grelha(g).Rows(linha).Cells(coluna).Value?.ToString()
    End Function

    Private Shared Function Guardadas() As List(Of Candidatura)
        ' Only year 2026 is read, so an application saved under another year appears here only
        ' after it is moved to 2026.
        Return PreInscricoesService.GetAll(2026)
    End Function

    <Fact>
    Public Sub ListaAsCandidaturasDoAnoComOsIcones()
        Nova("Ana Silva", dia:=2)
        Nova("Rui Costa", "286347286", "7.º ano")
        ' The second saved application, Rui's, is marked as already converted, and its IDENT cell
        ' must then be empty.
        Dim feita = Guardadas()(1) : feita.NaIdentificacao = True : PreInscricoesService.Save(feita)
        ' An application from 2024 must not be listed, which leaves two rows.
        PreInscricoesService.Save(New Candidatura With {.AnoLetivo = 2024, .Questionario = New RespostasCandidatura})
        Dim g = Abrir()
        Assert.Equal(2, Grelha(g).Rows.Count)
        ' Ana's later day puts her in row 0, ahead of Rui.
        Assert.Equal(New Date(2026, 3, 2, 10, 0, 0), Grelha(g).Rows(0).Cells(0).Value)
        Assert.Equal({"1", "2026/2027", "5.º ano", "Ana Silva", "info", "AccessorySpreadsheet", "ConvertIdent"}, Enumerable.Range(1, 7).Select(Function(c) Celula(g, c, 0)))
        Assert.Equal({"Rui Costa", Nothing}, {Celula(g, NOME, 1), Celula(g, IDENT, 1)})
    End Sub

    <Fact>
    Public Sub OsFiltrosEstreitamALista()
        Nova("Ana", anoEscolar:="5.º ano")
        Nova("Rui", anoEscolar:="7.º ano")
        Nova("Eva", anoEscolar:="5.º ano", ano:=2025)
        Dim g = Abrir()
        Dim nomes = Function() Enumerable.Range(0, Grelha(g).Rows.Count).Select(Function(l) Celula(g, NOME, l)).ToArray()
        Assert.Equal({"Ana", "Eva", "Rui"}, nomes())
        ' The filters combine. The school-year filter alone still keeps Eva from 2025, the year
        ' filter then removes her, and setting an empty value lifts the school-year filter again.
        g.cbxFiltraAno.SelectedValue = "5.º ano"
        Assert.Equal({"Ana", "Eva"}, nomes())
        g.cbxFiltraAnoLetivo.SelectedValue = "2026/2027"
        Assert.Equal({"Ana"}, nomes())
        g.cbxFiltraAno.SelectedValue = ""
        Assert.Equal({"Ana", "Rui"}, nomes())
    End Sub

    <Fact>
    Public Sub ConsultarMostraAsRespostasSoDeLeitura()
        Nova("Ana Silva")
        ClicarCelula(Grelha(Abrir()), CONSULTAR, 0)
        Dim f = Aberto(Of JResponder)()
        ' A hidden save button is what marks the answers form as read only.
        Assert.False(f.btnGravar.Visible)
        ' Each answer control is keyed by its question UID, with the second item of GetResposta
        ' taken as the answer text.
        Dim r = UiExtensions.GetControlsOfType(f, GetType(EuRespondoPerguntas)).Cast(Of EuRespondoPerguntas).ToDictionary(Function(c) c.IdPergunta, Function(c) c.GetResposta().Item2)
        Assert.Equal({"Ana Silva", "123456789", "5.º ano"}, {r(Candidatura.UID_NOME), r(NIF_), r(ANO_)})
    End Sub

    <Fact>
    Public Sub ObservacoesFicamGravadasNaCandidatura()
        Nova("Ana")
        Nova("Rui")
        ' Row 1 is Rui's application, so only the second application gets the note and Ana's stays
        ' Nothing.
        ClicarCelula(Grelha(Abrir()), OBS, 1)
        Dim f = Aberto(Of JObsCandidatura)()
        f.txt.Text = "Falta o boletim de vacinas"
        Achar(Of Button)(f, "btnGravar").PerformClick()
        Assert.Equal({Nothing, "Falta o boletim de vacinas"}, Guardadas().Select(Function(c) c.Observacoes))
        ' Saving the note also closes the notes form.
        Assert.Null(Aberto(Of JObsCandidatura)())
    End Sub

    <Fact>
    Public Sub CriarIdentificacaoCriaOAlunoEMarcaACandidatura()
        Nova("Ana Silva")
        Dim g = Abrir()
        ClicarCelula(Grelha(g), IDENT, 0)
        Assert.Equal("Criar identificação para o aluno Ana Silva?", Mensagem())
        Responder("Sim")
        Assert.Equal("Identificação criada com sucesso", Mensagem())
        Responder("OK")
        Dim a = AlunoService.Ler().Single()
        ' The first student gets process number 1 and takes the name and tax number from the
        ' answers.
        Assert.Equal({"1", "Ana Silva", "123456789"}, {CStr(a.Processo), a.Nome, a.NIF})
        Assert.True(Guardadas().Single().NaIdentificacao)
        ' The icon changes to _aproved, and, as asserted next, clicking it again asks nothing.
        Assert.Equal("_aproved", Celula(g, IDENT, 0))
        ClicarCelula(Grelha(g), IDENT, 0)
        Assert.Null(Mensagem())

        ' With the tax-number question switched off, an application has no answer to it.
        Nova("Rui Costa", nif:=Nothing)
        ' The tab is opened again so that the grid shows Rui's new row.
        g = Abrir()
        ClicarCelula(Grelha(g), IDENT, 1)
        ' The confirmation succeeds even though Rui's application has no tax-number answer. The
        ' success message is not dismissed, yet Rui is already saved as the second student.
        Responder("Sim")
        Assert.Equal("Identificação criada com sucesso", Mensagem())
        Assert.Equal({"Ana Silva", "Rui Costa"}, AlunoService.Ler().Select(Function(x) x.Nome))
    End Sub

    <Fact>
    Public Sub UmNifJaExistenteAtualizaAFichaDesseAluno()
        Nova("Ana Silva")
        ' This application has the same default tax number as Ana's, a different name and an
        ' address answer.
        Nova("Ana Maria Silva", extra:={MORADA, "Rua Nova 1"})
        Dim g = Abrir()
        ClicarCelula(Grelha(g), IDENT, 0)
        Responder("Sim") : Responder("OK")
        ' The editable process-number option is turned on only after the first conversion, so the
        ' test shows that the option does not apply when an existing record is updated.
        Definir("PodeEditarNumeroProcessoNovoAluno", "true")
        ClicarCelula(Grelha(g), IDENT, 1)
        Assert.Equal("Este n.º de identificação fiscal 123456789 está associado ao aluno 1 - Ana Silva." & Environment.NewLine &
                     "Atualizar a informação existente nessa ficha?", Mensagem())
        Responder("Sim")
        ' No process-number dialog opens for an update.
        Assert.Null(Aberto(Of JEscolheNumeroProcessoNovo)())
        Assert.Equal("Identificação atualizada com sucesso", Mensagem())
        Dim a = AlunoService.Ler().Single()
        ' The existing record keeps process 1 and takes the newer name and the address.
        Assert.Equal({"1", "Ana Maria Silva", "Rua Nova 1", "_aproved"}, {CStr(a.Processo), a.Nome, a.Morada, Celula(g, IDENT, 1)})
    End Sub

    ''' <summary>With the option on: the create icon, Yes, and the process number dialog.</summary>
    Private Shared Function Escolher(g As GestaoCandidatura, linha As Integer) As Form
        ClicarCelula(Grelha(g), IDENT, linha)
        Responder("Sim")
        Return Aberto(Of JEscolheNumeroProcessoNovo)()
    End Function

    Private Shared Sub Gravar(f As Form, numero As String)
        Achar(Of TextBox)(f, "txtProcesso").Text = numero
        Achar(Of Button)(f, "btGravar").PerformClick()
    End Sub

    <Fact>
    Public Sub ComNumeroEditavelPropoeOProximoERecusaInvalidoOuExistente()
        Definir("PodeEditarNumeroProcessoNovoAluno", "true")
        Nova("Ana Silva")
        Nova("Rui Costa", "286347286")
        Dim g = Abrir()
        Dim f = Escolher(g, 0)
        ' With no students yet, the dialog proposes 1.
        Assert.Equal("1", Achar(Of TextBox)(f, "txtProcesso").Text)
        Gravar(f, "40")
        Assert.Equal("Identificação criada com sucesso", Mensagem())
        Responder("OK")
        Assert.Equal({"40", "_aproved"}, {CStr(PreInscricoesService.GetAlunoComNIF("123456789").Processo), Celula(g, IDENT, 0)})
        f = Escolher(g, 1)
        ' After 40 was chosen for the first student, the proposal becomes 41.
        Assert.Equal("41", Achar(Of TextBox)(f, "txtProcesso").Text)
        ' A non-number, a negative number and the already used 40 are each refused with a message.
        ' The same dialog stays open, and no second student is created.
        For Each t In {"abc", "-3", "40"}
            Gravar(f, t)
            Assert.Equal(If(t = "40", "O número de processo 40 já existe.", "Número de processo inválido"), Mensagem())
            Responder("OK")
            Assert.Same(f, Aberto(Of JEscolheNumeroProcessoNovo)())
        Next
        Assert.Single(AlunoService.Ler())
    End Sub

    <Fact>
    Public Sub UmErroNaConversaoEMostradoEACandidaturaFicaPorConverter()
        Nova("Ana Silva")
        Dim g = Abrir()
        ClicarCelula(Grelha(g), IDENT, 0)
        ' The students file is broken after the confirmation appears but before Yes is pressed, so
        ' the failure happens during the conversion itself.
        File.WriteAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Dados", "Alunos.json"), "{ estragado")
        Responder("Sim")
        ' Last picks the most recently opened message box, the error box, whose caption is ERRO.
        Assert.Equal("ERRO", Application.OpenForms.Cast(Of Form).Last(Function(x) x.Name = "MessageBox").Text)
        Assert.Contains("JsonReaderException", Mensagem())
        ' A failed conversion leaves the application unmarked and its icon unchanged.
        Assert.False(Guardadas().Single().NaIdentificacao)
        Assert.Equal("ConvertIdent", Celula(g, IDENT, 0))
    End Sub

    ''' <summary>btnExportarExcel, then the saved Candidaturas.xls read back: its rows as text.</summary>
    Private Shared Function Exportar(g As GestaoCandidatura) As String()()
        Dim ficheiro = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Exportacoes", "Candidaturas.xls")
        ' Deleting the file first makes sure the rows read back come from this export and not from
        ' an earlier run.
        File.Delete(ficheiro)
        g.btnExportarExcel.PerformClick()
        Assert.Equal("O ficheiro foi guardado em " & ficheiro, Mensagem())
        Using s = File.OpenRead(ficheiro)
            Dim folha = New NPOI.HSSF.UserModel.HSSFWorkbook(s).GetSheet("Candidaturas")
            ' Row indexes run up to and including LastRowNum, and cell indexes run up to but not
            ' including LastCellNum. A missing cell reads as a dash.
            Return Enumerable.Range(0, folha.LastRowNum + 1).Select(Function(r) Enumerable.Range(0, folha.GetRow(r).LastCellNum) _
                .Select(Function(c) If(folha.GetRow(r).GetCell(c)?.StringCellValue, "-")).ToArray()).ToArray()
        End Using
    End Function

    <Fact>
    Public Sub AFolhaTemTodasAsCandidaturasEUmaPerguntaDeDistritoEmTresColunas()
        Nova("Ana", extra:={Candidatura.UID_RESIDENCIA, "{Distrito:'Braga',Concelho:'Guimarães',Freguesia:'Azurém'}", MORADA, "Rua Nova 1"})
        Nova("Rui", anoEscolar:="7.º ano")
        Dim g = Abrir()
        ' The grid filter hides Ana, yet the sheet must still hold both applications: two title
        ' rows plus two data rows.
        g.cbxFiltraAno.SelectedValue = "7.º ano"
        Dim l = Exportar(g)
        Assert.Equal(4, l.Length)
        ' Row 0 carries section titles and row 1 carries question titles. The first three columns
        ' have no section title.
        Assert.Equal({"", "", "", "Aluno"}, l(0).Take(4))
        Assert.Equal({"Data", "Numero", "Obs", "Nome completo"}, l(1).Take(4))
        Dim i = Array.IndexOf(l(1), "Residência-Distrito")
        Assert.Equal({"Residência-Distrito", "Residência-Concelho", "Residência-Freguesia", "Morada"}, l(1).Skip(i).Take(4))
        ' The residence answer, given as an object with three parts, fills three adjacent columns,
        ' one per part, followed by the address column. Column 3 holds the name.
        Assert.Equal({"Ana", "Braga", "Guimarães", "Azurém", "Rua Nova 1"}, l(2).Skip(i).Take(4).Prepend(l(2)(3)))
        ' Rui has no residence or address answer, so his four cells are empty strings rather than
        ' missing cells.
        Assert.Equal({"Rui", "", "", "", ""}, l(3).Skip(i).Take(4).Prepend(l(3)(3)))
        ' The section title row also holds this text above the column of that question.
        Assert.Equal("Encarregado de educação", l(0)(Array.IndexOf(l(1), "Encarregado de educação")))
    End Sub

    ''' <summary>A section left with no question (its last one deleted) takes no column of the titles' row.</summary>
    <Fact>
    Public Sub UmaSeccaoSemPerguntasNaoDesalinhaAsSeguintes()
        Dim q = ConfigDadosExtraPreInscricao.Get(2026)
        ' Saúde is added with no questions and Transportes with one. The Transportes title must
        ' still sit over its own question's column.
        q.Seccoes.Add(New ConfiguracaoSeccoes With {.Seccao = "Saúde", .Ordem = 5})
        q.Seccoes.Add(New ConfiguracaoSeccoes With {.Seccao = "Transportes", .Ordem = 6, .Perguntas = New List(Of ConfiguracaoPerguntas) From {
                      New ConfiguracaoPerguntas With {.UID = "t", .Pergunta = "Transporte escolar", .Seccao = "Transportes", .Ordem = 1}}})
        ConfigDadosExtraPreInscricao.Save(2026, q)
        Nova("Ana")
        Dim l = Exportar(Abrir())
        Assert.Equal("Transportes", l(0)(Array.IndexOf(l(1), "Transporte escolar")))
    End Sub

    <Fact>
    Public Sub OSuporteCorrigeAnosENumeros()
        Nova("Ana", dia:=5)
        Nova("Eva", ano:=2025, dia:=3)
        Definir("Utilizador", "utilizador_suporte")
        ' The support user name alone does not show the button. It appears once UtilizadorE_INOVAR
        ' is also true.
        Assert.False(Achar(Of Button)(Abrir(), "btnCorrigirBug").Visible)
        Definir("UtilizadorE_INOVAR", "true")
        Dim botao = Achar(Of Button)(Abrir(), "btnCorrigirBug")
        Assert.True(botao.Visible)
        botao.PerformClick()
        ' The fix moves Eva from 2025 into 2026 and renumbers by date: Eva, on day 3, becomes 1
        ' and Ana, on day 5, becomes 2.
        Assert.Equal({"Eva 2026 1", "Ana 2026 2"}, Guardadas().Select(Function(c) c.Nome & " " & c.AnoLetivo & " " & c.NumeroDeInscricao))
    End Sub

    <Fact>
    Public Sub DocumentosEntreguesSaoComunicadosAoGravar()
        ConfigDocumentosService.Save(New List(Of String) From {"Cartão de cidadão", "Boletim de vacinas", "Fotografia"})
        Dim f As New JRegistarDocumentosEntregues, recebidos As List(Of String) = Nothing
        AddHandler f.AlterouDocumentosApresentados, Sub(d) recebidos = d
        ' Only Fotografia was delivered before, so only the third configured document starts
        ' checked.
        f.PopulateForm(New List(Of String) From {"Fotografia"})
        f.ShowDialog()
        Dim linhas = Achar(Of DataGridView)(f, "DGCandidaturas").Rows.Cast(Of DataGridViewRow).ToList()
        Assert.Equal({False, False, True}, linhas.Select(Function(r) CBool(r.Cells(f.DGCEntregue.Index).Value)))
        linhas(0).Cells(f.DGCEntregue.Index).Value = True
        Achar(Of Button)(f, "btnGravar").PerformClick()
        ' The event lists the checked documents in configuration order.
        Assert.Equal({"Cartão de cidadão", "Fotografia"}, recebidos)
    End Sub

    <Fact>
    Public Sub EditarCelulaComunicaOValorComEnter()
        Dim f As New JEditaCelulaGrid, recebido As String = Nothing
        AddHandler f.InserirValor, Sub(c, l, v) recebido = c & "/" & l & "/" & v
        ' The first two arguments come back as the event's first two values. The box starts with
        ' 12.
        f.PopulateForm(2, 5, True, "12")
        f.ShowDialog()
        ' The box's validator refuses 3x, so the text stays 12, and appending 0 gives 120.
        f.txtValor.Text = "3x"
        f.txtValor.Text &= "0"
        ' Enter raises InserirValor with both numbers and the value, and the form closes.
        Invocar(f.txtValor, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal("2/5/120", recebido)
        Assert.Null(Aberto(Of JEditaCelulaGrid)())
    End Sub
End Class
