/*
 * Declares the columns of the Webhook table and extends IDataBase, with Codigo_whook as its only
 * Key member.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [TableAttribute("Webhook")]
    public interface IWebhook: IDataBase
    {
        [Key]
        int Codigo_whook { get; set; }
        string Nome_whook { get; set; }
        string Url_whook { get; set; }
        string Hmacsecret_whook { get; set; }
        System.DateTime DataCriacao_whook { get; set;}
        string UsuarioCriacao_whook { get; set;}
        /// <summary>
        /// The creation date is required, but this alteration date is nullable, so an unedited row
        /// can hold no value here.
        /// </summary>
        System.DateTime? DataAlteracao_whook { get; set; }
        string UsuarioAlteracao_whook { get; set; }
        int CodigoEvento_whook { get; set; }

    }
}
