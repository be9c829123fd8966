Public Class Enumeradores


    Public Enum EnumCronograma
        EnumPeriodo
        EnumQtde
        EnumServico
        EnumItem
        EnumSequencia
    End Enum

    ''' <summary>
    ''' Define se o tipo de acompanhamento esta 
    ''' vindo Orc/Contrato/Planejamento
    ''' 08/09/2014
    ''' </summary>
    Public Enum EnumTipoAcompanhamento
        EnumOrcamento
        EnumContrato
        EnumPlanejamento
    End Enum

    ''' <summary>
    ''' Enum das colunas da Planilha
    ''' 08/09/2014
    ''' </summary>
    Public Enum EnumPlanilha
        ''' <summary>
        ''' Members have implicit values from 0 in declaration order and name sheet columns, so
        ''' inserting or reordering a member shifts every later column index.
        ''' </summary>
        EnumCusto
        EnumServico
        EnumItem
        EnumDini
        EnumDfim
        EnumDescricao
        EnumUnidade
        EnumItemQtdeUnidade
        EnumQdade
        EnumQdade_pai
        EnumProdEq
        EnumCodCateg
        EnumEmpresa
        EnumObra
        EnumProduto
        EnumContrato
        EnumOrcamento
        EnumIntegrado
        EnumCodExternoIntegracao
        EnumItemProduto
        EnumNumPla
    End Enum


    ''' <summary>
    ''' Enum de CinsOrca
    ''' Valor das colunas da planilha de insumos do ORC, ao expandir o insumo
    ''' </summary>
    Public Enum EnumCinsOrca
        ''' <summary>
        ''' This is column order from 0, so new members go at the end.
        ''' </summary>
        EInsumo
        ETipoInsumo
        ETipo
        EEncargo
        EUnidade
        ECoef
        EPreco
    End Enum

    Public Enum EnumAcaoRegistro
        ''' <summary>
        ''' Explicit values keep each action's number fixed even if members are reordered.
        ''' </summary>
        Inserir = 0
        Alterar = 1
        Excluir = 2
        Cancelar = 3
    End Enum

    Public Enum IdConsumoInsumo
        QtdeTotInsEmPedidoIcf = 0
        QtdeTotInsCompraRealizadaIcf = 1
        QtdeVinculadaIabc = 2
        PercConsumoIabc = 3
        QuantidadeSaldo = 4
        ''' <summary>
        ''' Given 5 explicitly, so it can follow the others without renumbering them.
        ''' </summary>
        QtdeTotInsEmContratoIcf = 5
    End Enum

    Public Structure ClassificacaoInsABC

        ''' <summary>
        ''' A VB structure must declare at least one instance member, so this field lets the type
        ''' exist to hold only the constants.
        ''' </summary>
        Private _reservado As Byte

        Public Const A As String = "A"
        Public Const B As String = "B"
        Public Const C As String = "C"

    End Structure

    ''' <summary>
    ''' Implicit values from 0, so Total is 8 and QtdeValor is 14, and inserting a member moves
    ''' every later one.
    ''' </summary>
    Public Enum EnumCurvaABCPorInsumo
        Insumo
        Descricao
        Unidade
        Categoria
        Qtde
        QtdeImprod
        Preco
        PrecoImprod
        Total
        SimplPerc
        AculmPerc
        Tipo
        TipoControleIns
        QtdeVinculada
        QtdeValor
    End Enum

    ''' <summary>
    ''' Enum Curva ABC Por Obra
    ''' </summary>
    Public Enum EnumCurvaABCDistribuida
        Proporcional
        Distribuida
    End Enum

    ''' <summary>
    ''' Enum Ativa/Inativa(2010.10.11)
    ''' </summary>
    Public Enum EnumCurvaABCAtInat
        ''' <summary>
        ''' The default value 0 is Inativa, so a value that is never set reads as inactive.
        ''' </summary>
        Ativa = 1
        Inativa = 0
    End Enum

    Public Enum EnumOrigemChamada
        EnumWebService
        EnumOutros
    End Enum

    Public Enum TpProcessos
        ''' <summary>
        ''' Implicit values run 0 to 20 in this order, so AdiantComissao is 20, and only appending
        ''' keeps existing values.
        ''' </summary>
        CotacaoComEstoque 'Cotação com Estoque'	
        AssisPgtoSemEstoque 'Assistência de Pagamento sem Estoque'
        AssisPgtoComEstoque 'Assistência de Pagamento com Estoque'
        ProcVinculado 'Processo Vinculado'	
        ProcTransporte 'Processo de Transporte'	
        ProcInterno 'Processo Interno'	
        FolhaPgto 'Processo de Folha de Pagamento'
        Medicao 'Processo de Medição'
        CotacaoSemEstoque 'Cotação sem Estoque'
        IniciaEstoqueManual 'Inicia Estoque Manual'
        ProcSemEstoqueComAcompEntrega 'Processo sem Estoque com Acompanhamento de Entrega'
        ControlePatrimonio 'Registro de Inserção de Bem no Patrimônio'
        ManutPatrimonio 'Registro de Manutenção de Patrimônio '
        AdiantCaixaObra
        RepasseAluguel 'Repasse de Aluguel'
        Comissao ' Comissão '
        RetencaoContratual ' Retenção contratual'
        DevolucaoVenda 'Devolução de Venda'
        ModuloFolhaPgto ' ModuloFolhaPgto '
        MedicaoComplementar ' Medição Complementar '
        AdiantComissao 'Adiantamento de Comissão'
    End Enum

    Public Enum TpInsumos
        ''' <summary>
        ''' There is no member for 0, so an unset TpInsumos holds a value with no name.
        ''' </summary>
        MaoDeObra = 1
        Equipamentos = 2
        Materiais = 3
        Servicos = 4
        Transporte = 5
    End Enum

    Public Enum TipoAcresDesc
        Acrescimo = 0
        Desconto = 1
    End Enum

    Public Enum EnumCurvaABTipoInsumo
        NAOCOMPRADO = 0
        COMPRADO = 1
    End Enum

    Public Enum G1G2
        ''' <summary>
        ''' Numbering starts at 1, so the default 0 matches no member.
        ''' </summary>
        Quantidade = 1
        Verba = 2
    End Enum

    ''' <summary>
    ''' Enum para definir se é (Acrescimo|Desconto)
    ''' [2011.09.05]
    ''' </summary>
    Public Enum EnumTpAtlzItemProcesso
        EAcrescimo = 0
        EDesconto = 1
    End Enum

End Class
