/*
 * Tagged with Table("Bancos"), with the nullable bytes Anexos_banco and PrazoCompRec_banco.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("Bancos")]
    public interface IBancos : IDataBase
    {
        /// <summary>
        /// ExplicitKey on the short Numero_banco follows the caller-supplied key convention noted
        /// on ICategoriasDeProduto.
        /// </summary>
        [ExplicitKey]
        short Numero_banco { get; set; }
        string Nome_banco { get; set; }
        string Obs_banco { get; set; }
        string Digito_banco { get; set; }
        byte? Anexos_banco { get; set; }
        byte? PrazoCompRec_banco { get; set; }
    }
}
