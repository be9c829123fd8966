// Sets appSettings keys for the code under test. The tests run inside the runner's process
// (-noappdomain), whose .config is the one ConfigurationManager reads; mono builds AppSettings
// afresh from that cached Configuration on every read, so the keys are added to it.
using System.Configuration;
using System.Reflection;

namespace Backend.Tests
{
    internal static class TestAppSettings
    {
        public static void Set(string key, string value)
        {
            object system = typeof(ConfigurationManager).GetField("configSystem", BindingFlags.Static | BindingFlags.NonPublic).GetValue(null);
            var configuration = (Configuration)system.GetType().GetProperty("Configuration", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(system);
            configuration.AppSettings.Settings.Remove(key);
            configuration.AppSettings.Settings.Add(key, value);
        }
    }
}
