/*
 * Carries one identity document of a person: its number, issuer, country and state, issue and
 * expiry dates, electoral zone and section, category, and professional-council data. Tipo_Doc
 * codes which kind of document the row holds, and TipoEntClasse_Doc codes the professional
 * council.
 */
using System;
using UAU.Common;

namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTODocumentos
    {
        public string Registro_Doc { get; set; }

        public string OrgaoEmissor_Doc { get; set; }

        public string CodNacao_Doc { get; set; }

        public string UF_Doc { get; set; }

        public DateTime DataEmissao_Doc { get; set; }

        public DateTime DataValidade_Doc { get; set; }

        public string ZonaEleit_Doc { get; set; }

        public string Categoria_Doc { get; set; }

        public string Secao_Doc { get; set; }

        /// <summary>
        /// Council codes run from 1 to 19 and have no label for 0, so an int left at its default
        /// has no description.
        /// </summary>
        [Values(1, "1 - Advocacia")]
        [Values(2, "2 - Biblioteconomia")]
        [Values(3, "3 - Biologia")]
        [Values(4, "4 - Biomedicina")]
        [Values(5, "5 - Contabilidade")]
        [Values(6, "6 - Economia")]
        [Values(7, "7 - Educação física")]
        [Values(8, "8 - Enfermagem")]
        [Values(9, "9 - Engenharia")]
        [Values(10, "10 - Farmácia")]
        [Values(11, "11 - Fisioterapia")]
        [Values(12, "12 - Fonoaudiologia")]
        [Values(13, "13 - Medicina")]
        [Values(14, "14 - Medicina veterinária")]
        [Values(15, "15 - Nutrição")]
        [Values(16, "16 - Odontologia")]
        [Values(17, "17 - Psicologia")]
        [Values(18, "18 - Química")]
        [Values(19, "19 - Serviço Social")]
        public int TipoEntClasse_Doc { get; set; }

        public string SeqConselho_Doc { get; set; }

        /// <summary>
        /// Document kinds run from 1 to 8; a new byte defaults to 0, which has no label here.
        /// </summary>
        [Values(1, "1 - Registro Geral (RG)")]
        [Values(2, "2 - Registro Único de Identificação")]
        [Values(3, "3 - Registro em Órgão de Classe (OC)")]
        [Values(4, "4 - Carteira Nacional de Habilitação (CNH)")]
        [Values(5, "5 - Título de Eleitor")]
        [Values(6, "6 - Certidão Militar")]
        [Values(7, "7 - Número de Identificação Fiscal")]
        [Values(8, "8 - Registro do auditor independente")]
        public byte Tipo_Doc { get; set; }
    }
}
