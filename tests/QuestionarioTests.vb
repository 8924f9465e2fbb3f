Imports System.Windows.Forms
Imports InovarServices.Candidaturas
Imports InovarServices.Candidaturas.Models

''' <summary>The questionnaire tab: listing, adding, editing, ticking, deleting and ordering questions.</summary>
Public Class QuestionarioTests
    ''' <summary>
    ''' xUnit creates a new instance for each test, so this constructor gives every test closed
    ''' windows, an empty data folder and the default settings; the assembly attribute that turns
    ''' off parallel runs is what keeps one test's reset from hitting another's open windows.
    ''' </summary>
    Public Sub New()
        Reiniciar()
    End Sub

    ''' <summary>
    ''' Each call opens a new main window and returns its questionnaire tab, so a second call leaves
    ''' two main windows open until Reiniciar2 or the next test's reset closes them.
    ''' </summary>
    Private Shared Function Separador() As GestaoFormularioDeCandidatura
        Return Menu(AbrirJanelaPrincipal()).GestaoFormularioDeCandidatura1
    End Function

    ''' <summary>Each row as "section|question".</summary>
    Private Shared Function Linhas(gf As GestaoFormularioDeCandidatura) As List(Of String)
        ' SubItems(0) is skipped: column 1 holds the section and column 2 the question, and
        ' joining them lets a whole-list order check be a single Assert.
        Return gf.lvConfig.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text & "|" & i.SubItems(2).Text).ToList()
    End Function

    Private Shared Function Linha(gf As GestaoFormularioDeCandidatura, pergunta As String) As ListViewItem
        ' Single throws when the text is missing or appears twice, so question texts must stay
        ' unique within a test.
        Return gf.lvConfig.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(2).Text = pergunta)
    End Function

    Private Shared Function Guardada(pergunta As String) As ConfiguracaoPerguntas
        ' Reads the questionnaire saved for the school year 2026 rather than the list, so an
        ' assertion through it shows that the change reached storage.
        Return ConfigDadosExtraPreInscricao.Get(2026).Seccoes.SelectMany(Function(s) s.Perguntas).Single(Function(p) p.Pergunta = pergunta)
    End Function

    Private Shared Sub Selecionar(gf As GestaoFormularioDeCandidatura, pergunta As String)
        ' Clearing first means the menu and the double click act on one row only.
        gf.lvConfig.SelectedItems.Clear()
        Linha(gf, pergunta).Selected = True
    End Sub

    Private Shared Function Grelha(f As Form) As DataGridView
        ' Found by name because the form keeps the grid private.
        Return Achar(Of DataGridView)(f, "DGCandidaturas")
    End Function

    ''' <summary>A question of the school's own, in the mother's section.</summary>
    Private Shared Sub AcrescentaProfissaoDaMae()
        ' Adding to the section that Get returns and saving it makes 18 questions, and Ordem 3
        ' sets the place of the new question within "Mãe".
        Dim q = ConfigDadosExtraPreInscricao.Get(2026)
        q.Seccoes.Single(Function(s) s.Seccao = "Mãe").Perguntas.Add(New ConfiguracaoPerguntas With {
            .UID = "profissao-mae", .Pergunta = "Profissão da mãe", .Seccao = "Mãe", .Tipo = TipoReposta.Texto, .Ordem = 3, .Ativa = True})
        ConfigDadosExtraPreInscricao.Save(2026, q)
    End Sub

    <Fact>
    Public Sub UmAnoSemNadaGuardadoListaAsPerguntasDoProgramaPorSeccaoEOrdem()
        Dim gf = Separador()
        Dim lista = Linhas(gf)
        ' The default questionnaire lists 17 rows, from "Aluno|Nome completo" to "Pai|Telefone do
        ' pai"; Distinct keeps first-seen order, so the four sections must appear in exactly that
        ' order.
        Assert.Equal(17, lista.Count)
        Assert.Equal("Aluno|Nome completo", lista.First())
        Assert.Equal("Pai|Telefone do pai", lista.Last())
        Assert.Equal({"Aluno", "Encarregado de educação", "Mãe", "Pai"}, lista.Select(Function(l) l.Split("|"c)(0)).Distinct())
        Dim ano = Linha(gf, "Ano de escolaridade")
        ' Column 3 holds the options joined by commas, so ten parts means ten options, none of
        ' them containing "profissional".
        Assert.Equal(10, ano.SubItems(3).Text.Split(","c).Length)
        Assert.DoesNotContain("profissional", ano.SubItems(3).Text)
        Assert.True(CType(ControloNaCelula(ano, 4), CheckBox).Checked)
        Assert.True(CType(ControloNaCelula(ano, 5), CheckBox).Checked)
        ' Columns 4 and 5 host the Ativa and RespostaObrigatoria checkboxes; column 6 hosts no
        ' delete button for this question, while the question added below gets one.
        Assert.Null(ControloNaCelula(ano, 6))
    End Sub

    <Fact>
    Public Sub AcrescentarUmaPerguntaNumaSeccaoNovaComOpcoesGuardaENaArrancaDeNovo()
        Dim gf = Separador()
        ' The button opens the editor as a window of its own, and Aberto returns the last one
        ' opened.
        gf.btnAdicionarPergunta.PerformClick()
        Dim f = Aberto(Of JInserirEditarPergunta)()
        f.cbxSeccao.Text = "Saúde"
        f.txtPergunta.Text = "Alergias"
        ' The options group stays disabled until the chosen answer type needs options.
        Assert.False(f.gbOpcoes.Enabled)
        f.cbxTipoDeReposta.SelectedValue = TipoReposta.OpcaoUnica
        Assert.True(f.gbOpcoes.Enabled)
        f.txtAdicionaOpcao.Text = "Nenhuma"
        Achar(Of Button)(f, "btnAdicionaOpcao").PerformClick()
        f.txtAdicionaOpcao.Text = "Pólen"
        ' Enter in the option box adds the option just as the button does; OnKeyDown is invoked
        ' because code cannot press a key.
        Invocar(f.txtAdicionaOpcao, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        f.txtAdicionaOpcao.Text = "Marisco"
        Achar(Of Button)(f, "btnAdicionaOpcao").PerformClick()
        ' The options are now Nenhuma (row 0), Pólen (row 1) and Marisco (row 2), so column 1 of
        ' row 1 asks to delete Pólen, and "Sim" confirms it.
        ClicarCelula(f.dgvOpcoes, 1, 1)
        Responder("Sim")
        ' The delete column's header and the empty row for a new option delete nothing.
        ClicarCelula(f.dgvOpcoes, 1, -1)
        ' After the delete only rows 0 and 1 hold options, so row 2 is the empty row for a new
        ' option.
        ClicarCelula(f.dgvOpcoes, 1, 2)
        ' No message box is open, so neither click asked to delete anything.
        Assert.Null(Mensagem())
        Achar(Of Button)(f, "btnGravar").PerformClick()

        Dim nova = Linha(gf, "Alergias")
        ' Saúde is a new section, so it comes after the four existing ones with Ordem 5, and its
        ' only question gets Ordem 1.
        Assert.Equal("Saúde|Alergias", Linhas(gf).Last())
        Assert.Equal("Nenhuma,Marisco", nova.SubItems(3).Text)
        Assert.IsAssignableFrom(Of Button)(ControloNaCelula(nova, 6))
        Dim seccao = ConfigDadosExtraPreInscricao.Get(2026).Seccoes.Single(Function(s) s.Seccao = "Saúde")
        Assert.Equal(5, seccao.Ordem)
        Assert.Equal(1, seccao.Perguntas.Single().Ordem)

        ' Reiniciar2 closes the windows but keeps the data, so the list that Separador opens next
        ' must come from storage.
        Reiniciar2()
        Assert.Equal("Saúde|Alergias", Linhas(Separador()).Last())
    End Sub

    <Fact>
    Public Sub NumQuestionarioSemSeccoesAcrescentarJuntaCadaPerguntaASuaSeccao()
        ' A saved questionnaire with no sections takes the place of the defaults, so the list
        ' starts empty and sections are made as questions name them.
        ConfigDadosExtraPreInscricao.Save(2026, New Questionario With {.UID = "vazio", .AnoLetivo = 2026})
        Dim gf = Separador()
        For Each sp In {"Aluno|Peso", "Saúde|Alergias", "Aluno|Altura"}
            gf.btnAdicionarPergunta.PerformClick()
            Dim f = Aberto(Of JInserirEditarPergunta)()
            f.cbxSeccao.Text = sp.Split("|"c)(0)
            f.txtPergunta.Text = sp.Split("|"c)(1)
            Achar(Of Button)(f, "btnGravar").PerformClick()
        Next
        ' Altura joins Peso in Aluno even though Saúde was added between them, and the sections
        ' get Ordem 1 and 2 in the order they were created.
        Assert.Equal({"Aluno|Peso", "Aluno|Altura", "Saúde|Alergias"}, Linhas(gf))
        Assert.Equal({1, 2}, ConfigDadosExtraPreInscricao.Get(2026).Seccoes.Select(Function(s) s.Ordem))
    End Sub

    ''' <summary>Closes the windows but keeps the data, as quitting the program does.</summary>
    Private Shared Sub Reiniciar2()
        ' Unlike Reiniciar, the windows are not disposed, and the data folder and settings are
        ' left as they are.
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub UmaPerguntaSemSeccaoNemTextoNaoSeGrava()
        Dim gf = Separador()
        gf.btnAdicionarPergunta.PerformClick()
        ' Saving with both fields empty shows one message naming both, and nothing is added to the
        ' list or to storage.
        Achar(Of Button)(Aberto(Of JInserirEditarPergunta)(), "btnGravar").PerformClick()
        Assert.Contains("-O campo secção esta vazio", Mensagem())
        Assert.Contains("-O campo pergunta esta vazio", Mensagem())
        Assert.Equal(17, Linhas(gf).Count)
        Assert.Equal(17, ConfigDadosExtraPreInscricao.Get(2026).Seccoes.Sum(Function(s) s.Perguntas.Count))
    End Sub

    <Fact>
    Public Sub EditarComDuploCliqueMantemOLugarOuPassaParaOFimDaSeccaoEscolhida()
        AcrescentaProfissaoDaMae()
        Dim gf = Separador()
        Selecionar(gf, "Profissão da mãe")
        ' Code cannot make a double click, so OnDoubleClick is invoked on the list with the row
        ' already selected.
        Invocar(gf.lvConfig, "OnDoubleClick", EventArgs.Empty)
        Dim f = Aberto(Of JInserirEditarPergunta)()
        Assert.Equal("Mãe", f.cbxSeccao.Text)
        f.txtPergunta.Text = "Profissão"
        Achar(Of Button)(f, "btnGravar").PerformClick()
        ' With 18 rows, keeping the section keeps the question at index 15 and its Ordem at 3.
        Assert.Equal("Mãe|Profissão", Linhas(gf)(15))
        Assert.Equal(3, Guardada("Profissão").Ordem)

        Selecionar(gf, "Profissão")
        Invocar(gf.lvConfig, "OnDoubleClick", EventArgs.Empty)
        f = Aberto(Of JInserirEditarPergunta)()
        ' A different section moves the question to the end of that section; Pai is the last
        ' section, so the row becomes the last one in the list.
        f.cbxSeccao.Text = "Pai"
        Achar(Of Button)(f, "btnGravar").PerformClick()
        Assert.Equal("Pai|Profissão", Linhas(gf).Last())
        Assert.Equal("Pai", ConfigDadosExtraPreInscricao.Get(2026).Seccoes.Single(Function(s) s.Perguntas.Any(Function(p) p.Pergunta = "Profissão")).Seccao)
    End Sub

    <Fact>
    Public Sub AsCaixasAtivaEObrigatoriaGuardamSe()
        Dim gf = Separador()
        ' Each tick is saved at once, with no save button, as the assertions on storage show.
        CType(ControloNaCelula(Linha(gf, "Morada"), 4), CheckBox).Checked = False
        CType(ControloNaCelula(Linha(gf, "Morada"), 5), CheckBox).Checked = True
        Assert.False(Guardada("Morada").Ativa)
        Assert.True(Guardada("Morada").RespostaObrigatoria)
    End Sub

    <Fact>
    Public Sub ApagarUmaPerguntaSoDepoisDoSim()
        AcrescentaProfissaoDaMae()
        Dim gf = Separador()
        Dim apagar = ControloNaCelula(Linha(gf, "Profissão da mãe"), 6)
        ' The delete button is a hosted control, so its OnClick is invoked directly; after "Não"
        ' all 18 rows remain.
        Invocar(apagar, "OnClick", EventArgs.Empty)
        Responder("Não")
        Assert.Equal(18, Linhas(gf).Count)
        Invocar(apagar, "OnClick", EventArgs.Empty)
        Responder("Sim")
        Assert.DoesNotContain("Mãe|Profissão da mãe", Linhas(gf))
        Assert.Equal(17, ConfigDadosExtraPreInscricao.Get(2026).Seccoes.Sum(Function(s) s.Perguntas.Count))
    End Sub

    <Fact>
    Public Sub ArrastarUmaPerguntaParaOutraDaSuaSeccaoReordenaEGuarda()
        Dim gf = Separador()
        ' DropItem takes the dragged row and then the target row: Morada, sixth in Aluno after
        ' Residência, takes the third place that Data de nascimento held, and the rows between
        ' them move down one.
        Invocar(gf.lvConfig, "DropItem", Linha(gf, "Morada"), Linha(gf, "Data de nascimento"))
        Dim esperada = {"Nome completo", "N.º de identificação fiscal", "Morada", "Data de nascimento", "Naturalidade", "Residência", "Código postal", "Ano de escolaridade"}
        Assert.Equal(esperada, Linhas(gf).Take(8).Select(Function(l) l.Split("|"c)(1)))
        Dim aluno = ConfigDadosExtraPreInscricao.Get(2026).Seccoes.Single(Function(s) s.Seccao = "Aluno")
        Assert.Equal(esperada, aluno.Perguntas.OrderBy(Function(p) p.Ordem).Select(Function(p) p.Pergunta))

        ' A row of another section is no target.
        Invocar(gf.lvConfig, "DropItem", Linha(gf, "Nome do pai"), Linha(gf, "Nome completo"))
        ' Dropping Nome do pai on an Aluno row changes nothing, so Nome completo stays first.
        Assert.Equal("Aluno|Nome completo", Linhas(gf).First())
    End Sub

    <Fact>
    Public Sub OMenuDeContextoSobeEDescePerguntasESeccoes()
        Dim gf = Separador()
        Selecionar(gf, "Morada")
        ' Morada moves up past Residência, and Nome completo then moves down past N.º de
        ' identificação fiscal, both within Aluno.
        gf.miSubirLegenda.PerformClick()
        Selecionar(gf, "Nome completo")
        gf.miDescerLegenda.PerformClick()
        Assert.Equal({"N.º de identificação fiscal", "Nome completo", "Data de nascimento", "Naturalidade", "Morada", "Residência"},
                     Linhas(gf).Take(6).Select(Function(l) l.Split("|"c)(1)))
        Selecionar(gf, "Nome da mãe")
        ' The section commands move the whole section of the selected row: Aluno, EE, Mãe, Pai
        ' becomes Aluno, EE, Pai, Mãe, then EE, Aluno, Pai, Mãe.
        gf.miDescerSeccao.PerformClick()
        Selecionar(gf, "Nome do encarregado de educação")
        gf.miSubirSeccao.PerformClick()
        Assert.Equal({"Encarregado de educação", "Aluno", "Pai", "Mãe"}, Linhas(gf).Select(Function(l) l.Split("|"c)(0)).Distinct())
        Assert.Equal({"Encarregado de educação", "Aluno", "Pai", "Mãe"},
                     ConfigDadosExtraPreInscricao.Get(2026).Seccoes.OrderBy(Function(s) s.Ordem).Select(Function(s) s.Seccao))
    End Sub

    <Fact>
    Public Sub NasPontasNadaSobeNemDesce()
        Dim gf = Separador()
        Dim antes = Linhas(gf)
        ' The first question of the first section and the last question of the last section are
        ' reselected before each command, and none of the four commands changes the list.
        Selecionar(gf, "Nome completo")
        gf.miSubirLegenda.PerformClick()
        Selecionar(gf, "Nome completo")
        gf.miSubirSeccao.PerformClick()
        Selecionar(gf, "Telefone do pai")
        gf.miDescerLegenda.PerformClick()
        Selecionar(gf, "Telefone do pai")
        gf.miDescerSeccao.PerformClick()
        Assert.Equal(antes, Linhas(gf))
    End Sub

    <Fact>
    Public Sub DestinatariosDeEmailAcrescentamSeApagamSeEGuardamSeSemCamposVazios()
        ' PopulateForm loads the stored recipients before the window is shown.
        Dim f As New JConfigEmailCandidaturas
        f.PopulateForm()
        f.Show()
        ' A blank new row makes saving refuse with "Existem campo vazios", and nothing is stored.
        Achar(Of Button)(f, "btnAdicionar").PerformClick()
        Achar(Of Button)(f, "btnGravar").PerformClick()
        Assert.Equal("Existem campo vazios", Mensagem())
        Responder("OK")
        Assert.Empty(ConfigEmailsService.Get())
        ' The cells are found through the designer's column indexes, since columns can be
        ' reordered.
        Grelha(f).Rows(0).Cells(f.DGCNome.Index).Value = "Secretaria"
        Grelha(f).Rows(0).Cells(f.DGCEmail.Index).Value = "secretaria@escola.pt"
        Achar(Of Button)(f, "btnGravar").PerformClick()
        Assert.Equal("secretaria@escola.pt", ConfigEmailsService.Get().Single().Email)

        ' A new form reloads from storage, so row 0 is the recipient just saved; deleting it asks
        ' for confirmation, and saving then leaves the store empty.
        f = New JConfigEmailCandidaturas
        f.PopulateForm()
        f.Show()
        ClicarCelula(Grelha(f), f.DGCApagar.Index, 0)
        Responder("Sim")
        Achar(Of Button)(f, "btnGravar").PerformClick()
        Assert.Empty(ConfigEmailsService.Get())
    End Sub

    <Fact>
    Public Sub DocumentosAcrescentamSeApagamSeEGuardamSeSemCamposVazios()
        Dim f As New JConfigDocumentosCandidaturas
        f.PopulateForm()
        f.Show()
        Achar(Of Button)(f, "btnAdicionar").PerformClick()
        Achar(Of Button)(f, "btnGravar").PerformClick()
        Assert.Equal("Existem campo vazios", Mensagem())
        Responder("OK")
        ' Documents are saved as plain strings in the grid's row order.
        Grelha(f).Rows(0).Cells(f.DGCDocumento.Index).Value = "Cartão de cidadão"
        Achar(Of Button)(f, "btnAdicionar").PerformClick()
        Grelha(f).Rows(1).Cells(f.DGCDocumento.Index).Value = "Boletim de vacinas"
        Achar(Of Button)(f, "btnGravar").PerformClick()
        Assert.Equal({"Cartão de cidadão", "Boletim de vacinas"}, ConfigDocumentosService.Get())

        f = New JConfigDocumentosCandidaturas
        f.PopulateForm()
        f.Show()
        ' Deleting row 0 removes Cartão de cidadão and keeps Boletim de vacinas.
        ClicarCelula(Grelha(f), f.DGCApagar.Index, 0)
        Responder("Sim")
        Achar(Of Button)(f, "btnGravar").PerformClick()
        Assert.Equal({"Boletim de vacinas"}, ConfigDocumentosService.Get())
    End Sub
End Class
