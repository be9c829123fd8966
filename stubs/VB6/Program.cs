// Stand-in for VB6.exe (the Visual Basic 6 compiler, a Windows program): there is no VB6 here, so
// it says so on its output and ends with a failure code, compiling nothing.
using System;

namespace VB6
{
    internal static class Program
    {
        private static int Main(string[] args)
        {
            Console.WriteLine("VB6 stand-in: the Visual Basic 6 compiler is not available here; nothing was compiled. Arguments: " + string.Join(" ", args));
            return 1;
        }
    }
}
