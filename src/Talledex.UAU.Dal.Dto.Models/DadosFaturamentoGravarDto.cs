/*
 * Gathers header values (Empresa, Obra, Fornecedor, Contrato, flags, due date, requisition
 * numbers, decimal places), two payment conditions, an item list, a link list and two nested
 * records of its own interface type. It has no logic, so every reference property stays null until
 * it is set.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class DadosFaturamentoGravarDto: IDadosFaturamentoGravarDto
    {
       
        public short Empresa { get; set; }   
        public string Obra { get; set; }    
        public int Fornecedor { get; set; }    
        public int Contrato { get; set; }    
        public byte ControlarEstoque { get; set; }    
        public byte AcompanhaEntrega { get; set; }

        public ICondicaoPagamentoFaturamentoDto CondicaoPgtoMaterial { get; set; }
        public ICondicaoPagamentoFaturamentoDto CondicaoPgtoServico { get; set; }

        public DateTime DataVencimento { get; set; }
        /// <summary>
        /// Both lists start null because the empty constructor does not create them, and callers
        /// must assign them before adding items.
        /// </summary>
        public List<IDadosItemFaturamentoGravarDto> ItensFaturamento { get; set; }
        public List<IDadosVinculoFaturamentoGravarDto> VinculosItensFaturamento { get; set; }
        /// <summary>
        /// The same interface type nests here, so one record can hold up to two child records
        /// (FreteMaterial and FreteServico), and each child can nest further.
        /// </summary>
        public IDadosFaturamentoGravarDto DadosFaturamentoFreteMaterial { get; set; }
        public IDadosFaturamentoGravarDto DadosFaturamentoFreteServico { get; set; }
        public string Observacao { get; set; }
        public int NumReqMaterial { get; set; }
        public int NumReqServico { get; set; }
        public byte CasasDecPreco { get; set; }
        public byte CasasDecQtd { get; set; }

        public DadosFaturamentoGravarDto()
        {
        }
    }
}
