/*
 * Maps EnvelopesDocs rows, identified by Num_envd.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("EnvelopesDocs")]
    public interface IEnvelopesDocs : IDataBase
    {
        [Key]
        int Num_envd { get; set; }

        /// <summary>
        /// NumEnv_envd is a required int.
        /// </summary>
        int NumEnv_envd { get; set; }

        string Nome_envd { get; set; }

        string Extensao_envd { get; set; }

        byte Ordem_envd { get; set; }

        /// <summary>
        /// ParametroExterno_envd is a free string with no length limit set here.
        /// </summary>
        string ParametroExterno_envd { get; set; }
    }
}
