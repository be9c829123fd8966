using System.Collections.Generic;
using System.IO;
using Newtonsoft.Json;
using VelraVio.Controller;

namespace VelraVio.Model
{
    /// <summary>
    /// Contents of Config.json, beside the program: how projects are opened and compiled, and the
    /// components and modules the program builds.
    /// </summary>
    public class Config
    {
        public string VersaoConfig { get; set; }
        public string AbrirProjetoPor { get; set; }
        public string AbrirVB6Como { get; set; }
        public string CompilarProjetoComo { get; set; }
        public string EncoderArquivos { get; set; }
        public string SaidaCompilacao { get; set; }
        public bool CopiarComponentesSaida { get; set; }
        public string PathLogReferencias { get; set; }
        public string PathLogErros { get; set; }
        public string PathAtualizadorBas { get; set; }
        public string NomeConstVersaoBeta { get; set; }
        public string UriConnectTfs { get; set; }
        public List<string> PacotesExternos { get; set; }
        public Compilacao Compilacao { get; set; }
        public List<Componente> Componentes { get; set; }

        /// <summary>
        /// Reads Config.json into CompiladorHelpers.SISTEMA_Configuracao.
        /// </summary>
        public static void AbrirArquivoConfig()
        {
            CompiladorHelpers.SISTEMA_Configuracao = JsonConvert.DeserializeObject<Config>(File.ReadAllText(CompiladorHelpers.SISTEMA_PathConfig, CompiladorHelpers.SISTEMA_EncoderArquivos));
        }

        /// <summary>
        /// Writes this configuration back to Config.json.
        /// </summary>
        public void GravarArquivoConfig()
        {
            File.WriteAllText(CompiladorHelpers.SISTEMA_PathConfig, JsonConvert.SerializeObject(this, Formatting.Indented), CompiladorHelpers.SISTEMA_EncoderArquivos);
        }
    }

    /// <summary>
    /// Compilation settings: fixed parameters for each compiler, attempts, the pause between
    /// parallel builds and the reference program.
    /// </summary>
    public class Compilacao
    {
        public string ParametrosfixoVB6 { get; set; }
        public string ParametrosfixoNET { get; set; }
        public int Tentativas { get; set; }
        public int TempoCompilacaoParalela { get; set; }
        public bool ExecutarReferencias { get; set; }
        public Componente ProgramaReferencias { get; set; }
    }

    /// <summary>
    /// One component or module of Config.json: its project and output, relative to the root
    /// folder, and how it is built and registered.
    /// </summary>
    public class Componente
    {
        public string NomeComando { get; set; }
        public string Tipo { get; set; }
        public string Projeto { get; set; }
        public string Saida { get; set; }
        public string Parametros { get; set; }
        public string Constante { get; set; }
        public string VersaoFixa { get; set; }
        public int Grupo { get; set; }
        public bool CompilaPorGrupo { get; set; }
        public bool ExecutarReferencias { get; set; }
        public bool CriarTLB { get; set; }
        public bool RemoverRegistro { get; set; }
        public List<ProjetosLinhas> Removidas { get; set; } = new List<ProjetosLinhas>();
        public string LinhaReferencia { get; set; }
        public string[] Reduzido { get; set; }
    }

    /// <summary>
    /// A line taken out of a module's project file, with its position, so it can be put back.
    /// </summary>
    public class ProjetosLinhas
    {
        public ProjetosLinhas()
        {
        }

        public ProjetosLinhas(int id, string valor)
        {
            this.id = id;
            this.valor = valor;
        }

        public int id { get; set; }
        public string valor { get; set; }
    }
}
