namespace Talledex.UAU.ContratosVendas.Enumeradores
{
    /// <summary>
    /// The pending renegotiations of a sale history (TipoMnt_vhist) that RenegociacoesService
    /// approves or excludes; the values are those of eTipoManutencao.
    /// </summary>
    public enum ETipoManutencao : byte
    {
        /// <summary>eTipoManutencao.RenegociacaoPendente.</summary>
        RenegociarVenda = 7,
        /// <summary>eTipoManutencao.RenegociacaoPendenteComBoleto.</summary>
        RenegociarVendaComEmissaoBoleto = 9,
        /// <summary>eTipoManutencao.RenegociacaoParcelasPendente.</summary>
        RenegociarParcelas = 10,
        /// <summary>eTipoManutencao.RenegociacaoParcelasPendenteComBoleto.</summary>
        RenegociarParcelasComEmissaoBoleto = 11
    }

    /// <summary>
    /// TipoMnt_vhist of an approved renegotiation: the whole sale (eTipoManutencao.RenegociacaoContrato)
    /// or its instalments (eTipoManutencao.RenegociacaoParcelas).
    /// </summary>
    public enum eStatusRenegociacao : byte
    {
        Aprovada = 1,
        AprovadaHist = 1,
        AprovadaRenegociado = 12
    }

    /// <summary>
    /// Vendido_unid of a unit (UnidadePer), as GerPersonalizacoes.EnumStatusUnidade numbers it. A
    /// unit that leaves a sale becomes free again (AExcluir), unless it came as payment in kind
    /// (UnidadeDaAnterior, the Dação status).
    /// </summary>
    public enum eStatusUnidadePer : byte
    {
        Disponivel = 0,
        AExcluir = 0,
        UnidadeDaAnterior = 10
    }

    /// <summary>Status_iep of a default recovery (InadimpRecup); 0 is the active one.</summary>
    public enum ETipoStatusRecuperacao : byte
    {
        Ativa = 0,
        Concluida = 1,
        Excluida = 2
    }

    /// <summary>AtInat_ine of a step of a default recovery (InadimpEtapa): 0 active, 1 inactive.</summary>
    public enum ETipoEtapaInadimpEtapaInativa : byte
    {
        Ativa = 0,
        RenegociacaoExcluida = 1
    }

    /// <summary>Excluido_Com of a comment: 0 while it is not deleted.</summary>
    public enum eComentarioStatus : byte
    {
        Ativo = 0,
        Excluido = 1
    }
}
