/*
 * Queries approved notas fiscais for a set of company codes; either date bound may be null.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.NotasFiscais.Interfaces
{
    public interface INotasFiscaisAprovadasControle
    {
        IEnumerable<IDtoNotasFiscaisAprovadas> GetNotasFiscaisAprovadasByEmpresaAndData(IEnumerable<short> empresas, DateTime? dataInicial, DateTime? dataFinal);
    }
}
