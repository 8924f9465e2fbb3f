Imports System.Configuration
Imports System.IO
Imports System.Text
Imports Newtonsoft.Json

Namespace Global.InovarServices

    ''' <summary>
    ''' Where the module keeps its data: JSON files in the folder that the setting PastaDados names
    ''' (relative to the program's folder unless rooted), and the data files shipped with the
    ''' program under InovarServices\Recursos in the program's folder.
    ''' </summary>
    Friend Module Armazenamento

        Private ReadOnly definicoes As New JsonSerializerSettings With {
            .Formatting = Formatting.Indented,
            .NullValueHandling = NullValueHandling.Ignore,
            .ObjectCreationHandling = ObjectCreationHandling.Replace
        }

        ''' <summary>The data folder, created when missing.</summary>
        Friend Function PastaDados() As String
            Dim pasta = ConfigurationManager.AppSettings("PastaDados")
            If String.IsNullOrWhiteSpace(pasta) Then pasta = "Dados"
            If Not Path.IsPathRooted(pasta) Then pasta = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, pasta)
            Directory.CreateDirectory(pasta)
            Return pasta
        End Function

        ''' <summary>The file of that name in the data folder, or Nothing when there is none.</summary>
        Friend Function LerFicheiro(Of T)(nome As String) As T
            Return LerJson(Of T)(Path.Combine(PastaDados(), nome))
        End Function

        ''' <summary>The list kept in the file of that name, empty when there is none.</summary>
        Friend Function LerLista(Of T)(nome As String) As List(Of T)
            Return If(LerFicheiro(Of List(Of T))(nome), New List(Of T))
        End Function

        Friend Sub GravarFicheiro(nome As String, valor As Object)
            File.WriteAllText(Path.Combine(PastaDados(), nome), JsonConvert.SerializeObject(valor, definicoes), New UTF8Encoding(False))
        End Sub

        ''' <summary>A data file shipped with the program (InovarServices\Recursos\nome).</summary>
        Friend Function LerRecurso(Of T)(nome As String) As T
            Dim caminho = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "InovarServices", "Recursos", nome)
            Return JsonConvert.DeserializeObject(Of T)(File.ReadAllText(caminho, Encoding.UTF8), definicoes)
        End Function

        Friend Function LerJson(Of T)(caminho As String) As T
            If Not File.Exists(caminho) Then Return Nothing
            Return JsonConvert.DeserializeObject(Of T)(File.ReadAllText(caminho, Encoding.UTF8), definicoes)
        End Function

    End Module

End Namespace
