/*
 * Describes, on IDataBase, a company's collection standard: company code, CNPJ and name, standard
 * number, description and status, bank, account, agency, collection type, wallet, and printing and
 * digital flags.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IRetornoDadosPadraoCobrancaDto : IDataBase
    {
        int CodigoEmpresa { get; set; }
        string Cnpj { get; set; }
        string DescricaoEmpresa { get; set; }

        int NumPadraoCobranca { get; set; }
        string DescPadraoCobranca { get; set; }
        /// <summary>
        /// Status and TipoCobranca are short values, paired with description strings.
        /// </summary>
        short Status { get; set; }

        int CodBanco { get; set; }

        string DescBanco { get; set; }

        string Conta { get; set; }

        string DescConta { get; set; }
        string Agencia { get; set; }

        short TipoCobranca { get; set; }
        string DescTipoCobranca { get; set; }

        string Carteira { get; set; }
        /// <summary>
        /// ImprimirBoleto, IntermediarioDigital and BoletoHibrido are bool flags.
        /// </summary>
        bool ImprimirBoleto { get; set; }
        bool IntermediarioDigital { get; set; }

        /// <summary>
        /// UsaPix is a string, unlike the bool flags beside it, so callers must compare text.
        /// </summary>
        string UsaPix { get; set; }

        bool BoletoHibrido { get; set; }
    }
}
