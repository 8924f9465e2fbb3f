Imports System.Configuration

Namespace Vars
    ''' <summary>The school's own options, from the settings.</summary>
    Public Class SingularCases
        ''' <summary>
        ''' Read from AppSettings on every access, with no caching; the text must be one CBool
        ''' accepts, such as "True" or "1".
        ''' </summary>
        Public Shared ReadOnly Property PodeEditarNumeroProcessoNovoAluno As Boolean
            Get
                Return CBool(ConfigurationManager.AppSettings("PodeEditarNumeroProcessoNovoAluno"))
            End Get
        End Property
    End Class
End Namespace
