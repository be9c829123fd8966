// Stand-in for Microsoft.TeamFoundation.VersionControl.Client (the TFS version control client):
// there is no TFS server here, so no local folder is mapped to a workspace.
using System;

namespace Microsoft.TeamFoundation.VersionControl.Client
{
    public enum WorkspacePermissions
    {
        None = 0
    }

    public class Workstation
    {
        private static readonly Workstation current = new Workstation();

        public static Workstation Current
        {
            get { return current; }
        }

        /// <summary>The cached workspace that maps the folder; none is cached here.</summary>
        public WorkspaceInfo GetLocalWorkspaceInfo(string localPath)
        {
            return null;
        }
    }

    public class WorkspaceInfo
    {
    }

    public class VersionControlServer
    {
        public Workspace GetWorkspace(string localPath)
        {
            throw new InvalidOperationException("The folder " + localPath + " is not mapped to a workspace.");
        }

        public Workspace GetWorkspace(WorkspaceInfo workspaceInfo)
        {
            throw new InvalidOperationException("The workspace is not known to any server.");
        }
    }

    public class Workspace
    {
        public string Computer { get; set; }

        public WorkspacePermissions EffectivePermissions { get; set; }

        public bool IsLocalPathMapped(string localPath)
        {
            return false;
        }

        public int PendEdit(string path)
        {
            return 0;
        }
    }
}
