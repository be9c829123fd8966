/*
 * Holds one borrower record for receivables registration: operation and person type, name and
 * CpfCnpj, address, birth and Rg data, profession, marital and spouse data, legal representative
 * data, IdSpe, the person code CodPes, PercentualAtribuidoCliente, and the integer
 * ResponsavelFinanceiro.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Implements the receivables borrower interface. GetType only forwards to the base.
    /// </summary>
    public class MutuarioDto : IRegistroRecebiveisMutuarioDto, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }

        public string TipoOperacao { get; set; }
        public string TipoPessoa { get; set; }
        public string NomeRazaoSocial { get; set; }
        public string CpfCnpj { get; set; }
        public string Cep { get; set; }
        public string Logradouro { get; set; }
        public string Numero { get; set; }
        public string Complemento { get; set; }
        /// <summary>
        /// DataNascimento and RgDataExpedicao are nullable, so a date that was never given stays
        /// null instead of DateTime.MinValue.
        /// </summary>
        public DateTime? DataNascimento { get; set; }
        public string Naturalidade { get; set; }
        public string Rg { get; set; }
        public string RgEstado { get; set; }
        public string RgOrgao { get; set; }
        public DateTime? RgDataExpedicao { get; set; }
        public string Profissao { get; set; }
        public string EstadoCivil { get; set; }
        public string CpfConjuge { get; set; }
        public string NomeResponsavelLegal { get; set; }
        public string CpfResponsavelLegal { get; set; }
        public string TipoResponsavelLegal { get; set; }
        public string IdSpe { get; set; }
        public int CodPes { get; set; }
        /// <summary>
        /// PercentualAtribuidoCliente is a decimal with no range check here. It holds whatever
        /// value the caller sets.
        /// </summary>
        public decimal PercentualAtribuidoCliente { get; set; }
        public int ResponsavelFinanceiro { get; set; }
    }
}
