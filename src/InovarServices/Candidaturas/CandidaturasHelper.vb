Namespace Global.InovarServices.Candidaturas

    Public NotInheritable Class CandidaturasHelper

        ''' <summary>
        ''' Private, so the class is used only through its shared function.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Splits a postal code answer "{CP4}-{CP3} {localidade}" into its three parts:
        ''' "4700-435 Braga" gives ("4700", "435", "Braga"); empty or Nothing gives ("", "", "").
        ''' </summary>
        Public Shared Function GetDadosCodigoPostalFromString(valor As String) As Tuple(Of String, String, String)
            If String.IsNullOrWhiteSpace(valor) Then Return Tuple.Create("", "", "")
            Dim codigo = valor
            Dim localidade = ""
            ' Only the first space splits, so "4700-435 Vila Verde" keeps "Vila Verde" as the
            ' locality; with no space the whole text is the code and the locality stays empty.
            Dim espaco = valor.IndexOf(" "c)
            If espaco >= 0 Then
                codigo = valor.Substring(0, espaco)
                localidade = valor.Substring(espaco + 1)
            End If
            Dim cp4 = codigo
            Dim cp3 = ""
            ' With no hyphen, "4700" becomes CP4 and CP3 stays empty.
            Dim hifen = codigo.IndexOf("-"c)
            If hifen >= 0 Then
                cp4 = codigo.Substring(0, hifen)
                cp3 = codigo.Substring(hifen + 1)
            End If
            Return Tuple.Create(cp4, cp3, localidade)
        End Function

    End Class

End Namespace
