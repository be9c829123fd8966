/*
 * Carries the Table attribute naming EmpreendimentoEndereco and extends IDataBase, holding a
 * responsible CPF, contact name, email and phones, and a cep, street, number and complement
 * address.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper.Interfaces;


namespace Talledex.UAU.Dal.Interfaces.Dto
{
    [Table("EmpreendimentoEndereco")]
    public interface IEmpreendimentoEndereco  : IDataBase
    {
        /// <summary>
        /// CodMap is the only PascalCase member; the rest are camelCase strings, so cep and phone
        /// values keep leading zeros.
        /// </summary>
        string CodMap { get; set; }
        string cpfResponsavel { get; set; }
        string nomeContato { get; set; }
        string email { get; set; }
        string celular { get; set; }
        string telefone { get; set; }
        string cep { get; set; }
        string logradouro { get; set; }
        string numero { get; set; }
        string complemento { get; set; }
    }
}
