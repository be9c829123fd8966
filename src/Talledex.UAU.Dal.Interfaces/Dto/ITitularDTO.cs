/*
 * Has the same four members as IPessoaDto, but without IDataBase.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ITitularDTO
    {
        int cod_pes { get; set; }
        string nome_pes { get; set; }
        int tipo_pes { get; set; }
        string cpf_pes { get; set; }
    }
}
