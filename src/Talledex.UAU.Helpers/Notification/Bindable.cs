/*
 * Serves as a base for bindable classes that keep property values in a name-keyed dictionary
 * instead of backing fields. A derived property's getter calls Get and its setter calls Set.
 * [CallerMemberName] fills the key with the calling property's name.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.CompilerServices;

namespace Talledex.UAU.Helpers.Notification
{
    public abstract class Bindable : INotifyPropertyChanged
    {
        #region Properties

        private Dictionary<string, object> _properties;
        #endregion
        #region Construtor

        public Bindable()
        {
            _properties = new Dictionary<string, object>();
        }

        /// <summary>
        /// A missing key and a stored null both give default(T); an int property that was never set
        /// returns 0.
        /// </summary>
        protected T Get<T>([CallerMemberName] string name = null)
        {
            object value = null;
            if (_properties.TryGetValue(name, out value))
            {
                if (value == null)
                    return default(T);
                else
                    return (T)value;
            }
            else
                return default(T);
        }

        protected void Set<T>(T value, [CallerMemberName] string name = null)
        {
            // Compares against Get's result, so setting 0 on a never-set int property stores
            // nothing and raises no event.
            if (Equals(value, Get<T>(name)))
                return;

            _properties[name] = value;
            OnPropertyChanged(name);
        }

        #endregion
        #region INotifyPropertyChanged Members

        /// <summary>
        /// Ocorre quando alguma propriedade é alterada.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Rais o evento que informa que uma propriedade foi alterada.
        /// </summary>
        /// <param name="propertyName">Nome da propriedade que foi alterada.</param>
        protected virtual void OnPropertyChanged([CallerMemberName] string propertyName = null)
        {
            // The local copy keeps an unsubscribe between the null check and the call from leaving
            // the handler null.
            var handler = PropertyChanged;
            if (handler != null)
                handler(this, new PropertyChangedEventArgs(propertyName));
        }

        #endregion
    }
}
