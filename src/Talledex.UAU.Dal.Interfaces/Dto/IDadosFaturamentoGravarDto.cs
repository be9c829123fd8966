/*
 * Declares the data for recording one faturamento: company, obra, supplier and contract, separate
 * material and service payment conditions, an item list and a vinculo list. Two more properties
 * hold nested records of this same interface for material and service freight.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IDadosFaturamentoGravarDto
    {
        short Empresa { get; set; }
        string Obra { get; set; }
        int Fornecedor { get; set; }
        int Contrato { get; set; }
        byte ControlarEstoque { get; set; }
        byte AcompanhaEntrega { get; set; }
        string Observacao { get; set; }
        int NumReqMaterial { get; set; }
        int NumReqServico { get; set; }
        ICondicaoPagamentoFaturamentoDto CondicaoPgtoMaterial { get; set; }
        ICondicaoPagamentoFaturamentoDto CondicaoPgtoServico { get; set; }
        DateTime DataVencimento { get; set; }
        byte CasasDecPreco { get; set; }
        byte CasasDecQtd { get; set; }
        List<IDadosItemFaturamentoGravarDto> ItensFaturamento { get; set; }
        List<IDadosVinculoFaturamentoGravarDto> VinculosItensFaturamento { get; set; }
        /// <summary>
        /// These two properties use this same interface, so freight records can nest, and walking
        /// them ends only at a null property.
        /// </summary>
        IDadosFaturamentoGravarDto DadosFaturamentoFreteMaterial { get; set; }
        IDadosFaturamentoGravarDto DadosFaturamentoFreteServico { get; set; }


    }
}
