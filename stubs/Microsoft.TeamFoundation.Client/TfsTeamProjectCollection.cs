// Stand-in for Microsoft.TeamFoundation.Client (the TFS client library): there is no TFS server
// here, so a collection can be named but never authenticated, and it hands out no services.
using System;

namespace Microsoft.TeamFoundation.Client
{
    public class TfsTeamProjectCollection : IDisposable
    {
        public TfsTeamProjectCollection(Uri uri)
        {
            Uri = uri;
        }

        public Uri Uri { get; private set; }

        /// <summary>Always fails: no TFS server can be reached from here.</summary>
        public void EnsureAuthenticated()
        {
            throw new InvalidOperationException("No Team Foundation Server can be reached at " + Uri + ".");
        }

        public T GetService<T>()
        {
            return default(T);
        }

        public void Dispose()
        {
        }
    }
}
