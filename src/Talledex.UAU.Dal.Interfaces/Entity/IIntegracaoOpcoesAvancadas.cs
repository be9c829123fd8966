/*
 * Maps IntegracaoOpcoesAvancadas rows, identified by the long Num_ioa.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("IntegracaoOpcoesAvancadas")]
    public interface IIntegracaoOpcoesAvancadas : IDataBase
    {
        [Key]
        long Num_ioa { get; set; }

        string NomeConfig_ioa { get; set; }

        /// <summary>
        /// ValorConfig_ioa is a string, so it holds any value as text.
        /// </summary>
        string ValorConfig_ioa { get; set; }

        string Servico_ioa { get; set; }

        /// <summary>
        /// Processo_ioa is a byte.
        /// </summary>
        byte Processo_ioa { get; set; }
    }
}
