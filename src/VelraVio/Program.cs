/*
 * Starts the application: it hands the command line to CompiladorHelpers, checks for the
 * configuration file and loads it, builds the component list from it, and then either opens the
 * TelaInicial window or runs LinhaComandoControl.Executar. The choice depends on
 * SISTEMA_UsoTelaAberta. Startup state is kept in static CompiladorHelpers fields, which later
 * steps read. A background task clears read-only attributes while the components load, and it is
 * waited on before either mode starts. On exit, a handler kills the direct child processes of this
 * process.
 */
using System;
using System.Diagnostics;
using System.Management;
using System.Threading.Tasks;
using System.Windows.Forms;
using VelraVio.Controller;
using VelraVio.Views;

namespace VelraVio
{
    static class Program
    {
        /// <summary>
        /// Ponto de entrada principal para o aplicativo.
        /// </summary>
        [STAThread]
        static void Main()
        {
            // The exit handler is registered before anything else, so child processes are cleaned
            // up however the run ends.
            Application.ApplicationExit += new EventHandler(Application_ApplicationExit);
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            try
            {
                CompiladorHelpers.SistemaExecutandoAdmin();
                // SISTEMA_UsoTelaAberta is read only after the command line has been handed over.
                CompiladorHelpers.SISTEMA_SET_LinhaComando(Environment.CommandLine);
                if (CompiladorHelpers.SISTEMA_UsoTelaAberta)
                {
                    Views.Splash.ShowSplash();
                }
                Application.DoEvents();
                Splash.Progresso(10);

                // A missing configuration file stops startup before any parsing is attempted.
                if (!System.IO.File.Exists(CompiladorHelpers.SISTEMA_PathConfig))
                    throw new Exception("Não foi encontrado o arquivo: " + CompiladorHelpers.SISTEMA_PathConfig + ".\nEle é obrigatório para uso do programa.");

                try
                {
                    // A parse failure is wrapped with a message naming Config.json, and the
                    // original exception is kept as the inner exception.
                    Model.Config.AbrirArquivoConfig();
                }
                catch (Exception er)
                {
                    throw new Exception("Não foi possível deserializar o arquivo Config.json, verifique a formatação do arquivo.", er);
                }
                    

                // The version check is an exact string comparison, so only "4" is accepted; a
                // value such as "4.0" fails.
                if (CompiladorHelpers.SISTEMA_Configuracao.VersaoConfig != "4")
                    throw new Exception("A versão do arquivo de configuração " + CompiladorHelpers.SISTEMA_PathConfig + ", não corresponde a versão atual do programa. VERSÃO ATUAL = 4");

                Splash.Progresso(20);
                try
                {
                    // Any exception from the TFSControl constructor is ignored and startup
                    // continues.
                    CompiladorHelpers.SISTEMA_Tfs = new TFSControl(string.Empty);
                }
                catch { }

                CompiladorHelpers.SISTEMA_ContinuarMesmoSeOcorreErrosModulos = true;

                Splash.Progresso(25);
                ExecutorProcesso.IniciarConfiguracaoCompilador();

                Splash.Progresso(30, "Removendo o read only da pasta de componentes.");
                // The read-only removal runs in parallel with the component loading below. It is
                // waited on at both exits of the mode branch.
                Task t = new Task(() => { CompiladorHelpers.RemoverReadOnlyArquivo(CompiladorHelpers.SISTEMA_PathRaiz); });
                t.Start();

                Splash.Progresso(55);

                try
                {
                    CompiladorHelpers.SISTEMA_Componentes = new System.Collections.Generic.List<ComponenteControl>();
                    for (int i = 0; i < CompiladorHelpers.SISTEMA_Configuracao.Componentes.Count; i++)
                    {
                        try
                        {
                            string msg = "Carregando o componente " + CompiladorHelpers.SISTEMA_Configuracao.Componentes[i].NomeComando;
                            if (!CompiladorHelpers.SISTEMA_UsoTelaAberta)
                                Visualizador.ShowSplashMensagens(msg);
                            // Progress is spread across the component loop. With 4 components it
                            // reports 25, 50, 75 and 100. With no components the loop body never
                            // runs, so the division is never reached.
                            Splash.Progresso((i + 1) * 100 / CompiladorHelpers.SISTEMA_Configuracao.Componentes.Count, msg);
                            // The first argument is the component's 1-based position in
                            // SISTEMA_Componentes. The second is its index in the configuration
                            // list.
                            CompiladorHelpers.SISTEMA_Componentes.Add(new ComponenteControl(CompiladorHelpers.SISTEMA_Componentes.Count + 1, i));
                        }
                        catch (Exception er)
                        {
                            // Only the inner message is carried here. The outer catch then wraps
                            // this exception again, so the final error names both the component
                            // and the configuration.
                            throw new Exception("Componente que ocorreu o erro ao carregar = " + CompiladorHelpers.SISTEMA_Configuracao.Componentes[i].NomeComando + ". Mensagem: " + er.Message);
                        }
                    }
                }
                catch (Exception er)
                {
                    throw new Exception("Não foi possível carregar os componentes e/ou modulos que estão configurados no arquivo Config.json, verifique os dados lançados no arquivo ou a versão do arquivo. VERSÃO ATUAL = 4", er);
                }

                Splash.Progresso(80);

                if (CompiladorHelpers.SISTEMA_Configuracao.Compilacao != null)
                {
                    // The adjustment program is created only when Compilacao exists,
                    // ExecutarReferencias is true and ProgramaReferencias is set. Its number
                    // follows the last loaded component. In every other case the field is cleared
                    // to null.
                    if (CompiladorHelpers.SISTEMA_Configuracao.Compilacao.ExecutarReferencias && CompiladorHelpers.SISTEMA_Configuracao.Compilacao.ProgramaReferencias != null)
                        CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao = new ComponenteControl(CompiladorHelpers.SISTEMA_Componentes.Count + 1, CompiladorHelpers.SISTEMA_Configuracao.Compilacao.ProgramaReferencias);
                    else
                        CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao = null;
                }
                else
                {
                    CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao = null;
                }
                CompiladorHelpers.SISTEMA_AtualizadorBas = new AtualizadorControl(CompiladorHelpers.SISTEMA_Configuracao.PathAtualizadorBas);
                CompiladorHelpers.SISTEMA_AtualizadorBas.ConstanteVersaoBeta = CompiladorHelpers.SISTEMA_Configuracao.NomeConstVersaoBeta;

                Splash.Progresso(95);
                CompiladorHelpers.FAZERNOVOSAJUSTES();

                if (CompiladorHelpers.SISTEMA_UsoTelaAberta)
                {

                    Splash.Progresso(100);
                    CompiladorHelpers.SISTEMA_ExecutarCheckOut = false;
                    CompiladorHelpers.SISTEMA_AbrirProjetoPor = TipoAberturaProjeto.VBG;
                    ProjetosReduzidos.JaRealizouAjustes = false;
                    // Waiting here guarantees the read-only removal has finished before the splash
                    // closes and the main window takes over the thread.
                    t.Wait();
                    t.Dispose();
                    t = null;

                    Splash.CloseSplash();
                    Application.Run(new TelaInicial());
                }
                else
                {
                    t.Wait();
                    t.Dispose();
                    t = null;
                    LinhaComandoControl.Executar();
                }
            }
            catch (Exception er)
            {
                // Every startup exception lands here, including the wrapped ones thrown above, and
                // is handed to TratarErrosSistema.
                CompiladorHelpers.TratarErrosSistema(er);
            }
        }

        /// <summary>
        /// Essa função tem por objetivo quando fechar a tela do programa fechar também os processos criados pela mesma, para não ficar
        /// travando a abertura do programa quando iniciar um novo processo.
        /// </summary>
        private static void Application_ApplicationExit(object sender, EventArgs e)
        {
            try
            {
                // Busca todos os filhos do processo criados pelo programa.
                string query = "Select * From Win32_Process Where ParentProcessId = " + Process.GetCurrentProcess().Id;
                // The WMI query matches only direct children by ParentProcessId; grandchildren are
                // not found by it.
                System.Management.ManagementObjectSearcher search = new System.Management.ManagementObjectSearcher(query);

                // Verifica se o processo tem filhos.
                foreach (ManagementBaseObject managementBase in search.Get())
                {
                    // Busca o Id do Processo filho.
                    object objProcess = managementBase.Properties["processid"].Value;

                    // Verifica se encontrou o filho
                    if (objProcess != null)
                    {
                        // Busca pelo Processo atraves do Id e finaliza o processo filho.
                        Process childProcess = Process.GetProcessById(Convert.ToInt32(objProcess));
                        // Each Kill is guarded separately, so one process that cannot be killed
                        // does not stop the loop over the rest. The outer catch keeps the exit
                        // handler from throwing at all.
                        try
                        {
                            if (childProcess != null)
                                childProcess.Kill();
                        }
                        catch { }
                    }
                }
            }
            catch { }
        }

        public static string VersaoSistema => Application.ProductVersion;

        public static string PathExecutavel => Application.ExecutablePath;

        /// <summary>
        /// The program name is the last backslash-separated segment of the executable path. For
        /// example, C:\Apps\VelraVio.exe gives VelraVio.exe.
        /// </summary>
        public static string NomePrograma => PathExecutavel.Split('\\')[PathExecutavel.Split('\\').Length - 1];
    }
}
