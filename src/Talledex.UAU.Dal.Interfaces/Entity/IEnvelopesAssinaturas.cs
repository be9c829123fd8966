/*
 * Maps EnvelopesAssinaturas rows, identified by Num_enva, one per signer.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("EnvelopesAssinaturas")]
    public interface IEnvelopesAssinaturas : IDataBase
    {
        [Key]
        int Num_enva { get; set; }

        /// <summary>
        /// NumEnvd_enva is a required int.
        /// </summary>
        int NumEnvd_enva { get; set; }

        string Email_enva { get; set; }

        string Nome_enva { get; set; }

        byte Status_enva { get; set; }

        /// <summary>
        /// Ordem_enva is a byte, so the position it holds cannot exceed 255.
        /// </summary>
        byte Ordem_enva { get; set; }

        byte AcaoSignatario_enva { get; set; }
    }
}
