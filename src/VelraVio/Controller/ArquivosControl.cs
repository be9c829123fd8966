/*
 * Reads and writes text files by running each operation inside a short-lived child AppDomain. Each
 * public entry point fills a private instance with the path and data, stores it in a new domain
 * under the key "executor", and runs one of the private callbacks there. For reads, it then
 * fetches the instance back before unloading the domain. The class is [Serializable] and not a
 * MarshalByRefObject, so the instance crosses domains as a serialized copy; that is why the read
 * callbacks store their result back in the slot. The two copy methods push files into the
 * configured output folder on background tasks and report through AdicionarMensagem or Alerta.
 */
using System;
using System.Text;
using System.IO;
using System.Threading;
using System.Xml.Serialization;
using Newtonsoft.Json;
using System.Threading.Tasks;

namespace VelraVio.Controller
{
    [Serializable]
    public class ArquivosControl
    {
        /// <summary>
        /// Copies only when output copying is enabled and the output folder exists, and skips BAT
        /// and Projeto components. The copy runs on a started Task that is never awaited, so the
        /// method returns before the copy ends. The outer catch sees only failures raised while
        /// checking settings or starting the task.
        /// </summary>
        public static void CopiarArquivoSaidaModulos(ComponenteControl control)
        {
            try
            {
                if (CompiladorHelpers.SISTEMA_CopiarArquivosSaida
                    && !String.IsNullOrEmpty(CompiladorHelpers.SISTEMA_LocalSaidaModulos)
                    && Directory.Exists(CompiladorHelpers.SISTEMA_LocalSaidaModulos))
                {
                    if (control.Tipo != TipoComponente.BAT && control.Tipo != TipoComponente.Projeto)
                    {
                        var task = new Task(() =>
                        {
                        // Declared outside the try so the catch can name the destination when it
                        // was already built, and fall back to the source path otherwise.
                        FileInfo destino = null;
                            var builder = new StringBuilder();
                            try
                            {
                                builder.AppendLine(" ");
                                builder.AppendLine("Resultado para realizar a copia do arquivo para a pasta de saída:");
                                builder.AppendLine(" ");
                                builder.AppendLine(" DATA: " + DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"));
                                builder.AppendLine(" PASTA DE DESTINO: " + CompiladorHelpers.SISTEMA_LocalSaidaModulos);
                                builder.AppendLine(" ");

                                FileInfo origem = new FileInfo(control.PathComponente);
                                // The file keeps its own name, so a component at obj\Mod.dll is
                                // copied to Path.Combine(output folder, "Mod.dll").
                                string novo_destino = System.IO.Path.Combine(CompiladorHelpers.SISTEMA_LocalSaidaModulos, origem.Name);
                                // A missing source is not treated as an exception: the report is
                                // appended to the component's log and the task ends without
                                // copying.
                                if (!origem.Exists)
                                {
                                    builder.AppendLine($"Não foi localizado o arquivo na origem {origem.FullName}, não é possível copiar o arquivo para o destino.");

                                    ArquivosControl.AdicionarMensagem(control.ArquivoLog, builder.ToString());
                                    return;
                                }

                                destino = new FileInfo(novo_destino);
                                // Any flag other than Normal, such as ReadOnly, is cleared so the
                                // delete below can succeed; Refresh reloads the cached FileInfo
                                // state.
                                if (destino.Exists && destino.Attributes != FileAttributes.Normal)
                                {
                                    destino.Attributes = FileAttributes.Normal;
                                    destino.Refresh();

                                    builder.AppendLine($"Removendo os atributos do arquivo {origem.Name} antigo na pasta de destino.");
                                }

                                if (destino.Exists)
                                {
                                    builder.AppendLine($"Excluindo o arquivo {origem.Name} antigo da pasta de destino.");
                                    // The old copy is deleted first because the two-argument
                                    // File.Copy throws when the destination already exists.
                                    File.Delete(destino.FullName);
                                }

                                builder.AppendLine($"Copiando o arquivo [ {origem.FullName} ] para a pasta de destino [ {destino.FullName} ].");
                                File.Copy(control.PathComponente, destino.FullName);

                                // The report reaches the log only after the copy succeeds; on
                                // failure the catch writes it instead, with the error text
                                // appended.
                                ArquivosControl.AdicionarMensagem(control.ArquivoLog, builder.ToString());
                            }
                            catch (Exception e)
                            {
                            string ponto = control.PathComponente;
                            if (destino != null)
                            {
                                ponto = destino.FullName;
                            }

                                string resultado = $"\nAconteceu um erro ao tentar copiar o arquivo do componente/módulo {control.NomeComando} para o destino {ponto}\n";
                                builder.AppendLine(resultado);
                                builder.AppendLine(e.Message);
                                ArquivosControl.AdicionarMensagem(control.ArquivoLog, builder.ToString());
                                // Errors go both to the component's log and to general error
                                // handling, wrapped so that the original exception is the inner
                                // one.
                                CompiladorHelpers.TratarErrosSistema(new Exception(resultado, e));
                            }
                        });
                        task.Start();
                    }
                }
            }
            catch (Exception ex)
            {
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }
        /// <summary>
        /// Each external package path from the configuration is resolved against SISTEMA_PathRaiz
        /// and copied into the output folder. One unawaited task is started per path, so copies can
        /// run at the same time and finish in any order. If the list is null or empty, nothing
        /// happens.
        /// </summary>
        public static void CopiarPacotesSaidaModulos()
        {
            try
            {
                if (CompiladorHelpers.SISTEMA_CopiarArquivosSaida
                   && !String.IsNullOrEmpty(CompiladorHelpers.SISTEMA_LocalSaidaModulos)
                   && Directory.Exists(CompiladorHelpers.SISTEMA_LocalSaidaModulos)
                   && CompiladorHelpers.SISTEMA_Configuracao.PacotesExternos != null
                   && CompiladorHelpers.SISTEMA_Configuracao.PacotesExternos.Count > 0)
                {

                    foreach (var path in CompiladorHelpers.SISTEMA_Configuracao.PacotesExternos)
                    {
                    // The lambda captures path safely, because foreach declares a fresh variable
                    // for each iteration, so each task copies its own package.
                    var task = new Task(() =>
                    {
                        FileInfo destino = null;
                        FileInfo origem = null;
                        var builder = new StringBuilder();
                        try
                        {
                            builder.AppendLine(" ");
                            builder.AppendLine("Resultado para realizar a copia do arquivo para a pasta de saída:");
                            builder.AppendLine(" ");
                            builder.AppendLine(" DATA: " + DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"));
                            builder.AppendLine(" PASTA DE DESTINO: " + CompiladorHelpers.SISTEMA_LocalSaidaModulos);
                            builder.AppendLine(" ");

                            origem = new FileInfo(System.IO.Path.Combine(CompiladorHelpers.SISTEMA_PathRaiz, path));
                            string novo_destino = System.IO.Path.Combine(CompiladorHelpers.SISTEMA_LocalSaidaModulos, origem.Name);
                            // Packages have no component log, so a missing source is reported
                            // through Alerta instead.
                            if (!origem.Exists)
                            {
                                builder.AppendLine($"Não foi localizado o arquivo na origem {origem.FullName}, não é possível copiar o arquivo para o destino.");

                                CompiladorHelpers.Alerta(builder.ToString());
                                return;
                            }

                            destino = new FileInfo(novo_destino);
                            // Attributes are cleared for the same reason as in the component copy:
                            // a read-only old copy could not be deleted otherwise.
                            if (destino.Exists && destino.Attributes != FileAttributes.Normal)
                            {
                                destino.Attributes = FileAttributes.Normal;
                                destino.Refresh();
                            }

                            if (destino.Exists)
                            {
                                File.Delete(destino.FullName);
                            }

                            File.Copy(origem.FullName, destino.FullName);

                        }
                        catch (Exception e)
                        {
                            // When the failure happened before the source was resolved there is no
                            // path to report, so the error is passed on as it is.
                            if (origem == null)
                            {
                                CompiladorHelpers.TratarErrosSistema(e);
                                return;
                            }
                            string ponto = origem.FullName;
                            if (destino != null)
                            {
                                ponto = destino.FullName;
                            }

                            // The message names the source and the destination that was reached;
                            // the wrapped exception keeps the original failure as its inner
                            // exception.
                            string resultado = $"\nAconteceu um erro ao tentar copiar o arquivo do componente/módulo {origem.FullName} para o destino {ponto}\n";
                            builder.AppendLine(resultado);
                            builder.AppendLine(e.Message);
                            CompiladorHelpers.TratarErrosSistema(new Exception(resultado, e));
                        }
                    });
                        task.Start();
                    }
                }
            }
            catch (Exception ex)
            {
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }
        /// <summary>
        /// Appends text to the file at path, creating the file when it is absent. The call is
        /// synchronous: it returns only after the callback has finished and the domain is unloaded.
        /// The copy methods use it as their log writer.
        /// </summary>
        public static void AdicionarMensagem(string path, string dados)
        {
            ArquivosControl control = new ArquivosControl();
            control.DadosTexto = dados;
            control.Path = path;

            Thread.Sleep(10);
            // Each call creates a new app domain that is unloaded after the work; the name carries the time
            // to the second, so names can repeat and are not meant as keys.
            AppDomain domain = AppDomain.CreateDomain("ExecutarVelraVioArqG" + DateTime.Now.ToString("ddMMyyyyHHmmsss"));
            // The instance is serialized into the new domain under "executor", the key every
            // callback reads.
            domain.SetData("executor", control);
            // DoCallBack runs the static method inside the new domain and blocks until it returns;
            // errors are handled inside the callback, not here.
            domain.DoCallBack(new CrossAppDomainDelegate(ArquivosControl.ExecutarAdicionarArquivoTexto));
            AppDomain.Unload(domain);
        }
        /// <summary>
        /// Replaces the file's whole content with the given lines. With checkout set and a
        /// connected SISTEMA_Tfs, an existing file is checked out before being overwritten. A file
        /// that does not exist yet is never checked out, because File.Exists must hold.
        /// </summary>
        public static void GravarArquivoLinhas(string path, string[] dados, bool checkout)
        {
            ArquivosControl control = new ArquivosControl();
            control.Dados = dados;
            control.Path = path;

            if (checkout && CompiladorHelpers.SISTEMA_Tfs != null
                 && CompiladorHelpers.SISTEMA_Tfs.Conectado
                && File.Exists(control.Path))
            {
                CompiladorHelpers.SISTEMA_Tfs.CheckOutFile(control.Path);
            }

            Thread.Sleep(10);
            AppDomain domain = AppDomain.CreateDomain("ExecutarVelraVioArqG" + DateTime.Now.ToString("ddMMyyyyHHmmsss"));
            domain.SetData("executor", control);
            domain.DoCallBack(new CrossAppDomainDelegate(ArquivosControl.ExecutarGravarArquivoLinhas));
            AppDomain.Unload(domain);
        }
        /// <summary>
        /// Works like GravarArquivoLinhas, but writes one string as the whole content instead of an
        /// array of lines.
        /// </summary>
        public static void GravarArquivoTexto(string path, string dados, bool checkout)
        {
            ArquivosControl control = new ArquivosControl();
            control.DadosTexto = dados;
            control.Path = path;

            if (checkout && CompiladorHelpers.SISTEMA_Tfs != null
                 && CompiladorHelpers.SISTEMA_Tfs.Conectado
                && File.Exists(control.Path))
            {
                CompiladorHelpers.SISTEMA_Tfs.CheckOutFile(control.Path);
            }

            Thread.Sleep(10);
            AppDomain domain = AppDomain.CreateDomain("ExecutarVelraVioArqG" + DateTime.Now.ToString("ddMMyyyyHHmmsss"));
            domain.SetData("executor", control);
            domain.DoCallBack(new CrossAppDomainDelegate(ArquivosControl.ExecutarGravarArquivoTexto));
            AppDomain.Unload(domain);
        }
        /// <summary>
        /// Never returns null: a missing file, a read that failed inside the callback, or an
        /// instance that did not come back each give an empty array. Passing executarTempo as false
        /// skips the 10 ms pause before the domain is created.
        /// </summary>
        public static string[] LerArquivoLinhas(string path, bool executarTempo = true)
        {
            ArquivosControl control = new ArquivosControl();
            control.Path = path;

            if (executarTempo)
            {
                Thread.Sleep(10);
            }

            AppDomain domain = AppDomain.CreateDomain("ExecutarVelraVioArqL" + DateTime.Now.ToString("ddMMyyyyHHmmsss"));
            domain.SetData("executor", control);
            domain.DoCallBack(new CrossAppDomainDelegate(ArquivosControl.ExecutarLerArquivoLinhas));

            // GetData returns a new copy deserialized from the child domain, holding what the
            // callback stored. The local instance passed in is never changed, so it must be
            // replaced here, before Unload discards the domain's data.
            control = domain.GetData("executor") as ArquivosControl;
            AppDomain.Unload(domain);
            if (control != null)
            {
                // If the callback threw before storing its result, the slot still holds the copy
                // sent in, whose Dados is null; that case maps to an empty array here.
                return control.Dados ?? new string[] { };
            }

            return new string[] { };
        }
        /// <summary>
        /// Text counterpart of LerArquivoLinhas: a missing file, a failed read or a lost instance
        /// each yield String.Empty.
        /// </summary>
        public static string LerArquivoTexto(string path)
        {
            ArquivosControl control = new ArquivosControl();
            control.Path = path;
            Thread.Sleep(10);
            AppDomain domain = AppDomain.CreateDomain("ExecutarVelraVioArqL" + DateTime.Now.ToString("ddMMyyyyHHmmsss"));
            domain.SetData("executor", control);
            domain.DoCallBack(new CrossAppDomainDelegate(ArquivosControl.ExecutarLerArquivoTexto));

            control = domain.GetData("executor") as ArquivosControl;
            AppDomain.Unload(domain);
            if (control != null)
            {
                return control.DadosTexto ?? String.Empty;
            }

            return String.Empty;
        }

        #region [ Construtores ]
        /// <summary>
        /// Private, so instances exist only as carriers built by the static methods of this class.
        /// </summary>
        private ArquivosControl() { }
        #endregion [ Construtores ] 

        #region [ Propriedades ]
        public string Path { get; set; }
        public string[] Dados { get; set; }
        public string DadosTexto { get; set; }
        /// <summary>
        /// Falls back to ISO-8859-1 when SISTEMA_EncoderArquivos is null; every read, write and
        /// append callback takes its encoding from here.
        /// </summary>
        public System.Text.Encoding Encoder
        {
            get
            {
                if (CompiladorHelpers.SISTEMA_EncoderArquivos == null)
                {
                    return System.Text.Encoding.GetEncoding("iso-8859-1");
                }
                return CompiladorHelpers.SISTEMA_EncoderArquivos;
            }
        }
        #endregion [ Propriedades ]

        #region [ Argumentos para manter os dealtas dentro do appdominio ]
        /// <summary>
        /// Runs inside the child domain: an existing file is opened in append mode, and a new file
        /// is created with WriteAllText. Exceptions are handled inside the child domain and not
        /// rethrown, so the caller cannot tell that a write failed.
        /// </summary>
        private static void ExecutarAdicionarArquivoTexto()
        {
            try
            {
                ArquivosControl control = AppDomain.CurrentDomain.GetData("executor") as ArquivosControl;
                if (control == null)
                {
                    throw new Exception("Aconteceu um erro ao tentar adicionar uma mensagem em um arquivo o valor que chegou foi nulo. ");
                }

                FileInfo info = new FileInfo(control.Path);
                if (info.Exists)
                {
                    // Clearing ReadOnly and similar flags lets the StreamWriter open the file for
                    // writing.
                    if (info.Attributes != FileAttributes.Normal)
                    {
                        info.Attributes = FileAttributes.Normal;
                        info.Refresh();
                    }

                    // Appending uses the same configured Encoder as when the file is first
                    // created, so a log keeps one encoding.
                    using (StreamWriter w = new StreamWriter(info.FullName, true, control.Encoder))
                    {
                        w.WriteLine(control.DadosTexto);
                    }
                }
                else
                {
                    System.IO.File.WriteAllText(control.Path, control.DadosTexto, control.Encoder);
                }
            }
            catch (Exception e)
            {
                CompiladorHelpers.TratarErrosSistema(e);
            }
        }
        /// <summary>
        /// An existing file is made writable and then deleted, so WriteAllText creates it fresh
        /// with the chosen encoding. As in the other callbacks, failures are handled here and not
        /// rethrown.
        /// </summary>
        private static void ExecutarGravarArquivoTexto()
        {
            try
            {
                ArquivosControl control = AppDomain.CurrentDomain.GetData("executor") as ArquivosControl;
                if (control == null)
                {
                    throw new Exception("Aconteceu um erro ao tentar gravar um arquivo o valor que chegou foi nulo. ");
                }

                FileInfo info = new FileInfo(control.Path);
                if (info.Exists)
                {
                    if (info.Attributes != FileAttributes.Normal)
                    {
                        info.Attributes = FileAttributes.Normal;
                        info.Refresh();
                    }

                    info.Delete();
                }
                System.IO.File.WriteAllText(control.Path, control.DadosTexto, control.Encoder);
            }
            catch (Exception e)
            {
                CompiladorHelpers.TratarErrosSistema(e);
            }
        }
        /// <summary>
        /// Same steps as ExecutarGravarArquivoTexto; WriteAllLines ends every element, including
        /// the last, with a line break.
        /// </summary>
        private static void ExecutarGravarArquivoLinhas()
        {
            try
            {
                ArquivosControl control = AppDomain.CurrentDomain.GetData("executor") as ArquivosControl;
                if (control == null)
                {
                    throw new Exception("Aconteceu um erro ao tentar gravar um arquivo o valor que chegou foi nulo. ");
                }

                FileInfo info = new FileInfo(control.Path);
                if (info.Exists)
                {
                    if (info.Attributes != FileAttributes.Normal)
                    {
                        info.Attributes = FileAttributes.Normal;
                        info.Refresh();
                    }

                    info.Delete();
                }
                System.IO.File.WriteAllLines(control.Path, control.Dados, control.Encoder);
            }
            catch (Exception e)
            {
                CompiladorHelpers.TratarErrosSistema(e);
            }
        }
        /// <summary>
        /// A missing file yields an empty array rather than an error. The result is stored back in
        /// the slot because the caller reads the domain's data, not its own instance. On an
        /// exception that store is skipped.
        /// </summary>
        private static void ExecutarLerArquivoLinhas()
        {
            try
            {
                ArquivosControl control = AppDomain.CurrentDomain.GetData("executor") as ArquivosControl;
                if (control == null)
                {
                    throw new Exception("Aconteceu um erro ao tentar gravar um arquivo o valor que chegou foi nulo. ");
                }

                FileInfo info = new FileInfo(control.Path);
                if (info.Exists)
                {
                    control.Dados = System.IO.File.ReadAllLines(control.Path, control.Encoder);
                }
                else
                {
                    control.Dados = new string[] { };
                }
                AppDomain.CurrentDomain.SetData("executor", control);
            }
            catch (Exception e)
            {
                CompiladorHelpers.TratarErrosSistema(e);
            }
        }
        /// <summary>
        /// Text counterpart of ExecutarLerArquivoLinhas: a missing file gives String.Empty, and the
        /// result goes back into the "executor" slot for the caller.
        /// </summary>
        private static void ExecutarLerArquivoTexto()
        {
            try
            {
                ArquivosControl control = AppDomain.CurrentDomain.GetData("executor") as ArquivosControl;
                if (control == null)
                {
                    throw new Exception("Aconteceu um erro ao tentar gravar um arquivo o valor que chegou foi nulo. ");
                }

                FileInfo info = new FileInfo(control.Path);
                if (info.Exists)
                {
                    control.DadosTexto = System.IO.File.ReadAllText(control.Path, control.Encoder);
                }
                else
                {
                    control.DadosTexto = String.Empty;
                }
                AppDomain.CurrentDomain.SetData("executor", control);
            }
            catch (Exception e)
            {
                CompiladorHelpers.TratarErrosSistema(e);
            }
        }

        #endregion [ Argumentos para manter os dealtas dentro do appdominio ]
    }
}
