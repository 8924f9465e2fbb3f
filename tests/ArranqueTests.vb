''' <summary>
''' Checks that the main window opens with its two tabs in this order, and that the questionnaire
''' configuration list on the first tab already holds items.
''' </summary>
Public Class ArranqueTests
    Public Sub New()
        Reiniciar()
    End Sub

    <Fact>
    Public Sub AJanelaPrincipalAbreComOsDoisSeparadores()
        Dim janela = AbrirJanelaPrincipal()
        Dim separadores = Menu(janela).TabControl1.TabPages.Cast(Of System.Windows.Forms.TabPage).Select(Function(t) t.Text).ToArray()
        Assert.Equal({"Questionários de candidatura", "Candidaturas"}, separadores)
        Assert.True(Menu(janela).GestaoFormularioDeCandidatura1.lvConfig.Items.Count > 0)
    End Sub
End Class
