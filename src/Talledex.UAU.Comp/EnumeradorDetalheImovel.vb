''' <summary>
''' Groups four enums that number the columns of spreadsheet tabs, one enum per tab: general data,
''' owners, depositaries and accounts. Each numbering starts at 1 with NumeroPersonalizacao and ends
''' with a TotalColunas member equal to the last column's number.
''' </summary>
Public Class EnumeradorDetalheImovel
    Public Enum CamposAbaGeralEDescricaoExcel
        NumeroPersonalizacao = 1
        TipoContrato = 2
        CEP = 3
        TipoImovel = 4
        NaoGerarDimob = 5
        Numero = 6
        Complemento = 7
        Referencia = 8
        Edificio = 9
        Finalidade = 10
        Responsavel = 11
        Captador = 12
        ValorUnidade = 13
        DataContrato = 14
        ReterPrimeiroAluguel = 15
        PercentualRetencao = 16
        QuantidadeParcela = 17
        TaxaAdministracao = 18
        DataCaptacao = 19
        DiasParaVender = 20
        ValorCondominio = 21
        TipoEstabelecimento = 22
        NumeroLoja = 23
        LocalizacaoLoja = 24
        FrenteEmMetros = 25
        LarguraEmMetros = 26
        ProfundidadeEmMetros = 27
        AreaEmMetros2 = 28
        ValorPorMetro2 = 29
        QtdeUnidadesCRD = 30
        PercentUnidCRD = 31
        QtdeQuartos = 32
        QtdeSuites = 33
        QtdeBanheiros = 34
        QtdeGaragens = 35
        AreaTotal = 36
        AreaTerreno = 37
        TipoImovelDAI = 38
        DescImovel = 39
        TipoUnidMultipropriedade = 40
        NumUnidFisica = 41

        ''' <summary>
        ''' TotalColunas shares the value 41 with NumUnidFisica, so a loop from 1 to TotalColunas
        ''' covers every column. A column added after NumUnidFisica needs TotalColunas raised to
        ''' match. Because two members hold 41, converting 41 back to a name may yield either one.
        ''' </summary>
        TotalColunas = 41
    End Enum

    ''' <summary>
    ''' NumeroPersonalizacao is column 1 here too, and CodigoProprietario is column 2 in both this
    ''' enum and the depositary enum.
    ''' </summary>
    Public Enum CamposAbaProprietariosExcel
        NumeroPersonalizacao = 1
        CodigoProprietario = 2
        PorcentagemImovel = 3
        ParticipaSecuritizacao = 4
        ParticipaCalculoReceitas = 5
        ContratoSecuritizacao = 6
        RatearBoleto = 7
        DeclararReceitaNaEmpresa = 8

        ''' <summary>
        ''' TotalColunas equals ContratoSecuritizacao... no: TotalColunas equals
        ''' DeclararReceitaNaEmpresa's 8, so it counts every column of this tab.
        ''' </summary>
        TotalColunas = 8
    End Enum

    Public Enum CamposAbaDepositarioExcel
        NumeroPersonalizacao = 1
        CodigoProprietario = 2
        CodigoDepositario = 3
        PorcentagemRepasse = 4
        TipoDeRepasse = 5
        RealizaPagamentoImpostos = 6

        ''' <summary>
        ''' TotalColunas equals RealizaPagamentoImpostos's 6 and needs raising if a column is
        ''' appended.
        ''' </summary>
        TotalColunas = 6
    End Enum

    Public Enum CamposAbaContasExcel
        NumeroPersonalizacao = 1
        TipoConta = 2
        Descricao = 3
        Inscricao = 4
        CodigoTitular = 5
        EmpresaPagamento = 6
        Banco = 7
        Conta = 8
        ApresentarComprovante = 9
        EmpreendedorRespPagamento = 10
        AnoExercicio = 11
        Responsavel = 12
        TotalParcelas = 13
        Vencimento = 14
        Valor = 15
        GerarProcesso = 16
        Pagador = 17
        Situacao = 18

        ''' <summary>
        ''' TotalColunas equals Situacao's 18, the last column of this tab.
        ''' </summary>
        TotalColunas = 18
    End Enum
End Class
