Namespace Global.InovarServices.Candidaturas.Models

    ''' <summary>The application questionnaire of one school year.</summary>
    Public Class Questionario
        Public Property UID As String
        ''' <summary>The first calendar year of the school year: 2026 is 2026/2027.</summary>
        Public Property AnoLetivo As Integer
        Public Property Seccoes As New List(Of ConfiguracaoSeccoes)
    End Class

    Public Class ConfiguracaoSeccoes
        Public Property Seccao As String
        Public Property Ordem As Integer
        Public Property Perguntas As New List(Of ConfiguracaoPerguntas)
    End Class

    Public Class ConfiguracaoPerguntas
        Public Property UID As String
        Public Property Pergunta As String
        ''' <summary>The name of the section the question is in.</summary>
        Public Property Seccao As String
        Public Property Tipo As TipoReposta
        ''' <summary>The options of a single or multiple choice question; never Nothing.</summary>
        Public Property Opcoes As New List(Of String)
        Public Property Ordem As Integer
        Public Property Ativa As Boolean
        Public Property RespostaObrigatoria As Boolean
        ''' <summary>A built-in question: the program reads its answer.</summary>
        Public Property Inovar As Boolean
        Public Property MaxLength As Integer?
    End Class

End Namespace
