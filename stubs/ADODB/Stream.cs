// Stand-in for the ADODB COM library: the Stream object, here the in-memory text that a
// Recordset is saved to (Recordset.Save with a Stream as its destination).
using System.IO;

namespace UAUADODB
{
    public class StreamClass
    {
        internal MemoryStream Buffer { get; } = new MemoryStream();
    }
}
