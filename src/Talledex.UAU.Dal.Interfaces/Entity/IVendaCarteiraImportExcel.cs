/*
 * Declares VendaCarteiraImportExcel rows that name one installment by company, site, sale,
 * installment numbers and type. It requires ICloneable, so implementers must supply Clone, and
 * none of its properties carries KeyAttribute.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [TableAttribute("VendaCarteiraImportExcel")]
    public interface IVendaCarteiraImportExcel : IDataBase, ICloneable
    {
        /// <summary>
        /// Empresa_vcie is int while Empresa_vcr is short, so copying a value across needs a
        /// narrowing cast.
        /// </summary>
        int Empresa_vcie { get; set; }
        string Obra_vcie { get; set; }
        int NumVend_vcie { get; set; }
        int NumParc_vcie { get; set; }
        int NumParcGer_vcie { get; set; }
        string Tipo_vcie { get; set; }
    }
}
