// Stands in for XArrayObject.XArray: a two-dimensional array of values, read and written as x(row, column).
// It holds a real object(,) array, which ReDim (or the constructor) sizes; AutoReDim grows it on writes out of range.
using System;
using System.Runtime.InteropServices;

namespace XArrayObject
{
    [ProgId("XArrayObject.XArray")]
    [ComVisible(true)]
    public class XArray
    {
        private object[,] values = new object[0, 0];
        private int lower1, lower2;

        public XArray() { }

        public XArray(int rows, int columns) { ReDim(0, rows - 1, 0, columns - 1); }

        public bool AutoReDim { get; set; }

        // Bounds as lower1, upper1, lower2, upper2 (zero-based lower bounds when only upper bounds are given).
        public void ReDim(params object[] bounds)
        {
            int l1 = 0, u1, l2 = 0, u2 = 0;
            if (bounds.Length >= 4)
            {
                l1 = Convert.ToInt32(bounds[0]); u1 = Convert.ToInt32(bounds[1]);
                l2 = Convert.ToInt32(bounds[2]); u2 = Convert.ToInt32(bounds[3]);
            }
            else
            {
                u1 = bounds.Length > 0 ? Convert.ToInt32(bounds[0]) : -1;
                u2 = bounds.Length > 1 ? Convert.ToInt32(bounds[1]) : 0;
            }
            lower1 = l1;
            lower2 = l2;
            values = new object[Math.Max(u1 - l1 + 1, 0), Math.Max(u2 - l2 + 1, 0)];
        }

        public int LowerBound(short nDim) => nDim == 1 ? lower1 : lower2;
        public int UpperBound(short nDim) => (nDim == 1 ? lower1 + values.GetLength(0) : lower2 + values.GetLength(1)) - 1;
        public int Count(short nDim) => values.GetLength(nDim == 1 ? 0 : 1);

        public object this[int row, int column]
        {
            get => values[row - lower1, column - lower2];
            set
            {
                if (AutoReDim && (row - lower1 >= values.GetLength(0) || column - lower2 >= values.GetLength(1)))
                    Grow(row - lower1 + 1, column - lower2 + 1);
                values[row - lower1, column - lower2] = value;
            }
        }

        public object Value(int row, int column) => this[row, column];

        public void Clear() => values = new object[values.GetLength(0), values.GetLength(1)];

        private void Grow(int rows, int columns)
        {
            var grown = new object[Math.Max(rows, values.GetLength(0)), Math.Max(columns, values.GetLength(1))];
            for (int r = 0; r < values.GetLength(0); r++)
                for (int c = 0; c < values.GetLength(1); c++)
                    grown[r, c] = values[r, c];
            values = grown;
        }
    }
}
