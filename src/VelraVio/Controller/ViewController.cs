/*
 * Keeps the three build grids (components, fixed components and modules) as lists of row objects
 * that wrap ComponenteControl items, and runs compilation over the checked rows. The constructor
 * builds the rows from ComponenteControl's static lists, presets each control's version to compile
 * from the highest version CompiladorHelpers finds, and inserts BAT components just before the
 * component whose ID follows them. The Iniciar* methods compile through CompiladorControl, handing
 * it this controller as its ICompilador. ExecutarCompilacao and AtualizarCompilacao find a row by
 * control ID across the three lists and set its status and times, reporting each change through
 * Mensagens. State shared across calls lives in CompiladorHelpers statics, chiefly
 * SISTEMA_Abortar, which the component and module runs clear when they start and set back to true
 * when they finish normally.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace VelraVio.Controller
{
    /// <summary>
    /// Implements ICompilador through ExecutarCompilacao and AtualizarCompilacao. The grid lists
    /// are public settable properties, so lists assigned after construction skip the version
    /// presets and BAT insertion done in the constructor.
    /// </summary>
    public class ViewController : ICompilador
    {
        /// <summary>
        /// Item executado pela tabela de build
        /// </summary>
        /// <param name="control"></param>
        /// <returns></returns>
        public ExecutorEventArgs ExecutarCompilacao(ComponenteControl control)
        {
            // Pumps pending Windows messages so the form can repaint between compile steps when
            // this runs on the UI thread.
            Application.DoEvents();
            var retorno = new ExecutorEventArgs(control);
            //busca controles
            var buscaRows = TabelaComponentes.Where(x => x.Ordem == control.ID).FirstOrDefault() as ILinhaTabela;
            if (buscaRows == null)
                buscaRows = TabelaComponentesFixos.Where(x => x.Ordem == control.ID).FirstOrDefault() as ILinhaTabela;
            if (buscaRows == null)
                buscaRows = TabelaModulos.Where(x => x.Ordem == control.ID).FirstOrDefault() as ILinhaTabela;
            //para o PROGRAMA está tratando um Hook externo para execução do schema
            if (buscaRows == null)
            {
                // Only the adjustment program gets a row when none exists in the grids, and it
                // must match on both ID and command name. That row is detached: it is built and
                // marked selected here so the check below lets it run, and it is not added to any
                // list.
                if (control.ID == CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao.ID
                    && control.NomeComando == CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao.NomeComando)
                {
                    buscaRows = new LinhaTabelaComponente(control);
                    buscaRows.Selecionado = true;
                }
            }
            //verifica se deve abortar ou se a linha não está selecionada
            if (CompiladorHelpers.SISTEMA_Abortar || !buscaRows.Selecionado)
            {
                // A raised abort flag cancels every later control, and a row left unchecked is
                // skipped the same way. Both cases report the canceled message and return Executar
                // false.
                retorno.Executar = false;
                buscaRows.Status = CompiladorControl.MENSAGEM_CANCELADO;
                Mensagens.AtualizarInformacoes(buscaRows);
                return retorno;
            }
            // Marks the row as running and stamps its start. Tempo here holds the wall-clock start
            // time, for example 14:05:09; AtualizarCompilacao later overwrites it with the elapsed
            // duration.
            buscaRows.Status = CompiladorControl.MENSAGEM_EXECUTANDO;
            buscaRows.TempoInicio = DateTime.Now;
            buscaRows.Tempo = buscaRows.TempoInicio.ToString("HH:mm:ss");

            Mensagens.AtualizarInformacoes(buscaRows);
            retorno.Executar = true;
            return retorno;
        }

        /// <summary>
        /// Atualiza a tabela de build
        /// </summary>
        /// <param name="control"></param>
        /// <param name="sucesso"></param>
        public void AtualizarCompilacao(ComponenteControl control, bool sucesso)
        {
            Application.DoEvents();
            // Uses the same three-list lookup by ID as ExecutarCompilacao. The detached row made
            // there for the adjustment program is in none of the lists, so that program's result
            // returns at the null check without a status update.
            ILinhaTabela uSelected = TabelaComponentes.Where(x => x.Ordem == control.ID).FirstOrDefault() as ILinhaTabela;
            if (uSelected == null)
                uSelected = TabelaComponentesFixos.Where(x => x.Ordem == control.ID).FirstOrDefault() as ILinhaTabela;
            if (uSelected == null)
                uSelected = TabelaModulos.Where(x => x.Ordem == control.ID).FirstOrDefault() as ILinhaTabela;
            if (uSelected == null)
                return;
            // Elapsed time is the tick difference between now and TempoInicio, shown as
            // zero-padded hours, minutes and seconds. A start at 10:15:30 that finishes at
            // 11:17:05 gives 01:01:35.
            var ini = new TimeSpan(uSelected.TempoInicio.Ticks);
            var agora = new TimeSpan(DateTime.Now.Ticks);
            var segundos = agora - ini;
            uSelected.Tempo = segundos.Hours.ToString().PadLeft(2, '0') + ":" + segundos.Minutes.ToString().PadLeft(2, '0') + ":" + segundos.Seconds.ToString().PadLeft(2, '0');

            if (sucesso)
            {
                // On success the row is unchecked, so the next run's checked-row filters and the
                // PodeIniciar checks pass over it. The control's pending version is also cleared.
                uSelected.Selecionado = false;
                uSelected.Status = CompiladorControl.MENSAGEM_SUSCESSO;
                uSelected.Controle().VersaoACompilar = string.Empty;
            }
            else
            {
                // A failure raises the abort flag, which makes ExecutarCompilacao cancel the
                // remaining controls. The one exception is a module when
                // SISTEMA_ContinuarMesmoSeOcorreErrosModulos is set; the flag is then left as it
                // is.
                if (!(control.Tipo == TipoComponente.Modulo && CompiladorHelpers.SISTEMA_ContinuarMesmoSeOcorreErrosModulos))
                {
                    CompiladorHelpers.SISTEMA_Abortar = true;
                }
                uSelected.Status = CompiladorControl.MENSAGEM_ERRO;
            }

            // Pushes the row's final status and elapsed time to the label and progress display.
            Mensagens.AtualizarInformacoes(uSelected);
        }

        /// <summary>
        /// Referencia a classe que cuida dos label e progressbar de build
        /// </summary>
        public IAtualizarMensagens Mensagens { get; set; }

        /// <summary>
        /// Guarda a maior versão do System File
        /// </summary>
        public string MaiorVersao { get; private set; }

        /// <summary>
        /// Cria as linhas da tabela de compilação
        /// </summary>
        public List<LinhaTabelaComponente> TabelaComponentes { get; set; }

        /// <summary>
        /// Cria as linhas da tabela de compilação fixos
        /// </summary>
        public List<LinhaTabelaComponenteFixos> TabelaComponentesFixos { get; set; }

        /// <summary>
        /// Cria as linhas da tabela de modulos
        /// </summary>
        public List<LinhaTabelaModulos> TabelaModulos { get; set; }

        /// <summary>
        /// Construtor
        /// </summary>
        public ViewController(IAtualizarMensagens pMensagens)
        {
            // Any exception while building goes to TratarErrosSistema and construction still
            // completes, so lists assigned after the failing step stay null.
            try
            {
                // The highest version is read once and used as the seed for every control that has
                // no current version yet.
                MaiorVersao = CompiladorHelpers.BuscarMaiorNumeroVersao();
                Mensagens = pMensagens;
                // ToList makes the Select run right away, so the version presets below change the
                // ComponenteControl items themselves before each row is built.
                TabelaComponentes = ComponenteControl.ListaComponentes.Select(x =>
                {
                    // A control with no current version increments from MaiorVersao; one that
                    // already has a version is passed null instead.
                    if (String.IsNullOrEmpty(x.VersaoAtual))
                        x.IncrementarVersaoCompilar(MaiorVersao);
                    else
                        x.IncrementarVersaoCompilar(null);
                    return new LinhaTabelaComponente(x);
                }).ToList();
                TabelaComponentesFixos = ComponenteControl.ListaComponentesFixo.Select(x =>
                {
                    // Fixed components are set rather than incremented. A control with no current
                    // version takes MaiorVersao; otherwise it takes VersaoFixa when that is
                    // filled, else its current version unchanged.
                    if (String.IsNullOrEmpty(x.VersaoAtual))
                        x.SetVersaoACompilar(MaiorVersao);
                    else
                        x.SetVersaoACompilar(String.IsNullOrEmpty(x.VersaoFixa) ? x.VersaoAtual : x.VersaoFixa);
                    return new LinhaTabelaComponenteFixos(x);
                }).ToList();
                // Modules follow the same increment rule as ordinary components.
                TabelaModulos = ComponenteControl.ListaModulos.Select(x =>
                {
                    if (String.IsNullOrEmpty(x.VersaoAtual))
                        x.IncrementarVersaoCompilar(MaiorVersao);
                    else
                        x.IncrementarVersaoCompilar(null);
                    return new LinhaTabelaModulos(x);
                }).ToList();

                // BAT components from SISTEMA_Componentes, highest ID first, feed the grouping
                // loop below, which relies on that descending order.
                var componentesOrdemZero = CompiladorHelpers.SISTEMA_Componentes.Where(x => x.Tipo == TipoComponente.BAT).OrderByDescending(x => x.ID).ToList();

                // The loop walks IDs downward one at a time from the highest BAT ID and collects
                // each unbroken run of consecutive IDs under that run's highest ID. For BAT IDs
                // 10, 9 and 5 it steps through 10 (hit, group 10), 9 (hit, group 10), 8 (miss,
                // group closed), 7 and 6 (misses), then 5 (hit, group 5), giving {10: [10, 9], 5:
                // [5]}.
                var gruposCompC = new Dictionary<int, List<ComponenteControl>>();
                // -2 marks that the walk has not started yet, and -1 marks that no group is open.
                var uIdCouter = -2;
                var controleCounter = 0;
                var grupoCounter = -1;
                ComponenteControl uControle = null;
                // Ends once every BAT component has been placed. controleCounter advances only on
                // a hit, while uIdCouter drops on every pass.
                while (controleCounter < componentesOrdemZero.Count)
                {
                    if (uIdCouter == -2)
                    {
                        uIdCouter = componentesOrdemZero[controleCounter].ID;
                    }
                    uControle = componentesOrdemZero.Where(x => x.ID == uIdCouter).FirstOrDefault();

                    if (uControle != null)
                    {
                        //buscar o ultimo item que foi >0 para atribuir os próximos componentes na dependencia
                        if (grupoCounter == -1)
                        {
                            grupoCounter = uIdCouter;
                        }
                        //criar o dicionario e colocar no grupo que deve ser (neste caso o grupo atual)
                        if (!gruposCompC.ContainsKey(grupoCounter))
                        {
                            gruposCompC.Add(grupoCounter, new List<ComponenteControl>());
                        }
                        gruposCompC[grupoCounter].Add(uControle);
                        controleCounter++;
                    }
                    else
                    {
                        // A gap in the IDs closes the current run, so the next hit opens a new
                        // group keyed by its own ID.
                        grupoCounter = -1;
                    }
                    uIdCouter -= 1;
                }

                // Each run is inserted in ascending ID order just before the row whose ID is one
                // above the group key, so BAT 9 and 10 land before component 11 as 9, 10, 11. The
                // same search runs on all three lists, so a run goes into every list that holds
                // that next ID. A run with no such row in any list is not added to the grids.
                foreach (var grupoId in gruposCompC.Keys)
                {
                    var uIndex = TabelaComponentes.FindIndex(x => x.Controle().ID - 1 == grupoId);
                    if (uIndex > -1)
                    {
                        foreach (var uCarregar in gruposCompC[grupoId].OrderBy(x => x.ID).ToList())
                        {
                            TabelaComponentes.Insert(uIndex, new LinhaTabelaComponente(uCarregar));
                            // Advancing the index keeps each inserted row after the one inserted
                            // before it, preserving ascending order.
                            uIndex++;
                        }
                    }
                    uIndex = TabelaComponentesFixos.FindIndex(x => x.Controle().ID - 1 == grupoId);
                    if (uIndex > -1)
                    {
                        foreach (var uCarregar in gruposCompC[grupoId].OrderBy(x => x.ID).ToList())
                        {
                            TabelaComponentesFixos.Insert(uIndex, new LinhaTabelaComponenteFixos(uCarregar));
                            uIndex++;
                        }
                    }
                    uIndex = TabelaModulos.FindIndex(x => x.Controle().ID - 1 == grupoId);
                    if (uIndex > -1)
                    {
                        foreach (var uCarregar in gruposCompC[grupoId].OrderBy(x => x.ID).ToList())
                        {
                            TabelaModulos.Insert(uIndex, new LinhaTabelaModulos(uCarregar));
                            uIndex++;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }
        /// <summary>
        /// Onde ficam os itens possíveis de serem selecionados de acordo com a configuração atual de abertura de projeto
        /// </summary>
        public void ValidarItensSelecionados()
        {
            try
            {
                // Opening by VBP keeps every selection. Any other opening mode unchecks, in all
                // three lists, the rows whose control is not flagged CompilarProjetoPorGrupo.
                if (CompiladorHelpers.SISTEMA_AbrirProjetoPor == TipoAberturaProjeto.VBP)
                {
                    return;
                }

                foreach (LinhaTabelaComponente uRow in this.TabelaComponentes)
                {
                    if (!uRow.Controle().CompilarProjetoPorGrupo && uRow.Selecionado)
                    {
                        uRow.Selecionado = false;
                    }
                }
                foreach (LinhaTabelaComponenteFixos uRow in this.TabelaComponentesFixos)
                {
                    if (!uRow.Controle().CompilarProjetoPorGrupo && uRow.Selecionado)
                    {
                        uRow.Selecionado = false;
                    }
                }
                foreach (LinhaTabelaModulos uRow in this.TabelaModulos)
                {
                    if (!uRow.Controle().CompilarProjetoPorGrupo && uRow.Selecionado)
                    {
                        uRow.Selecionado = false;
                    }
                }
            }
            catch (Exception ex)
            {
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }
        /// <summary>
        /// Inicia o ajuste da compilação de módulos em uma thread
        /// </summary>
        public void IniciarAjusteRapidoThread()
        {
            CompiladorControl Compilador = null;
            try
            {
                // The task is created unstarted and then started, so the adjustment program
                // compiles on a thread-pool thread and this method returns at once. Success or
                // failure is reported through Mensagens from that thread.
                System.Threading.Tasks.Task task = new System.Threading.Tasks.Task(() =>
                {
                    try
                    {
                        Compilador = new CompiladorControl(new ComponenteControl[] { CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao }, this);
                        Compilador.Executar();
                        Mensagens.AtualizarControlesEMensagens(true, "Ajustes dos módulos concluído com sucesso");
                    }
                    catch (Exception ex)
                    {
                        Mensagens.AtualizarControlesEMensagens(false, "Ocorreu um erro durante os ajustes");
                        CompiladorHelpers.TratarErrosSistema(ex);
                    }
                });
                task.Start();
            }
            catch (Exception ex)
            {
                // This outer catch only sees failures in creating or starting the task; errors
                // during the compile are caught inside the lambda.
                Mensagens.AtualizarControlesEMensagens(false, "Ocorreu um erro ao tentar compilar um dos componentes.");
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }
        /// <summary>
        /// Inicia o ajuste da compilação de módulos
        /// </summary>
        public void IniciarAjusteRapido()
        {
            try
            {
                // Runs the same adjustment as IniciarAjusteRapidoThread but on the calling thread,
                // which waits until Executar returns. SISTEMA_Abortar is not reset here, so the
                // run sees whatever value the flag already holds.
                var Compilador = new CompiladorControl(new ComponenteControl[] { CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao }, this);
                Compilador.Executar();
                Mensagens.AtualizarControlesEMensagens(true, "Ajustes dos módulos concluído com sucesso");
            }
            catch (Exception ex)
            {
                Mensagens.AtualizarControlesEMensagens(false, "Ocorreu um erro ao tentar compilar um dos componentes.");
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }
        /// <summary>
        /// Valida se pode iniciar a Compilação de todos os Componentes
        /// </summary>
        /// <returns></returns>
        public bool PodeIniciarCompilacaoComponentes()
        {
            try
            {
                // Start is allowed only when no checked row still lacks a version to generate. BAT
                // and DESCONHECIDO rows are exempt, matching ComponenteAceitaAlterarVersao. The
                // fixed list is checked only when the components list passes.
                bool OK = this.TabelaComponentes.Where(x => x.Selecionado && String.IsNullOrEmpty(x.VersaoAGerar) && x.Controle().Tipo != TipoComponente.BAT && x.Controle().Tipo != TipoComponente.DESCONHECIDO).ToList().Count == 0;
                if (OK)
                {
                    OK = this.TabelaComponentesFixos.Where(x => x.Selecionado && String.IsNullOrEmpty(x.VersaoAGerar) && x.Controle().Tipo != TipoComponente.BAT && x.Controle().Tipo != TipoComponente.DESCONHECIDO).ToList().Count == 0;
                }
                return OK;
            }
            catch (Exception ex)
            {
                CompiladorHelpers.TratarErrosSistema(ex);
            }
            // Reached only after an exception, so any error blocks the start.
            return false;
        }
        /// <summary>
        /// Valida se pode iniciar a Compilação do Módulo
        /// </summary>
        /// <returns></returns>
        public bool PodeIniciarCompilacaoModulos()
        {
            try
            {
                // Applies the same rule to the module list alone.
                return this.TabelaModulos.Where(x => x.Selecionado && String.IsNullOrEmpty(x.VersaoAGerar) && x.Controle().Tipo != TipoComponente.BAT && x.Controle().Tipo != TipoComponente.DESCONHECIDO).ToList().Count == 0;
            }
            catch (Exception ex)
            {
                CompiladorHelpers.TratarErrosSistema(ex);
            }
            return false;
        }
        /// <summary>
        /// Inicia a Compilação dos componentes
        /// </summary>
        public void IniciarCompilacaoComponentes()
        {
            try
            {
                // Clears the abort flag left raised by the previous run so ExecutarCompilacao lets
                // checked controls run.
                CompiladorHelpers.SISTEMA_Abortar = false;
                // Checked controls from the components and fixed lists are merged and compiled in
                // ascending ID order, each in its own CompiladorControl.
                var Controles = this.TabelaComponentes.Where(x => x.Selecionado).Select(x => x.Controle()).ToList();
                Controles.AddRange(this.TabelaComponentesFixos.Where(x => x.Selecionado).Select(x => x.Controle()).ToList());
                foreach (var Controle in Controles.OrderBy(x => x.ID).ToList())
                {
                    var uCompilador = new CompiladorControl(new ComponenteControl[] { Controle }, this);
                    uCompilador.Executar();
                    // After a failure raises the flag, ExecutarCompilacao is called for the same
                    // control. With the flag raised it takes the cancel path and sets that row's
                    // status to the canceled message, then the loop stops so no later control is
                    // compiled.
                    if (CompiladorHelpers.SISTEMA_Abortar)
                    {
                        ExecutarCompilacao(Controle);
                        break;
                    }
                }
                // The flag picks the message: if it is still false, no control raised an abort.
                Mensagens.AtualizarControlesEMensagens(!CompiladorHelpers.SISTEMA_Abortar, CompiladorHelpers.SISTEMA_Abortar ? "Ocorreu um erro ao tentar compilar um dos componentes." : "Compilação concluída com sucesso");
                // The flag stays raised between runs, so ExecutarCompilacao cancels any control it
                // reaches outside a run started by one of these methods.
                CompiladorHelpers.SISTEMA_Abortar = true;
            }
            catch (Exception ex)
            {
                Mensagens.AtualizarControlesEMensagens(false, "Ocorreu um erro ao tentar compilar um dos componentes.");
                CompiladorHelpers.SISTEMA_Abortar = true;
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }
        /// <summary>
        /// Copia componentes, baseado no que esta na tabela
        /// </summary>
        public void CopiarComponentesAtuais()
        {
            // The current copy setting is saved, forced on for the copy, and restored in finally,
            // so a copy error does not leave it changed.
            var tCopiarArquivosSaida = CompiladorHelpers.SISTEMA_CopiarArquivosSaida;
            try
            {
                CompiladorHelpers.SISTEMA_CopiarArquivosSaida = true;
                // Every row in all three lists is copied, checked or not.
                foreach (var cmp in TabelaComponentes)
                {
                    ArquivosControl.CopiarArquivoSaidaModulos(cmp.Controle());
                }
                foreach (var cmp in TabelaComponentesFixos)
                {
                    ArquivosControl.CopiarArquivoSaidaModulos(cmp.Controle());
                }
                foreach (var cmp in TabelaModulos)
                {
                    ArquivosControl.CopiarArquivoSaidaModulos(cmp.Controle());
                }
                Mensagens.AtualizarControlesEMensagens(true, "Copia concluída com sucesso.");
            }
            catch (Exception ex)
            {
                Mensagens.AtualizarControlesEMensagens(false, "Ocorreu um erro ao tentar copiar os arquivos.");
                CompiladorHelpers.TratarErrosSistema(ex);
            }
            finally
            {
                CompiladorHelpers.SISTEMA_CopiarArquivosSaida = tCopiarArquivosSaida;
            }
        }
        /// <summary>
        /// Inicia a Compilação dos componentes em uma thread
        /// </summary>
        public void IniciarCompilacaoComponentesThread()
        {
            try
            {
                CompiladorHelpers.SISTEMA_Abortar = false;
                // The checked controls are collected and sorted on the calling thread before the
                // task starts. Checks changed in the grid during the run therefore do not alter
                // what gets compiled.
                var controles = this.TabelaComponentes.Where(x => x.Selecionado).Select(x => x.Controle()).ToList();
                controles.AddRange(this.TabelaComponentesFixos.Where(x => x.Selecionado).Select(x => x.Controle()).ToList());
                controles = controles.OrderBy(x => x.ID).ToList();
                CompiladorControl Compilador = null;

                System.Threading.Tasks.Task task = new System.Threading.Tasks.Task(() =>
                {
                    try
                    {
                        // Before compiling, ProjetosReduzidos.ExecutarAjustes receives every
                        // control in the components list, checked or not, and none from the fixed
                        // list.
                        ProjetosReduzidos.ExecutarAjustes(this.TabelaComponentes.Select(x => x.Controle()).ToList());
                        foreach (var Controle in controles)
                        {
                            Compilador = new CompiladorControl(new ComponenteControl[] { Controle }, this);
                            Compilador.Executar();
                            // Uses the same stop-on-abort handling as
                            // IniciarCompilacaoComponentes.
                            if (CompiladorHelpers.SISTEMA_Abortar)
                            {
                                ExecutarCompilacao(Controle);
                                break;
                            }
                        }
                        Mensagens.AtualizarControlesEMensagens(true, "Compilação concluída com sucesso");
                        // Raises the flag after a normal finish, as the blocking version does. The
                        // inner catch reports the error without touching the flag.
                        CompiladorHelpers.SISTEMA_Abortar = true;
                    }
                    catch (Exception ex)
                    {
                        Mensagens.AtualizarControlesEMensagens(false, "Ocorreu um erro durante a compilação");
                        CompiladorHelpers.TratarErrosSistema(ex);
                    }
                });
                task.Start();
            }
            catch (Exception ex)
            {
                // Reached only if collecting the controls or starting the task throws.
                Mensagens.AtualizarControlesEMensagens(false, "Ocorreu um erro ao tentar compilar um dos componentes.");
                CompiladorHelpers.SISTEMA_Abortar = true;
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }
        /// <summary>
        /// Inicia a Compilação dos Módulo
        /// </summary>
        public void IniciarCompilacaoModulos()
        {
            try
            {
                CompiladorHelpers.SISTEMA_Abortar = false;
                // Unlike components, all checked modules go to a single CompiladorControl as one
                // array sorted by ID. No loop here stops after a failure; skipping the remaining
                // modules rests on the flag check in ExecutarCompilacao.
                var Compilador = new CompiladorControl(this.TabelaModulos.Where(x => x.Selecionado).Select(x => x.Controle()).OrderBy(x => x.ID).ToArray(), this);
                Compilador.Executar();
                Mensagens.AtualizarControlesEMensagens(!CompiladorHelpers.SISTEMA_Abortar, CompiladorHelpers.SISTEMA_Abortar ? "Ocorreu um erro ao tentar compilar um dos componentes." : "Compilação concluída com sucesso");
                CompiladorHelpers.SISTEMA_Abortar = true;
            }
            catch (Exception ex)
            {
                Mensagens.AtualizarControlesEMensagens(false, "Ocorreu um erro ao tentar compilar um dos componentes.");
                CompiladorHelpers.SISTEMA_Abortar = true;
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }
        /// <summary>
        /// Inicia a Compilação dos Módulo em uma thread
        /// </summary>
        public void IniciarCompilacaoModulosThread()
        {
            try
            {
                CompiladorHelpers.SISTEMA_Abortar = false;
                // Checked modules are captured before the task starts. The task first runs
                // ProjetosReduzidos.ExecutarAjustes on the components list, as the component
                // thread does, then compiles all the modules in one CompiladorControl.
                var controles = this.TabelaModulos.Where(x => x.Selecionado).Select(x => x.Controle()).OrderBy(x => x.ID).ToList();
                System.Threading.Tasks.Task task = new System.Threading.Tasks.Task(() =>
                {
                    try
                    {
                        ProjetosReduzidos.ExecutarAjustes(this.TabelaComponentes.Select(x => x.Controle()).ToList());
                        var Compilador = new CompiladorControl(controles.ToArray(), this);
                        Compilador.Executar();
                        Mensagens.AtualizarControlesEMensagens(true, "Compilação concluída com sucesso");
                        CompiladorHelpers.SISTEMA_Abortar = true;
                    }
                    catch (Exception ex)
                    {
                        Mensagens.AtualizarControlesEMensagens(false, "Ocorreu um erro durante a compilação");
                        CompiladorHelpers.TratarErrosSistema(ex);
                    }
                });
                task.Start();
            }
            catch (Exception ex)
            {
                Mensagens.AtualizarControlesEMensagens(false, "Ocorreu um erro ao tentar compilar um dos componentes.");
                CompiladorHelpers.SISTEMA_Abortar = true;
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }
        /// <summary>
        /// Checks a version number typed into the grid. Null fails, and an empty value passes only
        /// when AceitarVazio is true. Any other value, with its dots removed, must pass IsNumeros
        /// (1.2.3 is tested as 123) before a row's ComponenteControl.VersaoValida makes the final
        /// check.
        /// </summary>
        public bool VersaoValida(object numero, bool AceitarVazio)
        {
            if (numero != null && AceitarVazio && String.IsNullOrEmpty(numero.ToString()))
                return true;
            if (numero == null || String.IsNullOrEmpty(numero.ToString()) || !CompiladorHelpers.IsNumeros(numero.ToString().Replace(".", "")))
                return false;
            // The first row whose type is in tipos1, searched in components and then fixed
            // components, is asked first. If that row rejects the value or none exists, the first
            // row with a type in tipos2 is asked. If neither kind of row exists the result is
            // false; the module list is not searched.
            var tipos1 = new TipoComponente[] { TipoComponente.CSharp, TipoComponente.ServicoCs, TipoComponente.ServicoVb, TipoComponente.VbNet };
            var tipos2 = new TipoComponente[] { TipoComponente.DLL, TipoComponente.Modulo, TipoComponente.OCX };
            var tabela = TabelaComponentes.Where(x => tipos1.Contains(x.Controle().Tipo)).FirstOrDefault() as ILinhaTabela;
            if (tabela == null)
                tabela = TabelaComponentesFixos.Where(x => tipos1.Contains(x.Controle().Tipo)).FirstOrDefault() as ILinhaTabela;
            var tabela2 = TabelaComponentes.Where(x => tipos2.Contains(x.Controle().Tipo)).FirstOrDefault() as ILinhaTabela;
            if (tabela2 == null)
                tabela2 = TabelaComponentesFixos.Where(x => tipos2.Contains(x.Controle().Tipo)).FirstOrDefault() as ILinhaTabela;
            var valido = false;
            if (tabela != null)
                valido = tabela.Controle().VersaoValida(numero, AceitarVazio);
            if (!valido && tabela2 != null)
                valido = tabela2.Controle().VersaoValida(numero, AceitarVazio);
            return valido;
        }
        /// <summary>
        /// Marca ou desmarca todos os componentes, apenas do tipo permitido
        /// </summary>
        /// <param name="value"></param>
        public void MarcarComponentes(bool value, bool componenteFixo = false)
        {
            // With componenteFixo the fixed list is used, otherwise the components list. A row
            // whose project does not exist is always unchecked, and when checking in PorGrupo
            // mode, rows not flagged CompilarProjetoPorGrupo stay unchecked too. Every other row
            // gets value, so unchecking (value false) clears every row.
            if (componenteFixo)
            {
                int contador = 0;
                while (contador < TabelaComponentesFixos.Count)
                {
                    if ((CompiladorHelpers.SISTEMA_AbrirProjetoPor == TipoAberturaProjeto.PorGrupo
                        && !TabelaComponentesFixos[contador].Controle().CompilarProjetoPorGrupo
                        && value) || !TabelaComponentesFixos[contador].Controle().ProjetoExiste)
                    {
                        TabelaComponentesFixos[contador].Selecionado = false;
                    }
                    else
                    {
                        TabelaComponentesFixos[contador].Selecionado = value;
                    }
                    contador++;
                }
            }
            else
            {
                int contador = 0;
                while (contador < TabelaComponentes.Count)
                {
                    if ((CompiladorHelpers.SISTEMA_AbrirProjetoPor == TipoAberturaProjeto.PorGrupo
                        && !TabelaComponentes[contador].Controle().CompilarProjetoPorGrupo
                        && value) || !TabelaComponentes[contador].Controle().ProjetoExiste)
                    {
                        TabelaComponentes[contador].Selecionado = false;
                    }
                    else
                    {
                        TabelaComponentes[contador].Selecionado = value;
                    }
                    contador++;
                }
            }
        }
        /// <summary>
        /// Marca ou desmarca todos os componentes fixos, apenas do tipo permitido
        /// </summary>
        /// <param name="value"></param>
        public void MarcarComponentesFixo(bool value)
        {
            // Applies the same rule as MarcarComponentes with componenteFixo set to true.
            int contador = 0;
            while (contador < TabelaComponentesFixos.Count)
            {
                if ((CompiladorHelpers.SISTEMA_AbrirProjetoPor == TipoAberturaProjeto.PorGrupo
                    && !TabelaComponentesFixos[contador].Controle().CompilarProjetoPorGrupo
                    && value) || !TabelaComponentesFixos[contador].Controle().ProjetoExiste)
                {
                    TabelaComponentesFixos[contador].Selecionado = false;
                }
                else
                {
                    TabelaComponentesFixos[contador].Selecionado = value;
                }
                contador++;
            }
        }
        /// <summary>
        /// Marca ou desmarca todos os módulos/ocx, apenas do tipo permitido
        /// </summary>
        /// <param name="value"></param>
        public void MarcarModulos(bool value)
        {
            // Applies the same rule to the module list. In any mode other than PorGrupo, checking
            // selects every module whose project exists.
            int contador = 0;
            while (contador < TabelaModulos.Count)
            {
                if ((CompiladorHelpers.SISTEMA_AbrirProjetoPor == TipoAberturaProjeto.PorGrupo
                    && !TabelaModulos[contador].Controle().CompilarProjetoPorGrupo
                    && value) || !TabelaModulos[contador].Controle().ProjetoExiste)
                {
                    TabelaModulos[contador].Selecionado = false;
                }
                else
                {
                    TabelaModulos[contador].Selecionado = value;
                }
                contador++;
            }
        }
        /// <summary>
        /// Filtro combobox em módulos
        /// </summary>
        public void FiltroLinhasModulos(ILinhaTabela selecionado, string valor)
        {
            // Passes the combobox value to the selected row's control.
            selecionado.Controle().AplicarFiltro(valor);
        }
        /// <summary>
        /// Seta o número da versao a compilar no componente
        /// </summary>
        /// <param name="numeroVersao"></param>
        public void SetarVersaoACompilarComponentes(string numeroVersao)
        {
            // Only checked rows that accept a version change get the new number; BAT and
            // DESCONHECIDO rows are skipped.
            var linhasEditar = TabelaComponentes.Where(x => x.Selecionado && x.ComponenteAceitaAlterarVersao()).Select(x => x as ILinhaTabela).ToList();
            SetarVersaoACompilar(linhasEditar, numeroVersao);
        }
        /// <summary>
        /// Seta o número da versao a compilar no componente fixo
        /// </summary>
        /// <param name="numeroVersao"></param>
        public void SetarVersaoACompilarComponentesFixo(string numeroVersao)
        {
            var linhasEditar = TabelaComponentesFixos.Where(x => x.Selecionado && x.ComponenteAceitaAlterarVersao()).Select(x => x as ILinhaTabela).ToList();
            SetarVersaoACompilar(linhasEditar, numeroVersao);
        }
        /// <summary>
        /// Seta o número da versao a compilar no modulo
        /// </summary>
        /// <param name="numeroVersao"></param>
        public void SetarVersaoACompilarModulos(string numeroVersao)
        {
            var linhasEditar = TabelaModulos.Where(x => x.Selecionado && x.ComponenteAceitaAlterarVersao()).Select(x => x as ILinhaTabela).ToList();
            SetarVersaoACompilar(linhasEditar, numeroVersao);
        }
        /// <summary>
        /// Shared by the three SetarVersaoACompilar* methods; an empty list changes nothing.
        /// </summary>
        private void SetarVersaoACompilar(List<ILinhaTabela> tabela, string numeroVersao)
        {
            foreach (var linha in tabela)
            {
                linha.Controle().SetVersaoACompilar(numeroVersao);
            }
        }

        /// <summary>
        /// Interface padrão para as linhas da tabela de Componentes
        /// </summary>
        public interface ILinhaTabela
        {
            /// <summary>
            /// Lets the lookup, update and selection methods treat the three row classes alike.
            /// Each row exposes its wrapped control, whether it accepts a version change, and the
            /// grid's check, status and timing fields.
            /// </summary>
            ComponenteControl Controle();
            bool ComponenteAceitaAlterarVersao();
            #region Tabela
            bool Selecionado { get; set; }
            string Status { get; set; }
            string Tempo { get; set; }
            DateTime TempoInicio { get; set; }
            #endregion
        }
        /// <summary>
        /// Informa as linhas da tabela de acordo com a org selecionado
        /// </summary>
        public class LinhaTabelaComponente : ILinhaTabela
        {
            /// <summary>
            /// The wrapped control. Identity and version columns read through to it, while check,
            /// status and time belong to the row.
            /// </summary>
            private ComponenteControl control { get; set; }
            public ComponenteControl Controle()
            {
                return this.control;
            }
            public bool ComponenteAceitaAlterarVersao()
            {
                // The enum is named in full because this class has a TipoComponente string
                // property that would otherwise hide the type name.
                return this.control.Tipo != VelraVio.Controller.TipoComponente.BAT && this.control.Tipo != VelraVio.Controller.TipoComponente.DESCONHECIDO;
            }
            public LinhaTabelaComponente(ComponenteControl item)
            {
                this.control = item;
                // A new row starts pending and unchecked, shows 00:00:00, and takes its creation
                // moment as the start time.
                Status = CompiladorControl.MENSAGEM_PENDENTE;
                Tempo = "00:00:00";
                TempoInicio = DateTime.Now;
            }

            #region Tabela
            public bool Selecionado { get; set; }
            /// <summary>
            /// Ordem is the control's ID, the key ExecutarCompilacao and AtualizarCompilacao use to
            /// find the row.
            /// </summary>
            public int Ordem { get { return this.control.ID; } }
            public string Componente { get { return this.control.NomeComando; } }
            public string VersaoAtual { get { return this.control.VersaoAtual; } }
            /// <summary>
            /// Writes go straight to the control's VersaoACompilar, the value the PodeIniciar
            /// checks read and SetarVersaoACompilar sets.
            /// </summary>
            public string VersaoAGerar
            {
                get { return this.control.VersaoACompilar; }
                set { this.control.VersaoACompilar = value; }
            }
            public string VersaoGerada { get { return this.control.VersaoCompilada; } }
            /// <summary>
            /// Display text for the type, produced by CompiladorHelpers.FromTipoComponente.
            /// </summary>
            public string TipoComponente { get { return CompiladorHelpers.FromTipoComponente(this.control.Tipo); } }
            public string Status { get; set; }
            public string Tempo { get; set; }
            public DateTime TempoInicio { get; set; }
            #endregion
        }
        /// <summary>
        /// Informa as linhas da tabela de acordo com a org selecionado
        /// </summary>
        public class LinhaTabelaComponenteFixos : ILinhaTabela
        {
            /// <summary>
            /// Has the same shape and rules as LinhaTabelaComponente, as a separate type for the
            /// fixed list.
            /// </summary>
            private ComponenteControl control { get; set; }
            public ComponenteControl Controle()
            {
                return this.control;
            }
            public bool ComponenteAceitaAlterarVersao()
            {
                return this.control.Tipo != VelraVio.Controller.TipoComponente.BAT && this.control.Tipo != VelraVio.Controller.TipoComponente.DESCONHECIDO;
            }
            public LinhaTabelaComponenteFixos(ComponenteControl item)
            {
                this.control = item;
                Status = CompiladorControl.MENSAGEM_PENDENTE;
                Tempo = "00:00:00";
                TempoInicio = DateTime.Now;
            }

            #region Tabela
            public bool Selecionado { get; set; }
            public int Ordem { get { return this.control.ID; } }
            public string Componente { get { return this.control.NomeComando; } }
            public string VersaoAtual { get { return this.control.VersaoAtual; } }
            public string VersaoAGerar
            {
                get { return this.control.VersaoACompilar; }
                set { this.control.VersaoACompilar = value; }
            }
            public string VersaoGerada { get { return this.control.VersaoCompilada; } }
            public string TipoComponente { get { return CompiladorHelpers.FromTipoComponente(this.control.Tipo); } }
            public string Status { get; set; }
            public string Tempo { get; set; }
            public DateTime TempoInicio { get; set; }
            #endregion
        }
        /// <summary>
        /// Informa as linhas da tabela de acordo com a org selecionado
        /// </summary>
        public class LinhaTabelaModulos : ILinhaTabela
        {
            private ComponenteControl control { get; set; }
            public ComponenteControl Controle()
            {
                return this.control;
            }
            public bool ComponenteAceitaAlterarVersao()
            {
                // No property in this class is named TipoComponente, so the short name resolves to
                // the enum.
                return this.control.Tipo != TipoComponente.BAT && this.control.Tipo != TipoComponente.DESCONHECIDO;
            }
            public LinhaTabelaModulos(ComponenteControl item)
            {
                this.control = item;
                Status = CompiladorControl.MENSAGEM_PENDENTE;
                Tempo = "00:00:00";
                TempoInicio = DateTime.Now;
            }

            #region Tabela
            public bool Selecionado { get; set; }
            public int Ordem { get { return this.control.ID; } }
            /// <summary>
            /// Grupo reads and writes the control's own group number; module rows have no type text
            /// column.
            /// </summary>
            public int Grupo { get { return this.control.Grupo; } set { this.control.Grupo = value; } }
            public string Componente { get { return this.control.NomeComando; } }
            public string VersaoAtual { get { return this.control.VersaoAtual; } }
            public string VersaoAGerar
            {
                get { return this.control.VersaoACompilar; }
                set { this.control.VersaoACompilar = value; }
            }
            public string VersaoGerada { get { return this.control.VersaoCompilada; } }
            public string Status { get; set; }
            public string Tempo { get; set; }
            public DateTime TempoInicio { get; set; }
            #endregion
        }
    }
}
