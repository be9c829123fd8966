/*
 * Wraps one configured build component. Reload reads its settings entry through OrigemJson,
 * resolves the project, output and version-file paths under the root path, and reads the current
 * version from the version file and from the compiled output's file version. A new version flows
 * from VersaoAtual through IncrementarVersaoCompilar or SetVersaoACompilar into VersaoACompilar,
 * which SetVersaoAssembly writes into AssemblyInfo attributes for .NET types or into
 * MajorVer/MinorVer/RevisionVer lines for OCX, DLL and Modulo. For modules, project-file lines
 * become ArquivosComponente items whose removal flags are mirrored into the settings' Removidas
 * list, and ArquivoModuloGravarProjeto drops those lines from the file.
 */
using System.IO;
using System.Linq;
using VelraVio.Model;

namespace VelraVio.Controller
{
    public class ComponenteControl
    {
        /// <summary>
        /// Holds the text "ParametrosRaiz" as a marker meaning not yet read; Parametros replaces it
        /// with the settings value on first read.
        /// </summary>
        private string ParametrosRaiz;

        /// <summary>
        /// Cached lines of the version file; null until first read and again after Reload.
        /// </summary>
        private string[] valueArquivoAssemblyOriginal;

        private string[] valueArquivoProjetoOriginal;

        /// <summary>
        /// Full list of module lines; the filtered field below holds the subset shown after
        /// AplicarFiltro.
        /// </summary>
        private System.Collections.Generic.List<ArquivosComponente> valueLinhasArquivo;

        private System.Collections.Generic.List<ArquivosComponente> valueLinhasArquivoFiltro;

        /// <summary>
        /// Builds a new list on each read from all registered components, keeping the compilable
        /// types (C#, VB.NET, their service variants, DLL and OCX) that have no fixed version;
        /// ListaComponentesFixo keeps the same types when they do have one.
        /// </summary>
        public static System.Collections.Generic.List<ComponenteControl> ListaComponentes
        {
            get
            {
                return System.Linq.Enumerable.ToList(System.Linq.Enumerable.Where(CompiladorHelpers.SISTEMA_Componentes, delegate(ComponenteControl x)
                {
                    return (x.Tipo == TipoComponente.CSharp || x.Tipo == TipoComponente.ServicoCs || x.Tipo == TipoComponente.ServicoVb || x.Tipo == TipoComponente.VbNet || x.Tipo == TipoComponente.DLL || x.Tipo == TipoComponente.OCX) && string.IsNullOrEmpty(x.VersaoFixa);
                }));
            }
        }

        public static System.Collections.Generic.List<ComponenteControl> ListaComponentesFixo
        {
            get
            {
                return System.Linq.Enumerable.ToList(System.Linq.Enumerable.Where(CompiladorHelpers.SISTEMA_Componentes, delegate(ComponenteControl x)
                {
                    return (x.Tipo == TipoComponente.CSharp || x.Tipo == TipoComponente.ServicoCs || x.Tipo == TipoComponente.ServicoVb || x.Tipo == TipoComponente.VbNet || x.Tipo == TipoComponente.DLL || x.Tipo == TipoComponente.OCX) && !string.IsNullOrEmpty(x.VersaoFixa);
                }));
            }
        }

        /// <summary>
        /// Components of type Modulo only, again as a fresh list on each read.
        /// </summary>
        public static System.Collections.Generic.List<ComponenteControl> ListaModulos
        {
            get
            {
                return System.Linq.Enumerable.ToList(System.Linq.Enumerable.Where(CompiladorHelpers.SISTEMA_Componentes, (ComponenteControl x) => x.Tipo == TipoComponente.Modulo));
            }
        }

        public string PathRaiz
        {
            get
            {
                return CompiladorHelpers.SISTEMA_PathRaiz;
            }
        }

        public string PathComponente
        {
            get;
            private set;
        }

        /// <summary>
        /// Path of the type library beside the output, made by replacing the output's extension
        /// with .tlb, so out\Comp.dll gives out\Comp.tlb.
        /// </summary>
        public string PathRegistro
        {
            get
            {
                var fiCompilado = new FileInfo(PathComponente);
                var assemblyPath = Path.Combine(fiCompilado.DirectoryName, fiCompilado.Name.Replace(fiCompilado.Extension, "") + ".tlb");
                return assemblyPath;
            }
        }

        public string DiretorioSaidaComponente
        {
            get
            {
                return new FileInfo(PathComponente).DirectoryName;
            }
        }

        public string PathTemporario
        {
            get
            {
                return Path.Combine(PathRaiz, "logCompiler");
            }
        }

        /// <summary>
        /// Per-command temporary log file in the logCompiler folder under the root, named after
        /// NomeComando plus _tmp.txt.
        /// </summary>
        public string ArquivoLog
        {
            get
            {
                return Path.Combine(PathTemporario, NomeComando + "_tmp.txt");
            }
        }

        public string PathProjeto
        {
            get;
            private set;
        }

        public string PathAssembly
        {
            get;
            private set;
        }

        public string VersaoAtual
        {
            get;
            private set;
        }

        public string VersaoAtualFormat
        {
            get
            {
                return string.Join(".", VersaoAtual.Split('.').Select((string x) => x.PadLeft(4, '0')).ToArray());
            }
        }

        public bool ProjetoExiste
        {
            get;
            private set;
        }

        public string VersaoFixa
        {
            get;
            private set;
        }

        public string VersaoACompilar
        {
            get;
            set;
        }

        public string VersaoCompilada
        {
            get;
            private set;
        }

        public bool CompilarProjetoPorGrupo
        {
            get
            {
                return OrigemJson.CompilaPorGrupo;
            }
        }

        /// <summary>
        /// Reads through to the settings only while the marker is present; once read or set, the
        /// stored value is returned until Reload restores the marker.
        /// </summary>
        public string Parametros
        {
            get
            {
                if (ParametrosRaiz == "ParametrosRaiz")
                {
                    this.ParametrosRaiz = OrigemJson.Parametros;
                }

                return ParametrosRaiz;
            }

            set
            {
                ParametrosRaiz = value;
            }
        }

        public string NomeComando
        {
            get
            {
                return OrigemJson.NomeComando;
            }
        }

        public string ConstanteVersao
        {
            get
            {
                return OrigemJson.Constante;
            }
            set
            {
                OrigemJson.Constante = value;
            }
        }

        public int ID
        {
            get;
            private set;
        }

        public int Grupo
        {
            get
            {
                return OrigemJson.Grupo;
            }
            set
            {
                OrigemJson.Grupo = value;
            }
        }

        public TipoComponente Tipo
        {
            get;
            private set;
        }

        public bool ExecutarProgramaReferencias
        {
            get
            {
                return OrigemJson.ExecutarReferencias;
            }
        }

        /// <summary>
        /// Settings entry for this component: the private object when one was passed to the
        /// constructor, otherwise the entry at posicaoOrigem in the shared configuration; the
        /// setter writes to the same place, so position-based instances replace the element in the
        /// shared list.
        /// </summary>
        public VelraVio.Model.Componente OrigemJson
        {
            get
            {
                Model.Componente result;
                if (componentePrivado == null)
                {
                    result = CompiladorHelpers.SISTEMA_Configuracao.Componentes[posicaoOrigem];
                }
                else
                {
                    result = componentePrivado;
                }
                return result;
            }
            set
            {
                if (this.componentePrivado == null)
                {
                    CompiladorHelpers.SISTEMA_Configuracao.Componentes[posicaoOrigem] = value;
                }
                else
                {
                    this.componentePrivado = value;
                }
            }
        }

        /// <summary>
        /// Read lazily from PathAssembly only when the file exists, so it stays null for a missing
        /// file and the read is retried on the next access.
        /// </summary>
        public string[] ArquivoAssemblyOriginal
        {
            get
            {
                if (valueArquivoAssemblyOriginal == null && File.Exists(PathAssembly))
                {
                    this.valueArquivoAssemblyOriginal = ArquivosControl.LerArquivoLinhas(PathAssembly, true);
                }

                return valueArquivoAssemblyOriginal;
            }

            set
            {
                valueArquivoAssemblyOriginal = value;
            }
        }

        /// <summary>
        /// Same lazy read for the project file, guarded by ProjetoExiste as computed at the last
        /// Reload.
        /// </summary>
        public string[] ArquivoProjetoOriginal
        {
            get
            {
                if (valueArquivoProjetoOriginal == null && ProjetoExiste)
                {
                    this.valueArquivoProjetoOriginal = ArquivosControl.LerArquivoLinhas(PathProjeto, true);
                }

                return valueArquivoProjetoOriginal;
            }

            set
            {
                valueArquivoProjetoOriginal = value;
            }
        }

        /// <summary>
        /// An empty list counts as not loaded, so for non-module types, which ArquivoModuloCarregar
        /// leaves empty, every read reruns the load while the version file exists.
        /// </summary>
        public System.Collections.Generic.List<ArquivosComponente> LinhasArquivo
        {
            get
            {
                if (valueLinhasArquivo == null || valueLinhasArquivo.Count == 0)
                {
                    if (ArquivoAssemblyOriginal != null)
                    {
                        this.ArquivoModuloCarregar();
                    }
                }
                return valueLinhasArquivo;
            }

            set
            {
                valueLinhasArquivo = value;
            }
        }

        /// <summary>
        /// Shares the load trigger with LinhasArquivo; after a load both properties point at the
        /// same list until AplicarFiltro assigns a new filtered one.
        /// </summary>
        public System.Collections.Generic.List<ArquivosComponente> LinhasArquivoFiltro
        {
            get
            {
                if (valueLinhasArquivoFiltro == null || valueLinhasArquivoFiltro.Count == 0)
                {
                    if (ArquivoAssemblyOriginal != null)
                    {
                        this.ArquivoModuloCarregar();
                    }
                }

                return valueLinhasArquivoFiltro;
            }

            set
            {
                valueLinhasArquivoFiltro = value;
            }
        }

        /// <summary>
        /// Index into the shared configuration's component list; -1 when a private component is
        /// used instead.
        /// </summary>
        private int posicaoOrigem
        {
            get;
            set;
        }

        private VelraVio.Model.Componente componentePrivado
        {
            get;
            set;
        }

        /// <summary>
        /// posicaoOrigem and componentePrivado must be set before Reload, because Reload reads
        /// every setting through OrigemJson.
        /// </summary>
        public ComponenteControl(int id, int pPosicao)
        {
            this.posicaoOrigem = pPosicao;
            this.componentePrivado = null;
            this.ID = id;
            this.VersaoACompilar = string.Empty;
            this.ArquivoAssemblyOriginal = null;
            this.ArquivoProjetoOriginal = null;
            this.Reload();
        }

        /// <summary>
        /// Builds the wrapper around a component held outside the shared configuration, so
        /// OrigemJson reads and writes only this object.
        /// </summary>
        public ComponenteControl(int id, VelraVio.Model.Componente componente)
        {
            this.posicaoOrigem = -1;
            componentePrivado = componente;
            this.ID = id;
            this.VersaoACompilar = string.Empty;
            this.ArquivoAssemblyOriginal = null;
            this.ArquivoProjetoOriginal = null;
            this.Reload();
        }

        /// <summary>
        /// Clears every cache so later reads go back to disk, then recomputes type, paths and both
        /// versions from the current settings entry.
        /// </summary>
        public void Reload()
        {
            valueLinhasArquivoFiltro = null;
            valueLinhasArquivo = null;
            valueArquivoProjetoOriginal = null;
            valueArquivoAssemblyOriginal = null;

            this.ParametrosRaiz = "ParametrosRaiz";

            Tipo = CompiladorHelpers.ToTipoComponente(this.OrigemJson.Tipo);

            VersaoFixa = string.IsNullOrEmpty(this.OrigemJson.VersaoFixa) ? "" : this.OrigemJson.VersaoFixa;

            // Projeto and Saida are taken relative to the root path; Path.Combine returns the
            // second argument unchanged when it is already rooted.
            PathProjeto = Path.Combine(PathRaiz, this.OrigemJson.Projeto);
            PathComponente = Path.Combine(PathRaiz, this.OrigemJson.Saida);

            var projetoPath = Path.GetDirectoryName(PathProjeto);

            // The version file depends on the type: the standard AssemblyInfo file beside a .NET
            // project, or the project file itself for Modulo, OCX and DLL, which holds
            // MajorVer/MinorVer/RevisionVer lines; other types get an empty path, which makes
            // GetVersaoAssembly return empty.
            switch (Tipo)
            {
                case TipoComponente.VbNet:
                case TipoComponente.ServicoVb:
                    PathAssembly = Path.Combine(projetoPath, "My Project\\AssemblyInfo.vb");
                    break;
                case TipoComponente.CSharp:
                case TipoComponente.ServicoCs:
                    PathAssembly = Path.Combine(projetoPath, "Properties\\AssemblyInfo.cs");
                    break;
                case TipoComponente.Modulo:
                case TipoComponente.OCX:
                case TipoComponente.DLL:
                    PathAssembly = PathProjeto;
                    break;
                default:
                    PathAssembly = string.Empty;
                    break;
            }

            ProjetoExiste = File.Exists(PathProjeto);

            VersaoAtual = GetVersaoAssembly();

            if (File.Exists(PathComponente))
            {
                // Version of the existing compiled output, read from its file version resource;
                // empty when no output exists yet.
                VersaoCompilada = System.Diagnostics.FileVersionInfo.GetVersionInfo(PathComponente).FileVersion;
            }
            else
            {
                VersaoCompilada = string.Empty;
            }
        }

        /// <summary>
        /// Returns true when the settings ask for no type library; otherwise true only if the .tlb
        /// file exists beside the output.
        /// </summary>
        public bool CriouTLBCompilacao()
        {
            var result = true;

            if (!OrigemJson.CriarTLB)
            {
                return result;
            }

            result = File.Exists(PathRegistro);

            return result;
        }

        /// <summary>
        /// Deletes the previous output and its .tlb before a build, so CriouTLBCompilacao's
        /// existence check can only be met by a file produced afterwards; BAT and Nenhum components
        /// are skipped.
        /// </summary>
        public void PrepararCompilacao()
        {
            // Any failure while deleting is silently ignored, leaving whatever files remain in
            // place.
            try
            {
                if (Tipo == TipoComponente.BAT || Tipo == TipoComponente.Nenhum)
                {
                    return;
                }

                var fiCompilado = new FileInfo(PathComponente);

                if (fiCompilado.Exists)
                {
                    // Attributes are reset to Normal first because Delete fails on a read-only
                    // file.
                    fiCompilado.Attributes = FileAttributes.Normal;
                    fiCompilado.Delete();
                    fiCompilado.Refresh();
                }

                fiCompilado = new FileInfo(PathRegistro);
                if (fiCompilado.Exists)
                {
                    fiCompilado.Attributes = FileAttributes.Normal;
                    fiCompilado.Delete();
                    fiCompilado.Refresh();
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Rebuilds the module line list from the project file and the stored removed entries; for
        /// other types both lists are left empty.
        /// </summary>
        public void ArquivoModuloCarregar()
        {
            LinhasArquivoFiltro = new System.Collections.Generic.List<ArquivosComponente>();
            LinhasArquivo = new System.Collections.Generic.List<ArquivosComponente>();

            if (Tipo != TipoComponente.Modulo)
            {
                return;
            }

            // Removed values as stored in the settings, compared against each file line when its
            // ArquivosComponente is created.
            var linhasRemovida = System.Linq.Enumerable.ToList(System.Linq.Enumerable.Select(OrigemJson.Removidas, x => x.valor));

            var i = 1;
            // The counter i numbers lines from 1 in file order; the numbers are reassigned after
            // the insertions below in any case.
            LinhasArquivo = ArquivoProjetoOriginal.Select((x, index) => new ArquivosComponente(x, linhasRemovida, i++, this)).ToList();

            // Removed entries whose text no longer appears in the file (compared ignoring case,
            // untrimmed) are put back at their stored position id - 1, or appended past the end,
            // so they stay listed and marked; for file lines A, B, C and an entry with id 2 and
            // text X, the list becomes A, X, B, C.
            foreach (var item in System.Linq.Enumerable.ToList(System.Linq.Enumerable.Where(OrigemJson.Removidas, x => !LinhasArquivo.Select(y => y.Linha.ToLower()).ToArray().Contains(x.valor.ToLower()))))
            {
                if (item.id - 1 < LinhasArquivo.Count)
                {
                    LinhasArquivo.Insert(item.id - 1, new ArquivosComponente(item.valor, true, item.id, this));
                }
                else
                {
                    LinhasArquivo.Add(new ArquivosComponente(item.valor, true, item.id, this));
                }
            }

            // Renumbers 1 to n so each Numero matches its final position, which
            // ArquivoModuloCriarLinhasRemovidas stores as the entry's id.
            i = 0;
            while (i < LinhasArquivo.Count)
            {
                LinhasArquivo[i].Numero = (i + 1);
                i++;
            }

            LinhasArquivoFiltro = LinhasArquivo;
        }

        /// <summary>
        /// Case-insensitive substring match over all lines into a new list; an empty value keeps
        /// every line, because IndexOf of an empty string returns 0.
        /// </summary>
        public void AplicarFiltro(string value)
        {
            LinhasArquivoFiltro = LinhasArquivo.Where(x => x.Linha.ToLower().IndexOf(value.ToLower()) > -1).ToList();
        }

        /// <summary>
        /// Replaces the settings' Removidas with every line currently flagged, recording its Numero
        /// and text; each flag change on a line after construction calls this, so the settings
        /// follow the flags.
        /// </summary>
        public void ArquivoModuloCriarLinhasRemovidas()
        {
            if (Tipo != TipoComponente.Modulo)
            {
                return;
            }

            OrigemJson.Removidas = System.Linq.Enumerable.ToList(System.Linq.Enumerable.Select(System.Linq.Enumerable.Where(LinhasArquivo, delegate (ArquivosComponente x)
            {
                return x.Removido;
            }), (ArquivosComponente x) => new ProjetosLinhas(x.Numero, x.Linha)));
        }

        /// <summary>
        /// Reads the project file again and writes it back without each line whose lowercased text
        /// equals a removed value; unlike ArquivosComponente, surrounding spaces are not ignored
        /// here. Errors go to TratarErrosSistema.
        /// </summary>
        public void ArquivoModuloGravarProjeto()
        {
            try
            {
                if (Tipo != TipoComponente.Modulo)
                {
                    return;
                }
                var lista = ArquivosControl.LerArquivoLinhas(PathProjeto, true);

                lista = lista.Where(x => !OrigemJson.Removidas.Select(y => y.valor.ToLower()).Contains(x.ToLower())).ToArray();

                ArquivosControl.GravarArquivoLinhas(PathProjeto, lista, CompiladorHelpers.SISTEMA_ExecutarCheckOut);
            }
            catch (System.Exception ex)
            {
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }

        /// <summary>
        /// Ensures an obj folder exists beside a .NET project file; other types return at once.
        /// </summary>
        public void CriarFolderObj()
        {
            try
            {
                if (Tipo != TipoComponente.CSharp && Tipo != TipoComponente.VbNet && Tipo != TipoComponente.ServicoCs && Tipo != TipoComponente.ServicoVb)
                {
                    return;
                }

                var Path = System.IO.Path.Combine(new System.IO.FileInfo(PathProjeto).DirectoryName, "obj");

                if (!Directory.Exists(Path))
                {
                    Directory.CreateDirectory(Path);
                }
            }
            catch (System.Exception ex)
            {
                CompiladorHelpers.TratarErrosSistema(ex);
            }
        }

        /// <summary>
        /// Sets VersaoACompilar to the increment of the given version, or of VersaoAtual when none
        /// is given; BAT and Nenhum components are left untouched.
        /// </summary>
        public void IncrementarVersaoCompilar(string versao = null)
        {
            if (this.Tipo == TipoComponente.Nenhum || this.Tipo == TipoComponente.BAT)
            {
                return;
            }

            if (!string.IsNullOrEmpty(versao))
            {
                VersaoACompilar = CompiladorHelpers.IncrementarNumeroVersao(versao);
            }
            else
            {
                VersaoACompilar = CompiladorHelpers.IncrementarNumeroVersao(VersaoAtual);
            }
        }

        public bool VersaoValida(object numero, bool AceitarVazio)
        {
            if (numero != null && AceitarVazio && string.IsNullOrEmpty(numero.ToString()))
            {
                return true;
            }

            if (numero == null || string.IsNullOrEmpty(numero.ToString()) || !CompiladorHelpers.IsNumeros(numero.ToString().Replace(".", "")))
            {
                return false;
            }

            var parte = numero.ToString().Split('.');

            switch (Tipo)
            {
                case TipoComponente.VbNet:
                case TipoComponente.ServicoVb:
                case TipoComponente.CSharp:
                case TipoComponente.ServicoCs:
                    return parte.Length == 4;
                case TipoComponente.OCX:
                case TipoComponente.DLL:
                case TipoComponente.Modulo:
                    return parte.Length == 3;
            }

            return true;
        }

        public void SetVersaoACompilar(string numero)
        {
            if (string.IsNullOrEmpty(numero))
            {
                VersaoACompilar = numero;

                return;
            }

            string[] parte = numero.Split('.');

            var result = string.Empty;

            int lado = 0;

            switch (this.Tipo)
            {
                case TipoComponente.VbNet:
                case TipoComponente.ServicoVb:
                case TipoComponente.CSharp:
                case TipoComponente.ServicoCs:
                    lado = 1;
                    break;
                case TipoComponente.OCX:
                case TipoComponente.DLL:
                case TipoComponente.Modulo:
                    lado = 2;

                    break;

                default:
                    lado = 0;
                    break;
            }

            if (parte.Length == 3 && lado == 1)
            {
                result = $"{parte[0]}.{parte[1]}.0.{parte[2]}";
            }
            else if (parte.Length == 4 && lado == 2)
            {
                result = $"{parte[0]}.{parte[1]}.{parte[3]}";
            }
            else
            {
                result = numero;
            }

            VersaoACompilar = result;
        }

        /// <summary>
        /// Writes VersaoACompilar into the version file with the writer matching the type; nothing
        /// happens when the type has no version file or the file is missing.
        /// </summary>
        public void SetVersaoAssembly()
        {
            if (string.IsNullOrEmpty(PathAssembly) || !File.Exists(PathAssembly))
            {
                return;
            }

            var arquivo = ArquivosControl.LerArquivoLinhas(PathAssembly, true);

            switch (Tipo)
            {
                case TipoComponente.VbNet:
                case TipoComponente.ServicoVb:
                case TipoComponente.CSharp:
                case TipoComponente.ServicoCs:
                    SetVersaoAssemblyNet(arquivo, VersaoACompilar);

                    break;

                case TipoComponente.OCX:
                case TipoComponente.DLL:
                case TipoComponente.Modulo:
                    SetVersaoAssemblyVb6(arquivo, VersaoACompilar);

                    break;
            }
        }

        /// <summary>
        /// Dispatches to the .NET or three-part reader by type; empty when there is no version file
        /// or the type has neither format.
        /// </summary>
        private string GetVersaoAssembly()
        {
            if (string.IsNullOrEmpty(PathAssembly) || !File.Exists(PathAssembly))
            {
                return string.Empty;
            }

            var arquivo = ArquivosControl.LerArquivoLinhas(PathAssembly, false);

            switch (Tipo)
            {
                case TipoComponente.VbNet:
                case TipoComponente.ServicoVb:
                case TipoComponente.CSharp:
                case TipoComponente.ServicoCs:
                    return GetVersaoAssemblyNet(arquivo);

                case TipoComponente.OCX:
                case TipoComponente.DLL:
                case TipoComponente.Modulo:
                    return GetVersaoAssemblyVb6(arquivo);
            }

            return string.Empty;
        }

        /// <summary>
        /// Takes the first line containing each key ignoring case, commented or not, and strips the
        /// key; missing keys leave empty parts, so a file with only MajorVer=1 gives "1..".
        /// </summary>
        private string GetVersaoAssemblyVb6(string[] linhasArquivo)
        {
            var chaveMa = "MajorVer=";
            var chaveMe = "MinorVer=";
            var chaveRe = "RevisionVer=";

            var linhaChaveMa = linhasArquivo.Where(x => x.ToLower().IndexOf(chaveMa.ToLower()) > -1).FirstOrDefault();
            var linhaChaveMe = linhasArquivo.Where(x => x.ToLower().IndexOf(chaveMe.ToLower()) > -1).FirstOrDefault();
            var linhaChaveRe = linhasArquivo.Where(x => x.ToLower().IndexOf(chaveRe.ToLower()) > -1).FirstOrDefault();

            var major = string.Empty;
            var minor = string.Empty;
            var revision = string.Empty;
            var result = string.Empty;

            if (!string.IsNullOrEmpty(linhaChaveMa))
            {
                major = linhaChaveMa.Replace(chaveMa, "").Trim();
            }

            if (!string.IsNullOrEmpty(linhaChaveMe))
            {
                minor = linhaChaveMe.Replace(chaveMe, "").Trim();
            }

            if (!string.IsNullOrEmpty(linhaChaveRe))
            {
                revision = linhaChaveRe.Replace(chaveRe, "").Trim();
            }

            result = major + "." + minor + "." + revision;

            return result;
        }

        private void SetVersaoAssemblyVb6(string[] linhasArquivo, string numeroVersao)
        {
            var chaveMa = "MajorVer=";
            var chaveMe = "MinorVer=";
            var chaveRe = "RevisionVer=";

            // Requires exactly three parts; any other count is reported through TratarErrosSistema
            // and the file is not written.
            var versaoPartes = numeroVersao.Split('.');

            if (versaoPartes.Length != 3)
            {
                CompiladorHelpers.TratarErrosSistema(new System.Exception(string.Concat(new string[]
                {
                    "A versão informada para o componente ",
                    this.PathProjeto,
                    " está incorreta e a operação não pode ser realizada. Número: ",
                    numeroVersao
                })));

                return;
            }

            // Finds the first line not starting with ' for each key, ignoring case; a found line
            // is overwritten whole with key and value, a missing one is appended at the end. For
            // 1.2.15 the lines become MajorVer=1, MinorVer=2 and RevisionVer=15.
            var numeroLinha = linhasArquivo.ToList().FindIndex((string x) => !x.Trim().StartsWith("'") && x.ToLower().IndexOf(chaveMa.ToLower()) > -1);
            var numeroLinha2 = linhasArquivo.ToList().FindIndex((string x) => !x.Trim().StartsWith("'") && x.ToLower().IndexOf(chaveMe.ToLower()) > -1);
            var numeroLinha3 = linhasArquivo.ToList().FindIndex((string x) => !x.Trim().StartsWith("'") && x.ToLower().IndexOf(chaveRe.ToLower()) > -1);

            if (numeroLinha == -1)
            {
                linhasArquivo = linhasArquivo.Concat(new[] { string.Format("{0}{1}", chaveMa, versaoPartes[0]) }).ToArray();
            }
            else
            {
                linhasArquivo[numeroLinha] = string.Format("{0}{1}", chaveMa, versaoPartes[0]);
            }

            if (numeroLinha2 == -1)
            {
                linhasArquivo = linhasArquivo.Concat(new[] { string.Format("{0}{1}", chaveMe, versaoPartes[1]) }).ToArray();
            }
            else
            {
                linhasArquivo[numeroLinha2] = string.Format("{0}{1}", chaveMe, versaoPartes[1]);
            }

            if (numeroLinha3 == -1)
            {
                linhasArquivo = linhasArquivo.Concat(new[] { string.Format("{0}{1}", chaveRe, versaoPartes[2]) }).ToArray();
            }
            else
            {
                linhasArquivo[numeroLinha3] = string.Format("{0}{1}", chaveRe, versaoPartes[2]);
            }

            // Written back using the shared check-out setting.
            ArquivosControl.GravarArquivoLinhas(PathAssembly, linhasArquivo, CompiladorHelpers.SISTEMA_ExecutarCheckOut);
        }

        private string GetVersaoAssemblyNet(string[] linhasArquivo)
        {
            var chaveFi = string.Empty;

            switch (Tipo)
            {
                case TipoComponente.VbNet:
                case TipoComponente.ServicoVb:
                    chaveFi = "<Assembly: AssemblyFileVersion(\"";
                    break;

                case TipoComponente.CSharp:
                case TipoComponente.ServicoCs:
                    chaveFi = "[assembly: AssemblyFileVersion(\"";
                    break;
            }

            var linhaChaveFi = linhasArquivo.Where(x => x.ToLower().IndexOf(chaveFi.ToLower()) > -1).FirstOrDefault();

            if (!string.IsNullOrEmpty(linhaChaveFi))
            {
                linhaChaveFi = linhaChaveFi.Replace(chaveFi, "").Replace("\")]", "").Replace("\")>", "").Trim();
            }

            return linhaChaveFi;
        }

        /// <summary>
        /// Sets AssemblyVersion and AssemblyFileVersion to the same number, choosing the VB
        /// &lt;...&gt; or C# [...] attribute syntax by type.
        /// </summary>
        private void SetVersaoAssemblyNet(string[] linhasArquivo, string numeroVersao)
        {
            var chaveFi = string.Empty;
            var chavePr = string.Empty;
            var finalText = string.Empty;

            switch (Tipo)
            {
                case TipoComponente.VbNet:
                case TipoComponente.ServicoVb:
                    chaveFi = "<Assembly: AssemblyFileVersion(\"";
                    chavePr = "<Assembly: AssemblyVersion(\"";
                    finalText = "\")>";
                    break;

                case TipoComponente.CSharp:
                case TipoComponente.ServicoCs:
                    chaveFi = "[assembly: AssemblyFileVersion(\"";
                    chavePr = "[assembly: AssemblyVersion(\"";
                    finalText = "\")]";
                    break;
            }

            // Lines starting with ' or // are skipped so commented attributes are not edited; a
            // found line is replaced whole, and a missing attribute is appended at the end of the
            // file.
            var numeroLinha = linhasArquivo.ToList().FindIndex((string x) => !x.Trim().StartsWith("'") && !x.Trim().StartsWith("//") && x.ToLower().IndexOf(chaveFi.ToLower()) > -1);
            var numeroLinha2 = linhasArquivo.ToList().FindIndex((string x) => !x.Trim().StartsWith("'") && !x.Trim().StartsWith("//") && x.ToLower().IndexOf(chavePr.ToLower()) > -1);

            if (numeroLinha2 == -1)
            {
                linhasArquivo = linhasArquivo.Concat(new[] { string.Format("{0}{1}{2}", chavePr, numeroVersao, finalText) }).ToArray();
            }
            else
            {
                linhasArquivo[numeroLinha2] = string.Format("{0}{1}{2}", chavePr, numeroVersao, finalText);
            }

            if (numeroLinha == -1)
            {
                linhasArquivo = linhasArquivo.Concat(new[] { string.Format("{0}{1}{2}", chaveFi, numeroVersao, finalText) }).ToArray();
            }
            else
            {
                linhasArquivo[numeroLinha] = string.Format("{0}{1}{2}", chaveFi, numeroVersao, finalText);
            }

            ArquivosControl.GravarArquivoLinhas(PathAssembly, linhasArquivo, CompiladorHelpers.SISTEMA_ExecutarCheckOut);
        }
    }
}
