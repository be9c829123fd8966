/*
 * Describes one item line of a faturamento being recorded: its type, codes, unit, quantity, price,
 * tax values with their percentages, total and freight type. Four groups of comparison figures
 * follow, each with a value, a total and a supplier code.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IDadosItemFaturamentoGravarDto
    {
        Byte Tipo { get; set; }
        string CodItem { get; set; }
        string CodDescricao { get; set; }
        string Unidade { get; set; }
        string Cap { get; set; }
        /// <summary>
        /// Quantity, price and tax values are double while Total is decimal, so combining them
        /// needs an explicit conversion.
        /// </summary>
        double Quantidade { get; set; }
        double Preco { get; set; }
        double Ipi { get; set; }
        double PorcIpi { get; set; }
        double ICMS { get; set; }
        double PorcICMS { get; set; }
        double DifICMS { get; set; }
        double PorcDifICMS { get; set; }
        decimal Total { get; set; }
        string Observacao { get; set; }
        byte TipoFrete { get; set; }
        /// <summary>
        /// From here the fields repeat as value, total and supplier code for Minimo, MinimoGeral,
        /// Meta and Fatura.
        /// </summary>
        double Minimo { get; set; }
        double TotalMinimoComparativo { get; set; }
        int FornecedorMinimoComparativo { get; set; }
        double MinimoGeralComparativo { get; set; }
        double TotalMinimoGeralComparativo { get; set; }
        int FornecedorMinimoGeralComparativo { get; set; }
        double MetaComparativo { get; set; }
        double TotalMetaComparativo { get; set; }
        int FornecedorMetaComparativo { get; set; }
        double FaturaComparativo { get; set; }
        double TotalFaturaComparativo { get; set; }
        int FornecedorFaturaComparativo { get; set; }

    }
}
