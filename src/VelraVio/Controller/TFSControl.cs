/*
 * Connects to a Team Foundation Server project collection and checks local files out for editing.
 * When no workspace can be found, it clears the file attributes instead so the file is still
 * writable. The static CarregarTFS keeps one shared instance in CompiladorHelpers.SISTEMA_Tfs: it
 * reuses that instance while it reports connected, and otherwise builds a new one from the
 * configured URI. CheckOutFile then relies on the connection that the constructor opened.
 */
using Microsoft.TeamFoundation.Client;
using Microsoft.TeamFoundation.VersionControl.Client;
using System;
using System.IO;
using System.Text;
using System.Threading;

namespace VelraVio.Controller
{

    public class TFSControl
    {
        /// <summary>
        /// A false argument returns false at once with no side effects. Any exception, including
        /// one raised while the client assemblies load, ends in an alert and a false result rather
        /// than propagating.
        /// </summary>
        public static bool CarregarTFS(bool value)
        {
            try
            {
                if (!value) { return value; }
                if (CompiladorHelpers.SISTEMA_Tfs.Conectado && value)
                {
                    return value;
                }

                CompiladorHelpers.SISTEMA_Tfs = new TFSControl(CompiladorHelpers.SISTEMA_Configuracao.UriConnectTfs);
                if (!CompiladorHelpers.SISTEMA_Tfs.Conectado)
                {
                    CompiladorHelpers.Alerta("Por algum motivo não identificado, não foi possível conectar ao TFS, mas isso não impede o uso do compilador.");
                }
                return CompiladorHelpers.SISTEMA_Tfs.Conectado;
            }
            catch
            {
                CompiladorHelpers.Alerta("O TFS Client não está instalado ou a versão do TFS deste computador não é compatível com a versão do TFS do compilador 12.0.0.0, \nnão será possível usar a funcionalidade de check out, faça manualmente pelo TFS.");
                return false;
            }

        }



        /// <summary>
        /// A null or empty URI gives a disconnected instance without raising an error.
        /// EnsureAuthenticated forces the server round-trip here, so Conectado is true only after
        /// authentication has succeeded. Failures are reported through TratarErrosSistema and
        /// swallowed.
        /// </summary>
        public TFSControl(string uriTfs)
        {
            try
            {
                if (!string.IsNullOrEmpty(uriTfs))
                {
                    GetTfsConnection = new TfsTeamProjectCollection(new Uri(uriTfs));
                    GetTfsConnection.EnsureAuthenticated();
                    Conectado = true;
                }
                else
                {
                    Conectado = false;
                }
            }
            catch (Exception ex)
            {
                Conectado = false;
                CompiladorHelpers.TratarErrosSistema(ex);
            }

        }

        public bool Conectado { get; }

        public TfsTeamProjectCollection GetTfsConnection { get; }


        /// <summary>
        /// Collects workspace details in stringBuilder so that the outer error message can show the
        /// computer, mapping and permissions gathered before the failure.
        /// </summary>
        public void CheckOutFile(string path)
        {
            FileInfo arquivo = new FileInfo(path);
            VersionControlServer tfSerVer = null;
            StringBuilder stringBuilder = new StringBuilder();
            try
            {
                // A missing file returns silently, so no check-out or attribute change happens.
                if (!arquivo.Exists) { return; }
                Workspace workspace = null;
                try
                {
                    tfSerVer = GetTfsConnection.GetService<VersionControlServer>();

                    // Tries the locally cached workspace info for the file's directory first, and
                    // only otherwise asks the server for the workspace by path.
                    WorkspaceInfo wi = Workstation.Current.GetLocalWorkspaceInfo(arquivo.DirectoryName);
                    if (wi == null)
                    {
                        workspace = tfSerVer.GetWorkspace(arquivo.DirectoryName);
                    }
                    else
                    {
                        workspace = tfSerVer.GetWorkspace(wi);

                    }
                    stringBuilder.AppendLine("COMPUTADOR: " + workspace.Computer);
                    stringBuilder.AppendLine("MAPEAMENTO: " + workspace.IsLocalPathMapped(arquivo.FullName).ToString());
                    stringBuilder.AppendLine("PERMISSÕES: " + workspace.EffectivePermissions.ToString());

                }
                catch (Exception ex)
                {
                    CompiladorHelpers.Alerta("Não foi possível usar o mapeamento do TFS neste computador, isso ocorre porque podem ter mais de um mapeamento para o usuário ou para a maquina local.\nO programa não vai fazer o check out do arquivo, mas isso pode ser feito manualmente pelo TFS\nDETALHES:\n" + ex.Message);
                }
                // Without a workspace, the file is made writable by resetting its attributes to
                // Normal, so the caller can still write to it.
                if (workspace == null)
                {
                    if (arquivo.Attributes != FileAttributes.Normal)
                    {
                        arquivo.Attributes = FileAttributes.Normal;
                        arquivo.Refresh();
                    }

                    return;
                }
                // PendEdit returns the number of files that received a pending change, so for a
                // single path any value other than 1 means the edit was not pended.
                int res = workspace.PendEdit(arquivo.FullName);
                if (res != 1)
                {
                    CompiladorHelpers.TratarErrosSistema(new Exception("Não foi possível fazer o check out do arquivo porque existe restrições ou de permissão ou de configuração para este branch no seu usuário." +
                                    "Mas o read only do arquivo foi removido."));
                }
                int count = 0;
                // Runs only when the attributes are exactly ReadOnly or ReadOnly plus Archive.
                // Every pass waits 500 ms and clears the attributes again. count reaches 5 on the
                // fifth pass and breaks, so the wait is at most about 2.5 seconds.
                while ((arquivo.Attributes == FileAttributes.ReadOnly || arquivo.Attributes == (FileAttributes.ReadOnly | FileAttributes.Archive)) && res == 1)
                {
                    Thread.Sleep(500);
                    arquivo.Refresh();
                    if (arquivo.Attributes != FileAttributes.Normal)
                    {
                        arquivo.Attributes = FileAttributes.Normal;
                    }
                    count++;
                    if (count > 4)
                    {
                        break;
                    }
                }

                return;

            }
            catch (Exception ex)
            {
                CompiladorHelpers.TratarErrosSistema(new Exception("Não foi possível fazer check out no arquivo " + path + ".Mas o read only foi removido.\nDETALHAMENTO:\n" + stringBuilder.ToString() + "\nERRO OCORRIDO:\n" + ex.Message));
            }
            finally
            {
                // Refresh can throw once the file is gone, so any error from this cleanup is
                // discarded.
                try
                {
                    arquivo.Refresh();
                    GC.SuppressFinalize(arquivo);
                    arquivo = null;
                    tfSerVer = null;

                }
                catch { }
            }
        }

    }
}
