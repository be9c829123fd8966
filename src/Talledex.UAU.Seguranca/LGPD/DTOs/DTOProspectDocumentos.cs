/*
 * Describes one identity document of a prospect, keyed by the prospect number. The document kind
 * is stored as a byte code whose accepted values 1 to 8 and their labels are listed by the Values
 * attributes on Tipo_ppd.
 */
using System;

using Talledex.UAU.Helpers;

namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTOProspectDocumentos
    {
        public int NumPpt_ppd { get; set; }

        [Values(1, "1 - Registro Geral (RG)")]
        [Values(2, "2 - Registro Único de Identificação")]
        [Values(3, "3 - Registro em Órgão de Classe (OC)")]
        [Values(4, "4 - Carteira Nacional de Habilitação (CNH)")]
        [Values(5, "5 - Título de Eleitor")]
        [Values(6, "6 - Certidão Militar")]
        [Values(7, "7 - Número de Identificação Fiscal")]
        [Values(8, "8 - Registro do auditor independente")]
        public byte Tipo_ppd { get; set; }

        public string Registro_ppd { get; set; }
        public string OrgaoEmissor_ppd { get; set; }
        public string CodNacao_ppd { get; set; }
        public string UfDoc_ppd { get; set; }
        /// <summary>
        /// These three dates are non-nullable, so a date that was never assigned holds
        /// DateTime.MinValue.
        /// </summary>
        public DateTime DataDoc_ppd { get; set; }
        public DateTime DataValidade_ppd { get; set; }
        public DateTime DataAlt_ppd { get; set; }
        public string UsrAlt_ppd { get; set; }
    }
}
