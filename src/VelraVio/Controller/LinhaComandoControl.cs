/*
 * Turns a slash-separated command line into a build run that reports to the splash screen instead
 * of a window. The constructor splits CompiladorHelpers.SISTEMA_LinhaComando into trimmed tokens,
 * so that value must be set before an instance is made. Executar then writes flags into static
 * CompiladorHelpers settings and the ProjetosReduzidos flag, builds a ViewController around this
 * instance, and calls Compilacao. Compilacao optionally runs the quick adjustment, marks rows from
 * the EXEC tokens, and compiles components before modules. Errors in either stage are caught and
 * passed to CompiladorHelpers.TratarErrosSistema.
 */
using System;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using VelraVio.Views;

namespace VelraVio.Controller
{
    /// <summary>
    /// Drives a build from command-line switches, reporting progress to the splash screen instead
    /// of the main window.
    /// </summary>
    public class LinhaComandoControl : IAtualizarMensagens
    {
        /// <summary>
        /// Implements IAtualizarMensagens; each call puts one line on the splash, built from the
        /// row's NomeComando and its current Status.
        /// </summary>
        public void AtualizarInformacoes(ViewController.ILinhaTabela linha)
        {
            Visualizador.ShowSplashMensagens("Chamando o componente: " + linha.Controle().NomeComando + ", resposta: " + linha.Status);
        }

        /// <summary>
        /// The sucesso flag is ignored here; only the message text reaches the splash.
        /// </summary>
        public void AtualizarControlesEMensagens(bool sucesso, string mensagens)
        {
            Visualizador.ShowSplashMensagens(mensagens);
        }

        /// <summary>
        /// The settings are written before Compilacao is called, so the build sees the values
        /// chosen from the command line.
        /// </summary>
        public static void Executar()
        {
            try
            {
                // The constructor splits the command line here, so parametros is ready before any
                // switch is checked.
                LinhaComandoControl exec = new LinhaComandoControl();

                // parametros[0] throws on an empty command line; the catch below then handles it.
                // "?" ends the process inside ShowLegenda.
                if (exec.parametros[0] == "?")
                {
                    Visualizador.CloseSplash();
                    exec.ShowLegenda();
                }

                // Marked done up front so ProjetosReduzidos.ExecutarAjustes never rewrites project
                // files during a command-line run.
                ProjetosReduzidos.JaRealizouAjustes = true;

                // Set before the ViewController is constructed on the next line, so the value is
                // already in place for anything the controller reads while it loads.
                CompiladorHelpers.SISTEMA_AbrirProjetoPor = TipoAberturaProjeto.VBP;
                // The controller is handed this instance, whose two message methods above send
                // progress to the splash screen.
                exec.compiladorSistema = new ViewController(exec);

                // Flags are matched as substrings of the raw line, so they are case-sensitive and
                // also match inside longer tokens.
                if (CompiladorHelpers.SISTEMA_LinhaComando.IndexOf("/BETA") > -1)
                    CompiladorHelpers.SISTEMA_TipoCompilacaoUAU = TipoCompilacaoUAU.Beta;
                else
                    CompiladorHelpers.SISTEMA_TipoCompilacaoUAU = TipoCompilacaoUAU.Normal;

                // For example, "/EXEC:ALL /DEBUG" gives Debug, while "/debug" in lowercase does
                // not match and gives Release.
                if (CompiladorHelpers.SISTEMA_LinhaComando.IndexOf("/DEBUG") > -1)
                    CompiladorHelpers.SISTEMA_CompilarProjetoComo = TipoCompilacaoProjeto.Debug;
                else
                    CompiladorHelpers.SISTEMA_CompilarProjetoComo = TipoCompilacaoProjeto.Release;

                // Each of these flags is assigned in both branches, so no earlier value survives
                // into the run.
                if (CompiladorHelpers.SISTEMA_LinhaComando.IndexOf("/CHECKOUT") > -1)
                    CompiladorHelpers.SISTEMA_ExecutarCheckOut = true;
                else
                    CompiladorHelpers.SISTEMA_ExecutarCheckOut = false;

                // The values have already been split on '/', so the leading slash is gone;
                // "REGS:S;1" leaves "1" and a bare "REGS:S" leaves "REGS:S", which selects the
                // default "0" parameters.
                string param = exec.parametros.Where(x => x.StartsWith("REGS")).FirstOrDefault();

                // Only the first token starting with "REGS" is used. "REGS:N" becomes "N" after
                // the Replace and turns registration off; "REGS:S;1" becomes "S;1" and turns it
                // on.
                if (!string.IsNullOrEmpty(param) && param.Replace("REGS:", "").StartsWith("S"))
                {
                    exec.ExecutarRegistro = true;
                    // For "REGS:S;2" the Replace leaves "2", which ModificarAjustesReferencias
                    // treats like any other value that is not "1".
                    exec.ModificarAjustesReferencias(param.Replace("REGS:S;", ""));
                }
                else
                    exec.ExecutarRegistro = false;

                // As with REGS, a bare "COPY:S" passes "COPY:S" as the path; it is not an existing
                // folder, so copying is turned off.
                param = exec.parametros.Where(x => x.StartsWith("COPY")).FirstOrDefault();

                // Only the first token starting with "COPY" is used; "COPY:N" becomes "N" and
                // turns copying off.
                if (!string.IsNullOrEmpty(param) && param.Replace("COPY:", "").StartsWith("S"))
                {
                    CompiladorHelpers.SISTEMA_CopiarArquivosSaida = true;
                    // With "COPY:S;C:\Saida" the path passed is "C:\Saida";
                    // ModificarCaminhoDaCopia can still switch copying off if that folder does not
                    // exist.
                    exec.ModificarCaminhoDaCopia(param.Replace("COPY:S;", ""));
                }
                else
                    CompiladorHelpers.SISTEMA_CopiarArquivosSaida = false;

                // Runs only after every setting above is in place; the EXEC tokens are read inside
                // Compilacao, not here.
                exec.Compilacao();

                // Reached only when nothing escaped; Compilacao catches its own compile errors, so
                // a failed build still closes the splash here.
                Visualizador.CloseSplash();
            }
            catch (Exception ex)
            {
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }

        /// <summary>
        /// Only "1" picks mode 1; any other text, including the unchanged "REGS:S", picks mode 0.
        /// </summary>
        public void ModificarAjustesReferencias(string tipo)
        {
            // Overwrites whatever parameters the adjustment program held before.
            if (tipo == "1")
                CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao.Parametros = "/M;1;RELEASE;10;0";
            else
                CompiladorHelpers.SISTEMA_ProgramaAjusteCompilacao.Parametros = "/M;0;RELEASE;10;0";
        }

        /// <summary>
        /// A missing or nonexistent folder turns copying off instead of falling back to a default
        /// path.
        /// </summary>
        public void ModificarCaminhoDaCopia(string path)
        {
            // On success only the output folder changes; SISTEMA_CopiarArquivosSaida keeps the
            // true value Executar gave it.
            if (string.IsNullOrEmpty(path) || !System.IO.Directory.Exists(path))
                CompiladorHelpers.SISTEMA_CopiarArquivosSaida = false;
            else
                CompiladorHelpers.SISTEMA_LocalSaidaModulos = path;
        }

        /// <summary>
        /// Order is: optional quick adjustment, then row selection from the EXEC tokens, then
        /// compilation of components followed by modules.
        /// </summary>
        public void Compilacao()
        {
            // Runs before any selection, so the adjustment happens even when no EXEC token
            // follows.
            if (ExecutarRegistro)
                compiladorSistema.IniciarAjusteRapido();

            // Several EXEC items accumulate selections; items only set flags, so order does not
            // matter and nothing is ever deselected.
            string[] execs = parametros.Where(x => x.StartsWith("EXEC:")).ToArray();

            // With no EXEC token nothing is compiled; at most the adjustment above has run.
            if (execs.Length == 0)
                return;

            foreach (string item in execs)
            {
                // These are prefix tests, so "EXEC:ALLNET" takes this branch, and a component
                // whose NomeComando starts with ALL, NET, FIX, VB6 or MOD is treated as the group
                // switch, not picked by name.
                if (item.StartsWith("EXEC:ALL"))
                {
                    // Unlike the other groups, ALL marks rows through the controller's own methods
                    // rather than by setting Selecionado directly.
                    compiladorSistema.MarcarComponentes(true, false);
                    compiladorSistema.MarcarComponentesFixo(true);
                    compiladorSistema.MarcarModulos(true);
                }
                else if (item.StartsWith("EXEC:NET"))
                {
                    for (int i = 0; i < compiladorSistema.TabelaComponentes.Count; i++)
                    {
                        // NET covers the four .NET-based types: C#, VB.NET and both service kinds.
                        if (
                            compiladorSistema.TabelaComponentes[i].Controle().Tipo == TipoComponente.CSharp ||
                            compiladorSistema.TabelaComponentes[i].Controle().Tipo == TipoComponente.ServicoCs ||
                            compiladorSistema.TabelaComponentes[i].Controle().Tipo == TipoComponente.ServicoVb ||
                            compiladorSistema.TabelaComponentes[i].Controle().Tipo == TipoComponente.VbNet)
                        {
                            // Components with a fixed version are skipped here; EXEC:FIX selects
                            // them from their own table.
                            if (string.IsNullOrEmpty(compiladorSistema.TabelaComponentes[i].Controle().OrigemJson.VersaoFixa))
                                compiladorSistema.TabelaComponentes[i].Selecionado = true;
                        }
                    }
                }
                else if (item.StartsWith("EXEC:FIX"))
                {
                    // FIX selects every row in the fixed table, with no type filter.
                    for (int i = 0; i < compiladorSistema.TabelaComponentesFixos.Count; i++)
                        compiladorSistema.TabelaComponentesFixos[i].Selecionado = true;
                }
                else if (item.StartsWith("EXEC:VB6"))
                {
                    for (int i = 0; i < compiladorSistema.TabelaComponentes.Count; i++)
                    {
                        // VB6 covers DLL and OCX components only; modules are selected by EXEC:MOD
                        // instead.
                        if (
                            compiladorSistema.TabelaComponentes[i].Controle().Tipo == TipoComponente.DLL ||
                            compiladorSistema.TabelaComponentes[i].Controle().Tipo == TipoComponente.OCX)
                        {
                            if (string.IsNullOrEmpty(compiladorSistema.TabelaComponentes[i].Controle().OrigemJson.VersaoFixa))
                                compiladorSistema.TabelaComponentes[i].Selecionado = true;
                        }
                    }
                }
                else if (item.StartsWith("EXEC:MOD"))
                {
                    for (int i = 0; i < compiladorSistema.TabelaModulos.Count; i++)
                        compiladorSistema.TabelaModulos[i].Selecionado = true;
                }
                else
                {
                    // Format is NAME[;VERSAO:x]; the name is looked up case-insensitively in
                    // components, then fixed components, then modules, and the first match wins.
                    string[] quebra = item.Replace("EXEC:", "").Split(';');
                    // For "EXEC:Fiscal;VERSAO:10.6.201", quebra becomes ["Fiscal",
                    // "VERSAO:10.6.201"], and "Fiscal" is compared against each row's NomeComando
                    // in lowercase.
                    ViewController.ILinhaTabela selecao = compiladorSistema.TabelaComponentes.Where(x => x.Controle().NomeComando.ToLower() == quebra[0].ToLower()).FirstOrDefault();

                    if (selecao == null)
                        selecao = compiladorSistema.TabelaComponentesFixos.Where(x => x.Controle().NomeComando.ToLower() == quebra[0].ToLower()).FirstOrDefault();

                    if (selecao == null)
                        selecao = compiladorSistema.TabelaModulos.Where(x => x.Controle().NomeComando.ToLower() == quebra[0].ToLower()).FirstOrDefault();

                    // A name found in no table is ignored without any message.
                    if (selecao != null)
                    {
                        selecao.Selecionado = true;
                        // Only the second segment is checked for a version; anything after it is
                        // ignored.
                        if (quebra.Length > 1)
                        {
                            // The prefix must be uppercase "VERSAO:". "VERSAO: 10.6.201" is
                            // trimmed to "10.6.201" before being passed on.
                            if (quebra[1].StartsWith("VERSAO:"))
                                selecao.Controle().SetVersaoACompilar(quebra[1].Replace("VERSAO:", "").Trim());
                        }
                    }
                }
            }

            // Components are compiled before modules. An exception here is handled locally, so
            // Executar continues and closes the splash.
            try
            {
                compiladorSistema.IniciarCompilacaoComponentes();
                compiladorSistema.IniciarCompilacaoModulos();
            }
            catch (Exception ex)
            {
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }

        /// <summary>
        /// For "/EXEC:ALL /BETA" the split gives "", "EXEC:ALL " and "BETA", and the next line
        /// trims them and drops the empty one, leaving "EXEC:ALL" and "BETA".
        /// </summary>
        public LinhaComandoControl()
        {
            // Empty pieces come from the leading '/' and from doubled slashes.
            parametros = CompiladorHelpers.SISTEMA_LinhaComando.Split('/');
            parametros = parametros.Select(x => x.Trim()).Where(x => !string.IsNullOrEmpty(x)).ToArray();
        }

        /// <summary>
        /// Holds trimmed, non-empty tokens with the slashes removed; every switch check in this
        /// class reads this array.
        /// </summary>
        public string[] parametros { get; set; }

        /// <summary>
        /// Set by Executar from the REGS token and read by Compilacao to decide on the quick
        /// adjustment.
        /// </summary>
        public bool ExecutarRegistro { get; set; }

        /// <summary>
        /// Assigned only in Executar, and Compilacao dereferences it, so Compilacao needs an
        /// instance prepared by Executar.
        /// </summary>
        private ViewController compiladorSistema { get; set; }

        /// <summary>
        /// Builds the help text line by line and shows it in a single alert.
        /// </summary>
        private void ShowLegenda()
        {
            StringBuilder aviso = new StringBuilder();
            aviso.AppendLine("                         APRESENTAÇÃO DE USO POR LINHAS DE COMANDO");
            aviso.AppendLine(" ");
            aviso.AppendLine(" As informações abaixo apresentadas é o formato para chamar o aplicativo por linhas de comando: ");
            aviso.AppendLine("    O uso da    /   sempre faz a separação de um componente para o outro ou comando para outro.");
            aviso.AppendLine("    LEGENDA    -    DESCRIÇÃO ");
            aviso.AppendLine("       EXEMPLO - ");
            aviso.AppendLine(" ");
            aviso.AppendLine(" /?      -  Quando acionado será exibido a tela de ajuda, legenda de como usar o sistema por linha de comando");
            aviso.AppendLine("     Ex. -  atalho do programa {exe + /?}");
            aviso.AppendLine(" ");
            aviso.AppendLine(" ");
            aviso.AppendLine(" /REGS:{opção};{comando do programa de registro}   -  Informa se será chamado o ajuste dos componentes antes de executar qualquer operação");
            aviso.AppendLine("                                                      a {opção} deve ser S ou N, quando S e não for informado o comando será executado o padrão ");
            aviso.AppendLine("                                                      o {comando do programa ... } é usado para passar o parametro diferenciado na chamada. ");
            aviso.AppendLine("                                                      Quando não informado não é executado essa operação.");
            aviso.AppendLine("     Ex.  - /REGS:S        - executa o programa de ajustes dos modulos antes de qualquer operação registrando e ajustando");
            aviso.AppendLine("     Ex.  - /REGS:S;1      - executa registrando os componentes 'M;1;RELEASE;10;0'");
            aviso.AppendLine("     Ex.  - /REGS:S;2      - executa ajustando os componentes 'M;0;RELEASE;10;0'");
            aviso.AppendLine(" ");
            aviso.AppendLine(" /BETA                              -  Quando informado os módulos serão compilados em modo BETA, quando não informado é compilado em modo NORMAL.");
            aviso.AppendLine("     Ex.  - /BETA");
            aviso.AppendLine(" ");
            aviso.AppendLine(" /DEBUG                             -  Quando informado os módulos serão compilados em modo DEBUG, se não informado é compilado como RELEASE");
            aviso.AppendLine("     Ex.  - /DEBUG");
            aviso.AppendLine(" ");
            aviso.AppendLine(" /CHECKOUT                          -  informa se será executado o check out nos arquivos alterados.");
            aviso.AppendLine("                                       Quando não informado não executar o checkout");
            aviso.AppendLine("     Ex.  - /CHECKOUT  ");
            aviso.AppendLine(" ");
            aviso.AppendLine(" /COPY:{opção};{caminho}                           - Informa o local que será copiado os arquivos que foram compilados.");
            aviso.AppendLine("                                                   - opção S ou N - quando não informado assume o N e não é executado. Quando informado ");
            aviso.AppendLine("                                                     com o S sem o CAMINHO copia para pasta padrão no arquivo Config.json");
            aviso.AppendLine("     Ex.  - /COPY:N                 - não copia os arquivos após a compilação.");
            aviso.AppendLine("     Ex.  - /COPY:S:C:\\\\caminho    - copia os arquivos após a compilação pasta informada ");
            aviso.AppendLine(" ");
            aviso.AppendLine(" /EXEC:{nome componentes}           -   Nome do compoente que será executado a compilação ou operação de acordo com as configurações do arquivo");
            aviso.AppendLine("                                        config.json (o nome do componente é o atributo [ NomeComando ] dentro do arquivo config.json)");
            aviso.AppendLine("     Ex. -  /EXEC:ALL               - executa todos os projetos - todos os componentes e modulos");
            aviso.AppendLine("     Ex. -  /EXEC:NET               - executa todos os projetos do visual studio NÃO fixos (os projetos com versão fixa não será executado)");
            aviso.AppendLine("     Ex. -  /EXEC:FIX               - executa todos os projetos fixos (somente os com número de versão fixa) sem increntar a versão");
            aviso.AppendLine("     Ex. -  /EXEC:VB6               - executa todos os projetos do VB6 componentes exceto módulos e componentes fixos.");
            aviso.AppendLine("     Ex. -  /EXEC:MOD               - executa todos os projetos do VB6 somente módulos.");
            aviso.AppendLine("     Ex. -  /EXEC:Fiscal            - executa a compilação do módulo fiscal (o nome Fiscal é o atributo [ NomeComando ] dentro do arquivo config.json.");
            aviso.AppendLine(" ");
            aviso.AppendLine("  O comando  /EXEC multiplos podem ser usados associados aos individuais, o individual sempre prevalece sobre os multiplos");
            aviso.AppendLine("     Ex. -  /EXEC:ALLNET /EXEC:ParcelasTemp  ");
            aviso.AppendLine(" ");
            aviso.AppendLine("   O comando /EXEC pode ser associado com os seguintes atributos adicionais.");
            aviso.AppendLine(" ");
            aviso.AppendLine("     /EXEC:{nome};VERSAO:{numero}   -   A versão é o número que será compilado o componente, quando não informado será atribuído o número que estiver");
            aviso.AppendLine("                                        no arquivo Assembly ou Vbp + 1.");
            aviso.AppendLine("     Ex. -  /EXEC:crmDradevio;VERSAO:10.6.201");
            aviso.AppendLine(" ");
            aviso.AppendLine(" ");
            aviso.AppendLine("    AO FINAL DE CADA EXECUÇÃO É GERADO UM ARQUIVO DE LOG NA SEGUINTE PASTA:");
            // The folder shown is the value SISTEMA_PathTemporario holds at the moment help is
            // requested.
            aviso.AppendLine("    " + CompiladorHelpers.SISTEMA_PathTemporario + " com o nome do arquivo contendo LINHACOMANDO + LOG + Data da execução");

            Visualizador.ShowAlerta(aviso.ToString());

            // Exits the whole process after the help is closed, so no build runs.
            Environment.Exit(0);
        }
    }
}
