/*
 * Maps IntegracaoEmpresaBancoConfig rows, identified by the long Num_iebc.
 */
using Talledex.UAU.Dal.Dapper.Attributes;



namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("IntegracaoEmpresaBancoConfig")]
    public interface IIntegracaoEmpresaBancoConfig : IDataBase
    {
        [Key]
        long Num_iebc { get; set; }

        /// <summary>
        /// NumIeb_iebc is a long while Num_ieb in IntegracaoEmpresaBanco is an int, so an int
        /// widens into it without loss.
        /// </summary>
        long NumIeb_iebc { get; set; }

        string Configuracao_iebc { get; set; }

        string Valor_iebc { get; set; }
    }
}
