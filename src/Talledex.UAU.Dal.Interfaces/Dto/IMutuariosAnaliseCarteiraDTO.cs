/*
 * Row shape extending IDataBase for one person on a venda: ChaveVenda, byte type, name, type text,
 * CPF and a double PorcTitular_Cven share.
 */
using Talledex.UAU.Dal.Dapper.Interfaces;
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IMutuariosAnaliseCarteiraDTO : IDataBase
    {
        string ChaveVenda { get; set; }
        Byte tipo_pes { get; set; }
        string nome_pes { get; set; }
        string Tipo_Pessoa { get; set; }
        string cpf_pes { get; set; }
        double PorcTitular_Cven { get; set; }
    }
}
