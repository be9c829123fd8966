using Talledex.UAU.Dal.Dapper.Attributes;
using System;
using System.Security;

namespace Talledex.UAU.Dal.Interfaces
{
    /// <summary>
    /// Esta classe deverá ser implementada todas as demais interfaces para que todas herdem informações contidas na classe DataBase.
    /// </summary>
    public interface IDataBase
    {
        /// <summary>
        /// Redeclares the members of object, so any class implementing this contract already
        /// satisfies them.
        /// </summary>
        bool Equals(object obj);
        int GetHashCode();
        [SecuritySafeCritical]
        Type GetType();
        string ToString();
    }

    public static class UAUDataEx
    {
        /// <summary>
        /// Builds an implementation of the data contract through the service factory, passing no
        /// constructor arguments.
        /// </summary>
        public static I CreateInstance<I>() where I : class, IDataBase
        {
            return Injector.Clientes.FabricaServicos.CriarInstanciaObjeto<I>(System.Array.Empty<object>());
        }
    }
}
