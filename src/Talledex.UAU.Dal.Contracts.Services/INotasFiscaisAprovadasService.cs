/*
 * Declares one query for approved invoices across a set of companies, with nullable start and end
 * dates.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface INotasFiscaisAprovadasService
    {
        IEnumerable<IDtoNotasFiscaisAprovadas> GetNotasFiscaisAprovadasByEmpresaAndData(IEnumerable<short> empresas, DateTime? dataInicial, DateTime? dataFinal);
    }
}
