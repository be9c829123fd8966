/*
 * Disposable contract for indexed collections: item count, plus typed read and typed write by
 * position.
 */
using System;

namespace Talledex.UAU.Dal.Core.Contratcts
{
    internal interface IUauColletionBase : IDisposable
    {
        int ItensCount { get; }

        T GetItem<T>(int pos);

        void SetItem<T>(T value, int pos);
    }
}
