/*
 * Holds one item line: a type byte, code, description, unit and Cap, quantity, price, tax amounts
 * with their percentages, an observation, a freight type, and four Comparativo groups. There is no
 * behaviour or validation, so zero or negative values are kept exactly as given.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class DadosItemFaturamentoGravarDto: IDadosItemFaturamentoGravarDto
    {
        public byte Tipo { get; set; }      
        public string CodItem { get; set; }      
        public string CodDescricao { get; set; }   
        public string Unidade { get; set; }   
        public string Cap { get; set; }   
        public double Quantidade { get; set; }   
        public double Preco { get; set; }   
        public double Ipi { get; set; }   
        public double PorcIpi { get; set; }   
        public double ICMS { get; set; }   
        public double PorcICMS { get; set; }   
        public double DifICMS { get; set; }   
        public double PorcDifICMS { get; set; }   
        /// <summary>
        /// Total is the only decimal among the numbers and the rest are double, so assigning a
        /// double result to Total needs an explicit (decimal) cast.
        /// </summary>
        public decimal Total { get; set; }    
        public string Observacao { get; set; }   
        public byte TipoFrete { get; set; }   
        public double Minimo { get; set; }   
        public double TotalMinimoComparativo { get; set; }   
        /// <summary>
        /// Each Comparativo group holds a value, its total and an int Fornecedor code, and the
        /// pattern repeats for Minimo, MinimoGeral, Meta and Fatura.
        /// </summary>
        public int FornecedorMinimoComparativo { get; set; }   
        public double MinimoGeralComparativo { get; set; }   
        public double TotalMinimoGeralComparativo { get; set; }   
        public int FornecedorMinimoGeralComparativo { get; set; }   
        public double MetaComparativo { get; set; }   
        public double TotalMetaComparativo { get; set; }   
        public int FornecedorMetaComparativo { get; set; }   
        public double FaturaComparativo { get; set; }   
        public double TotalFaturaComparativo { get; set; }   
        public int FornecedorFaturaComparativo { get; set; }

        public DadosItemFaturamentoGravarDto()
        {

        }
    }
}
