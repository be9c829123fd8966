/*
 * Rewrites constant declarations of the form Const Name = value inside one source file held as an
 * array of lines. The constructor resolves the file under SISTEMA_PathRaiz and loads its lines.
 * AtualizarVersaoDRADEVIO and AtualizarConstantes edit ArquivoOriginal in memory only, and nothing
 * reaches disk until GravarArquivo is called. When the file is missing, Valido is false and both
 * update methods do nothing.
 */
using System;
using System.Linq;
using System.IO;
using System.Text.RegularExpressions;
using System.Xml.Serialization;
using Newtonsoft.Json;

namespace VelraVio.Controller
{
    public class AtualizadorControl
    {
        /// <summary>
        /// Lowercased before each search, so lines such as "CONST X" or "Public Const X" also
        /// match.
        /// </summary>
        private const string PalavraReservada = "Const ";

        #region [ Propriedades ]
        public string PathArquivo { get; private set; }
        public String ConstanteVersaoBeta { get; set; }
        public bool Valido { get; private set; }
        public bool ExecutouCheckOut { get; private set; }
        public string[] ArquivoOriginal { get; set; }
        #endregion [ Propriedades ]

        #region [ Construtores ]
        /// <summary>
        /// A relative path is combined with SISTEMA_PathRaiz. Attributes are reset to Normal up
        /// front so the later write can replace the file. Any failure leaves Valido false, so the
        /// update methods skip their work.
        /// </summary>
        public AtualizadorControl(string path)
        {
            try
            {
                var info = new FileInfo(Path.Combine(CompiladorHelpers.SISTEMA_PathRaiz, path));
                Valido = info.Exists;
                PathArquivo = info.FullName;
                if (info.Exists)
                {
                    if (info.Attributes != FileAttributes.Normal)
                    {
                        info.Attributes = FileAttributes.Normal;
                    }
                    info.Refresh();
                }
                ExecutouCheckOut = false;
                if (Valido)
                {
                    ArquivoOriginal = ArquivosControl.LerArquivoLinhas(PathArquivo);
                }
                else
                {
                    ArquivoOriginal = new string[] { };
                }
            }
            catch (Exception e)
            {
                Valido = false;
                CompiladorHelpers.TratarErrosSistema(e);
            }
        }
        #endregion [ Construtores ]

        #region [ Métodos ]
        public void AtualizarVersaoDRADEVIO()
        {
            if (!this.Valido)
            {
                return;
            }

            try
            {
                // ConstanteVersaoBeta must be set before this call; a null value throws, and the
                // catch below handles it.
                var pesquisa = AtualizadorControl.PalavraReservada.ToLower() + this.ConstanteVersaoBeta.ToLower();
                // Case-insensitive match of the whole constant name that skips commented lines
                // (starting with an apostrophe); only the first match is updated.
                var index = ArquivoOriginal.ToList().FindIndex(x => Regex.IsMatch(x.ToLower(), Regex.Escape(pesquisa) + @"(?!\w)") && !x.Trim().StartsWith("'"));
                if (index > -1)
                {
                    // Everything before the first "=" is kept, including the name and spacing, and
                    // only the value after it is replaced, so any trailing text on that line is
                    // dropped.
                    var resultado = ArquivoOriginal[index].IndexOf("=");
                    // Writes True when the compilation type is Beta and False for any other type.
                    var novo = ArquivoOriginal[index].Substring(0, resultado) + string.Format("= {0}", CompiladorHelpers.SISTEMA_TipoCompilacaoUAU == TipoCompilacaoUAU.Beta ? "True" : "False");
                    ArquivoOriginal[index] = novo;
                }
            }
            catch (Exception e)
            {
                CompiladorHelpers.TratarErrosSistema(e);
            }

        }
        public void AtualizarConstantes()
        {
            if (!this.Valido)
            {
                return;
            }

            // BAT and Projeto components are excluded. Each remaining component catches its own
            // errors, so one bad entry does not stop the others.
            foreach (var item in CompiladorHelpers.SISTEMA_Componentes.Where(x => x.Tipo != TipoComponente.BAT && x.Tipo != TipoComponente.Projeto).ToList())
            {
                AtualizarConstanteComponente(item);
            }
        }
        private void AtualizarConstanteComponente(ComponenteControl control)
        {
            try
            {
                // The exception is raised only to report through TratarErrosSistema, and the line
                // in the file stays unchanged.
                if (String.IsNullOrEmpty(control.ConstanteVersao) || String.IsNullOrEmpty(control.PathComponente))
                {
                    throw new Exception($"Existe o componente {control.NomeComando}, configurado como projeto que é usado dentro dos modulos que não tem sua constante dentro do arquivo Config.json definida para pesquisa no atualizador.bas,\n este componente não será atualizado no arquivo, verifique se isso está correto, porque pode ser um erro de implementação.");
                }

                var pesquisa = AtualizadorControl.PalavraReservada.ToLower() + control.ConstanteVersao.ToLower();
                // The (?!\w) lookahead rejects prefix matches: for the constant VER, "Const VER_X
                // = 1" is skipped, while "Const VER = 1" matches.
                var index = ArquivoOriginal.ToList().FindIndex(x => Regex.IsMatch(x.ToLower(), Regex.Escape(pesquisa) + @"(?!\w)") && !x.Trim().StartsWith("'"));

                if (index > -1)
                {
                    var resultado = ArquivoOriginal[index].IndexOf("=");

                    var versao = this.RetornaVersaoVB6(control);
                    // An empty version, meaning the component has no usable version yet, leaves
                    // the line as it was.
                    if (!String.IsNullOrEmpty(versao))
                    {
                        // The version is written quoted, for example Const VER = "01.02.0003".
                        string novo = ArquivoOriginal[index].Substring(0, resultado) + string.Format("= \"{0}\"", versao);
                        ArquivoOriginal[index] = novo;
                    }
                }
            }
            catch (Exception e)
            {
                CompiladorHelpers.TratarErrosSistema(e);
            }

        }
        private string RetornaVersaoVB6(ComponenteControl control)
        {
            if ((String.IsNullOrEmpty(control.VersaoCompilada) && control.Tipo != TipoComponente.Modulo) ||
                (String.IsNullOrEmpty(control.VersaoACompilar) && control.Tipo == TipoComponente.Modulo))
            {
                return String.Empty;
            }

            var versao = new string[] { };
            if (control.Tipo == TipoComponente.Modulo)
            {
                versao = control.VersaoACompilar.Split(new char[] { '.' });
            }
            else
            {
                versao = control.VersaoCompilada.Split(new char[] { '.' });
            }

            string resultado = String.Empty;
            if (versao.Length == 3 && (control.Tipo == TipoComponente.DLL || control.Tipo == TipoComponente.OCX || control.Tipo == TipoComponente.Modulo))
            {
                resultado = String.Format("{0}.{1}.{2}", versao[0].PadLeft(2, '0'), versao[1].PadLeft(2, '0'), versao[2].PadLeft(2, '0'));
            }
            else if (versao.Length == 2 && (control.Tipo == TipoComponente.DLL || control.Tipo == TipoComponente.OCX))
            {
                resultado = String.Format("{0}.{1}.0000", versao[0].PadLeft(2, '0'), versao[1].PadLeft(2, '0'));
            }
            else
            {
                resultado = String.Format("{0}.{1}.{2}", versao[0].PadLeft(2, '0'), versao[1].PadLeft(2, '0'), (versao[2] + versao[3]).PadLeft(4, '0'));
            }

            return resultado;
        }
        /// <summary>
        /// The first write checks the file out when SISTEMA_ExecutarCheckOut is set, and records
        /// that; later writes by the same instance skip the checkout.
        /// </summary>
        public void GravarArquivo()
        {
            if (this.ExecutouCheckOut)
            {
                ArquivosControl.GravarArquivoLinhas(this.PathArquivo, this.ArquivoOriginal, false);
            }
            else
            {
                ArquivosControl.GravarArquivoLinhas(this.PathArquivo, this.ArquivoOriginal, CompiladorHelpers.SISTEMA_ExecutarCheckOut);
                this.ExecutouCheckOut = CompiladorHelpers.SISTEMA_ExecutarCheckOut;
            }
        }
        #endregion
    }
}
