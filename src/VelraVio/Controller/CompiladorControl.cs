/*
 * Compiles a list of components in groups by running an external compiler chosen by each
 * component's type, and reports each outcome to an optional ICompilador. Executar splits the
 * components by Grupo, in ascending Grupo order. Group 0 runs one component at a time; every other
 * group starts its components as parallel tasks and waits for all of them before the next group
 * begins. For each component, the dispatcher creates the obj folder and sets the assembly version,
 * and for modules it rewrites shared files under a lock. ExecutarNet, ExecutarVB6 or ExecutarBat
 * then asks the controller for approval, prepares the temporary folder, runs the tool, writes the
 * log and reports success or failure. Shared state lives in CompiladorHelpers: the abort flag, the
 * shared file updater, the adjustment component and the component list that is reloaded after each
 * successful build.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

namespace VelraVio.Controller
{
    public class CompiladorControl
    {
        //Com paralelismo dentro do Grupo
        public static string MENSAGEM_CANCELADO = "CANCELADO";
        public static string MENSAGEM_EXECUTANDO = "EXECUTANDO";
        public static string MENSAGEM_PENDENTE = "PENDENTE";
        public static string MENSAGEM_SUSCESSO = "OK";
        public static string MENSAGEM_ERRO = "ERRO";

        /// <summary>
        /// Optional. When null, every component is built and no progress is reported, because both
        /// Disparar helpers check it first.
        /// </summary>
        public ICompilador Controlador { get; set; }

        /// <summary>
        /// Asks the controller whether this component should be built. The Executar flag of the
        /// result is the go/no-go that each Executar* method checks before doing any work.
        /// </summary>
        private ExecutorEventArgs DispararAcaoExecucaoCompilacao(ComponenteControl control)
        {
            if (Controlador == null)
            {
                // With no controller attached, the default answer is to build.
                return new ExecutorEventArgs(control) { Executar = true };
            }
            else
            {
                return Controlador.ExecutarCompilacao(control);
            }
        }

        /// <summary>
        /// Reports the final result for a component: true after a successful build, false on any
        /// failure path. It does nothing when no controller is set.
        /// </summary>
        private void DispararMensagemExecucao(ComponenteControl control, bool value)
        {
            if (Controlador == null)
            {
                return;
            }
            else
            {
                Controlador.AtualizarCompilacao(control, value);
            }
        }

        /// <summary>
        /// Keeps the component array as given. Executar reads it on each call and does not change
        /// it.
        /// </summary>
        public CompiladorControl(ComponenteControl[] cControl, ICompilador pCompilador)
        {
            Controle = cControl;
            Controlador = pCompilador;
        }

        public ComponenteControl[] Controle { get; }

        /// <summary>
        /// Builds every component in Controle, one group at a time. Because ExecutarEmThread waits
        /// for its tasks, a later group never overlaps an earlier one.
        /// </summary>
        public void Executar()
        {
            try
            {
                // Example: components with Grupo values 2, 0, 2 and 1 give the list 0, 1, 2. Group
                // 0 then runs sequentially, and groups 1 and 2 each run in parallel internally.
                List<int> gey = Controle.Select(x => x.Grupo).Distinct().OrderBy(x => x).ToList();
                Dictionary<int, ComponenteControl[]> agrupamento = new Dictionary<int, ComponenteControl[]>();

                foreach (int item in gey)
                {
                    // Each group keeps the components in their original order from Controle, which
                    // is also the order in which they are started.
                    agrupamento.Add(item, Controle.Where(x => x.Grupo == item).ToArray());
                }

                foreach (int group in agrupamento.Keys)
                {
                    // Group 0 is the only group built without tasks, so its components build
                    // strictly one after another in array order.
                    if (group == 0)
                    {
                        ExecutarSemThread(agrupamento[group]);
                    }
                    else
                    {
                        ExecutarEmThread(agrupamento[group]);
                    }
                }
            }
            catch (Exception ex)
            {
                // Errors from grouping or dispatch end the whole run here. Errors inside a single
                // component's build are handled by that component's own Executar* method.
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }

        /// <summary>
        /// Builds the components one after another on the calling thread. Each build finishes
        /// before the next component's preparation starts.
        /// </summary>
        private void ExecutarSemThread(ComponenteControl[] comp)
        {
            try
            {
                foreach (ComponenteControl component in comp)
                {
                    // When abort is set, the current component still goes through the controller's
                    // approval call without being built, and the loop stops there. Later
                    // components in the group are neither asked nor built.
                    if (CompiladorHelpers.SISTEMA_Abortar)
                    {
                        DispararAcaoExecucaoCompilacao(component);
                        break;
                    }

                    component.CriarFolderObj();

                    component.SetVersaoAssembly();

                    // Modules share one set of files updated by SISTEMA_AtualizadorBas. The lock
                    // keeps the three update and write steps together while parallel groups may be
                    // doing the same.
                    if (component.Tipo == TipoComponente.Modulo)
                    {
                        lock (CompiladorHelpers.SISTEMA_AtualizadorBas)
                        {
                            CompiladorHelpers.SISTEMA_AtualizadorBas.AtualizarConstantes();
                            CompiladorHelpers.SISTEMA_AtualizadorBas.AtualizarVersaoDRADEVIO();
                            CompiladorHelpers.SISTEMA_AtualizadorBas.GravarArquivo();
                        }
                        component.ArquivoModuloGravarProjeto();
                    }

                    // Types not listed here are prepared (obj folder and version) but not
                    // compiled.
                    switch (component.Tipo)
                    {
                        case TipoComponente.VbNet:
                        case TipoComponente.CSharp:
                        case TipoComponente.ServicoCs:
                        case TipoComponente.ServicoVb:
                            ExecutarNet(component);
                            break;
                        case TipoComponente.Modulo:
                        case TipoComponente.OCX:
                        case TipoComponente.DLL:
                            ExecutarVB6(component);
                            break;
                        case TipoComponente.BAT:
                            ExecutarBat(component);
                            break;
                    }
                }
            }
            catch (Exception ex)
            {
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }

        /// <summary>
        /// Prepares every component of the group on the calling thread, so folder creation,
        /// versioning and shared-file writes happen in order. Only the compile step goes to tasks.
        /// </summary>
        private void ExecutarEmThread(ComponenteControl[] comp)
        {
            try
            {
                List<Task> tasks = new List<Task>();
                Task task = null;
                int espera = 0;

                foreach (ComponenteControl component in comp)
                {
                    // Abort only stops new tasks from being started. Tasks already running
                    // continue, and WaitAll below still waits for them.
                    if (CompiladorHelpers.SISTEMA_Abortar)
                    {
                        break;
                    }

                    component.CriarFolderObj();

                    component.SetVersaoAssembly();

                    if (component.Tipo == TipoComponente.Modulo)
                    {
                        lock (CompiladorHelpers.SISTEMA_AtualizadorBas)
                        {
                            CompiladorHelpers.SISTEMA_AtualizadorBas.AtualizarConstantes();
                            CompiladorHelpers.SISTEMA_AtualizadorBas.AtualizarVersaoDRADEVIO();
                            CompiladorHelpers.SISTEMA_AtualizadorBas.GravarArquivo();
                        }
                        component.ArquivoModuloGravarProjeto();
                    }

                    switch (component.Tipo)
                    {
                        case TipoComponente.VbNet:
                        case TipoComponente.CSharp:
                        case TipoComponente.ServicoCs:
                        case TipoComponente.ServicoVb:
                            task = Task.Run(() => { ExecutarNet(component); });
                            break;
                        case TipoComponente.Modulo:
                        case TipoComponente.OCX:
                        case TipoComponente.DLL:
                            // VB6 module builds are staggered by the delay below. DLL and OCX
                            // builds in the same group start at once.
                            task = Task.Run(() =>
                            {
                                if (component.Tipo == TipoComponente.Modulo)
                                {
                                    // Each VB6 module waits longer than the one started before it:
                                    // with a delay setting of 2000 ms, the first waits 2000 ms and
                                    // a second running at the same time waits 4000 ms. The counter
                                    // is shared between tasks and updated atomically.
                                    int esperaAtual = Interlocked.Increment(ref espera);
                                    Thread.Sleep(CompiladorHelpers.SISTEMA_TempoCompilacaoParalela * esperaAtual);
                                    Interlocked.Decrement(ref espera);
                                }

                                ExecutarVB6(component);
                            });
                            break;
                        case TipoComponente.BAT:
                            task = Task.Run(() => { ExecutarBat(component); });
                            break;
                        // Component types without a compiler produce no task, so they are left out
                        // of the WaitAll list.
                        default:
                            task = null;
                            break;
                    }

                    if (task != null)
                    {
                        tasks.Add(task);
                    }
                }

                // Blocks until every task of the group has ended. Each Executar* method catches
                // its own exceptions, so one failed build does not stop the others in the group.
                Task.WaitAll(tasks.ToArray());
            }
            catch (Exception ex)
            {
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }
 
        /// <summary>
        /// Runs a batch step for one component. It checks abort and controller approval first, and
        /// then it logs and reports the outcome.
        /// </summary>
        private void ExecutarBat(ComponenteControl control)
        {
            try
            {
                if (CompiladorHelpers.SISTEMA_Abortar)
                {
                    return;
                }

                if (!DispararAcaoExecucaoCompilacao(control).Executar)
                {
                    return;
                }

                PrepararPastaTemporaria(control);

                string __Command = string.Empty;
                ExecutorProcesso __Process1 = null;

                // When the component points at the configured batch compiler, it is run through
                // the dedicated CompiladorBat mode. Any other path is launched as a generic
                // process with the component's parameters.
                if (control.PathProjeto == ExecutorProcesso.PathCompiladorBAT)
                {
                    if (!System.IO.File.Exists(ExecutorProcesso.PathCompiladorBAT))
                    {
                        DispararMensagemExecucao(control, false);
                        CompiladorHelpers.TratarErrosSistema(new Exception("O arquivo " + ExecutorProcesso.PathCompiladorBAT + ", não foi encontrado para executar os comandos."));
                        return;
                    }
                    // Each "@" in the parameters becomes "G" when projects open by VBG, and "M"
                    // otherwise. For example, "@ x" becomes "G x" under VBG.
                    __Command = control.Parametros.Replace("@", CompiladorHelpers.SISTEMA_AbrirProjetoPor == TipoAberturaProjeto.VBG ? "G" : "M");
                    __Process1 = ExecutorProcesso.ExecutarProcesso(TipoExecucao.CompiladorBat, __Command, string.Empty, true, "", true);
                }
                else
                {
                    if (!System.IO.File.Exists(control.PathProjeto))
                    {
                        DispararMensagemExecucao(control, false);
                        CompiladorHelpers.TratarErrosSistema(new Exception("O arquivo " + control.PathProjeto + ", não foi encontrado para executar os comandos."));
                        return;
                    }
                    __Command = control.Parametros;
                    __Process1 = ExecutorProcesso.ExecutarProcessoDiversos(control.PathProjeto, __Command, string.Empty, true, "", true);
                }

                GravarArquivoLog(control, __Process1.Mensagens);

                if (!__Process1.Sucesso)
                {
                    // The error dialog appears only when the screen is in use. Failure is reported
                    // to the controller in both cases.
                    if(CompiladorHelpers.SISTEMA_UsoTelaAberta)CompiladorHelpers.TratarErrosSistema(new Exception(__Process1.Mensagens));
                    DispararMensagemExecucao(control, false);
                    return;
                }

                // IDs are 1-based positions in SISTEMA_Componentes. For example, ID 3 reloads
                // index 2, while ID 0 or an ID beyond the list skips the reload.
                int pos = control.ID - 1;

                if (pos > -1 && pos < CompiladorHelpers.SISTEMA_Componentes.Count)
                {
                    CompiladorHelpers.SISTEMA_Componentes[control.ID - 1].Reload();
                }

                DispararMensagemExecucao(control, true);
            }
            catch (Exception ex)
            {
                DispararMensagemExecucao(control, false);
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }

        /// <summary>
        /// Builds a .NET project. The steps are controller approval, a compiler check, an optional
        /// adjustment run, optional unregistration, and then a compile retried up to
        /// SISTEMA_QuantidadeTentativasCompilacao times.
        /// </summary>
        private void ExecutarNet(ComponenteControl control)
        {
            try
            {
                if (!DispararAcaoExecucaoCompilacao(control).Executar)
                {
                    return;
                }

                if (!System.IO.File.Exists(ExecutorProcesso.PathCompiladorVSD))
                {
                    DispararMensagemExecucao(control, false);
                    CompiladorHelpers.TratarErrosSistema(new Exception("O arquivo " + ExecutorProcesso.PathCompiladorVSD + ", não foi encontrado para executar os comandos."));
                    return;
                }

                if (control.ExecutarProgramaReferencias)
                {
                    // The shared adjustment component gets this component's parameters only for
                    // one call, and the finally block restores them. Components running in
                    // parallel use the same instance, so the lock keeps these steps together.
                    lock (CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao)
                    {
                        string DiretorioPara = CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao.Parametros;
                        try
                        {
                            CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao.Parametros = control.Parametros;
                            ExecutarBat(CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao);
                        }
                        finally
                        {
                            CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao.Parametros = DiretorioPara;
                        }
                    }
                }

                // Removes the existing registration of the component before it is rebuilt.
                if (control.OrigemJson.RemoverRegistro)
                {
                    RegistroControl.ExecutarRegistro(control, RegistroControl.FormaRegistro.DesRegistrar);
                }

                string __Command = string.Empty;
                ExecutorProcesso __Process = null;
                Exception exx = null;

                // Example with 3 attempts: attempts 0 and 1 stop early only if the compile
                // succeeds and the TLB was created; otherwise the adjustment program runs and the
                // loop retries. Attempt 2 accepts compiler success without the TLB check, and
                // otherwise records the error.
                for (int i = 0; i < CompiladorHelpers.SISTEMA_QuantidadeTentativasCompilacao; i++)
                {
                    // Runs on each attempt, so the previous attempt's log is deleted before the
                    // new output is written.
                    PrepararPastaTemporaria(control);

                    control.PrepararCompilacao();

                    // For example, a configuration of Release gives "<project>
                    // /p:Configuration=Release <extra parameters>".
                    __Command = string.Format("{0} /p:Configuration={1} {2}", control.PathProjeto,
                                                                                                CompiladorHelpers.SISTEMA_CompilarProjetoComo,
                                                                                                CompiladorHelpers.SISTEMA_CompilarParametrosNET);

                    __Process = ExecutorProcesso.ExecutarProcesso(TipoExecucao.CompiladorVsD, __Command, string.Empty, false, "Compilação com êxito", true);

                    GravarArquivoLog(control, __Process.Mensagens);

                    if (__Process.Sucesso && control.CriouTLBCompilacao())
                    {
                        break;
                    }

                    if (i < CompiladorHelpers.SISTEMA_QuantidadeTentativasCompilacao - 1)
                    {
                        // Between attempts, the shared adjustment component runs with its own
                        // saved parameters, not this component's.
                        if (CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao != null)
                        {
                            ComponenteControl comp = CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao;
                            ExecutarBat(comp);
                        }
                        continue;
                    }

                    if(__Process.Sucesso)
                    {
                        break;
                    }

                    // Only reached on the last attempt when compilation failed; the text after the
                    // "(CoreCompile destino) ->" marker is kept. If the marker is absent, the
                    // whole output is kept.
                    int marcador = __Process.Mensagens.IndexOf("(CoreCompile destino) ->");
                    exx = new Exception(string.Format("Ocorreu um erro ao compilar o {0}. Descrição:\n{1}",
                                                                control.NomeComando, marcador < 0 ? __Process.Mensagens : __Process.Mensagens.Substring(marcador + 24)));
                }

                // Throwing here sends the last attempt's failure to the catch below. The
                // controller is told false, and the error handler shows the trimmed compiler
                // output.
                if (exx != null)
                {
                    throw exx;
                }                

                int pos = control.ID - 1;

                if (pos > -1 && pos < CompiladorHelpers.SISTEMA_Componentes.Count)
                {
                    CompiladorHelpers.SISTEMA_Componentes[control.ID - 1].Reload();
                }

                // Output files are copied only after a successful compile. A failed run has
                // already left through the exception.
                if (__Process.Sucesso)
                {
                    ArquivosControl.CopiarArquivoSaidaModulos(control);
                }

                DispararMensagemExecucao(control, true);
            }
            catch (Exception ex)
            {
                DispararMensagemExecucao(control, false);
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }

        /// <summary>
        /// Builds a VB6 project once, without retries. Success is decided by reading the compiler's
        /// log file, not by the process result.
        /// </summary>
        private void ExecutarVB6(ComponenteControl control)
        {
            ExecutorProcesso _Process = null;

            try
            {
                if (!DispararAcaoExecucaoCompilacao(control).Executar)
                {
                    return;
                }

                if (!System.IO.File.Exists(ExecutorProcesso.PathCompiladorVB6))
                {
                    DispararMensagemExecucao(control, false);
                    CompiladorHelpers.TratarErrosSistema(new Exception("O arquivo " + ExecutorProcesso.PathCompiladorVB6 + ", não foi encontrado para executar os comandos."));
                    return;
                }

                if (control.Tipo == TipoComponente.Modulo)
                {
                    // Writes the module project file again right before compiling, so the build
                    // uses the current module data.
                    control.ArquivoModuloGravarProjeto();
                }

                if (control.ExecutarProgramaReferencias)
                {
                    // Runs the shared adjustment component through ExecutarBat with this
                    // component's parameters. ExecutarBat's own abort and approval checks still
                    // apply to that run.
                    lock (CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao)
                    {
                        string DiretorioPara = CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao.Parametros;
                        try
                        {
                            CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao.Parametros = control.Parametros;
                            ExecutarBat(CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao);
                        }
                        finally
                        {
                            CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao.Parametros = DiretorioPara;
                        }
                    }
                }

                if (control.OrigemJson.RemoverRegistro)
                {
                    RegistroControl.ExecutarRegistro(control, RegistroControl.FormaRegistro.DesRegistrar);
                }


                // Deleting the old log here matters: success below is read from this file, so an
                // older log that contains "succeeded" would make a failed build look successful.
                PrepararPastaTemporaria(control);

                control.PrepararCompilacao();

                // Produces "/make <project> /outdir <output folder> /out <log file> <extra
                // parameters>". The compiler writes its result into the component's log file.
                string __Command = string.Format("{0} {1} {2} {3} {4}", "/make", control.PathProjeto,
                                                                    "/outdir", control.DiretorioSaidaComponente,
                                                                    "/out " + control.ArquivoLog + " " + CompiladorHelpers.SISTEMA_CompilarParametrosVB6);

                _Process = ExecutorProcesso.ExecutarProcesso(TipoExecucao.CompiladorVb6, __Command, string.Empty, false, string.Empty, true);

                _Process.Mensagens = ArquivosControl.LerArquivoTexto(control.ArquivoLog);
                // Only the word "succeeded" in the log marks success. A missing word, including an
                // empty log, counts as failure.
                _Process.Sucesso = _Process.Mensagens.Contains("succeeded");

                if (!_Process.Sucesso)
                {
                    throw new Exception(string.Format("Ocorreu um erro ao compilar o {0}. Descrição:\n{1}",
                                                               control.NomeComando, _Process.Mensagens));
                }


                int pos = control.ID - 1;

                if (pos > -1 && pos < CompiladorHelpers.SISTEMA_Componentes.Count)
                {
                    CompiladorHelpers.SISTEMA_Componentes[control.ID - 1].Reload();
                }

                if (_Process.Sucesso)
                {
                    if (control.Tipo == TipoComponente.DLL
                     || control.Tipo == TipoComponente.OCX
                     || control.Tipo == TipoComponente.Modulo)
                    {
                        // Sets the version again after a successful build of a DLL, OCX or module.
                        control.SetVersaoAssembly();
                    }
                }

                if (_Process.Sucesso)
                {
                    ArquivosControl.CopiarArquivoSaidaModulos(control);
                }

                DispararMensagemExecucao(control, true);
            }
            catch (Exception ex)
            {
                DispararMensagemExecucao(control, false);

                // When continuing after module errors is enabled, a failed module is logged
                // without a message so the run can go on. Every other failure goes through the
                // normal error handler.
                if (control.Tipo != TipoComponente.Modulo || !CompiladorHelpers.SISTEMA_ContinuarMesmoSeOcorreErrosModulos)
                {
                    CompiladorHelpers.TratarErrosSistema(ex);
                }
                else
                {
                    CompiladorHelpers.TratarErrosSistemaSemMensagem(ex);
                }

            }
        }


        /// <summary>
        /// Writes the captured process output to the component's log file.
        /// </summary>
        private void GravarArquivoLog(ComponenteControl control, string mensagens)
        {
            ArquivosControl.GravarArquivoTexto(control.ArquivoLog, mensagens, false);
        }
        /// <summary>
        /// Makes sure the temporary folder exists and removes any log left by an earlier run before
        /// a tool writes a new one.
        /// </summary>
        private void PrepararPastaTemporaria(ComponenteControl control)
        {
            if (!System.IO.Directory.Exists(control.PathTemporario))
            {
                System.IO.Directory.CreateDirectory(control.PathTemporario);
            }

            if (System.IO.File.Exists(control.ArquivoLog))
            {
                System.IO.File.Delete(control.ArquivoLog);
            }
        }
    }
}
