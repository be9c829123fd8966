/*
 * Disposable contract returning the object itself as a requested class type.
 */
using System;

namespace Talledex.UAU.Dal.Core.Contratcts
{
    internal interface IUauBase : IDisposable
    {
        T GetBase<T>() where T : class;
    }
}
