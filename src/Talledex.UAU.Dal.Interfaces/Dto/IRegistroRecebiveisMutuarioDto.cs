/*
 * Describes, on IDataBase, a person tied to a contract: type, name, CPF or CNPJ, address, birth
 * data, RG details, profession, civil status, spouse, legal representative, SPE id, person code,
 * percentage and a financial-responsibility marker.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// The Table attribute carries the name RegistroRecebiveisMutuario.
    /// </summary>
    [Table("RegistroRecebiveisMutuario")]
    public interface IRegistroRecebiveisMutuarioDto:IDataBase
    {
        string TipoOperacao { get; set; }
        string TipoPessoa { get; set; }
        string NomeRazaoSocial { get; set; }
        string CpfCnpj { get; set; }
        string Cep { get; set; }
        string Logradouro { get; set; }
        string Numero { get; set; }
        string Complemento { get; set; }
        /// <summary>
        /// DataNascimento and RgDataExpedicao are the only nullable members besides the
        /// reference-typed strings.
        /// </summary>
        DateTime? DataNascimento { get; set; }
        string Naturalidade { get; set; }
        string Rg { get; set; }
        string RgEstado { get; set; }
        string RgOrgao { get; set; }
        DateTime? RgDataExpedicao { get; set; }
        string Profissao { get; set; }
        string EstadoCivil { get; set; }
        string CpfConjuge { get; set; }
        string NomeResponsavelLegal { get; set; }
        string CpfResponsavelLegal { get; set; }
        string TipoResponsavelLegal { get; set; }
        string IdSpe { get; set; }

        int CodPes { get; set; }

        /// <summary>
        /// PercentualAtribuidoCliente is a decimal with no range enforced by the contract.
        /// </summary>
        decimal PercentualAtribuidoCliente { get; set; }

        /// <summary>
        /// ResponsavelFinanceiro is an int here but a string in
        /// IRegistroRecebiveisMutuarioVinculoContratoDto, so values moving between them need
        /// conversion.
        /// </summary>
        int ResponsavelFinanceiro { get; set; }
    }
    
}
