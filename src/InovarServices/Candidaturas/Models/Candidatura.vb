Imports Newtonsoft.Json

Namespace Global.InovarServices.Candidaturas.Models

    ''' <summary>An application received: the answers to a year's questionnaire and its handling.</summary>
    Public Class Candidatura

        ''' <summary>The built-in question of the pupil's name.</summary>
        Public Const UID_NOME As String = "2e75d71b-1d05-415c-9d17-57e2c743face"
        ''' <summary>The built-in question of the pupil's birthplace (district, municipality, parish).</summary>
        Public Const UID_NATURALIDADE As String = "854283ff-9b41-421a-bc8d-d5bca30a977d"
        ''' <summary>The built-in question of the pupil's residence (district, municipality, parish).</summary>
        Public Const UID_RESIDENCIA As String = "80aed2e9-eafc-49b5-852d-4b4e0d451711"
        Private Const UID_ANO_ESCOLAR As String = "e7dee2e8-a1d7-4a5d-9665-6d02e3b41f61"

        ''' <summary>The identity in storage, given on the first save.</summary>
        Public Property ID As String
        Public Property Data As Date
        Public Property NumeroDeInscricao As Integer
        ''' <summary>The first calendar year of the school year: 2026 is 2026/2027.</summary>
        Public Property AnoLetivo As Integer
        Public Property Observacoes As String
        ''' <summary>Whether the pupil's record was already made from this application.</summary>
        Public Property NaIdentificacao As Boolean
        Public Property Questionario As RespostasCandidatura
        Public Property DocumentosAparesentados As New List(Of String)

        ''' <summary>The pupil's name: the answer to the built-in name question.</summary>
        <JsonIgnore>
        Public ReadOnly Property Nome As String
            Get
                Return GetResposta(UID_NOME)
            End Get
        End Property

        ''' <summary>The school year as text: 2026 gives "2026/2027".</summary>
        Public Function GetAnoLetivo() As String
            Return String.Format("{0}/{1}", AnoLetivo, AnoLetivo + 1)
        End Function

        ''' <summary>The school year applied for, e.g. "5.º ano".</summary>
        Public Function GetAnoEscolar() As String
            Return GetResposta(UID_ANO_ESCOLAR)
        End Function

        ''' <summary>The place answered to that question, or Nothing when there is none.</summary>
        Public Function GetDistritoConcelhoFreguesia(uid As String) As NaturalidadeResidencia
            Return NaturalidadeResidencia.Deserialize(GetResposta(uid))
        End Function

        Public Function GetResidenciaFreguesia() As NaturalidadeResidencia
            Return GetDistritoConcelhoFreguesia(UID_RESIDENCIA)
        End Function

        Public Function GetNaturalidadeFreguesia() As NaturalidadeResidencia
            Return GetDistritoConcelhoFreguesia(UID_NATURALIDADE)
        End Function

        ''' <summary>Whether the school year applied for is a vocational course.</summary>
        Public Function IsAnoEscolarEnsinoProfissional() As Boolean
            Return GetAnoEscolar().IndexOf("profissional", StringComparison.OrdinalIgnoreCase) >= 0
        End Function

        ''' <summary>The answer to that question, "" when not answered.</summary>
        Friend Function GetResposta(uid As String) As String
            Return If(Questionario?.Respostas.Try(uid, ""), "")
        End Function

    End Class

End Namespace
