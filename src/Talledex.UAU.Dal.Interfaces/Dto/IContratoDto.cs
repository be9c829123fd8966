using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// Mapped to the same table as IContratoComRecebidaDto, so column changes affect both.
    /// </summary>
    [Table("RegistroRecebiveisContrato")]
    public interface IContratoDto : IDataBase
    {
        /// <summary>
        /// Campos:;Tamanho: 20
        /// </summary>
        string TipoOperacao { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 20
        /// </summary>
        string ReferenciaExternaProjeto { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 20
        /// </summary>
        string ReferenciaExternaContrato { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 20
        /// </summary>
        string QuadraTorre { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 10
        /// </summary>
        string Unidade { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 18,4
        /// </summary>
        decimal PorcentagemMoraMes { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 18,4
        /// </summary>
        decimal PorcentagemMulta { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 8
        /// </summary>
        DateTime? DataAssinatura { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 20
        /// </summary>
        string TipoContrato { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 18,2
        /// </summary>
        decimal Valor { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 20
        /// </summary>
        string MetodoAmortizacao { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 20
        /// </summary>
        string IndicePrecosPreObra { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 20
        /// </summary>
        string IndicePrecosPosObra { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 18,4
        /// </summary>
        decimal Juros { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 20
        /// </summary>
        string AplicacaoJuros { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 3
        /// </summary>
        string ContratoSubstituidoPelaAtualizacao { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 18,2
        /// </summary>
        decimal ValorDevolver { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 20
        /// </summary>
        string StatusContrato { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 3
        /// </summary>
        string JaRenegociado { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 40
        /// </summary>
        string GravameOnus { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 3
        /// </summary>
        string DomicilioBancario { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 3
        /// </summary>
        string BloqueioFaturamentoContrato { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 20
        /// </summary>
        string idSpe { get; set; }

        /// <summary>
        /// Campos: Chave Estrangeira (FK);;FK - REFERENTE A "Vendas" :
        /// </summary>
        int Empresa { get; set; }

        /// <summary>
        /// Campos: Chave Estrangeira (FK);;FK - REFERENTE A "Vendas" :
        /// </summary>
        string Obra { get; set; }

        /// <summary>
        /// Campos: Chave Estrangeira (FK);;FK - REFERENTE A "Vendas" :
        /// </summary>
        int Venda { get; set; }

        /// <summary>
        /// Campos;;;Relacionamento - Virtual:
        /// </summary>
        decimal PrecoM2 { get; set; }
    }
}
