/*
 * Row shape extending IDataBase holding company, obra, product, venda, personalizacao and map
 * number of a new venda.
 */
using Talledex.UAU.Dal.Dapper.Interfaces;
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface INovaVendaDto : IDataBase
    {
        Int32 Empresa { get; set; }
        String Obra { get; set; }
        Int32 Produto { get; set; }
        Int32 Venda { get; set; }
        Int32 Personalizacao { get; set; }
        Int32 NumMapa { get; set; }
    }
}
