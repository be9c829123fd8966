/*
 * Defines the unit payload: project, block/tower and unit identifiers, property type, ideal
 * fraction and its type, total and usable area, floor, garages, bedrooms, price per square metre,
 * table date, encumbrance, status and direction class, idSpe, plus empresa, produto and
 * personalizacao integers.
 */
using System;

namespace Talledex.UAU.RegistroRecebiveis
{
    /// <summary>
    /// DTO de unidades de empreendimento para realizar a requisição na CERC
    /// </summary>
    public interface IEnvioUnidadeEmpreendimentoDto
    {
        string tipoOperacao { get; set; }
        string referenciaExternaProjeto { get; set; }
        string identificadorQuadraTorre { get; set; }
        string identificadorUnidade { get; set; }
        /// <summary>
        /// IGetUnidadeEmpreendimentoDto holds tipoImovel, fracaoIdealTipo, fracaoIdeal, pavimento
        /// and quantidadeGaragensPrivativas as strings, so converting between the two types must
        /// parse or format these.
        /// </summary>
        int? tipoImovel { get; set; }
        int fracaoIdealTipo { get; set; }
        Decimal fracaoIdeal { get; set; }
        Decimal metragemTotal { get; set; }
        Decimal metragemUtil { get; set; }
        Int32 pavimento { get; set; }
        Int32 quantidadeGaragensPrivativas { get; set; }
        Int32 quantidadeDormitorios { get; set; }
        Decimal precoM2 { get; set; }
        string dataTabela { get; set; }
        string identificacaoOnus { get; set; }
        string statusUnidade { get; set; }
        string classificacaoDirecionamentoUnidade { get; set; }
        string idSpe { get; set; }
        int empresa { get; set; }
        int produto { get; set; }
        int personalizacao { get; set; }
    }
}
