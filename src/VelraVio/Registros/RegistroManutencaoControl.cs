/*
 * Searches the Windows registry under HKEY_CLASSES_ROOT for entries that point at the system's COM
 * components (DLLs, OCXs and those that produce a type library), checks whether each entry matches
 * the expected file, and can unregister those components or delete the entries. The constructor
 * builds the component list from CompiladorHelpers.SISTEMA_Componentes and opens shared static
 * keys for the TypeLib branch and the WOW6432Node CLSID and TypeLib branches; every later search
 * reads those keys. AnalisarSimples, DesRegistrarSelecionados and LimparRegistros each run on a
 * background Task, report through ProgressoRegistro and finish by raising ConclusaoRegistros with
 * code 1, 2 or 3 and a success flag. AnaliseRegistro is only refilled by the Selecionado setter,
 * so it must be set again after an analysis for new results to show.
 */
using Microsoft.Win32;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Security.AccessControl;
using System.Text;
using System.Threading.Tasks;
using VelraVio.Controller;

namespace VelraVio.Registros
{
    public class RegistroManutencaoControl
    {
        /// <summary>
        /// Raised from Task and Parallel.ForEach threads, so handlers do not run on the thread that
        /// started the operation.
        /// </summary>
        public event ProgressoMensagem ProgressoRegistro;
        /// <summary>
        /// The first argument identifies the operation: 1 for AnalisarSimples, 2 for
        /// DesRegistrarSelecionados, 3 for LimparRegistros.
        /// </summary>
        public event ConclusaoProcesso ConclusaoRegistros;

        public delegate void ConclusaoProcesso(int tipo, bool sucesso);
        public delegate void ProgressoMensagem(int pos, int count, string msg);

        #region Propriedades

        /// <summary>
        /// Static, so every instance shares these keys, and each new instance reopens and
        /// overwrites them in its constructor.
        /// </summary>
        protected static RegistryKey KeyRoot { get; private set; }
        protected static RegistryKey KeySimples { get; private set; }
        protected static RegistryKey KeyComplexasCLSID { get; private set; }
        protected static RegistryKey KeyComplexasTypLib { get; private set; }

        /// <summary>
        /// Subkey paths relative to KeyRoot; the two WOW6432Node paths reach the 32-bit view of
        /// CLSID and TypeLib.
        /// </summary>
        private const string ChaveSimples = "TypeLib";
        private const string ChaveComplexasCLSID = @"WOW6432Node\CLSID";
        private const string ChaveComplexasTYPELIB = @"WOW6432Node\TypeLib";
        
        private ComponentesRegistros SelecionadoValue;

        public List<ComponentesRegistros> Componentes { get; set; }

        public ComponentesRegistros Selecionado
        {
            get => SelecionadoValue;
            set
            {
                SelecionadoValue = value;

                // Controle() is tested before ID because ID dereferences the wrapped control. A
                // null selection, an empty wrapper or ID 0 all show the full unfiltered analysis.
                if (value == null || value.Controle() == null || value.ID == 0)
                {
                    AnaliseRegistro = AnaliseRegistroValue;
                    return;
                }
                // Builds a filtered copy, so later changes to AnaliseRegistroValue are not
                // reflected until the setter runs again.
                AnaliseRegistro = AnaliseRegistroValue.Where(x => x.ID == SelecionadoValue.ID).ToList();
            }
        }

        /// <summary>
        /// Full result of the last search, sorted by ID; AnaliseRegistro is the view filtered by
        /// Selecionado.
        /// </summary>
        private List<ChavesRegistros> AnaliseRegistroValue { get; set; }
        public List<ChavesRegistros> AnaliseRegistro { get; set; }

        #endregion

        /// <summary>
        /// Pairs a ComponenteControl with the bare file name that the registry searches look for.
        /// </summary>
        public class ComponentesRegistros
        {
            private ComponenteControl controlValue;

            #region Construtores

            public ComponentesRegistros()
            {
            }

            public ComponentesRegistros(ComponenteControl control)
            {
                controlValue = control;
                FileInfo info = new FileInfo(control.PathComponente);
                // Keeps only the file name: C:\bin\Foo.dll gives Foo.dll, and when CriarTLB is set
                // the extension is swapped, giving Foo.tlb.
                Caminho = info.FullName.Replace(info.DirectoryName, "").Replace("\\", "");

                if (control.OrigemJson.CriarTLB)
                    Caminho = Caminho.Replace(info.Extension, ".tlb");
            }

            #endregion

            #region Propriedades

            /// <summary>
            /// Returns null on an instance built with the parameterless constructor; ID and Nome
            /// then throw, since both read the control.
            /// </summary>
            public ComponenteControl Controle() => controlValue;
            public int ID => controlValue.ID;
            public string Nome => controlValue.NomeComando;
            public string Caminho { get; set; }

            #endregion
        }

        /// <summary>
        /// One registry entry found for a component, with SIM/NÃO flags for correct path, file
        /// existence and registration.
        /// </summary>
        public class ChavesRegistros
        {
            #region Construtores

            public ChavesRegistros(RegistryKey pKeyPai, RegistryKey pKey, ComponentesRegistros pControl, string pPath)
            {
                this.keyPai = pKeyPai;
                this.control = pControl;
                this.Marcado = false;

                // Without a path or a key no CLSID can be derived, so the entry is marked not
                // correct, and only existence and registration are worked out from what is
                // available.
                if (string.IsNullOrEmpty(pPath) || pKey == null)
                {
                    this.CLSID = string.Empty;
                    this.Caminho = string.Empty;
                    this.PathOrigem = string.Empty;
                    this.PathRaizReal = string.Empty;
                    this.Correto = "NÃO";
                    if (!string.IsNullOrEmpty(pPath) && File.Exists(pPath))
                        this.Existe = "SIM";
                    else
                        this.Existe = "NÃO";
                    this.Registrado = pKey != null ? "SIM" : "NÃO";
                }
                else
                {
                    this.key = pKey;
                    this.Caminho = pPath;
                    this.PathOrigem = pPath;
                    this.PathRaizReal = Path.GetDirectoryName(pPath);
                    // Caminho still holds the registry path here; ValidarComponentes relies on
                    // that before rebuilding it.
                    this.ValidarComponentes();
                }
            }

            #endregion

            #region Propriedades

            private RegistryKey keyPai { get; }
            private RegistryKey key { get; }
            private ComponentesRegistros control { get; }

            private string PathRaizReal { get; set; }
            private string PathOrigem { get; set; }
            public bool Marcado { get; set; }
            public int ID => control.ID;
            public string CLSID { get; private set; }
            public string Caminho { get; set; }
            public string Correto { get; set; }
            public string Existe { get; set; }
            public string Registrado { get; set; }

            #endregion

            #region Validações

            /// <summary>
            /// CLSID is the first path segment below the parent: with parent
            /// HKEY_CLASSES_ROOT\TypeLib and key ...\TypeLib\{GUID}\1.0\0\win32 it is {GUID}.
            /// Registrado tests the file named in the registry, then Caminho is rebuilt from that
            /// directory plus the component's own file name and compared case-insensitively with
            /// the configured path. Any exception is swallowed, leaving later fields unset.
            /// </summary>
            private void ValidarComponentes()
            {
                try
                {
                    this.CLSID = this.key.Name.Substring(keyPai.Name.Length);
                    this.CLSID = this.CLSID.Split('\\').Where(x => !string.IsNullOrEmpty(x)).FirstOrDefault();
                    this.Registrado = key == null || !File.Exists(Caminho) ? "NÃO" : "SIM";
                    string nomeArq = Path.GetFileName(control.Controle().PathComponente);
                    this.Caminho = Path.Combine(PathRaizReal, nomeArq);
                    this.Correto = this.Caminho.ToLower().Trim() == control.Controle().PathComponente.ToLower().Trim() ? "SIM" : "NÃO";
                    this.Existe = File.Exists(this.Caminho) ? "SIM" : "NÃO";
                }
                catch { }
            }

            /// <summary>
            /// An entry counts as valid only when all three flags are SIM.
            /// </summary>
            public bool ComponenteValido() => this.Correto == "SIM" && this.Existe == "SIM" && this.Registrado == "SIM";

            #endregion

            #region Funções

            /// <summary>
            /// The path as read from the registry, before ValidarComponentes replaced Caminho with
            /// the rebuilt path.
            /// </summary>
            public string PathOriemRegistro() => PathOrigem;

            public ComponentesRegistros Controle() => control;

            /// <summary>
            /// Deletes the whole subtree named by CLSID under the parent key, so every version and
            /// platform entry under that GUID goes at once; failures are logged rather than thrown.
            /// </summary>
            public void ExcluirChave()
            {
                try
                {
                    keyPai.DeleteSubKeyTree(this.CLSID);
                }
                catch (Exception ex)
                {
                    TratarErrosRegistros(ex);
                }
            }

            #endregion
        }

        #region Construtor

        public RegistroManutencaoControl()
        {
            try
            {
                this.AnaliseRegistro = new List<ChavesRegistros>();
                this.AnaliseRegistroValue = new List<ChavesRegistros>();

                // The parameterless wrapper has no control, so the setter takes its
                // show-everything branch.
                this.Selecionado = new ComponentesRegistros();

                // Drops BAT, unclassified and module components, then keeps only those that
                // generate a type library or are DLLs or OCXs, the kinds that register in these
                // keys.
                this.Componentes = CompiladorHelpers.SISTEMA_Componentes.Where(x => x.Tipo != TipoComponente.BAT && x.Tipo != TipoComponente.Naoclassificado && x.Tipo != TipoComponente.Modulo).ToList()
                    .Where(x => x.OrigemJson.CriarTLB || x.Tipo == TipoComponente.DLL || x.Tipo == TipoComponente.OCX).ToList()
                    .Select(x => new ComponentesRegistros(x)).ToList();

                #region Pegando a root da chave

                // Picks the 64-bit registry view when SysWOW64 exists, so ClassesRoot is not
                // redirected to the 32-bit view.
                if (Is64BitSystem)
                    RegistroManutencaoControl.KeyRoot = RegistryKey.OpenBaseKey(RegistryHive.ClassesRoot, RegistryView.Registry64);
                else
                    RegistroManutencaoControl.KeyRoot = RegistryKey.OpenBaseKey(RegistryHive.ClassesRoot, RegistryView.Registry32);

                try
                {
                    // Opening with FullControl fails for users without rights; the error is only
                    // shown as an alert, and the keys keep their null or earlier values.
                    RegistroManutencaoControl.KeySimples = KeyRoot.OpenSubKey(ChaveSimples, RegistryKeyPermissionCheck.ReadWriteSubTree, RegistryRights.FullControl);
                    RegistroManutencaoControl.KeyComplexasCLSID = KeyRoot.OpenSubKey(ChaveComplexasCLSID, RegistryKeyPermissionCheck.ReadWriteSubTree, RegistryRights.FullControl);
                    RegistroManutencaoControl.KeyComplexasTypLib = KeyRoot.OpenSubKey(ChaveComplexasTYPELIB, RegistryKeyPermissionCheck.ReadWriteSubTree, RegistryRights.FullControl);
                }
                catch (Exception ex)
                {
                    CompiladorHelpers.Alerta("Ao tentar acessar a chave de registro com seu usuário o sistema apresentou esses erros:\n" + ex.Message);
                }

                #endregion
            }
            catch (Exception ex)
            {
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }

        #endregion

        #region Funções

        /// <summary>
        /// Searches only the TypeLib branch, replacing the previous results and raising completion
        /// code 1.
        /// </summary>
        public void AnalisarSimples()
        {
            var t = new Task(() =>
            {
                try
                {
                    AnaliseRegistroValue.Clear();
                    AnaliseRegistro.Clear();

                    // KeySimples is passed as both parent and start key, and a zero total marks
                    // this as the top level that reports progress.
                    var retornos = PesquisarRegistro(KeySimples, this.Componentes, KeySimples, 0, 0);
                    if (retornos != null && retornos.Length > 0)
                        AnaliseRegistroValue.AddRange(retornos);
                    AnaliseRegistroValue = AnaliseRegistroValue.OrderBy(x => x.ID).ToList();

                    ConclusaoRegistros?.Invoke(1, true);
                }
                catch (Exception ex)
                {
                    ConclusaoRegistros?.Invoke(1, false);
                    CompiladorHelpers.TratarErrosSistema(ex);
                }

            });
            t.Start();
        }

        /// <summary>
        /// Only entries marked in the filtered view AnaliseRegistro are processed; a component
        /// marked in several entries is unregistered once per entry.
        /// </summary>
        public void DesRegistrarSelecionados()
        {
            var t = new Task(() =>
            {
                int pos = 0;
                try
                {
                    var registrosTratar = AnaliseRegistro.Where(x => x.Marcado).ToList();
                    foreach (var ctrTrt in registrosTratar)
                    {
                        pos++;
                        this.ProgressoRegistro?.Invoke(pos, registrosTratar.Count, "Desregistrando o componente " + ctrTrt.Controle().Controle().PathComponente + ". Isso pode demorar um pouco. Aguarde...");
                        RegistroControl.ExecutarRegistro(ctrTrt.Controle().Controle(), RegistroControl.FormaRegistro.DesRegistrar);
                    }

                    // Results are cleared because unregistering makes them stale, so a new
                    // analysis is needed.
                    AnaliseRegistroValue.Clear();
                    AnaliseRegistro.Clear();

                    ConclusaoRegistros?.Invoke(2, true);
                }
                catch (Exception ex)
                {
                    ConclusaoRegistros?.Invoke(2, false);
                    TratarErrosRegistros(ex);
                }
            });

            t.Start();
        }

        /// <summary>
        /// Recursive depth-first search. If a key's default value contains a component's file name,
        /// that key alone is returned and its subkeys are not visited; otherwise matching value
        /// names are collected and every subkey is searched in parallel. Example: default value
        /// C:\bin\Foo.dll contains foo.dll, so the key becomes an entry.
        /// </summary>
        private ChavesRegistros[] PesquisarRegistro(RegistryKey keyPai, List<ComponentesRegistros> pesquisas, RegistryKey key, int pos, int total, int posMais = 0, int totalMais = 0)
        {
            if (key == null)
                return new ChavesRegistros[0];

            List<ChavesRegistros> achados = new List<ChavesRegistros>();

            var value = key.GetValue("");
            foreach (var item in pesquisas)
            {
                if (value != null && this.ValorValido(value.ToString(), item.Caminho))
                    return new ChavesRegistros[] { new ChavesRegistros(keyPai, key, item, value.ToString()) };
            }

            var ve1 = key.GetValueNames();
            var sb1 = key.GetSubKeyNames();

            foreach (var item in pesquisas)
            {
                // Matches value names, not value data, and records at most the first match per
                // component in this key.
                var index = ve1.ToList().FindIndex(x => this.ValorValido(x, item.Caminho));
                if (index > -1) achados.Add(new ChavesRegistros(keyPai, key, item, ve1[index]));
            }

            Parallel.ForEach(sb1, x =>
            {
                // Only the top-level call (total 0) reports progress, because nested calls receive
                // their subkey count as total; posMais shifts the position when this search is one
                // phase of a larger count.
                if (total == 0)
                {
                    pos = pos + 1;
                    ProgressoRegistro?.Invoke(pos + posMais, totalMais > 0 ? totalMais : key.SubKeyCount, "Fazendo a pesquisa na chave " + x);
                }

                using (var rg2 = key.OpenSubKey(x))
                {
                    var res2 = PesquisarRegistro(keyPai, pesquisas, rg2, 0, rg2.SubKeyCount);
                    if (res2.Length > 0)
                    {
                        // Locked because the subkeys are searched on parallel threads that share
                        // achados.
                        lock (achados) { achados.AddRange(res2); }
                    }
                }
            });

            if (achados.Count > 0)
                return achados.ToArray();

            return new ChavesRegistros[0];
        }

        /// <summary>
        /// Searches chosen subkey paths and value names rather than walking the whole tree. The
        /// default value of the start key is checked first, with KeyComplexasCLSID as the parent of
        /// any hit.
        /// </summary>
        private ChavesRegistros[] PesquisarRegistroComplexas(List<ComponentesRegistros> pesquisas, RegistryKey key, string[] subChaves, string[] subValores, int pos, int total)
        {
            if (key == null)
                return new ChavesRegistros[0];

            ProgressoRegistro?.Invoke(pos, total, "Fazendo a busca avançada de CLSID do DRADEVIO. Aguarde, isso pode demorar um pouco...");

            List<ChavesRegistros> achados = new List<ChavesRegistros>();

            var value = key.GetValue("");
            foreach (var item in pesquisas)
            {
                if (value != null && this.ValorValido(value.ToString(), item.Caminho))
                    return new ChavesRegistros[] { new ChavesRegistros(KeyComplexasCLSID, key, item, value.ToString()) };
            }

            string[] valsP = null;
            // A "*" in subValores means read every value name of the start key instead of the
            // listed names.
            if (subValores != null && subValores.Length > 0 && subValores.Contains("*"))
                valsP = key.GetValueNames();
            else
                valsP = subValores;

            string[] chavsP = key.GetSubKeyNames();
            if (subChaves != null && subChaves.Length > 0)
            {
                // Builds one path per child key by joining pattern segments, where "*" takes the
                // child's name: with {"*", "InprocServer32"} and child {GUID} the path is
                // {GUID}\InprocServer32. Without a "*" every path is identical, and Distinct
                // reduces them to one.
                var chaves = new string[chavsP.Length];
                foreach (var sub in subChaves)
                {
                    for (int i = 0; i < chaves.Length; i++)
                        chaves[i] += (string.IsNullOrEmpty(chaves[i]) ? "" : @"\") + (sub == "*" ? chavsP[i] : sub);
                }
                chavsP = chaves.Distinct().ToArray();
            }

            achados = BuscarChaveRegistro(key, chavsP, valsP, pesquisas, pos, total);

            if (achados.Count > 0)
                return achados.ToArray();

            return new ChavesRegistros[0];
        }

        /// <summary>
        /// Opens each path and reads each listed value, and for each value whose final path segment
        /// names a component file records an entry whose parent is the start key. Keys that fail to
        /// open or read are skipped.
        /// </summary>
        private List<ChavesRegistros> BuscarChaveRegistro(RegistryKey key, string[] subChaves, string[] subValores, List<RegistroManutencaoControl.ComponentesRegistros> pesquisa, int pos, int total)
        {
            List<ChavesRegistros> itens = new List<ChavesRegistros>();

            Parallel.ForEach(subChaves, x =>
            {
                try
                {
                    using (var rk = key.OpenSubKey(x))
                    if (rk != null)
                    {
                        Parallel.ForEach(subValores, y =>
                        {
                            try
                            {
                                var value = rk.GetValue(y);
                                if (value != null)
                                {
                                    Parallel.ForEach(pesquisa, z =>
                                    {

                                        // Builds the bare name plus a dot: Foo.dll gives "Foo.".
                                        string vlr = z.Caminho.Split('\\')[z.Caminho.Split('\\').Length - 1];
                                        FileInfo info = new FileInfo(vlr);
                                        vlr = info.Name.Replace(info.Extension, "") + ".";

                                        string nomeVal = value.ToString().Trim().Trim('"').Split('\\', '/').Last();
                                        // C:\bin\Foo.dll matches because Foo.dll starts with
                                        // "Foo." and has no dot after position 4; Foo.Bar.dll is
                                        // rejected by the second test.
                                        if (nomeVal.StartsWith(vlr, StringComparison.OrdinalIgnoreCase) && nomeVal.IndexOf('.', vlr.Length) < 0)
                                        {
                                            if (value.ToString().ToLower().StartsWith("file:///"))
                                            {
                                                value = value.ToString().Substring("file:///".Length);
                                            }
                                            lock (itens) { itens.Add(new ChavesRegistros(key, rk, z, value.ToString())); }
                                        }
                                    });
                                }
                            }
                            catch { }
                        });

                    }
                    pos++;
                    ProgressoRegistro?.Invoke(pos, total, string.Empty);
                }
                catch { }
            });

            // ChavesRegistros defines no equality, so Distinct compares references.
            return itens.Distinct().ToList();
        }

        /// <summary>
        /// Case-insensitive, trimmed substring test: "C:\BIN\FOO.DLL" matches "foo.dll".
        /// </summary>
        private bool ValorValido(object value, string pesquisa)
        {
            if (value == null && !string.IsNullOrEmpty(pesquisa))
                return false;
            return value.ToString().ToLower().Trim().IndexOf(pesquisa.ToLower().Trim()) > -1;
        }

        /// <summary>
        /// Counts components without any valid entry in the filtered view, so the result depends on
        /// Selecionado; an empty component list gives an empty string.
        /// </summary>
        public string MensagemRegistro()
        {
            if (Componentes.Count == 0)
                return string.Empty;

            int falhas = 0;
            foreach (var item in Componentes)
            {
                if (AnaliseRegistro.Where(x => x.ID == item.ID && x.ComponenteValido()).ToList().Count == 0)
                    falhas++;
            }
            if (falhas > 0)
                return $"Existem {falhas} componentes não registrados para este branch";

            return $"Todos os componentes estão registrados para este branch, eventuais erros, desregistre os outros";
        }

        public void LimparRegistros()
        {
            var t = new Task(() =>
            {
                try
                {
                    // Uses a wider list than the constructor: every component except BAT,
                    // unclassified and module, without the type-library or DLL/OCX filter.
                    var chaves = CompiladorHelpers.SISTEMA_Componentes.Where(x => x.Tipo != TipoComponente.BAT && x.Tipo != TipoComponente.Naoclassificado && x.Tipo != TipoComponente.Modulo)
                    .Select(x => new ComponentesRegistros(x)).ToList();

                    int pos = 0;
                    // A single progress total over the three branches, so the phases report on one
                    // scale.
                    int total = KeySimples.SubKeyCount + (KeyComplexasCLSID?.SubKeyCount ?? 0) + (KeyComplexasTypLib?.SubKeyCount ?? 0);

                    List<ChavesRegistros> reg = PesquisarRegistro(KeySimples, chaves, KeySimples, 0, 0, pos, total).ToList();

                    // Offsets each phase: with 100 TypeLib and 500 CLSID subkeys the CLSID phase
                    // starts at 101 and the WOW TypeLib phase at 601.
                    pos = KeySimples.SubKeyCount + 1;
                    // Looks under each CLSID child's InprocServer32 subkey at the default value
                    // and CodeBase.
                    reg.AddRange(PesquisarRegistroComplexas(chaves, KeyComplexasCLSID, new string[] { "*", "InprocServer32" }, new string[] { "", "CodeBase" }, pos, total));
                    pos = KeySimples.SubKeyCount + (KeyComplexasCLSID?.SubKeyCount ?? 0) + 1;
                    reg.AddRange(PesquisarRegistro(KeyComplexasTypLib, chaves, KeyComplexasTypLib, 0, 0, pos, total));

                    // Progress restarts at zero because the deletion phase counts found entries,
                    // not subkeys.
                    pos = 0;
                    foreach (var ctrTrts in reg)
                    {
                        pos++;
                        ProgressoRegistro?.Invoke(pos, reg.Count, "Removendo a chave " + ctrTrts.CLSID + " do registro.");

                        try
                        {
                            // ExcluirChave already logs its own errors, so this catch only keeps
                            // one failure from stopping the remaining deletions.
                            ctrTrts.ExcluirChave();
                        }
                        catch { }
                    }
                    AnaliseRegistroValue.Clear();
                    AnaliseRegistro.Clear();

                    ConclusaoRegistros?.Invoke(3, true);
                }
                catch (Exception ex)
                {
                    ConclusaoRegistros?.Invoke(3, false);
                    TratarErrosRegistros(ex);
                }
            });
            t.Start();
        }

        #endregion

        #region Propriedades

        /// <summary>
        /// The SysWOW64 folder exists only on 64-bit Windows, which is what this test relies on.
        /// </summary>
        private bool Is64BitSystem => Directory.Exists(Environment.ExpandEnvironmentVariables(@"%windir%\SysWOW64"));

        #endregion

        /// <summary>
        /// Writes a report with a timestamp and one numbered alert per exception in the
        /// InnerException chain (outer is Alerta 001, the first inner 002) to the log file named by
        /// CompiladorHelpers.SISTEMA_PathLogErros.
        /// </summary>
        public static void TratarErrosRegistros(Exception ex)
        {
            StringBuilder sb = new StringBuilder();

            try
            {
                sb.AppendLine("ALERTA DE INCONSISTÊNCIA:");
                sb.AppendLine(" ");
                sb.AppendLine(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"));
                sb.AppendLine(" ");

                int i = 1;
                sb.AppendLine("Alerta " + i.ToString().PadLeft(3, '0'));
                sb.AppendLine("MENSAGEM: " + ex.Message);
                sb.AppendLine("DETALHES: " + ex.StackTrace);

                for (ex = ex.InnerException; ex != null; ex = ex.InnerException)
                {
                    i += 1;
                    sb.AppendLine(" ");
                    sb.AppendLine("Alerta " + i.ToString().PadLeft(3, '0'));
                    sb.AppendLine("MENSAGEM: " + ex.Message);
                    sb.AppendLine("DETALHES: " + ex.StackTrace);
                }
            }
            catch (Exception Exce)
            {
                // If building the report fails, the partial text and the new error overwrite the
                // log rather than being appended.
                System.IO.File.WriteAllText(CompiladorHelpers.SISTEMA_PathLogErros, "MENSAGENS: \n" + sb.ToString() + "\n" + Exce.Message, CompiladorHelpers.SISTEMA_EncoderArquivos);
            }

            try
            {
                if (!string.IsNullOrEmpty(CompiladorHelpers.SISTEMA_PathLogErros))
                {
                    FileInfo fiLug = new FileInfo(CompiladorHelpers.SISTEMA_PathLogErros);
                    // Any attribute other than Normal, read-only included, is reset so the append
                    // below is not refused.
                    if (fiLug.Exists && fiLug.Attributes != FileAttributes.Normal)
                    {
                        fiLug.Attributes = FileAttributes.Normal;
                        fiLug.Refresh();
                    }
                    // Appends to an existing log and creates it otherwise; any failure here is
                    // ignored so error reporting never throws.
                    if (fiLug.Exists)
                        System.IO.File.AppendAllText(CompiladorHelpers.SISTEMA_PathLogErros, sb.ToString(), CompiladorHelpers.SISTEMA_EncoderArquivos);
                    else
                        System.IO.File.WriteAllText(CompiladorHelpers.SISTEMA_PathLogErros, sb.ToString(), CompiladorHelpers.SISTEMA_EncoderArquivos);
                }
            }
            catch { }
        }
    }
}
