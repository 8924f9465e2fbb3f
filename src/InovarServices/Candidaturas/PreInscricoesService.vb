Imports InovarServices.Candidaturas.Models
Imports InovarServices.DALDTOs
Imports InovarServices.GLOBAL_

Namespace Global.InovarServices.Candidaturas

    ''' <summary>The applications received (file Candidaturas.json).</summary>
    Public NotInheritable Class PreInscricoesService

        Private Const FICHEIRO As String = "Candidaturas.json"

        ' Built-in questions whose answers make the pupil's record (see Recursos\QuestionarioBase.json).
        Private Const UID_NIF As String = "df1fdef6-c871-443d-9dc9-c85c7d3f5679"
        Private Const UID_DATA_NASCIMENTO As String = "39e0314b-bd73-45e9-94db-f85c73e4f953"
        Private Const UID_MORADA As String = "6482353a-9ae3-4083-8718-c6a28774b8f8"
        Private Const UID_CODIGO_POSTAL As String = "9b916bc2-3097-4916-b6ce-f299aed137dd"
        Private Const UID_EE As String = "e46f3d54-4b90-4063-b321-336e4031ec60"
        Private Const UID_EE_NOME As String = "a3ec722c-ebdb-496f-8e32-de80444f67ec"
        Private Const UID_EE_NIF As String = "f9a19284-91d6-400a-a0d0-4d13e2151b93"
        Private Const UID_EE_TELEFONE As String = "9fe47603-6c42-4dab-b2fa-d8c63358c7fb"
        Private Const UID_EE_EMAIL As String = "6211c274-9085-4b36-8dce-318767638912"
        Private Const UID_MAE_NOME As String = "c55764df-5f22-4098-98dc-53a51078f89e"
        Private Const UID_MAE_TELEFONE As String = "5df131a2-e9ff-4c20-9244-64af853f5f25"
        Private Const UID_PAI_NOME As String = "fef5161a-1bfe-4242-afca-bde6b405c1a8"
        Private Const UID_PAI_TELEFONE As String = "ded2daf0-3066-4e26-ae71-656319ca6b6d"

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The applications of that school year: those of that year and those that answered the
        ''' questionnaire saved for it, by application number.
        ''' </summary>
        Public Shared Function GetAll(ano As Integer) As List(Of Candidatura)
            Dim q = ConfigDadosExtraPreInscricao.LerGravado(ano)
            Dim uid = If(q Is Nothing, Nothing, q.UID)
            Return Ler().Where(Function(c) c.AnoLetivo = ano OrElse
                                   (uid IsNot Nothing AndAlso c.Questionario IsNot Nothing AndAlso c.Questionario.GUIDQuestionario = uid)) _
                        .OrderBy(Function(c) c.NumeroDeInscricao).ToList()
        End Function

        ''' <summary>Saves a new application (given an ID) or replaces the stored one with its ID.</summary>
        Public Shared Sub Save(c As Candidatura)
            Dim todas = Ler()
            Guardar(todas, c)
            Gravar(todas)
        End Sub

        ''' <summary>The next application number of that school year: the highest + 1, or 1.</summary>
        Public Shared Function GetNextNumeroByAno(ano As Integer) As Integer
            Return Ler().Where(Function(c) c.AnoLetivo = ano).Select(Function(c) c.NumeroDeInscricao).DefaultIfEmpty(0).Max() + 1
        End Function

        ''' <summary>The session school's pupil with that tax number, or Nothing.</summary>
        Public Shared Function GetAlunoComNIF(nif As String) As AlunoComNIFDTO
            Dim n = If(nif, "").Trim
            If n = "" Then Return Nothing
            Dim idEscola = ApplicationHelper.GetFromApplication().Escola.ID
            Dim aluno = AlunoService.Ler().FirstOrDefault(Function(a) a.IdEscola = idEscola AndAlso If(a.NIF, "").Trim = n)
            If aluno Is Nothing Then Return Nothing
            Return New AlunoComNIFDTO With {.IdAluno = aluno.IdAluno, .Processo = aluno.Processo, .Nome = aluno.Nome}
        End Function

        ''' <summary>
        ''' Makes the pupil's record in the session's school from the application: a new record when
        ''' idAluno is 0, with process number numeroProcesso when podeEditarNumero and it is above 0,
        ''' else the next free one; or, when idAluno &gt; 0, that pupil's record updated with the
        ''' application's answers (answers left empty keep what the record had). Records who did it
        ''' in Registos.json. Throws when the process number is taken or the pupil is not found.
        ''' </summary>
        Public Shared Sub ConverterParaIdent(idAluno As Integer, c As Candidatura, username As String, ip As String, menuGuid As String, userId As Integer, podeEditarNumero As Boolean, numeroProcesso As Integer)
            Dim idEscola = ApplicationHelper.GetFromApplication().Escola.ID
            Dim alunos = AlunoService.Ler()
            Dim aluno As FichaAluno
            Dim acao As String

            If idAluno > 0 Then
                aluno = alunos.FirstOrDefault(Function(a) a.IdAluno = idAluno)
                If aluno Is Nothing Then Throw New Exception(String.Format("O aluno com o identificador {0} não existe.", idAluno))
                acao = "Atualizou a ficha do aluno n.º {0} com a candidatura n.º {1} de {2}."
            Else
                Dim processo As Integer
                If podeEditarNumero AndAlso numeroProcesso > 0 Then
                    If AlunoService.VerificaProcessoExiste(alunos, numeroProcesso, idEscola) Then
                        Throw New Exception(String.Format("O número de processo {0} já existe.", numeroProcesso))
                    End If
                    processo = numeroProcesso
                Else
                    processo = AlunoService.DaNumeroProcessoDisponivel(alunos, idEscola)
                End If
                aluno = New FichaAluno With {
                    .IdAluno = alunos.Select(Function(a) a.IdAluno).DefaultIfEmpty(0).Max() + 1,
                    .IdEscola = idEscola,
                    .Processo = processo
                }
                alunos.Add(aluno)
                acao = "Criou a ficha do aluno n.º {0} a partir da candidatura n.º {1} de {2}."
            End If

            PreencheFicha(aluno, c)
            AlunoService.Gravar(alunos)

            RegistoAcao.Acrescentar(New RegistoAcao With {
                .Data = Now,
                .Utilizador = username,
                .IdUtilizador = userId,
                .IP = ip,
                .Menu = menuGuid,
                .Acao = String.Format(acao, aluno.Processo, c.NumeroDeInscricao, c.GetAnoLetivo()),
                .IdEscola = aluno.IdEscola,
                .IdAluno = aluno.IdAluno
            })
        End Sub

        ''' <summary>
        ''' Support fix: each application takes the school year of the saved questionnaire it
        ''' answered (unchanged when that questionnaire is not saved); then the applications of each
        ''' year involved are numbered again 1..n by date. The list's applications are saved.
        ''' </summary>
        Public Shared Sub UpdateAnoAndNumber(candidaturas As List(Of Candidatura))
            Dim anos = ConfigDadosExtraPreInscricao.AnosDosGravados()
            For Each c In candidaturas
                Dim ano As Integer
                If c.Questionario IsNot Nothing AndAlso c.Questionario.GUIDQuestionario IsNot Nothing AndAlso
                   anos.TryGetValue(c.Questionario.GUIDQuestionario, ano) Then
                    c.AnoLetivo = ano
                End If
            Next

            Dim todas = Ler()
            For Each c In candidaturas
                Guardar(todas, c)
            Next

            For Each ano In candidaturas.Select(Function(c) c.AnoLetivo).Distinct().ToList()
                Dim numero = 1
                For Each c In todas.Where(Function(x) x.AnoLetivo = ano).OrderBy(Function(x) x.Data).ThenBy(Function(x) x.NumeroDeInscricao).ToList()
                    c.NumeroDeInscricao = numero
                    numero += 1
                Next
            Next

            Gravar(todas)
        End Sub

        Private Shared Sub PreencheFicha(aluno As FichaAluno, c As Candidatura)
            Dim parentesco = c.GetResposta(UID_EE)
            Dim cp = CandidaturasHelper.GetDadosCodigoPostalFromString(c.GetResposta(UID_CODIGO_POSTAL))

            aluno.Nome = Valor(c.Nome, aluno.Nome)
            aluno.NIF = Valor(c.GetResposta(UID_NIF), aluno.NIF)
            aluno.DataNascimento = Valor(c.GetResposta(UID_DATA_NASCIMENTO), aluno.DataNascimento)
            aluno.Naturalidade = If(c.GetNaturalidadeFreguesia(), aluno.Naturalidade)
            aluno.Residencia = If(c.GetResidenciaFreguesia(), aluno.Residencia)
            aluno.Morada = Valor(c.GetResposta(UID_MORADA), aluno.Morada)
            aluno.CodigoPostal4 = Valor(cp.Item1, aluno.CodigoPostal4)
            aluno.CodigoPostal3 = Valor(cp.Item2, aluno.CodigoPostal3)
            aluno.Localidade = Valor(cp.Item3, aluno.Localidade)
            aluno.AnoEscolaridade = Valor(c.GetAnoEscolar(), aluno.AnoEscolaridade)
            aluno.MaeNome = Valor(c.GetResposta(UID_MAE_NOME), aluno.MaeNome)
            aluno.MaeTelefone = Valor(c.GetResposta(UID_MAE_TELEFONE), aluno.MaeTelefone)
            aluno.PaiNome = Valor(c.GetResposta(UID_PAI_NOME), aluno.PaiNome)
            aluno.PaiTelefone = Valor(c.GetResposta(UID_PAI_TELEFONE), aluno.PaiTelefone)

            ' When the guardian is the mother or the father, the guardian's own questions are
            ' hidden on the form: the name and phone are those of that parent.
            Dim eeNome = c.GetResposta(UID_EE_NOME)
            Dim eeTelefone = c.GetResposta(UID_EE_TELEFONE)
            If parentesco = "Mãe" Then
                eeNome = c.GetResposta(UID_MAE_NOME)
                eeTelefone = c.GetResposta(UID_MAE_TELEFONE)
            ElseIf parentesco = "Pai" Then
                eeNome = c.GetResposta(UID_PAI_NOME)
                eeTelefone = c.GetResposta(UID_PAI_TELEFONE)
            End If
            aluno.EncarregadoParentesco = Valor(parentesco, aluno.EncarregadoParentesco)
            aluno.EncarregadoNome = Valor(eeNome, aluno.EncarregadoNome)
            aluno.EncarregadoNIF = Valor(c.GetResposta(UID_EE_NIF), aluno.EncarregadoNIF)
            aluno.EncarregadoTelefone = Valor(eeTelefone, aluno.EncarregadoTelefone)
            aluno.EncarregadoEmail = Valor(c.GetResposta(UID_EE_EMAIL), aluno.EncarregadoEmail)
        End Sub

        ''' <summary>The answer, or what the record had when the answer is empty.</summary>
        Private Shared Function Valor(resposta As String, atual As String) As String
            Return If(String.IsNullOrWhiteSpace(resposta), atual, resposta)
        End Function

        Private Shared Sub Guardar(todas As List(Of Candidatura), c As Candidatura)
            If String.IsNullOrEmpty(c.ID) Then
                c.ID = Guid.NewGuid.ToString
                todas.Add(c)
                Return
            End If
            Dim i = todas.FindIndex(Function(x) x.ID = c.ID)
            If i >= 0 Then todas(i) = c Else todas.Add(c)
        End Sub

        Private Shared Function Ler() As List(Of Candidatura)
            Return LerLista(Of Candidatura)(FICHEIRO)
        End Function

        Private Shared Sub Gravar(todas As List(Of Candidatura))
            GravarFicheiro(FICHEIRO, todas)
        End Sub

    End Class

End Namespace
