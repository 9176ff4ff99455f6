// ADODB stand-in: Fields and Field of a Recordset, Properties and Property, over System.Data.SqlClient
using System;
using System.Collections.Generic;

namespace ADODB
{
    public class Fields
    {
        private readonly Recordset _rs;
        internal Fields(Recordset rs) { _rs = rs; }

        public int Count { get { return _rs.Names.Length; } }

        public Field this[object Index]
        {
            get
            {
                var name = Index as string;
                if (name == null)
                {
                    int i = Convert.ToInt32(Index);
                    if (i >= 0 && i < _rs.Names.Length) return new Field(_rs, i);
                }
                else
                {
                    for (int i = 0; i < _rs.Names.Length; i++)
                        if (string.Equals(_rs.Names[i], name, StringComparison.OrdinalIgnoreCase)) return new Field(_rs, i);
                }
                throw new IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.");
            }
        }
    }

    // Reads the recordset's current row on each access, as a live ADO field does.
    public class Field
    {
        private readonly Recordset _rs;
        private readonly int _ordinal;
        internal Field(Recordset rs, int ordinal) { _rs = rs; _ordinal = ordinal; }

        public object Value { get { return _rs.Current(_ordinal); } }
    }

    public class Properties
    {
        private readonly Dictionary<string, Property> _items = new Dictionary<string, Property>(StringComparer.OrdinalIgnoreCase);

        /// <summary>
        /// Any name gives a property, made on first use and kept, whose Value is only stored and
        /// changes nothing; ADO raises an error for a name the provider does not define.
        /// </summary>
        public Property this[object Index]
        {
            get
            {
                string name = Convert.ToString(Index);
                Property p;
                if (!_items.TryGetValue(name, out p)) _items[name] = p = new Property();
                return p;
            }
        }
    }

    public class Property
    {
        public object Value { get; set; }
    }
}
