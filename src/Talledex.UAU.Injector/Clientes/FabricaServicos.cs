using Talledex.UAU.Injector.Hosting;

namespace Talledex.UAU.Injector.Clientes
{
    public static class FabricaServicos
    {

        public static I CriarInstanciaObjeto<I>(params object[] parameters)
            where I : class
        {
            var eInstancia = InProcFactory.GetInstanceMultipleImplementsInterface<I>("", parameters);
            if (eInstancia != null)
            {
                return eInstancia;
            }

            eInstancia = InProcFactory.GetInstanceImplementsInterface<I>(parameters);
            if (eInstancia != null)
            {
                return eInstancia;
            }

            return InProcFactory.GetInstanceImplementsInterfaceObsolet<I>();
        }

        /// <summary>
        /// Runs the same chain, but passes specificClassName to the first stage so callers can
        /// narrow the search when several types implement I.
        /// </summary>
        public static I CriarInstanciaObjetoMultiplo<I>(string specificClassName, params object[] parameters)
            where I : class
        {
            var eInstancia = InProcFactory.GetInstanceMultipleImplementsInterface<I>(specificClassName, parameters);
            if (eInstancia != null)
            {
                return eInstancia;
            }

            eInstancia = InProcFactory.GetInstanceImplementsInterface<I>(parameters);
            if (eInstancia != null)
            {
                return eInstancia;
            }

            return InProcFactory.GetInstanceImplementsInterfaceObsolet<I>();
        }
    }
}
