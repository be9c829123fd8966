/*
 * Finds the MSBuild and VB6 compilers from a JSON config file and runs external tools (cmd, those
 * compilers, a batch program, RegAsm, regsvr32) as hidden child processes, each inside a throwaway
 * AppDomain. Both static factories fill a private instance, store it in the new domain's data, run
 * ExecutarAppDomain there, read the instance back and unload the domain. ExecutarAppDomain
 * captures the tool's standard output into Mensagens and sets Sucesso by looking for the expected
 * text. IniciarConfiguracaoCompilador must run before the compiler values of TipoExecucao are
 * used, because it is what sets their static paths.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;
using VelraVio.Views;

namespace VelraVio.Controller
{
    /// <summary>
    /// Needed because SetData and GetData marshal this non-MarshalByRefObject across AppDomains by
    /// serialization, so each domain works on its own copy.
    /// </summary>
    [Serializable]
    public class ExecutorProcesso
    {
        public class LocalExe
        {
            public string Nome { get; set; }
            public string Caminho { get; set; }
        }

        public class Config
        {
            public IList<LocalExe> LocalExe { get; set; }
        }

        private static string PathCMD { get { return System.IO.Path.Combine(Environment.SystemDirectory, "cmd.exe"); } }
        public static string PathCompiladorVSD { get; set; }
        public static string PathCompiladorVB6 { get; set; }
        public static string PathCompiladorBAT { get { return Path.Combine(CompiladorHelpers.SISTEMA_PathPrograma, CompiladorHelpers.SISTEMA_AppRegistro); } }
        public static string PathRegasmExe { get { return Path.Combine(RuntimeEnvironment.GetRuntimeDirectory(), "RegAsm.exe"); } }
        public static string PathRegsvr32Exe { get { return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.SystemX86), "regsvr32.exe"); } }

        /// <summary>
        /// Searches SISTEMA_PathRaiz first and then the paths RemovePath gives for i = 1, 2 and so
        /// on. It stops at the first config that leaves both compiler paths pointing at existing
        /// files, and throws if either path is still empty or missing afterwards.
        /// </summary>
        public static  void IniciarConfiguracaoCompilador()
        {
            string path = Path.Combine(CompiladorHelpers.SISTEMA_PathRaiz, CompiladorHelpers.SISTEMA_ArquivoConfig);
            // This is the number of pieces Split yields, because Select keeps one element per
            // piece. With 4 pieces, the do-while body runs for i = 1, 2 and 3, and it always runs
            // at least once.
            var pathqtd = CompiladorHelpers.SISTEMA_PathRaiz.Split('\\').Select(x => !string.IsNullOrEmpty(x)).ToList().Count;
            Config config = null;
            int i = 1;
            do
            {
                if (File.Exists(path))
                {
                    config = CompiladorHelpers.Deserializar<Config>(ArquivosControl.LerArquivoTexto(path));
                    if (config.LocalExe != null && config.LocalExe.Count > 0)
                    {
                        foreach (LocalExe item in config.LocalExe)
                        {
                            // Names match case-insensitively, and a later entry or file overwrites
                            // an earlier path, so values from an incomplete config carry into the
                            // next pass.
                            if (item.Nome.ToLower() == "MSBuild.exe".ToLower())
                                PathCompiladorVSD = Path.Combine(item.Caminho, item.Nome);
                            if (item.Nome.ToLower() == "VB6.exe".ToLower())
                                PathCompiladorVB6 = Path.Combine(item.Caminho, item.Nome);
                        }

                        if (!string.IsNullOrEmpty(PathCompiladorVB6) && !string.IsNullOrEmpty(PathCompiladorVSD)
                            && File.Exists(PathCompiladorVB6) && File.Exists(PathCompiladorVSD))
                            break;
                    }
                }
                // The next candidate is prepared before i increments, so the file for the current
                // i is checked on the following pass.
                path = Path.Combine(CompiladorHelpers.RemovePath(CompiladorHelpers.SISTEMA_PathRaiz, i), 
                    CompiladorHelpers.SISTEMA_ArquivoConfig);
                i++;
            } while (i < pathqtd);
            if (string.IsNullOrEmpty(PathCompiladorVB6) || string.IsNullOrEmpty(PathCompiladorVSD) 
                || !File.Exists(PathCompiladorVB6) || !File.Exists(PathCompiladorVSD))
            {
                throw new Exception("Não foram encontrados os programas MSBuild.exe " +
                    "e VB6.exe que são necessários para uso do Compilador." +
                    "\nEssa configuração deve ficar em um arquivo Json em pastas " +
                    "anteriores a da estrutura. Ex: C:\\ProjetosTFS\\DRADEVIO\\10.06\\Config.json.");
            }
        }

        public static ExecutorProcesso ExecutarProcessoDiversos(string pathPrograma, string argumentos, string pathInicio, bool usaAdministrador, string msgSucesso, bool aguardar = true)
        {
            ExecutorProcesso exec = new ExecutorProcesso();
            exec.PathExecucao = pathPrograma;
            exec.UsarAdministrador = usaAdministrador;
            exec.Parametros = argumentos;
            exec.MensagemSucesso = msgSucesso;
            exec.IniciarEm = pathInicio;

            Thread.Sleep(10);

            // Each run gets a fresh domain. If the callback fails before storing its copy, GetData
            // returns the instance as sent, with Mensagens null and Sucesso false.
            AppDomain current = AppDomain.CreateDomain("ExecutarVelraVio" + DateTime.Now.ToString("ddMMyyyyHHmmsss"));
            current.SetData("executor", exec);
            current.DoCallBack(ExecutarAppDomain);
            exec = current.GetData("executor") as ExecutorProcesso;
            AppDomain.Unload(current);
            return exec;
        }

        public static ExecutorProcesso ExecutarProcesso(TipoExecucao executor, string argumentos, string pathInicio, bool usaAdministrador, string msgSucesso, bool aguardar = true)
        {
            ExecutorProcesso exec = new ExecutorProcesso();

            // Values not listed leave PathExecucao null, and the compiler paths are null until
            // IniciarConfiguracaoCompilador has set them.
            switch (executor)
            {
                case TipoExecucao.Comando:
                    exec.PathExecucao = PathCMD;
                    break;
                case TipoExecucao.CompiladorVb6:
                    exec.PathExecucao = PathCompiladorVB6;
                    break;
                case TipoExecucao.CompiladorVsD:
                    exec.PathExecucao = PathCompiladorVSD;
                    break;
                case TipoExecucao.CompiladorBat:
                    exec.PathExecucao = PathCompiladorBAT;
                    break;
                case TipoExecucao.RegistrarNET:
                    exec.PathExecucao = PathRegasmExe;
                    break;
                case TipoExecucao.RegistrarVB6:
                    exec.PathExecucao = PathRegsvr32Exe;
                    break;
            }

            exec.UsarAdministrador = usaAdministrador;
            exec.Parametros = argumentos;
            exec.MensagemSucesso = msgSucesso;
            exec.IniciarEm = pathInicio;

            Thread.Sleep(10);

            AppDomain current = AppDomain.CreateDomain("ExecutarVelraVio" + DateTime.Now.ToString("ddMMyyyyHHmmsss"));
            current.SetData("executor", exec);
            current.DoCallBack(ExecutarAppDomain);
            exec = current.GetData("executor") as ExecutorProcesso;
            AppDomain.Unload(current);
            return exec;
        }

        public string Mensagens { get; set; }
        public bool Sucesso { get; set; }

        private string Parametros { get; set; }
        private string IniciarEm { get; set; }
        private bool UsarAdministrador { get; set; }
        private string PathExecucao { get; set; }
        private string MensagemSucesso { get; set; }

        private ExecutorProcesso()
        {
        }

        /// <summary>
        /// Runs inside the child domain and exchanges data with the caller only through the
        /// "executor" data slot.
        /// </summary>
        private static void ExecutarAppDomain()
        {
            try
            {

                ExecutorProcesso exec = AppDomain.CurrentDomain.GetData("executor") as ExecutorProcesso;

                using (Process p = new Process())
                {
                    p.StartInfo.FileName = exec.PathExecucao;
                    p.StartInfo.UseShellExecute = false;
                    p.StartInfo.CreateNoWindow = true;
                    // Redirection requires UseShellExecute to be false, and it lets the output be
                    // returned in Mensagens.
                    p.StartInfo.RedirectStandardOutput = true;
                    // Console tools write in the current culture's OEM code page, so decoding with
                    // it keeps accented characters, which the Portuguese RegAsm text check in
                    // RegistroControl relies on.
                    p.StartInfo.StandardOutputEncoding = Encoding.GetEncoding(CultureInfo.CurrentCulture.TextInfo.OEMCodePage);

                    if (exec.UsarAdministrador)
                        p.StartInfo.Verb = "runas";

                    if (!string.IsNullOrEmpty(exec.IniciarEm))
                        p.StartInfo.WorkingDirectory = exec.IniciarEm;

                    p.StartInfo.Arguments = " " + exec.Parametros;

                    p.Start();
                    // ReadToEnd blocks until the child closes its output, so the caller waits for
                    // the tool to finish.
                    exec.Mensagens = Encoding.UTF8.GetString(Encoding.UTF8.GetBytes(p.StandardOutput.ReadToEnd()));
                }

                // Success when no expected text was given and there was no output, or when the
                // output contains the expected text; an empty or null expected text matches any
                // output, since Contains("") is true.
                exec.Sucesso = (string.IsNullOrEmpty(exec.MensagemSucesso) &&
                            string.IsNullOrEmpty(exec.Mensagens)) ||
                            (exec.Mensagens.Contains(exec.MensagemSucesso ?? string.Empty));

                AppDomain.CurrentDomain.SetData("executor", exec);
            }
            catch (Exception ex)
            {
                // Errors are handed to TratarErrosSistema instead of leaving DoCallBack, so the
                // caller still receives an instance back.
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }
    }
}
