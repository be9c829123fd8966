/*
 * Turns summary rows from a control object into instances of a caller-chosen model type: company
 * code, company description, date and count. The control is created on first use and kept in an
 * instance field. Dispose releases it and clears that field.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Injector.Clientes;
using System.Linq;
using Talledex.UAU.NotasFiscais.AppServices.Interfaces;
using Talledex.UAU.NotasFiscais.Interfaces;


namespace Talledex.UAU.NotasFiscais.AppServices.AcompNotasFiscaisAprovadas
{
    public class AcompNotasFiscaisAprovadas : IAcompNotasFiscaisAprovadas, IDisposable
    {
        private INotasFiscaisAprovadasControle control;
        bool disposed;

        public IEnumerable<T> GetNotasFiscaisAprovadasByEmpresaAndData<T> (IEnumerable<short> empresas, DateTime? dataInicial, DateTime? dataFinal) where T : Interfaces.Models.INotasFiscaisAprovadasModel, new()
        {
            // The control query runs at once, but the projection runs lazily. Each model is built
            // only while the caller enumerates, and enumerating twice builds fresh instances.
            return Control.GetNotasFiscaisAprovadasByEmpresaAndData(empresas, dataInicial, dataFinal).Select(i =>
            {
                T value = new T();
                value.Empresa = (short)i.Empresa.Codigo_emp;
                value.Descricao = i.Empresa.Desc_emp;
                value.DataTransmissao = i.Data_nfa;
                value.Quantidade = i.Quantidade_nfa;
                return value;
            });
            
        }

        private INotasFiscaisAprovadasControle Control
        {
            // The factory is called only while the field is null. After Dispose clears it, the
            // next access creates a new control.
            get => control = control ?? FabricaServicos.CriarInstanciaObjeto<INotasFiscaisAprovadasControle>();
        }

        /// <summary>
        /// The disposed flag turns repeated calls into no-ops. With disposing false, the control is
        /// left untouched and only the flag is set.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!this.disposed)
            {
                if (disposing)
                {
                    if (control is IDisposable)
                    {
                        var instance = control as IDisposable;
                        instance.Dispose();
                    }
                    // Cleared even when the control does not implement IDisposable, so the
                    // reference is not held after disposal.
                    control = null;
                }
                disposed = true;
            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

    }
}
