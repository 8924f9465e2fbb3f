Imports System.Windows.Forms
Imports InovarServices.Candidaturas
Imports InovarServices.Candidaturas.Models

''' <summary>The preview of the questionnaire: answering and submitting an application.</summary>
Public Class ResponderTests
    ''' <summary>
    ''' UIDs of default questions, matched against IdPergunta: the tax number, school year, guardian
    ''' and postal-code questions.
    ''' </summary>
    Private Const NIF As String = "df1fdef6-c871-443d-9dc9-c85c7d3f5679"
    Private Const ANO As String = "e7dee2e8-a1d7-4a5d-9665-6d02e3b41f61"
    Private Const EE As String = "e46f3d54-4b90-4063-b321-336e4031ec60"
    Private Const UID_CP As String = "9b916bc2-3097-4916-b6ce-f299aed137dd"

    Public Sub New()
        Reiniciar()
    End Sub

    ''' <summary>
    ''' The preview button on the questionnaire tab opens JResponder for the current questionnaire.
    ''' </summary>
    Private Shared Function PreVisualizar() As JResponder
        Menu(AbrirJanelaPrincipal()).GestaoFormularioDeCandidatura1.btnPreview.PerformClick()
        Return Aberto(Of JResponder)()
    End Function

    ''' <summary>The answer control of that question.</summary>
    Private Shared Function Pergunta(Of T)(f As JResponder, uid As String) As T
        ' Answer controls sit two levels below pnlWrap, inside one container per section; Single
        ' fails if the UID is missing or repeated.
        Return f.pnlWrap.Controls.Cast(Of Control).SelectMany(Function(gb) gb.Controls.Cast(Of Control)) _
            .OfType(Of EuRespondoPerguntas).OfType(Of T).Single(Function(c) CType(c, EuRespondoPerguntas).IdPergunta = uid)
    End Function

    ''' <summary>Answers the mandatory questions, with that tax number.</summary>
    Private Shared Sub Preenche(f As JResponder, nif As String)
        ' These four answers fill every question that the default questionnaire marks as
        ' mandatory; "Mãe" as guardian means the guardian's own questions go unanswered.
        Pergunta(Of CustomControlCaixaDeTexto)(f, Candidatura.UID_NOME).txtValor.Text = "Ana Silva"
        Pergunta(Of CustomControlCaixaDeTexto)(f, ResponderTests.NIF).txtValor.Text = nif
        Pergunta(Of CustomControlComboBox)(f, ANO).cbxValor.SelectedItem = "5.º ano"
        Pergunta(Of CustomControlComboBox)(f, EE).cbxValor.SelectedItem = "Mãe"
    End Sub

    <Fact>
    Public Sub SubmeterGuardaACandidaturaComONumeroSeguinteDoAnoEAvisa()
        ' Application number 4 already exists for 2026, so the new one must get 5; an empty
        ' answers dictionary is enough to store it.
        PreInscricoesService.Save(New Candidatura With {.AnoLetivo = 2026, .NumeroDeInscricao = 4, .Data = Now,
                                  .Questionario = New RespostasCandidatura With {.Respostas = New Dictionary(Of String, String)}})
        Dim f = PreVisualizar()
        Dim resumo As String = Nothing
        ' Respondeu hands over the summary text, which the handler keeps for the checks below.
        AddHandler f.Respondeu, Sub(texto, profissional) resumo = texto
        Preenche(f, "123456789")
        f.btnGravar.PerformClick()

        Assert.Equal("A sua candidatura foi efetuada com sucesso", Mensagem())
        Assert.Null(Aberto(Of JResponder)())
        Dim c = PreInscricoesService.GetAll(2026).Single(Function(x) x.NumeroDeInscricao = 5)
        Assert.Equal("Ana Silva", c.Nome)
        Assert.Equal("5.º ano", c.GetAnoEscolar())
        Assert.Equal(ConfigDadosExtraPreInscricao.Get(2026).UID, c.Questionario.GUIDQuestionario)
        Assert.Contains("<STRONG>Nome completo : </STRONG>  Ana Silva", resumo)
        ' The guardian is the mother: her section answers for the guardian's.
        Assert.DoesNotContain("Nome do encarregado de educação", resumo)
    End Sub

    <Fact>
    Public Sub FaltandoRespostasObrigatoriasNadaSeGuardaEDizSeQuais()
        Dim f = PreVisualizar()
        ' With nothing answered, each missing question is named as "section - question", and
        ' storage stays empty.
        f.btnGravar.PerformClick()
        Dim m = Mensagem()
        Assert.StartsWith("Falta preencher campos de preenchimento obrigatórios.", m)
        Assert.Contains("Aluno - Nome completo", m)
        Assert.Contains("Aluno - Ano de escolaridade", m)
        Assert.Contains("Encarregado de educação - Encarregado de educação", m)
        Assert.Empty(PreInscricoesService.GetAll(2026))

        Responder("OK")
        ' A required place with no district, municipality or parish selected is missing too.
        Dim q = ConfigDadosExtraPreInscricao.Get(2026)
        ' Naturalidade is made mandatory in storage, and the preview reads the change when it is
        ' opened again.
        q.Seccoes.SelectMany(Function(s) s.Perguntas).Single(Function(p) p.UID = Candidatura.UID_NATURALIDADE).RespostaObrigatoria = True
        ConfigDadosExtraPreInscricao.Save(2026, q)
        f = PreVisualizar()
        Preenche(f, "123456789")
        ' SelectedIndex -1 leaves no district selected, so the place question counts as unanswered
        ' and the expected message ends at "Aluno - ".
        Pergunta(Of CustomControlDistritoConcelhoFreguesia)(f, Candidatura.UID_NATURALIDADE).cbxDistrito.SelectedIndex = -1
        f.btnGravar.PerformClick()
        Assert.Equal("Falta preencher campos de preenchimento obrigatórios." & vbCrLf & "Aluno - ", Mensagem())
        Assert.Empty(PreInscricoesService.GetAll(2026))
    End Sub

    <Fact>
    Public Sub UmNIFInvalidoNaoSeGuardaEONumericoSoAceitaAlgarismos()
        Dim f = PreVisualizar()
        Preenche(f, "123456780")
        Dim nif = Pergunta(Of CustomControlCaixaDeTexto)(f, ResponderTests.NIF).txtValor
        ' The numeric box refuses the letter and keeps its previous text.
        nif.Text = "12a"
        Assert.Equal("123456780", nif.Text)
        ' 123456780 is answered but fails the check digit, so the message is about invalid values,
        ' not missing ones.
        f.btnGravar.PerformClick()
        Assert.StartsWith("Os campos seguinte foram preenchidos com valores inválidos.", Mensagem())
        Assert.Contains("Aluno - N.º de identificação fiscal", Mensagem())
        Assert.Empty(PreInscricoesService.GetAll(2026))
    End Sub

    <Fact>
    Public Sub OControloDoNIFDaOUltimoAlgarismoEZeroQuandoDaDezOuOnze()
        Dim nif = Pergunta(Of CustomControlCaixaDeTexto)(PreVisualizar(), ResponderTests.NIF)
        ' Worked: for 100000070, 1×9 + 7×2 = 23, 23 mod 11 = 1 and 11 − 1 = 10, so the digit is 0;
        ' for 100000010, 9 + 2 = 11, the remainder is 0 and 11 − 0 = 11, so again 0. An empty
        ' string is the answer for a valid number, and the question text for an invalid one.
        For Each valido In {"123456789", "100000070", "100000010"}
            nif.txtValor.Text = valido
            Assert.Equal("", nif.PreenchimentoInvalido())
        Next
        For Each invalido In {"100000071", "12345678", ""}
            nif.txtValor.Text = invalido
            Assert.Equal("N.º de identificação fiscal", nif.PreenchimentoInvalido())
        Next
    End Sub

    <Fact>
    Public Sub OCodigoPostalPreencheASegundaParteEALocalidadeOuEInvalido()
        Dim f = PreVisualizar()
        Preenche(f, "123456789")
        Dim cp = Pergunta(Of CustomControlCodigoPostal)(f, UID_CP)
        ' The four-digit part alone fills the three-digit part and the locality, and GetResposta
        ' joins the three boxes as "4710-243 BRAGA".
        cp.txtCP4.Text = "4710"
        Assert.Equal("057", cp.txtCP3.Text)
        Assert.Equal("BRAGA", cp.txtLocalidade.Text)
        cp.txtCP3.Text = "243"
        Assert.Equal("4710-243 BRAGA", cp.GetResposta().Item2)

        ' An unknown prefix clears the locality, and saving names the postal code in the error
        ' message.
        cp.txtCP4.Text = "9999"
        Assert.Equal("", cp.txtLocalidade.Text)
        f.btnGravar.PerformClick()
        Assert.Contains("Aluno - Código postal", Mensagem())
        Assert.Empty(PreInscricoesService.GetAll(2026))
    End Sub

    <Fact>
    Public Sub OCodigoPostalGuardadoVoltaAoControloTalComoEra()
        Dim cp As New CustomControlCodigoPostal
        ' A stored answer splits back into the three boxes and joins again unchanged; an empty
        ' answer stays empty.
        cp.PopulateForm("Código postal", "4710-243 BRAGA", UID_CP, False, True)
        Assert.Equal({"4710", "243", "BRAGA"}, {cp.txtCP4.Text, cp.txtCP3.Text, cp.txtLocalidade.Text})
        Assert.Equal("4710-243 BRAGA", cp.GetResposta().Item2)
        cp = New CustomControlCodigoPostal
        cp.PopulateForm("Código postal", "", UID_CP, False, False)
        Assert.Equal("", cp.GetResposta().Item2)
    End Sub

    <Fact>
    Public Sub DistritoConcelhoEFreguesiaEnchemSeDeCimaParaBaixo()
        Dim naturalidade = Pergunta(Of CustomControlDistritoConcelhoFreguesia)(PreVisualizar(), Candidatura.UID_NATURALIDADE)
        ' Each list fills from the one above: nothing is listed until a district is chosen by its
        ' id (3), then a municipality by its id (303).
        Assert.Equal("Sem informação", naturalidade.cbxDistrito.Text)
        Assert.Equal(0, naturalidade.cbxConcelho.Items.Count)
        naturalidade.cbxDistrito.SelectedValue = 3
        Assert.Contains("Guimarães", Textos(naturalidade.cbxConcelho))
        naturalidade.cbxConcelho.SelectedValue = 303
        Assert.Contains("Gualtar", Textos(naturalidade.cbxFreguesia))
        Assert.DoesNotContain("Maximinos", Textos(naturalidade.cbxFreguesia))
        naturalidade.cbxFreguesia.SelectedIndex = Textos(naturalidade.cbxFreguesia).IndexOf("Gualtar")

        ' The answer is a serialized NaturalidadeResidencia carrying both the ids and the names
        ' shown.
        Dim n = NaturalidadeResidencia.Deserialize(naturalidade.GetResposta().Item2)
        Assert.Equal({"Braga", "Braga", "Gualtar"}, {n.Distrito, n.Concelho, n.Freguesia})
        Assert.Equal(303, n.IdConcelho)
    End Sub

    <Fact>
    Public Sub ONaturalidadeResidenciaGuardadoVoltaAoControloEOQueNaoEUmNaoMudaNada()
        Dim n = New NaturalidadeResidencia With {.IdDistrito = 3, .IdConcelho = 303, .IdFreguesia = 30304}
        Dim c As New CustomControlDistritoConcelhoFreguesia
        ' Only ids are stored, yet the answer read back carries the district's name too.
        c.PopulateForm("Residência", NaturalidadeResidencia.Serialize(n), Candidatura.UID_RESIDENCIA, False, True)
        Dim lido = NaturalidadeResidencia.Deserialize(c.GetResposta().Item2)
        Assert.Equal({3, 303, 30304}, {lido.IdDistrito, lido.IdConcelho, lido.IdFreguesia})
        Assert.Equal("Braga", lido.Distrito)

        ' Text that is not serialized deserializes to Nothing, and the control then shows "Sem
        ' informação".
        Assert.Null(NaturalidadeResidencia.Deserialize("Braga"))
        c = New CustomControlDistritoConcelhoFreguesia
        c.PopulateForm("Residência", "Braga", Candidatura.UID_RESIDENCIA, False, False)
        Assert.Equal("Sem informação", c.cbxDistrito.Text)
    End Sub

    <Fact>
    Public Sub MaeOuPaiComoEncarregadoEscondeORestoDaSeccaoDoEncarregado()
        Dim f = PreVisualizar()
        ' The guardian's name question, found by its UID; its parent is the section container.
        Dim nomeEE = CType(Pergunta(Of CustomControlCaixaDeTexto)(f, "a3ec722c-ebdb-496f-8e32-de80444f67ec"), Control)
        Dim seccao = nomeEE.Parent
        Dim altura = seccao.Height
        Pergunta(Of CustomControlComboBox)(f, EE).cbxValor.SelectedItem = "Pai"
        Assert.False(nomeEE.Visible)
        Assert.True(CType(Pergunta(Of CustomControlComboBox)(f, EE), Control).Visible)
        ' Choosing a parent hides the guardian section's other questions but not the selector, and
        ' the section shrinks by four times the name control's height; "Outro" restores both.
        Assert.Equal(altura - 4 * nomeEE.Height, seccao.Height)
        Pergunta(Of CustomControlComboBox)(f, EE).cbxValor.SelectedItem = "Outro"
        Assert.True(nomeEE.Visible)
        Assert.Equal(altura, seccao.Height)
    End Sub

    Private Shared Function Textos(c As ComboBox) As List(Of String)
        ' GetItemText gives the text shown for bound items, so the lists are compared by their
        ' visible names.
        Return c.Items.Cast(Of Object).Select(Function(i) c.GetItemText(i)).ToList()
    End Function
End Class
