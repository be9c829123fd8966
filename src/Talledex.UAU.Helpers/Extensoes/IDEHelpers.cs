using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Reflection;

namespace Talledex.UAU.Helpers.Extensoes
{
    /// <summary>
    /// Extensão para indertificar se o processo atual é no Visual Studio.
    /// </summary>
    public static class IDEHelpers
    {
        /// <summary>
        /// Identificar se o processo está sendo executado no Visual Studio.
        /// </summary>
        public static bool IsDesignMode
        {
            get
            {
                // Usa a LicenseManager para verificar se a aplicação está no modo de design
                if (LicenseManager.UsageMode == LicenseUsageMode.Designtime)
                    return true;

                // retorna true se o processo atual for uma IDE do Visual Studio
                string name = Process.GetCurrentProcess().ProcessName.ToLower();
                // These three process names are design-time hosts for XAML and WinForms designers.
                return ("devenv" == name || "xdesproc" == name || "blend" == name);
            }
        }

        /// <summary>
        /// Informa se o assembly foi compilado no modo release.
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        public static bool IsRelease(this Assembly value)
        {
            // No DebuggableAttribute at all counts as release here, and IsDebug returns false
            // in that case, so both agree for the same assembly.
            var attributes = value.GetCustomAttributes(typeof(DebuggableAttribute), true);
            if (attributes == null || attributes.Length == 0)
                return true;
            var d = (DebuggableAttribute)attributes[0];
            // Default is a single bit flag; release builds usually leave it unset.
            if ((d.DebuggingFlags & DebuggableAttribute.DebuggingModes.Default) == DebuggableAttribute.DebuggingModes.None)
                return true;
            return false;
        }

        /// <summary>
        /// Informar se o assembly foi compilado no modo Debug.
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        public static bool IsDebug(this Assembly value)
        {
            var attributes = value.GetCustomAttributes(typeof(DebuggableAttribute), true);
            if (attributes == null || attributes.Length == 0)
                return false;

            var d = (DebuggableAttribute)attributes[0];
            // the code was compiled with the optimizer turned off
            if (d.IsJITTrackingEnabled)
                return true;
            return false;
        }
    }
}
