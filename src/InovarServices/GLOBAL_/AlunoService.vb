Imports InovarServices.Candidaturas.Models

Namespace Global.InovarServices.GLOBAL_

    ''' <summary>The pupils' records of the schools (file Alunos.json).</summary>
    Public Class AlunoService

        ''' <summary>
        ''' File name shared by Ler and Gravar, handed to LerLista and GravarFicheiro.
        ''' </summary>
        Friend Const FICHEIRO As String = "Alunos.json"

        ''' <summary>The next free process number of that school: the highest + 1, or 1.</summary>
        Public Function DaNumeroProcessoDisponivel(idEscola As Integer) As Integer
            ' Reads the whole file on each call and hands the list to the shared overload; calling
            ' this and then VerificaProcessoExiste reads the file twice.
            Return DaNumeroProcessoDisponivel(Ler(), idEscola)
        End Function

        Public Function VerificaProcessoExiste(n As Integer, idEscola As Integer) As Boolean
            Return VerificaProcessoExiste(Ler(), n, idEscola)
        End Function

        ''' <summary>
        ''' Process numbers are counted per school: if school 3 holds 4 and 9, the result is 9 + 1 =
        ''' 10, and gaps such as 5 to 8 are not reused; a school with no pupils gets
        ''' DefaultIfEmpty's 0, so 1.
        ''' </summary>
        Friend Shared Function DaNumeroProcessoDisponivel(alunos As List(Of FichaAluno), idEscola As Integer) As Integer
            Return alunos.Where(Function(a) a.IdEscola = idEscola).Select(Function(a) a.Processo).DefaultIfEmpty(0).Max() + 1
        End Function

        ''' <summary>
        ''' True only when this school already holds number n; the same number in another school
        ''' does not count.
        ''' </summary>
        Friend Shared Function VerificaProcessoExiste(alunos As List(Of FichaAluno), n As Integer, idEscola As Integer) As Boolean
            Return alunos.Any(Function(a) a.IdEscola = idEscola AndAlso a.Processo = n)
        End Function

        Friend Shared Function Ler() As List(Of FichaAluno)
            Return LerLista(Of FichaAluno)(FICHEIRO)
        End Function

        ''' <summary>
        ''' Pairs with Ler for a read, change and write cycle, passing the whole list to
        ''' GravarFicheiro.
        ''' </summary>
        Friend Shared Sub Gravar(alunos As List(Of FichaAluno))
            GravarFicheiro(FICHEIRO, alunos)
        End Sub

    End Class

    ''' <summary>A pupil's record in a school.</summary>
    Friend Class FichaAluno
        ''' <summary>
        ''' IdEscola together with Processo is what the two checks above compare.
        ''' </summary>
        Public Property IdAluno As Integer
        Public Property IdEscola As Integer
        Public Property Processo As Integer
        Public Property Nome As String
        Public Property NIF As String
        Public Property DataNascimento As String
        Public Property Naturalidade As NaturalidadeResidencia
        Public Property Residencia As NaturalidadeResidencia
        Public Property Morada As String
        Public Property CodigoPostal4 As String
        Public Property CodigoPostal3 As String
        Public Property Localidade As String
        Public Property AnoEscolaridade As String
        ''' <summary>Who the guardian is: Mãe, Pai or Outro.</summary>
        Public Property EncarregadoParentesco As String
        Public Property EncarregadoNome As String
        Public Property EncarregadoNIF As String
        Public Property EncarregadoTelefone As String
        Public Property EncarregadoEmail As String
        Public Property MaeNome As String
        Public Property MaeTelefone As String
        Public Property PaiNome As String
        Public Property PaiTelefone As String
    End Class

    ''' <summary>Who did what, when and from where (file Registos.json).</summary>
    Friend Class RegistoAcao
        Public Property Data As Date
        Public Property Utilizador As String
        Public Property IdUtilizador As Integer
        Public Property IP As String
        Public Property Menu As String
        Public Property Acao As String
        Public Property IdEscola As Integer
        Public Property IdAluno As Integer

        Friend Const FICHEIRO As String = "Registos.json"

        ''' <summary>
        ''' Reads every stored record, appends one and writes the whole list back, so each call
        ''' reads and writes the full file.
        ''' </summary>
        Friend Shared Sub Acrescentar(registo As RegistoAcao)
            Dim registos = LerLista(Of RegistoAcao)(FICHEIRO)
            registos.Add(registo)
            GravarFicheiro(FICHEIRO, registos)
        End Sub
    End Class

End Namespace
