Namespace Global.InovarServices.GLOBAL_

    ''' <summary>
    ''' Districts, municipalities, parishes and postal codes, from the data file shipped with the
    ''' program (InovarServices\Recursos\ReferenciaGeografica.json).
    ''' </summary>
    Public Class UtilService

        Private Shared ReadOnly referencia As New Lazy(Of ReferenciaGeografica)(
            Function() LerRecurso(Of ReferenciaGeografica)("ReferenciaGeografica.json"))

        ''' <summary>Id → name of every district, by name.</summary>
        Public Function Get_Distritos() As Dictionary(Of Integer, String)
            Return referencia.Value.Distritos.OrderBy(Function(x) x.Nome).ToDictionary(Function(x) x.Id, Function(x) x.Nome)
        End Function

        ''' <summary>Id → name of the municipalities of that district, by name.</summary>
        Public Function Get_Concelhos(idDistrito As Integer) As Dictionary(Of Integer, String)
            Return referencia.Value.Concelhos.Where(Function(x) x.IdDistrito = idDistrito).OrderBy(Function(x) x.Nome).ToDictionary(Function(x) x.Id, Function(x) x.Nome)
        End Function

        ''' <summary>
        ''' Id → name of the current parishes of that municipality, by name, plus the extinct one
        ''' whose id is idFreguesiaAManter (-1 keeps none).
        ''' </summary>
        Public Function Get_FreguesiasNaoExtintas(idConcelho As Integer, idFreguesiaAManter As Integer) As Dictionary(Of Integer, String)
            Return referencia.Value.Freguesias.Where(Function(x) x.IdConcelho = idConcelho AndAlso (Not x.Extinta OrElse x.Id = idFreguesiaAManter)) _
                .OrderBy(Function(x) x.Nome).ToDictionary(Function(x) x.Id, Function(x) x.Nome)
        End Function

        ''' <summary>
        ''' Looks a postal code up. With an empty cp3 it takes the first code of that CP4; with a cp3
        ''' it needs that exact code. Empty when not found; otherwise CP4, "CP4-CP3", CP3 and the
        ''' locality. The locality given is not used.
        ''' </summary>
        Public Function ValidaCodigoPostal(cp4 As String, cp3 As String, localidade As String) As List(Of String)
            Dim p4 = If(cp4, "").Trim
            Dim p3 = If(cp3, "").Trim
            Dim codigo = referencia.Value.CodigosPostais.FirstOrDefault(Function(x) x.CP4 = p4 AndAlso (p3 = "" OrElse x.CP3 = p3))
            If codigo Is Nothing Then Return New List(Of String)
            Return New List(Of String) From {codigo.CP4, codigo.CP4 & "-" & codigo.CP3, codigo.CP3, codigo.Localidade}
        End Function

    End Class

    Friend Class ReferenciaGeografica
        Public Property Distritos As New List(Of Distrito)
        Public Property Concelhos As New List(Of Concelho)
        Public Property Freguesias As New List(Of Freguesia)
        Public Property CodigosPostais As New List(Of CodigoPostal)

        Friend Class Distrito
            Public Property Id As Integer
            Public Property Nome As String
        End Class

        Friend Class Concelho
            Public Property Id As Integer
            Public Property IdDistrito As Integer
            Public Property Nome As String
        End Class

        Friend Class Freguesia
            Public Property Id As Integer
            Public Property IdConcelho As Integer
            Public Property Nome As String
            Public Property Extinta As Boolean
        End Class

        Friend Class CodigoPostal
            Public Property CP4 As String
            Public Property CP3 As String
            Public Property Localidade As String
        End Class
    End Class

End Namespace
