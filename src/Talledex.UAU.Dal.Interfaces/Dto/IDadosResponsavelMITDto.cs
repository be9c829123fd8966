/*
 * Person record extending IDataBase with code, CPF, name and email, a phone split into Ddd_tel and
 * Fone_tel, and a Registro_doc document with its Uf_doc.
 */
using Talledex.UAU.Dal.Dapper.Interfaces;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IDadosResponsavelMITDto : IDataBase
    {
        int Cod_pes { get; set; }
        string Cpf_pes { get; set; }
        string Nome_pes { get; set; }
        string Email_pes { get; set; }
        string Ddd_tel { get; set; }
        string Fone_tel { get; set; }
        string Registro_doc { get; set; }
        string Uf_doc { get; set; }
    }
}
