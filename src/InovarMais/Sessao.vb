Imports System.Configuration

Namespace Global.InovarMais.Core.Web

    ''' <summary>
    ''' The signed-in session. Sign-in is a service that is not rebuilt here: the user and the
    ''' school year come from the settings (App.config).
    ''' </summary>
    Public Class SessionHelper
        Public Property AnoLectivo As New AnoLectivo
        Public Property User As New Utilizador

        Public Shared Function GetFromSession() As SessionHelper
            Dim s As New SessionHelper
            s.AnoLectivo.Inteiro = CInt(ConfigurationManager.AppSettings("AnoLectivo"))
            s.User.ID = CInt(ConfigurationManager.AppSettings("UtilizadorID"))
            s.User.Username = ConfigurationManager.AppSettings("Utilizador")
            s.User.E_INOVAR = CBool(ConfigurationManager.AppSettings("UtilizadorE_INOVAR"))
            Return s
        End Function
    End Class

    Public Class AnoLectivo
        ''' <summary>The first calendar year of the school year: 2026 is 2026/2027.</summary>
        Public Property Inteiro As Integer
    End Class

    Public Class Utilizador
        Public Property ID As Integer
        Public Property Username As String = ""
        Public Property E_INOVAR As Boolean
    End Class

    ''' <summary>The school the program runs for, from the settings.</summary>
    Public Class ApplicationHelper
        Public Property Escola As New Escola

        Public Shared Function GetFromApplication() As ApplicationHelper
            Dim a As New ApplicationHelper
            a.Escola.ID = CInt(ConfigurationManager.AppSettings("EscolaID"))
            Return a
        End Function
    End Class

    Public Class Escola
        Public Property ID As Integer
    End Class

End Namespace
