/*
 * Base for disposable DAL objects. GetBase returns this cast to T, or null when the object is not
 * a T. Dispose sets valueDispose to true the first time it runs. The finalizer calls
 * dispose(false), which leaves the flag unchanged, and both paths call GC.SuppressFinalize.
 */
using Talledex.UAU.Dal.Core.Contratcts;
using System;

namespace Talledex.UAU.Dal.Core
{
    public abstract class UauBase : IUauBase
    {
        #region Construtor

        protected UauBase()
        {
            valueDispose = false;
        }

        #endregion

        #region IUauBase

        T IUauBase.GetBase<T>()
        {
            return this as T;
        }

        #endregion

        #region Dispose

        internal bool valueDispose { get; private set; }

        public void Dispose()
        {
            dispose(true);
        }

        internal virtual void dispose(bool disposing)
        {
            if (disposing && !valueDispose)
                valueDispose = true;

            GC.SuppressFinalize(this);
        }

        ~UauBase()
        {
            dispose(false);
        }

        #endregion
    }
}
