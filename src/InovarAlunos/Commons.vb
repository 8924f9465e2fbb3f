Namespace Global.InovarAlunos.Commons
    Public Class Utils

        ''' <summary>A validator for text boxes: empty, or digits only.</summary>
        Public Shared Function PositiveIntegerComVazios() As Gizmox.WebGUI.Forms.TextBoxValidation
            Return New Gizmox.WebGUI.Forms.TextBoxValidation("^\d*$")
        End Function

        ''' <summary>
        ''' A Portuguese tax number: nine digits, the last being the check digit, 11 less the sum
        ''' of the first eight weighted 9 down to 2, modulo 11; 10 and 11 give 0.
        ''' </summary>
        Public Shared Function ValidaNIF(nif As String) As Boolean
            If nif Is Nothing OrElse Not Text.RegularExpressions.Regex.IsMatch(nif, "^\d{9}$") Then Return False
            Dim soma = 0
            For i = 0 To 7
                soma += CInt(nif.Substring(i, 1)) * (9 - i)
            Next
            Dim controlo = 11 - soma Mod 11
            If controlo >= 10 Then controlo = 0
            Return controlo = CInt(nif.Substring(8, 1))
        End Function

        ''' <summary>The value as a whole number; 0 for nothing or for text that is not one.</summary>
        Public Shared Function CInteger(value As Object) As Integer
            Dim n As Integer
            If value Is Nothing OrElse IsDBNull(value) Then Return 0
            If Integer.TryParse(value.ToString(), n) Then Return n
            Return 0
        End Function

        ''' <summary>Shows the messages whose value is True and says whether there was one.</summary>
        Public Shared Function BadDataOn(baddata As Dictionary(Of String, Boolean)) As Boolean
            Dim erros = baddata.Where(Function(x) x.Value).Select(Function(x) x.Key).ToList()
            If erros.Count = 0 Then Return False
            MyMsg.W(String.Join(vbNewLine, erros))
            Return True
        End Function

    End Class
End Namespace
