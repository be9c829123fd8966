// Stand-in for Microsoft.Web.Administration (the IIS management library): there is no IIS here,
// so the server it manages has no sites and no application pools, and changes are kept in memory only.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Microsoft.Web.Administration
{
    public enum ObjectState { Starting = 0, Started = 1, Stopping = 2, Stopped = 3, Unknown = 4 }

    public enum ProcessModelIdentityType { LocalSystem = 0, LocalService = 1, NetworkService = 2, SpecificUser = 3, ApplicationPoolIdentity = 4 }

    public sealed class ServerManager : IDisposable
    {
        private readonly Configuration applicationHost = new Configuration();

        public ServerManager()
        {
            Sites = new SiteCollection();
            ApplicationPools = new ApplicationPoolCollection();
        }

        public static ServerManager OpenRemote(string serverName)
        {
            return new ServerManager();
        }

        public SiteCollection Sites { get; private set; }

        public ApplicationPoolCollection ApplicationPools { get; private set; }

        public Configuration GetApplicationHostConfiguration()
        {
            return applicationHost;
        }

        public void CommitChanges()
        {
        }

        public void Dispose()
        {
        }
    }

    public class NamedCollection<T> : IEnumerable<T>
    {
        private readonly List<T> items = new List<T>();
        private readonly Func<T, string> nameOf;

        protected NamedCollection(Func<T, string> nameOf)
        {
            this.nameOf = nameOf;
        }

        /// <summary>The item of that name, or null where there is none.</summary>
        public T this[string name]
        {
            get { return items.FirstOrDefault(i => string.Equals(nameOf(i), name, StringComparison.OrdinalIgnoreCase)); }
        }

        public T Add(T item)
        {
            items.Add(item);
            return item;
        }

        public IEnumerator<T> GetEnumerator()
        {
            return items.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return items.GetEnumerator();
        }
    }

    public sealed class SiteCollection : NamedCollection<Site>
    {
        public SiteCollection() : base(s => s.Name) { }
    }

    public sealed class ApplicationCollection : NamedCollection<Application>
    {
        public ApplicationCollection() : base(a => a.Path) { }
    }

    public sealed class VirtualDirectoryCollection : NamedCollection<VirtualDirectory>
    {
        public VirtualDirectoryCollection() : base(v => v.Path) { }
    }

    public sealed class ApplicationPoolCollection : NamedCollection<ApplicationPool>
    {
        public ApplicationPoolCollection() : base(p => p.Name) { }
    }

    public sealed class Site
    {
        public Site()
        {
            Applications = new ApplicationCollection();
        }

        public string Name { get; set; }

        public ApplicationCollection Applications { get; private set; }
    }

    public sealed class Application
    {
        public Application()
        {
            VirtualDirectories = new VirtualDirectoryCollection();
        }

        public string Path { get; set; }

        public string ApplicationPoolName { get; set; }

        public VirtualDirectoryCollection VirtualDirectories { get; private set; }
    }

    public sealed class VirtualDirectory
    {
        public string Path { get; set; }

        public string PhysicalPath { get; set; }
    }

    public sealed class ApplicationPool
    {
        public ApplicationPool()
        {
            State = ObjectState.Stopped;
        }

        public string Name { get; set; }

        public ObjectState State { get; private set; }

        public ObjectState Start()
        {
            State = ObjectState.Started;
            return State;
        }

        public ObjectState Stop()
        {
            State = ObjectState.Stopped;
            return State;
        }
    }

    public sealed class Configuration
    {
        private readonly Dictionary<string, ConfigurationSection> sections = new Dictionary<string, ConfigurationSection>(StringComparer.OrdinalIgnoreCase);

        public ConfigurationSection GetSection(string sectionPath)
        {
            ConfigurationSection section;
            if (!sections.TryGetValue(sectionPath, out section))
            {
                section = new ConfigurationSection(sectionPath);
                sections[sectionPath] = section;
            }
            return section;
        }
    }

    public class ConfigurationElement
    {
        private readonly Dictionary<string, object> attributes = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
        private readonly Dictionary<string, ConfigurationElement> children = new Dictionary<string, ConfigurationElement>(StringComparer.OrdinalIgnoreCase);

        public ConfigurationElement(string elementTagName)
        {
            ElementTagName = elementTagName;
        }

        public string ElementTagName { get; private set; }

        public object this[string attributeName]
        {
            get { return GetAttributeValue(attributeName); }
            set { attributes[attributeName] = value; }
        }

        public object GetAttributeValue(string attributeName)
        {
            object value;
            return attributes.TryGetValue(attributeName, out value) ? value : null;
        }

        public ConfigurationElement GetChildElement(string elementName)
        {
            ConfigurationElement child;
            if (!children.TryGetValue(elementName, out child))
            {
                child = new ConfigurationElement(elementName);
                children[elementName] = child;
            }
            return child;
        }
    }

    public sealed class ConfigurationSection : ConfigurationElement
    {
        private readonly ConfigurationElementCollection collection = new ConfigurationElementCollection();

        public ConfigurationSection(string sectionPath) : base(sectionPath) { }

        public ConfigurationElementCollection GetCollection()
        {
            return collection;
        }
    }

    public sealed class ConfigurationElementCollection : IEnumerable<ConfigurationElement>
    {
        private readonly List<ConfigurationElement> items = new List<ConfigurationElement>();

        public IEnumerator<ConfigurationElement> GetEnumerator()
        {
            return items.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return items.GetEnumerator();
        }
    }
}
