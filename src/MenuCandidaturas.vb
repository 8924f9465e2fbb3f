' Populates both child controls, passing the second the ConfigDadosExtraPreInscricao fetched for
' the session's school year (AnoLectivo as an integer).
Imports InovarServices

Public Class MenuCandidaturas

    Public Sub PopulateForm()
        Dim ano_lectivo As Integer = SessionHelper.GetFromSession().AnoLectivo.Inteiro

        Me.GestaoCandidatura1.PopulateForm()
        Me.GestaoFormularioDeCandidatura1.PopulateForm(InovarServices.Candidaturas.ConfigDadosExtraPreInscricao.Get(ano_lectivo))
    End Sub
End Class
