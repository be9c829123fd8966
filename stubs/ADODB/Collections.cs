// Stand-in for the ADODB COM library: the Fields, Parameters, Properties and Errors collections.
using System;
using System.Collections;
using System.Collections.Generic;

namespace UAUADODB
{
    public class Property
    {
        public Property(string name) { Name = name; }
        public string Name { get; }
        public virtual object Value { get; set; }
    }

    /// <summary>Named properties; reading a name that is not there adds it, empty.</summary>
    public class Properties : IEnumerable
    {
        private readonly List<Property> _items = new List<Property>();
        internal Action<string, object> Changed;

        public int Count => _items.Count;

        public Property this[object Index]
        {
            get
            {
                if (Index is string name)
                {
                    foreach (var property in _items)
                        if (string.Equals(property.Name, name, StringComparison.OrdinalIgnoreCase)) return property;
                    var added = new NotifyingProperty(name, this);
                    _items.Add(added);
                    return added;
                }
                return _items[Convert.ToInt32(Index)];
            }
        }

        public IEnumerator GetEnumerator() => _items.GetEnumerator();

        private sealed class NotifyingProperty : Property
        {
            private readonly Properties _owner;
            private object _value;
            public NotifyingProperty(string name, Properties owner) : base(name) { _owner = owner; }
            public override object Value { get => _value; set { _value = value; _owner.Changed?.Invoke(Name, value); } }
        }
    }

    public class Parameters : IEnumerable
    {
        private readonly List<Parameter> _items = new List<Parameter>();

        public int Count => _items.Count;

        public Parameter this[object Index]
        {
            get
            {
                if (Index is string name)
                {
                    foreach (var parameter in _items)
                        if (string.Equals(parameter.Name, name, StringComparison.OrdinalIgnoreCase)) return parameter;
                    throw new IndexOutOfRangeException("Item cannot be found in the collection: " + name);
                }
                return _items[Convert.ToInt32(Index)];
            }
        }

        public void Append(object Object) => _items.Add((Parameter)Object);

        public void Delete(object Index) => _items.Remove(this[Index]);

        public void Refresh() { }

        internal List<Parameter> List => _items;

        public IEnumerator GetEnumerator() => _items.GetEnumerator();
    }

    public class Fields : IEnumerable
    {
        private readonly _Recordset _rs;
        internal Fields(_Recordset rs) { _rs = rs; }

        public int Count => _rs.Table.Columns.Count;

        public Field this[object Index]
        {
            get
            {
                int i = Index is string name ? _rs.Table.Columns.IndexOf(name) : Convert.ToInt32(Index);
                if (i < 0 || i >= _rs.Table.Columns.Count)
                    throw new IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " + Index);
                return new FieldClass(_rs, i);
            }
        }

        /// <summary>Adds a column to a recordset that is not open yet (a recordset built in memory).</summary>
        public void Append(string Name, DataTypeEnum Type, int DefinedSize = 0, FieldAttributeEnum Attrib = FieldAttributeEnum.adFldUnspecified, object FieldValue = null)
        {
            var col = _rs.Table.Columns.Add(Name, TypeMap.ToClr(Type));
            col.AllowDBNull = true;
            if (DefinedSize > 0 && col.DataType == typeof(string)) col.MaxLength = DefinedSize;
            col.ExtendedProperties["adType"] = Type;
        }

        public void Delete(object Index) => _rs.Table.Columns.Remove(this[Index].Name);

        public void Refresh() { }

        public IEnumerator GetEnumerator()
        {
            for (int i = 0; i < _rs.Table.Columns.Count; i++) yield return new FieldClass(_rs, i);
        }
    }

    public class Error
    {
        public string Description { get; set; }
        public int Number { get; set; }
        public string Source { get; set; }
        public string SQLState { get; set; }
        public int NativeError { get; set; }
    }

    public class Errors : ADODB.Errors, IEnumerable
    {
        private readonly List<Error> _items = new List<Error>();
        public int Count => _items.Count;
        public Error this[object Index] => _items[Convert.ToInt32(Index)];
        public void Clear() => _items.Clear();
        internal void Add(Exception ex) => _items.Add(new Error { Description = ex.Message, Source = ex.Source });
        public IEnumerator GetEnumerator() => _items.GetEnumerator();
    }
}
