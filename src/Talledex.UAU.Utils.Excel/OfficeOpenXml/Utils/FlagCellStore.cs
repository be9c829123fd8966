#region Using Directives
#endregion

namespace OfficeOpenXml.Utils
{
    /// <summary>
    /// A 2-dimensional dynamic store to store flags per cell
    /// </summary>
    internal class FlagCellStore : CellStore<byte>
    {
        #region Internal Methods

        /// <summary>
        /// Sets the flag property value
        /// </summary>
        /// <param name="Row">The row of the cell</param>
        /// <param name="Col">The column of the cell</param>
        /// <param name="value">Set or resets a bit</param>
        /// <param name="cellFlags">The flag type to be set/reset</param>
        internal void SetFlagValue(int Row, int Col, bool value, CellFlags cellFlags)
        {
            // Read the current byte first so that flags other than cellFlags keep their bits when
            // one is set or cleared.
            CellFlags OldValue = (CellFlags)GetValue(Row, Col);
            if (value)
            {
                SetValue(Row, Col, (byte)(OldValue | cellFlags));
            }
            else
            {
                SetValue(Row, Col, (byte)(OldValue & ~cellFlags));
            }
        }

        /// <summary>
        /// Gets the flag property value
        /// </summary>
        /// <param name="Row">The row in the store</param>
        /// <param name="Col">The column in the store</param>
        /// <param name="cellFlags">The flag type</param>
        /// <returns>Flag property value</returns>
        internal bool GetFlagValue(int Row, int Col, CellFlags cellFlags)
        {
            // If cellFlags combines several flags, this returns true when any one of its bits is
            // set, even if the others are clear.
            return ((byte)(cellFlags) & GetValue(Row, Col)) != 0;        
        }
        #endregion
    }
}
