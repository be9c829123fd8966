/*
 * Flat row of a purchasing schedule: company, project, budget, contract, product, item, service
 * and input codes, each paired with a description, plus month, quantity, price, total and five
 * milestone dates. It carries no logic and compares by reference.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class CronogramaComprasDTO: ICronogramaComprasDTO
    {
        public short Empresa { get; set; }
        public string DescricaoEmpresa { get; set; }
        public string Obra { get; set; }
        public string DescricaoObra { get; set; }
        public int Orcamento { get; set; }
        public string DescricaoOrcamento { get; set; }
        public DateTime Mes { get; set; }
        public int Contrato { get; set; }
        public string DescricaoContrato { get; set; }
        public int Produto { get; set; }
        public string DescricaoProduto { get; set; }
        public string Item { get; set; }
        public string DescricaoItem { get; set; }
        public string Servico { get; set; }
        public string DescricaoServico { get; set; }
        public string Insumo { get; set; }
        public string DescricaoInsumo { get; set; }
        public string UnidadeIns { get; set; }
        public double Quantidade { get; set; }
        public double Preco { get; set; }
        /// <summary>
        /// Stored as read; nothing here keeps Total equal to Quantidade times Preco.
        /// </summary>
        public double Total { get; set; }
        public byte Tipo { get; set; }
        public string CategoriaInsumo { get; set; }
        public byte Controle { get; set; }
        public byte Origem { get; set; }
        public byte TipoPagamento { get; set; }
        /// <summary>
        /// These dates are non-nullable DateTime, so one left unset reads as DateTime.MinValue
        /// rather than null.
        /// </summary>
        public DateTime DataPedido { get; set; }
        public DateTime DataOrdemCompra { get; set; }
        public DateTime DataEntrega { get; set; }
        public DateTime DataAplicacao { get; set; }
        public DateTime DataPagamento { get; set; }
    }
}
