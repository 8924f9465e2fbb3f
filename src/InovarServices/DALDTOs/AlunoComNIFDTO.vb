Namespace Global.InovarServices.DALDTOs

    ''' <summary>A pupil found by tax number: PreInscricoesService.GetAlunoComNIF.</summary>
    Public Class AlunoComNIFDTO
        Public Property IdAluno As Integer
        ''' <summary>The pupil's process number in the school.</summary>
        Public Property Processo As Integer
        Public Property Nome As String
    End Class

End Namespace
