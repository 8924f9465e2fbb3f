Imports System.Configuration
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What the tests do on the screen, as a user would: open the program, click, answer.</summary>
Public Module Ecra

    ''' <summary>Closes every window, empties the data folder and restores the settings.</summary>
    Public Sub Reiniciar()
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
            f.Dispose()
        Next
        Dim pasta = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("PastaDados"))
        If Directory.Exists(pasta) Then Directory.Delete(pasta, True)
        Definir("PodeEditarNumeroProcessoNovoAluno", "false")
        Definir("Utilizador", "secretaria")
        Definir("UtilizadorE_INOVAR", "false")
    End Sub

    ''' <summary>Changes a setting in the program's configuration file, as its user would.</summary>
    Public Sub Definir(chave As String, valor As String)
        Dim cfg = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        cfg.AppSettings.Settings(chave).Value = valor
        cfg.Save(ConfigurationSaveMode.Modified)
        ConfigurationManager.RefreshSection("appSettings")
        ' Mono's RefreshSection keeps what it read: its cached configuration is dropped too.
        Dim sistema = GetType(ConfigurationManager).GetField("configSystem", BindingFlags.NonPublic Or BindingFlags.Static)?.GetValue(Nothing)
        sistema?.GetType().GetField("cfg", BindingFlags.NonPublic Or BindingFlags.Instance)?.SetValue(sistema, Nothing)
    End Sub

    ''' <summary>The main window, made as the program's start makes it.</summary>
    Public Function AbrirJanelaPrincipal() As Form
        Dim tipo = GetType(MenuCandidaturas).Assembly.GetType("EnsinoBasico.My.MyApplication")
        Dim app = Activator.CreateInstance(tipo, True)
        tipo.GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(app, Nothing)
        Dim janela = CType(tipo.GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(app), Form)
        janela.Show()
        Return janela
    End Function

    Public Function Menu(janela As Form) As MenuCandidaturas
        Return janela.Controls.OfType(Of MenuCandidaturas).Single()
    End Function

    ''' <summary>The last window of that kind that was opened.</summary>
    Public Function Aberto(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).LastOrDefault()
    End Function

    ''' <summary>The text of the open message box, or Nothing.</summary>
    Public Function Mensagem() As String
        Dim m = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Name = "MessageBox")
        If m Is Nothing Then Return Nothing
        Return String.Join(vbNewLine, m.Controls.OfType(Of Label).Select(Function(l) l.Text))
    End Function

    ''' <summary>Presses a button of the open message box: "Sim", "Não" or "OK".</summary>
    Public Sub Responder(botao As String)
        Dim m = Application.OpenForms.Cast(Of Form).Last(Function(f) f.Name = "MessageBox")
        m.Controls.OfType(Of Button).Single(Function(b) b.Text = botao).PerformClick()
    End Sub

    Public Sub ClicarCelula(grelha As DataGridView, coluna As Integer, linha As Integer)
        Invocar(grelha, "OnCellClick", New DataGridViewCellEventArgs(coluna, linha))
    End Sub

    ''' <summary>
    ''' Does what the host does on a user's gesture that code cannot make: a double click, a key,
    ''' a drop of one row on another (ListView.DropItem).
    ''' </summary>
    Public Sub Invocar(alvo As Object, metodo As String, ParamArray args As Object())
        Dim t = alvo.GetType()
        Dim m As MethodInfo = Nothing
        While m Is Nothing
            m = t.GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
            t = t.BaseType
        End While
        m.Invoke(alvo, args)
    End Sub

    ''' <summary>The control that a list row shows in that cell (1 is the first column).</summary>
    Public Function ControloNaCelula(item As ListViewItem, coluna As Integer) As Control
        Dim f = item.GetType().GetField("HostedControls", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return CType(CType(f.GetValue(item), IDictionary)(coluna), Control)
    End Function

    ''' <summary>A control of the window by its name, for those the form keeps private.</summary>
    Public Function Achar(Of T As Control)(pai As Control, nome As String) As T
        Return CType(pai.Controls.Find(nome, True).Single(), T)
    End Function

End Module
