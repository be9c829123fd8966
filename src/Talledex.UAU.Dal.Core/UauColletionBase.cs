/*
 * Base for DAL objects that own a list of child IUauBase objects. AddItem appends children, and
 * the explicit interface members read, replace and count them by position. Disposing the owner
 * disposes every child once, before the base marks the owner disposed.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Core.Contratcts;

namespace Talledex.UAU.Dal.Core
{
    public abstract class UauColletionBase : UauBase, IUauColletionBase
    {
        #region IUauColletionBase

        T IUauColletionBase.GetItem<T>(int pos)
        {
            return (T)(object)valueColletions[pos];
        }

        void IUauColletionBase.SetItem<T>(T value, int pos)
        {
            valueColletions[pos] = value as IUauBase;
        }

        int IUauColletionBase.ItensCount { get { return valueColletions.Count; } }

        #endregion

        #region Atributos

        private object controlColletions = new object();
        private List<IUauBase> valueColletions;

        #endregion

        #region Construtor

        protected UauColletionBase() : base() 
        {
            valueColletions = new List<IUauBase>();
        }

        #endregion

        #region Metodos Protegidos

        internal void AddItem<T>(T value) where T : class, IUauBase
        {
            valueColletions.Add((IUauBase)value);
        }
        #endregion

        #region Dispose

        internal override void dispose(bool disposing)
        {
            // Children are reset only on an explicit Dispose that has not run before; the
            // finalizer path passes false and leaves them alone.
            if (!valueDispose & disposing)
            {
                this.ResetServices();
            }
            base.dispose(disposing);
        }

        internal virtual void ResetServices()
        {
            lock (controlColletions)
            {
                if (valueColletions == null || valueColletions.Count == 0)
                    return;

                foreach (var item in valueColletions)
                    item.Dispose();

                // A fresh empty list replaces the disposed children, so later reads see a count of
                // zero instead of disposed objects.
                valueColletions = new List<IUauBase>();
            }
        }

        ~UauColletionBase()
        {
            dispose(false);
        }

        #endregion
    }
}
