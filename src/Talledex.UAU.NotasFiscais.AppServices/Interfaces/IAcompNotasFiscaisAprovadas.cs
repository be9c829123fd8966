/*
 * Contract that AcompNotasFiscaisAprovadas implements: summary rows for a set of company codes and
 * nullable start and end dates, mapped into T.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.NotasFiscais.AppServices.Interfaces
{
    public interface IAcompNotasFiscaisAprovadas
    {
        IEnumerable<T> GetNotasFiscaisAprovadasByEmpresaAndData<T>(IEnumerable<short> empresas, DateTime? dataInicial, DateTime? dataFinal) where T : Models.INotasFiscaisAprovadasModel, new();
    }
}
