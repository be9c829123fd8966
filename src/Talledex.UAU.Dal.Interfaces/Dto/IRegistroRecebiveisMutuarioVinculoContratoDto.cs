/*
 * Links, on IDataBase, a person by CPF or CNPJ and code to a project and contract, with share
 * percentage and SPE id.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// The Table attribute name orders its words as VinculoContratoMutuario, unlike the interface
    /// name.
    /// </summary>
    [Table("RegistroRecebiveisVinculoContratoMutuario")]
    public interface IRegistroRecebiveisMutuarioVinculoContratoDto : IDataBase
    {
        string ReferenciaExternaProjeto { get; set; }
        string ReferenciaExternaContrato { get; set; }
        string CpfCnpj { get; set; }
        /// <summary>
        /// ResponsavelFinanceiro is a string here, unlike the int of the same name in
        /// IRegistroRecebiveisMutuarioDto.
        /// </summary>
        string ResponsavelFinanceiro { get; set; }
        decimal PercentualAtribuidoCliente { get; set; }
        string IdSpe { get; set; }

        int CodPes { get; set; }

    }
}
