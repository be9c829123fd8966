/*
 * Carries one integration record (suffix _int) together with one of its configuration entries
 * (suffix _intc) as flat settable properties, with no logic.
 */
using System;

namespace Talledex.UAU.GestaoArmazenamentos.Anexos
{
    internal class DTOIntegracaoConfig
    {
        public int Num_int { get; set; }
        public string Nome_int { get; set; }
        public string Descr_int { get; set; }
        public string UsrCad_int { get; set; }
        /// <summary>
        /// Non-nullable, so an unset date reads as DateTime.MinValue rather than null; the same
        /// holds for DataAlt_int.
        /// </summary>
        public DateTime DataCad_int { get; set; }
        public string UsrAlt_int { get; set; }
        public DateTime DataAlt_int { get; set; }
        public bool Ativo_int { get; set; }
        public int Num_intc { get; set; }
        public int NumInt_intc { get; set; }
        public string Configuracao_intc { get; set; }
        public string Valor_intc { get; set; }
        public bool Ativo_intc { get; set; }
    }
}
