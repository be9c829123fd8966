/*
 * Declares five string members and tags the contract with the table name
 * RegistroRecebiveisMutuarioContato through the Table attribute; idContato is a string, not a
 * number.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    [Table("RegistroRecebiveisMutuarioContato")]
    public interface IContatoMutuarioDto : IDataBase
    {
        string TipoOperacao { get; set; }
        string idContato { get; set; }
        string cpfCnpj { get; set; }
        string tipoContato { get; set; }
        string contato { get; set; }
    }
}
