/*
 * Forwards the approved-notas query to INotasFiscaisAprovadasService inside a new SQL unit of
 * work, which is disposed as the method returns.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.NotasFiscais.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.NotasFiscais.NotasFiscaisAprovadasControle
{
    internal class NotasFiscaisAprovadasControle : INotasFiscaisAprovadasControle
    {
        public IEnumerable<IDtoNotasFiscaisAprovadas> GetNotasFiscaisAprovadasByEmpresaAndData(IEnumerable<short> empresas, DateTime? dataInicial, DateTime? dataFinal)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            { 
                // Unlike the queries in ArquivoXMLNotaFiscal, the service result is returned as
                // is, without being copied into a new list.
                return uow.NewService<INotasFiscaisAprovadasService>().GetNotasFiscaisAprovadasByEmpresaAndData(empresas, dataInicial, dataFinal);
            }
        }
    }
}
