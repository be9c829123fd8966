/*
 * Declares an abstract base for Pix services, where subclasses provide charge sending, query,
 * webhook, serialization and URL operations. Dispose only suppresses finalization.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using System;

namespace Talledex.UAU.Cobranca.Services.Servicos
{
    public abstract class PixService : IPixService
    {
        /// <summary>
        /// Frees no resources. It only tells the garbage collector to skip this object's finalizer.
        /// </summary>
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }

        public abstract IResultado EnviarCobranca();

        public abstract object ConsultarCobrancaPix();
        public abstract IResultado ConsultarWebHook();
        public abstract IResultado ExcluirWebHok();
        public abstract IResultado IncluirWebHok();
        public abstract string SerializarCobranca();
        public abstract string Url();
    }
}
