/*
 * Property-only carrier that joins two column groups in one row shape: fields suffixed _int and
 * fields suffixed _intc. With no Equals override, two instances holding equal values still compare
 * by reference.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class IntegracaoConfigDTO : IIntegracaoConfigDTO
    {
        public int Num_int { get; set; }
        public string Nome_int { get; set; }
        public string Descr_int { get; set; }
        public string UsrCad_int { get; set; }
        public DateTime DataCad_int { get; set; }
        public string UsrAlt_int { get; set; }
        /// <summary>
        /// This date is non-nullable, so a value that is never set reads as DateTime.MinValue
        /// rather than null.
        /// </summary>
        public DateTime DataAlt_int { get; set; }
        public bool Ativo_int { get; set; }
        public int Num_intc { get; set; }
        public int NumInt_intc { get; set; }
        public string Configuracao_intc { get; set; }
        public string Valor_intc { get; set; }
        public bool Ativo_intc { get; set; }
    }
}
