/*
 * Holds the program's global state and shared helpers in one static class. Most settings
 * properties read and write the shared SISTEMA_Configuracao object and fall back to a default when
 * a value is missing, so that object must be assigned before those properties are read. Paths are
 * built from the executable's location and its parent folder. SISTEMA_SET_LinhaComando decides
 * whether the program runs in window mode, and that mode decides whether the error handlers show a
 * dialog or only write the log file. The rest are standalone helpers for enum and string
 * conversion, file dialogs, mapping checked grid rows to SISTEMA_Componentes, raising version
 * numbers, reading numbers from text and detecting a file's text encoding.
 */
#region USING
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Security.Principal;
using System.Text;
using System.Threading.Tasks;
using System.Windows.Forms;
using VelraVio.Model;
using VelraVio.Views;
#endregion

namespace VelraVio.Controller
{
    public static class CompiladorHelpers
    {
        #region SISTEMA
        /// <summary>
        /// Being a const string, this value is copied into any assembly that reads it when that
        /// assembly is compiled.
        /// </summary>
        public const string SISTEMA_VERSAO_ARQUIVO_CONFIG_JSON = "4";
        public static string SISTEMA_LinhaComando { get; private set; }
        /// <summary>
        /// Removes the executable path and every double quote from the raw command line, then trims
        /// it. For example, a quoted executable path followed by " ARGS" becomes "ARGS". An empty
        /// result leaves the program in window mode, and a null value throws.
        /// </summary>
        public static void SISTEMA_SET_LinhaComando(string value)
        {
            SISTEMA_LinhaComando = value.Replace(Program.PathExecutavel, "").Replace("\"", "").Trim();
        }
        /// <summary>
        /// The configuration file is always Config.json inside the executable's own folder.
        /// </summary>
        public static string SISTEMA_PathConfig
        {
            get
            {
                return Path.Combine(SISTEMA_PathPrograma, SISTEMA_ArquivoConfig);
            }
        }
        /// <summary>
        /// Points to a logCompiler folder in the parent of the program folder, not inside the
        /// program folder.
        /// </summary>
        public static string SISTEMA_PathTemporario
        {
            get
            {
                return Path.Combine(SISTEMA_PathRaiz, "logCompiler");
            }
        }
        /// <summary>
        /// Nome do Config json
        /// </summary>
        public static string SISTEMA_ArquivoConfig { get { return "Config.json"; } }
        /// <summary>
        /// Nome do programa registro
        /// </summary>
        public static string SISTEMA_AppRegistro { get { return "RegsComponentesUAU.exe"; } }
        /// <summary>
        /// Indica se o sistema está rodando com a tela aberta (sem linha de comando)
        /// </summary>
        public static bool SISTEMA_UsoTelaAberta { get { return string.IsNullOrEmpty(SISTEMA_LinhaComando); } }
        /// <summary>
        /// Tipo de abertura do projeto no vb6
        /// </summary>
        public static TipoAberturaProjeto SISTEMA_AbrirProjetoPor
        {
            // Only the exact uppercase text "VBG" selects VBG. Null, empty, "vbg" or any other
            // text falls back to VBP. Reading this throws if SISTEMA_Configuracao is null.
            get
            {
                if (!string.IsNullOrEmpty(SISTEMA_Configuracao.AbrirProjetoPor) && SISTEMA_Configuracao.AbrirProjetoPor == "VBG")
                    return TipoAberturaProjeto.VBG;
                return TipoAberturaProjeto.VBP;
            }
            // The setter stores only the two spellings the getter recognises, so a written value
            // reads back the same.
            set
            {
                if (value == TipoAberturaProjeto.VBG)
                    SISTEMA_Configuracao.AbrirProjetoPor = "VBG";
                else
                    SISTEMA_Configuracao.AbrirProjetoPor = "VBP";
            }
        }
        /// <summary>
        /// Tipo de abertura do projeto para carregar no visual
        /// </summary>
        public static TipoAberturaVB6 SISTEMA_AbrirVB6Como
        {
            get
            {
                // The match on "COMPLETO" is exact and case-sensitive. Anything else, including a
                // missing value, reads as Reduzido.
                if (!string.IsNullOrEmpty(SISTEMA_Configuracao.AbrirVB6Como) && SISTEMA_Configuracao.AbrirVB6Como == "COMPLETO")
                    return TipoAberturaVB6.Completo;
                return TipoAberturaVB6.Reduzido;
            }
            set
            {
                // ProjetosReduzidos.JaRealizouAjustes is cleared on every assignment, even when
                // the new value equals the current one.
                ProjetosReduzidos.JaRealizouAjustes = false;
                if (value == TipoAberturaVB6.Completo)
                    SISTEMA_Configuracao.AbrirVB6Como = "COMPLETO";
                else
                    SISTEMA_Configuracao.AbrirVB6Como = "REDUZIDO";
            }
        }
        /// <summary>
        /// Tipo de compilacao a ser efetuada na compilacao do componente ocx ou dll no vb6
        /// </summary>
        public static TipoCompilacaoProjeto SISTEMA_CompilarProjetoComo
        {
            get
            {
                // This comparison ignores case, so "DEBUG" and "debug" both give Debug. Any other
                // text, or none, gives Release.
                if (!string.IsNullOrEmpty(SISTEMA_Configuracao.CompilarProjetoComo) && SISTEMA_Configuracao.CompilarProjetoComo.ToLower() == "debug")
                    return TipoCompilacaoProjeto.Debug;
                return TipoCompilacaoProjeto.Release;
            }
            set
            {
                if (value == TipoCompilacaoProjeto.Debug)
                    SISTEMA_Configuracao.CompilarProjetoComo = "Debug";
                else
                    SISTEMA_Configuracao.CompilarProjetoComo = "Release";
            }
        }
        /// <summary>
        /// Parametros fixos para compilar o vb6
        /// </summary>
        public static string SISTEMA_CompilarParametrosVB6
        {
            get
            {
                // Null or empty is turned into string.Empty, so callers can append the text
                // without checking for null. Both this and the .NET parameters property throw if
                // Compilacao is null.
                if (string.IsNullOrEmpty(SISTEMA_Configuracao.Compilacao.ParametrosfixoVB6)) return string.Empty;
                return SISTEMA_Configuracao.Compilacao.ParametrosfixoVB6;
            }
        }
        /// <summary>
        /// Parametros fixos para compilar o vb net
        /// </summary>
        public static string SISTEMA_CompilarParametrosNET
        {
            get
            {
                if (string.IsNullOrEmpty(SISTEMA_Configuracao.Compilacao.ParametrosfixoNET)) return string.Empty;
                return SISTEMA_Configuracao.Compilacao.ParametrosfixoNET;
            }
        }
        /// <summary>
        /// Tipo de compilacao q deseja realizar no UAU
        /// </summary>
        public static TipoCompilacaoUAU SISTEMA_TipoCompilacaoUAU { get; set; }
        /// <summary>
        /// Componentes dentro do dataGrid
        /// </summary>
        public static List<ComponenteControl> SISTEMA_Componentes { get; set; }
        /// <summary>
        /// Configuraçao do sistema
        /// </summary>
        public static Config SISTEMA_Configuracao { get; set; }
        /// <summary>
        /// Controlador do TFS
        /// </summary>
        public static TFSControl SISTEMA_Tfs { get; set; }
        /// <summary>
        /// Encoder para salvar arquivos no sistema
        /// </summary>
        public static Encoding SISTEMA_EncoderArquivos
        {
            get
            {
                // This is the only settings property here that allows a null configuration, and it
                // falls back to ISO-8859-1. An encoding name that Encoding.GetEncoding does not
                // know throws ArgumentException. The error handlers call it inside their
                // log-writing try, so a bad name quietly stops the log write.
                if (SISTEMA_Configuracao == null || string.IsNullOrEmpty(SISTEMA_Configuracao.EncoderArquivos)) return Encoding.GetEncoding("iso-8859-1");
                return Encoding.GetEncoding(SISTEMA_Configuracao.EncoderArquivos);
            }
        }
        /// <summary>
        /// Se confirmou que deseja executar CheckOut do repositorio
        /// </summary>
        public static bool SISTEMA_ExecutarCheckOut { get; set; }
        /// <summary>
        /// Se confirmou que deseja executar CheckOut do repositorio de configuração do sistema
        /// </summary>
        public static bool SISTEMA_ExecutarCheckOutConfig { get; set; }
        /// <summary>
        /// Pasta raiz aonde será salvo os modulos compilados
        /// </summary>
        public static string SISTEMA_LocalSaidaModulos
        {
            get
            {
                // The getter hides a configured folder that does not exist by returning empty. The
                // setter stores any value without checking it, so a folder set here can read back
                // as empty.
                if (string.IsNullOrEmpty(SISTEMA_Configuracao.SaidaCompilacao) || !Directory.Exists(SISTEMA_Configuracao.SaidaCompilacao)) return string.Empty;
                return SISTEMA_Configuracao.SaidaCompilacao;
            }
            set { SISTEMA_Configuracao.SaidaCompilacao = value; }
        }
        /// <summary>
        /// Se for Falso, o sistema apenas move os modulos com as novas versões para o local de compilação do VB6,
        /// se for True, o sistema copia os componentes para uma pasta de saída
        /// </summary>
        public static bool SISTEMA_CopiarArquivosSaida
        {
            get
            {
                // Copying to an output folder is reported only when that folder exists. If it does
                // not, the result is false whatever CopiarComponentesSaida holds.
                if (string.IsNullOrEmpty(SISTEMA_Configuracao.SaidaCompilacao) || !Directory.Exists(SISTEMA_Configuracao.SaidaCompilacao)) return false;
                return SISTEMA_Configuracao.CopiarComponentesSaida;
            }
            set { SISTEMA_Configuracao.CopiarComponentesSaida = value; }
        }
        /// <summary>
        /// Path aonde está salvo as compactações dos componentes das versões mais atuais
        /// </summary>
        public static string SISTEMA_LocalCompactacaoModulos { get; set; }
        /// <summary>
        /// Path raiz, pasta acima da pasta do programa
        /// </summary>
        public static string SISTEMA_PathRaiz { get { return RemovePath(SISTEMA_PathPrograma, 1); } }
        /// <summary>
        /// Path do programa
        /// </summary>
        public static string SISTEMA_PathNomePrograma { get { return Path.Combine(SISTEMA_PathPrograma, Program.NomePrograma); } }
        /// <summary>
        /// Path aonde é gravado o log do RegsComponentesUAU
        /// </summary>
        public static string SISTEMA_PathLogReferencia
        {
            get
            {
                // A relative value is resolved against SISTEMA_PathRaiz. If the configured value
                // is absolute, Path.Combine returns it unchanged. An empty setting gives an empty
                // path.
                if (string.IsNullOrEmpty(SISTEMA_Configuracao.PathLogReferencias)) return string.Empty;
                return Path.Combine(SISTEMA_PathRaiz, SISTEMA_Configuracao.PathLogReferencias);
            }
        }
        /// <summary>
        /// Path aonde o sistema salva os arquivos listados para verificar problemas
        /// </summary>
        public static string SISTEMA_PathLogErros
        {
            get
            {
                // This is a file path, not a folder: the error handlers delete and rewrite it. An
                // empty result turns off their log writes.
                if (string.IsNullOrEmpty(SISTEMA_Configuracao.PathLogErros)) return string.Empty;
                return Path.Combine(SISTEMA_PathRaiz, SISTEMA_Configuracao.PathLogErros);
            }
        }
        /// <summary>
        /// Programa executado para fazer algum tipo de ajuste no sistema
        /// </summary>
        public static ComponenteControl SISTEMA_ProgramaAjusteCompilacao { get; set; }
        /// <summary>
        /// Quantidade de vezes que o sistema deve tentar compilar para verificar se o arquivo ocx ou dll reservado do vb6 está bloqueado
        /// </summary>
        public static int SISTEMA_QuantidadeTentativasCompilacao
        {
            get
            {
                // A zero or negative setting is raised to 1, so there is always at least one
                // attempt.
                if (SISTEMA_Configuracao.Compilacao.Tentativas < 1) return 1;
                return SISTEMA_Configuracao.Compilacao.Tentativas;
            }
        }
        /// <summary>
        /// Abortar ação em andamento
        /// </summary>
        public static bool SISTEMA_Abortar { get; set; }
        /// <summary>
        /// Se ocorrer erros enquanto executa o sistema - seja cosia da pasta saida ou até mesmo checkin
        /// será questionado se deseja continuar. Se respondeu Sim está propriedade setado como True
        /// </summary>
        public static bool SISTEMA_ContinuarMesmoSeOcorreErrosModulos { get; set; }
        /// <summary>
        /// Controlador para versão de bibliotecas
        /// </summary>
        public static AtualizadorControl SISTEMA_AtualizadorBas { get; set; }
        /// <summary>
        /// tempo que deve ser delay fixo no for da compilação quando for paralelo - levando em consideração que
        /// cada componente tem um motor disponivel para compilar.  
        /// </summary>
        public static int SISTEMA_TempoCompilacaoParalela
        {
            get
            {
                // Converts the configured seconds into milliseconds, so 3 becomes 3000. A zero
                // value or a missing Compilacao section gives 1000.
                if (SISTEMA_Configuracao.Compilacao == null || SISTEMA_Configuracao.Compilacao.TempoCompilacaoParalela == 0) return 1000;
                return 1000 * SISTEMA_Configuracao.Compilacao.TempoCompilacaoParalela;
            }
        }
        /// <summary>
        /// Pasta do executável
        /// </summary>
        public static string SISTEMA_PathPrograma { get { return new FileInfo(Program.PathExecutavel).DirectoryName; } }
        #endregion

        #region MENU / INTERFACE
        /// <summary>
        /// Turns an exception and its whole inner chain into one report. The report is shown in a
        /// dialog only in window mode and is always attempted as the new content of the error log
        /// file.
        /// </summary>
        public static void TratarErrosSistema(Exception ex)
        {
            // The builder is created outside the try, so any text gathered before a failure still
            // reaches the log write below.
            StringBuilder _msgErro = new StringBuilder();
            try
            {
                _msgErro.AppendLine("ALERTA DE INCONSISTÊNCIA:");
                _msgErro.AppendLine(" ");
                _msgErro.AppendLine(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"));
                _msgErro.AppendLine(" ");
                int qtdeLines = 1;
                // Each block gets a three-digit number: the outer exception is 001 and the first
                // inner one is 002. The loop reassigns ex, so only the single InnerException chain
                // is followed.
                _msgErro.AppendLine("Alerta " + qtdeLines.ToString().PadLeft(3, '0'));
                _msgErro.AppendLine("MENSAGEM: " + ex.Message);
                _msgErro.AppendLine("DETALHES: " + ex.StackTrace);
                while (ex.InnerException != null)
                {
                    ex = ex.InnerException;
                    qtdeLines++;
                    _msgErro.AppendLine(" ");
                    _msgErro.AppendLine("Alerta " + qtdeLines.ToString().PadLeft(3, '0'));
                    _msgErro.AppendLine("MENSAGEM: " + ex.Message);
                    _msgErro.AppendLine("DETALHES: " + ex.StackTrace);
                }
                // In command-line mode nothing is shown, and the report reaches only the log file.
                if (SISTEMA_UsoTelaAberta)
                    Visualizador.ShowAlerta(_msgErro.ToString());
            }
            catch (Exception ex1)
            {
                if (SISTEMA_UsoTelaAberta)
                    Visualizador.ShowAlerta("Ocorreu um erro para montar os alertas de erros. O sistema vai tentar gravar o resultado no arquivo " + SISTEMA_PathLogErros + " de logs do sistema\n" + ex1.Message);
            }
            // This is a separate try, so the log write is still attempted when building or showing
            // the message failed.
            try
            {
                // An empty log path skips the write. Every failure here is swallowed, so this
                // handler never throws from this block.
                if (!string.IsNullOrEmpty(SISTEMA_PathLogErros))
                {
                    FileInfo fileInfo = new FileInfo(SISTEMA_PathLogErros);
                    // Any attributes other than exactly Normal, such as ReadOnly, are reset first
                    // so that Delete does not fail on a protected file. Refresh reloads the file's
                    // state afterwards.
                    if (fileInfo.Exists && fileInfo.Attributes != FileAttributes.Normal)
                    {
                        fileInfo.Attributes = FileAttributes.Normal;
                        fileInfo.Refresh();
                    }
                    // The file is deleted and then written, so it holds only the latest report and
                    // not a history.
                    if (fileInfo.Exists) fileInfo.Delete();
                    File.WriteAllText(SISTEMA_PathLogErros, _msgErro.ToString(), SISTEMA_EncoderArquivos);
                }
            }
            catch { }
        }
        /// <summary>
        /// Builds the same numbered report as TratarErrosSistema but never shows a dialog, whatever
        /// mode the program is in.
        /// </summary>
        public static void TratarErrosSistemaSemMensagem(Exception ex)
        {
            StringBuilder _msgErro = new StringBuilder();
            try
            {
                _msgErro.AppendLine("ALERTA DE INCONSISTÊNCIA:");
                _msgErro.AppendLine(" ");
                _msgErro.AppendLine(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"));
                _msgErro.AppendLine(" ");
                int qtdeLines = 1;
                _msgErro.AppendLine("Alerta " + qtdeLines.ToString().PadLeft(3, '0'));
                _msgErro.AppendLine("MENSAGEM: " + ex.Message);
                _msgErro.AppendLine("DETALHES: " + ex.StackTrace);
                while (ex.InnerException != null)
                {
                    ex = ex.InnerException;
                    qtdeLines++;
                    _msgErro.AppendLine(" ");
                    _msgErro.AppendLine("Alerta " + qtdeLines.ToString().PadLeft(3, '0'));
                    _msgErro.AppendLine("MENSAGEM: " + ex.Message);
                    _msgErro.AppendLine("DETALHES: " + ex.StackTrace);
                }
            }
            catch (Exception ex1)
            {
                // If building the text fails, the text gathered so far and the failure message go
                // straight to the log path. The block below still runs afterwards and rewrites the
                // same file.
                File.WriteAllText(SISTEMA_PathLogErros, "MENSAGENS: \n" + _msgErro.ToString() + "\n" + ex1.Message, SISTEMA_EncoderArquivos);
            }
            try
            {
                if (!string.IsNullOrEmpty(SISTEMA_PathLogErros))
                {
                    FileInfo fileInfo = new FileInfo(SISTEMA_PathLogErros);
                    if (fileInfo.Exists && fileInfo.Attributes != FileAttributes.Normal)
                    {
                        fileInfo.Attributes = FileAttributes.Normal;
                        fileInfo.Refresh();
                    }
                    if (fileInfo.Exists) fileInfo.Delete();
                    File.WriteAllText(SISTEMA_PathLogErros, _msgErro.ToString(), SISTEMA_EncoderArquivos);
                }
            }
            catch { }
        }
        /// <summary>
        /// Transforma a string no enumerador tipo TipoComponente
        /// </summary>
        /// <param name="value">string a ser avaliado</param>
        public static TipoComponente ToTipoComponente(this string value)
        {
            // Compares the text against every enum member name, ignoring case, so "ocx" gives OCX.
            // Numeric text is not treated as a value, no match returns Indefinido, and a null
            // string throws.
            foreach (TipoComponente elemento in (TipoComponente[])Enum.GetValues(typeof(TipoComponente)))
                if (elemento.ToString().ToUpper() == value.ToUpper())
                    return elemento;
            return TipoComponente.Indefinido;
        }
        /// <summary>
        /// transforma o enumerador TipoComponente em string
        /// </summary>
        /// <param name="value">enum a ser avaliado</param>
        public static string FromTipoComponente(this TipoComponente value)
        {
            // Returns the name in uppercase. ToTipoComponente ignores case, so the round trip
            // gives the same member back.
            return value.ToString().ToUpper();
        }
        /// <summary>
        /// Transforma a string no TipoCompilacaoUAU
        /// </summary>
        /// <param name="value">string ser avaliado</param>
        public static TipoCompilacaoUAU ToCompilacaoUAU(this string value)
        {
            foreach (TipoCompilacaoUAU elemento in (TipoCompilacaoUAU[])Enum.GetValues(typeof(TipoCompilacaoUAU)))
                if (elemento.ToString().ToUpper() == value.ToUpper())
                    return elemento;
            // Text that matches no member becomes Normal; no separate unknown value is returned.
            return TipoCompilacaoUAU.Normal;
        }
        /// <summary>
        /// Transforma o TipoCompilacaoUAU em string
        /// </summary>
        /// <param name="value">enum a ser avaliado</param>
        public static string FromCompilacaoUAU(this TipoCompilacaoUAU value)
        {
            return value.ToString().ToUpper();
        }
        public static string AbrirPastaSalvarArquivos(string titulo)
        {
            try
            {

                // A file dialog is used to pick a folder. The placeholder file name, together with
                // CheckFileExists set to false, lets the user confirm in any folder, and only the
                // folder part of the chosen path is returned.
                OpenFileDialog fileDialog = new OpenFileDialog();
                fileDialog.FileName = "PastaAbertura";
                fileDialog.Title = titulo;
                fileDialog.CheckFileExists = false;
                fileDialog.CheckPathExists = true;
                fileDialog.Multiselect = false;
                DialogResult dialog = fileDialog.ShowDialog();
                // Yes is accepted as well as OK. Any other result, such as Cancel, returns empty.
                if (dialog == DialogResult.OK || dialog == DialogResult.Yes)
                    return new FileInfo(fileDialog.FileName).DirectoryName;
                return string.Empty;
            }
            catch (Exception ex)
            {
                // Errors are reported and then empty is returned, so an empty result can mean
                // either a cancel or a failure.
                TratarErrosSistema(ex);
            }
            return string.Empty;
        }
        public static string SelecionarArquivo(string titulo, string filtros, string localAbertura)
        {
            try
            {

                OpenFileDialog fileDialog = new OpenFileDialog();
                fileDialog.FileName = string.Empty;
                fileDialog.Title = titulo;
                fileDialog.CheckFileExists = true;
                fileDialog.CheckPathExists = true;
                fileDialog.Multiselect = false;
                // An empty starting folder leaves the dialog's default in place.
                if (!string.IsNullOrEmpty(localAbertura))
                    fileDialog.InitialDirectory = localAbertura;
                // filtros must follow the dialog's "Description|*.ext" format. A malformed filter
                // throws ArgumentException, which the catch below turns into an empty result.
                fileDialog.Filter = filtros;
                DialogResult dialog = fileDialog.ShowDialog();
                if (dialog == DialogResult.OK || dialog == DialogResult.Yes)
                    return fileDialog.FileName;
                return string.Empty;
            }
            catch (Exception ex)
            {
                TratarErrosSistema(ex);
            }
            return string.Empty;
        }
        public static ComponenteControl[] ToComponentes(this DataGridView dataGrid)
        {
            int index;
            List<ComponenteControl> listaControles = new List<ComponenteControl>();
            // Column 0 is cast to bool and column 1 to int, so a row whose cells hold null or
            // another type throws here.
            for (int i = 0; i < dataGrid.Rows.Count; i++)
                if ((bool)dataGrid.Rows[i].Cells[0].Value)
                {
                    // Finds the component by the ID shown in the grid. IDs missing from
                    // SISTEMA_Componentes are skipped without notice.
                    index = SISTEMA_Componentes.FindIndex(x => x.ID == (int)dataGrid.Rows[i].Cells[1].Value);
                    if (index > -1)
                        if (listaControles.Where(x => x.ID == SISTEMA_Componentes[index].ID).ToList().Count == 0)
                            listaControles.Add(SISTEMA_Componentes[index]);
                }
            return listaControles.ToArray();
        }
        /// <summary>
        /// Desserializar o texto Json em uma classe
        /// </summary>
        public static T Deserializar<T>(string dados)
        {
            try
            {
                return JsonConvert.DeserializeObject<T>(dados);
            }
            catch (Exception ex)
            {
                // The message includes the whole input text and only the innermost exception's
                // message. The original exception object is not passed on.
                string _msgErro = "Não foi possível fazer a leitura do arquivo JSON " + dados + ".\n Verifique se o arquivo exista ou se está no formato correto. A mensagem abaixo foi disparada:\n";
                string msgErro = ex.Message;
                while (ex.InnerException != null)
                {
                    ex = ex.InnerException;
                    msgErro = ex.Message;
                }
                throw new Exception(_msgErro + msgErro);
            }
        }
        public static string BuscarMaiorNumeroVersao()
        {
            // A null or empty component list returns empty.
            if (SISTEMA_Componentes == null || SISTEMA_Componentes.Count == 0)
                return string.Empty;
            // Each component is paired with its position in the list, so the winner can be found
            // again in SISTEMA_Componentes.
            var listaTodos = SISTEMA_Componentes.Select((x, i) => new { Id = i, Row = x }).ToList();
            // BAT, DLL, OCX, Modulo and Indefinido are excluded, so only the other component types
            // take part.
            var listaComponentes = listaTodos.Where(x => x.Row.Tipo != TipoComponente.BAT && x.Row.Tipo != TipoComponente.DLL &&
                x.Row.Tipo != TipoComponente.OCX && x.Row.Tipo != TipoComponente.Modulo && x.Row.Tipo != TipoComponente.Indefinido).ToList();
            // Picks the first component whose VersaoAtualFormat equals the highest one, so ties go
            // to the earliest in the list. If the filtered list is empty, Max is never called and
            // the result is empty.
            var result = listaComponentes?.Where(x => x.Row.VersaoAtualFormat == listaComponentes?.Max(y => y.Row.VersaoAtualFormat))?.FirstOrDefault();
            if (result == null) return string.Empty;
            string[] versao = SISTEMA_Componentes[result.Id].VersaoAtual.Split('.');
            string ultima = versao[versao.Length - 1];
            if (!string.IsNullOrEmpty(ultima)) ultima = (Convert.ToInt32(ultima) + 1).ToString();
            versao[versao.Length - 1] = ultima;
            return string.Join(".", versao);
        }
        // validar ultimo numero pra ver se é para incrementar mais um numero ao final
        public static string IncrementarNumeroVersao(string atual)
        {
            // Raises only the last dot-separated part: "7.3.9" becomes "7.3.10" and "1.09" becomes
            // "1.10". A last part that is not all digits, such as "1.0.beta", is returned
            // unchanged. A part too large for an int throws OverflowException.
            if (string.IsNullOrEmpty(atual)) return string.Empty;
            string[] versao = atual.Split('.');
            string ultima = versao[versao.Length - 1];
            if (ultima.IsNumeros()) ultima = (Convert.ToInt32(ultima) + 1).ToString();
            versao[versao.Length - 1] = ultima;
            return string.Join(".", versao);
        }
        #endregion

        #region HELPERS
        public static bool IsNumeros(this string valor)
        {
            // Returns true only for non-empty text where every character passes char.IsNumber.
            // That test also accepts Unicode number characters beyond 0 to 9. The loop stops at
            // the first failure.
            if (string.IsNullOrEmpty(valor)) return false;
            bool retorno = true;
            for (int i = 0; retorno && i < valor.Length; i++)
                retorno = char.IsNumber(valor[i]);
            return retorno;
        }
        public static bool IsInteiro(this object valor)
        {
            // Works on the value's ToString text. Each character must be a digit or '-', wherever
            // it appears.
            if (valor == null || string.IsNullOrEmpty(valor.ToString())) return false;
            bool retorno = true;
            for (int i = 0; retorno && i < valor.ToString().Length; i++)
                retorno = char.IsNumber(valor.ToString()[i]) || valor.ToString()[i] == '-';
            return retorno;
        }
        public static decimal ToNumeros(this object valor, decimal retornoNulo = 0)
        {
            // Keeps only the digit characters, so "R$ 1.234,56" gives 123456 and "-5" gives 5.
            // Signs and decimal separators are dropped, and text with no digits returns
            // retornoNulo.
            if (valor == null || string.IsNullOrEmpty(valor.ToString())) return retornoNulo;
            string retorno = string.Empty;
            var texto = valor.ToString();
            for (int i = 0; i < texto.Length; i++)
            {
                var item = texto[i];
                if (char.IsNumber(item)) retorno += item.ToString();
            }
            if (!string.IsNullOrEmpty(retorno))
                return Convert.ToDecimal(retorno);
            return retornoNulo;
        }
        public static bool IsPertence(this object valor, int inicio, int final)
        {
            // Both bounds are inclusive, so 5 with the range 1 to 5 is true. A null value converts
            // to 0, and non-numeric text throws.
            return Convert.ToInt32(valor) >= inicio && Convert.ToInt32(valor) <= final;
        }
        public static string Serializar<T>(T value)
        {
            // Writes indented JSON using Newtonsoft's default settings.
            return JsonConvert.SerializeObject(value, Formatting.Indented);
        }
        public static string RemovePath(string origem, int QtdeRemove)
        {
            // Splits on backslashes only and drops the last QtdeRemove parts, so "C:\A\B\C" with 1
            // gives "C:\A\B". A count equal to or above the number of parts gives empty. A
            // trailing backslash adds an empty last part, and removing 1 then drops only that
            // empty part.
            string[] combinator = origem.Split('\\');
            string retorno = string.Empty;
            for (int i = 0; i < combinator.Length - QtdeRemove; i++)
                retorno += string.IsNullOrEmpty(retorno) ? combinator[i] : "\\" + combinator[i];
            return retorno;
        }
        public static void RemoverReadOnlyArquivo(this string path)
        {
            if (string.IsNullOrEmpty(path)) return;
            // A missing folder returns silently without running anything.
            if (!Directory.Exists(path)) return;
            // The nine patterns run at the same time in no fixed order, and Parallel.ForEach
            // returns only after all of them finish.
            Parallel.ForEach(new string[] { "*.dll", "*.ocx", "*.exe", "*.vbp", "*.vbg", "*.csproj", "*.vbproj", "AssemblyInfo.vb", "AssemblyInfo.cs" }, item =>
            {
                // This attrib command clears the system, hidden and read-only flags. /s covers
                // subfolders and /d includes matching folders as well as files.
                string args = "/c attrib -s -h -r \"" + System.IO.Path.Combine(path, item) + "\" /s /d";
                ExecutorProcesso.ExecutarProcesso(TipoExecucao.Comando, args, string.Empty, false, string.Empty);
            }
            );
        }
        public static void SistemaExecutandoAdmin()
        {
            // When the check fails, the alert is shown and the process ends through
            // Environment.Exit(0), which reports exit code 0 even though the program refused to
            // run.
            if (!IsUserAdministrator())
            {
                CompiladorHelpers.Alerta("Seu usuário " + WindowsIdentity.GetCurrent().Name + " não está como administrador da máquina local. " +
                    "Para rodar o programa é obrigatório que o usuário tenha permissão de administrador.");
                Environment.Exit(0);
            }
        }
        public static void AbrirPastaExplorer(string path)
        {
            // Builds the path to explorer.exe from the SystemRoot environment variable and passes
            // the folder path as its argument.
            ExecutorProcesso.ExecutarProcessoDiversos(Path.Combine(Environment.GetEnvironmentVariable("SystemRoot"), "explorer.exe"), path, "", false, "");
        }
        private static bool IsUserAdministrator()
        {
            try
            {
                WindowsIdentity user = WindowsIdentity.GetCurrent();
                WindowsPrincipal principal = new WindowsPrincipal(user);
                // Under UAC, a process that is not elevated gets false here even for a member of
                // the administrators group. Any exception also gives false.
                return principal.IsInRole(WindowsBuiltInRole.Administrator);
            }
            catch (UnauthorizedAccessException) { return false; }
            catch (Exception) { return false; }
        }
        public static void Alerta(string mensagem)
        {
            // The box is modal, so the caller waits until OK is pressed.
            System.Windows.Forms.MessageBox.Show(mensagem, "Informação!!!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk);
        }

        /// <summary>
        /// Nome completo do sistema com versão
        /// </summary>
        public static string VersaoDoSistema()
        {
            return "VERSÃO: " + Program.VersaoSistema;
        }
        #endregion

        #region TEXTOS / ARQUIVOS
        /// <summary>
        /// lê o texto do arquivo usando a codificação detectada
        /// </summary>
        public static string GetTextFileEncode(string pathFile)
        {
            // This strict UTF-8 decoder throws on any invalid byte sequence instead of replacing
            // it.
            Encoding enc = Encoding.GetEncoding("utf-8", new EncoderExceptionFallback(), new DecoderExceptionFallback());
            FileStream fileStream = new FileStream(pathFile, FileMode.Open, FileAccess.Read);
            string encoding;
            // With byte-order-mark detection on, a file with a BOM switches the reader to the
            // encoding the BOM names. leaveOpen keeps the stream open so it can be closed below.
            using (StreamReader streamReader = new StreamReader(fileStream, enc, true, 1024, true))
            {
                try
                {
                    // Every line is read so that each byte goes through the decoder. The first
                    // invalid sequence throws, and the encoding falls back to ISO-8859-1.
                    while (!streamReader.EndOfStream)
                        streamReader.ReadLine();
                    // BodyName, such as "utf-8", becomes the name passed to Encoding.GetEncoding
                    // below.
                    encoding = streamReader.CurrentEncoding.BodyName;
                }
                catch { encoding = "ISO-8859-1"; }
            }
            fileStream.Seek(0, SeekOrigin.Begin);
            fileStream.Close();
            fileStream.Dispose();
            // The file is read a second time in full with the chosen encoding. A missing file
            // throws to the caller as soon as the FileStream above is opened, before any try.
            return File.ReadAllText(pathFile, Encoding.GetEncoding(encoding));
        }
        public static int PosicaoLinha(this List<string> values, string compare)
        {
            if (string.IsNullOrEmpty(compare)) return -1;
            // Compares whole lines after trimming and lowercasing both sides, and returns the
            // first match or -1. Empty or null compare returns -1, and a null entry in the list
            // throws.
            return values.FindIndex(x => x.Trim().ToLower() == compare.Trim().ToLower());
        }
        #endregion

        #region FAZERNOVOSAJUSTES
        public static void FAZERNOVOSAJUSTES()
        {
        }
        #endregion
    }
}
