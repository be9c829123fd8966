/*
 * Address lookup shape extending IDataBase: cep, street, bairro and city, each text paired with an
 * int number, plus address number, complement, UF, NumMcee and NumPcb.
 */
using Talledex.UAU.Dal.Dapper.Interfaces;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IEmpreendimentoEnderecoCepDto : IDataBase
    {
        string Cep { get; set; }
        string Logradouro { get; set; }
        int NumLogradouro { get; set; }
        string Bairro { get; set; }
        int NumBairro { get; set; }
        string Cidade { get; set; }
        int NumCidade { get; set; }
        /// <summary>
        /// NumEndereco is a string while the other Num fields are int, and NumMcee is a long.
        /// </summary>
        string NumEndereco { get; set; }
        string Complemento { get; set; }
        string Uf { get; set; }
        long NumMcee { get; set; }
        int NumPcb { get; set; }

    }
}
