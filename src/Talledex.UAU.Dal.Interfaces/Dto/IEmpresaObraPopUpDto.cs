/*
 * Generic pop-up row extending IDataBase with a code, company, description and product, contract,
 * item and servico columns.
 */
using Talledex.UAU.Dal.Dapper.Interfaces;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IEmpresaObraPopUpDto : IDataBase
    {
        /// <summary>
        /// The code is offered both as text in Codigo_str and as a number in Codigo_int.
        /// </summary>
        string Codigo_str { get; set; }
        int Codigo_int { get; set; }        
        int Empresa { get; set; }
        string DescEmpresa { get; set; }
        string Descricao { get; set; }
        int Produto { get; set; }
        int Contrato { get; set; }
        string ItemIns { get; set; }
        string Servico { get; set; }
    }
}
