/*
 * Returns the folder that holds this library, taken from its CodeBase URI and converted to a local
 * path.
 */
using System;
using System.IO;
using System.Reflection;

namespace Talledex.UAU.Injector.Helpers
{
    public static class LocalizationHelpers
    {
        public static string PathSystemUAU
        {
            get
            {
                return Path.GetDirectoryName(new Uri(Assembly.GetExecutingAssembly().CodeBase).LocalPath);
            }
        }
    }
}
