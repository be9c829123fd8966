namespace Talledex.UAU.Services.GestaoComercial.GestaoNegativacao.EntityObjects
{
    /// <summary>
    /// Code of an inclusion rule: the number before the first '-' of Descricao_Regra. The codes
    /// are those of Enumeradores.RegraInclusao, named after what AplicarRegrasInclusao does
    /// with each.
    /// </summary>
    public enum ERegraFiltroBase : byte
    {
        /// <summary>1 - Número de parcelas atrasadas do cliente.</summary>
        QuantidadeParcelasCliente = 1,
        /// <summary>2 - Número de parcelas atrasadas da venda.</summary>
        QuantidadeParcelasTitulo = 2,
        /// <summary>3 - Dias de atraso.</summary>
        DataVencimento = 3,
        /// <summary>4 - Valor de parcela.</summary>
        ValorParcela = 4,
        /// <summary>5 - Negativar (titular, avalista or both).</summary>
        FiltrarPorTipoCondicao = 5,
        /// <summary>6 - Não negativar menor de idade.</summary>
        FiltrarPorIdadeTitulo = 6,
        /// <summary>7 - Maior parcela atrasada do cliente (the oldest one of each customer).</summary>
        UltimaParcelaVencimento = 7,
        /// <summary>8 - Maior valor de parcela atrasada do cliente.</summary>
        MaiorTituloVenda = 8,
        /// <summary>9 - Maior parcela atrasada da venda (the oldest one of each sale).</summary>
        MaiorTituloEmpresa = 9,
        /// <summary>10 - Maior valor de parcela atrasada da venda.</summary>
        MaiorParcelaAberta = 10
    }

    /// <summary>
    /// Codigo_Referencia of a rule: 1 reads the due date and amount of the instalment (and the
    /// principal holder), 2 the extended date and the corrected amount (and the guarantor), 3 both
    /// (Enumeradores.TipoClienteReferencia numbers the holders the same way).
    /// </summary>
    public enum ECodigoReferenciaMov
    {
        Titulo = 1,
        Intermediacao = 2,
        Lancamento = 3
    }

    /// <summary>Tipo_Cven of a sale's customer, as Enumeradores.TipoCliente numbers it.</summary>
    public enum ETipoVenda
    {
        /// <summary>Titular principal.</summary>
        PorORT = 0,
        /// <summary>Avalista.</summary>
        IntermediacaoOrt = 2
    }

    /// <summary>
    /// EnviadoPara_spc of a control record compared with the integrator of the rule (NumInt_rin).
    /// </summary>
    public enum EStatus : short
    {
        Inativo = 0,
        Pendente = 1
    }
}

// InadimplenciaService_Gerenciamento.cs imports this namespace of the data interfaces and uses no
// name of it; a namespace is seen only through a type it holds.
namespace Talledex.UAU.Dal.Interfaces.Dao { internal static class NamespaceDao { } }
