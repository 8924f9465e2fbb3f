Namespace Global.InovarServices.Candidaturas.Models

    ''' <summary>
    ''' The kind of answer a question takes. Each kind has two names: the screen that edits the
    ''' questions uses the first set, the screen that answers them the second.
    ''' </summary>
    Public Enum TipoReposta
        Texto = 0
        Numerico = 1
        Data = 2
        Localidade = 3
        OpcaoUnica = 4
        MultiplasOpcoes = 5
        DistritoConcelhoFreguesia = 6

        Caixadetextolinha = Texto
        Caixadetextomultilinha = Numerico
        Caixadetextodata = Data
        CodigoPostal = Localidade
        Lista = OpcaoUnica
        MultiplaEscolha = MultiplasOpcoes
        LocalizacaoGeografica = DistritoConcelhoFreguesia
    End Enum

End Namespace
