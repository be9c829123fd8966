// Stand-in for MSBuild.exe (the .NET Framework build engine of Visual Studio, a Windows program):
// there is none here, so it says so on its output and ends with a failure code, building nothing.
using System;

namespace MSBuild
{
    internal static class Program
    {
        private static int Main(string[] args)
        {
            Console.WriteLine("MSBuild stand-in: no MSBuild.exe is available here; nothing was built. Arguments: " + string.Join(" ", args));
            return 1;
        }
    }
}
