/*
 * Extends IDataBase with company and work codes, each beside a description, plus bank, agency,
 * account, description, NumeroPadrao and Carteira; only Banco is nullable, so a missing bank reads
 * as null.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IParametroCobrancaTipoParcDto : IDataBase
    {
        int EmpresaBD { get; set; }

        string DescricaoEmpresa { get; set; }

        string Obra { get; set; }

        string DescricaoObra { get; set; }

        int? Banco { get; set; }

        string NumeroAgencia { get; set; }

        string Conta { get; set; }

        string Descricao { get; set; }

        int NumeroPadrao { get; set; }

        string Carteira { get; set; }
    }
}
