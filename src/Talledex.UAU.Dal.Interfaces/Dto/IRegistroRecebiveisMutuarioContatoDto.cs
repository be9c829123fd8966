/*
 * Describes, on IDataBase, one contact of a person, with operation type, contact id, CPF or CNPJ,
 * contact type and value.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// The Table attribute carries the name RegistroRecebiveisMutuarioContato.
    /// </summary>
    [Table("RegistroRecebiveisMutuarioContato")]
    public interface IRegistroRecebiveisMutuarioContatoDto:IDataBase
    {
        string TipoOperacao { get; set; }
        string IdContato { get; set; }
        string CpfCnpj { get; set; }
        string TipoContato { get; set; }
        string Contato { get; set; }
        int CodPes { get; set; }
    }
}
