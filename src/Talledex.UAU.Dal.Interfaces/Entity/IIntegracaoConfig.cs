/*
 * Maps IntegracaoConfig rows, identified by Num_intc.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("IntegracaoConfig")]
    public interface IIntegracaoConfig : IDataBase
    {
        [Key]
        int Num_intc { get; set; }

        /// <summary>
        /// NumInt_intc is an int.
        /// </summary>
        int NumInt_intc { get; set; }

        string Configuracao_intc { get; set; }

        /// <summary>
        /// Valor_intc is stored as a string, whatever its meaning.
        /// </summary>
        string Valor_intc { get; set; }

        bool Ativo_intc { get; set; }
    }
}
