/*
 * Defines a unit as read back by a query, with the same field names as
 * IEnvioUnidadeEmpreendimentoDto. Here tipoImovel, fracaoIdealTipo, fracaoIdeal, pavimento and
 * quantidadeGaragensPrivativas are strings, while metragemTotal, metragemUtil,
 * quantidadeDormitorios, precoM2, empresa, produto and personalizacao keep numeric types, so
 * values read from one type need parsing or formatting to fill the other.
 */
using System;

namespace Talledex.UAU.RegistroRecebiveis
{
    /// <summary>
    /// DTO de unidade empreendimento para consultar uma unidade na CERC
    /// </summary>
    public interface IGetUnidadeEmpreendimentoDto
    {
        string tipoOperacao { get; set; }
        string referenciaExternaProjeto { get; set; }
        string identificadorQuadraTorre { get; set; }
        string identificadorUnidade { get; set; }
        string tipoImovel { get; set; }
        string fracaoIdealTipo { get; set; }
        string fracaoIdeal { get; set; }
        Decimal metragemTotal { get; set; }
        Decimal metragemUtil { get; set; }
        string pavimento { get; set; }
        string quantidadeGaragensPrivativas { get; set; }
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
