/*
 * Internal data classes that back the attachment interfaces; most implement both an
 * application-side interface and a storage-side DTO interface, so one instance can be handed to
 * either layer. Static helpers in ArquivoAnexoConfig and ArquivoVinculado convert between the two
 * sides by copying properties one by one onto a fresh object, and their generic variants build the
 * target with Activator so callers can pick their own concrete type. DTOAnexo does the same
 * through copy constructors, IOPastaArquivo turns storage listing entries into folder-or-file
 * items with a sort key, and two enums name action and origin codes.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppService.Arquivos.Entidades
{
    using Interfaces;
    using GestaoArmazenamentos.Interfaces.Anexos;
    using GestaoArmazenamentos.Interfaces.Configuracoes;

    /// <summary>
    /// Has the same seven properties as both interfaces it implements, so an instance returned as
    /// either type carries every field.
    /// </summary>
    internal class ArquivoAnexoConfig : IArquivoAnexoConfig, IDTOArquivoVinculadoConfig
    {
        public ArquivoAnexoConfig() { }

        /// <summary>
        /// Builds a caller-chosen type from a storage DTO. Activator.CreateInstance needs a public
        /// parameterless constructor on T, and because the constraint has no new(), a type without
        /// one fails only at runtime with MissingMethodException. All seven properties are copied,
        /// and a null value throws on the first read.
        /// </summary>
        public static T ConvertNew<T>(IDTOArquivoVinculadoConfig value) where T: class, Interfaces.IArquivoAnexoConfig
        {
            T item = Activator.CreateInstance<T>();
            item.ChaveArquivo_avc = value.ChaveArquivo_avc ;
            item.ChavePasta_avc = value.ChavePasta_avc ;
            item.Identificador_avc = value.Identificador_avc ;
            item.NumAcg_avc = value.NumAcg_avc ;
            item.Num_avc = value.Num_avc ;
            item.OpcaoPasta_avc = value.OpcaoPasta_avc ;
            item.OpcaoArquivo_avc = value.OpcaoArquivo_avc ;
            return item;
        }

        /// <summary>
        /// Reverse of ConvertNew: it always returns an ArquivoAnexoConfig typed as the DTO
        /// interface and copies the same seven properties.
        /// </summary>
        public static IDTOArquivoVinculadoConfig GetNewDTOArquivoVinculadoConfig(IArquivoAnexoConfig value) =>
            new ArquivoAnexoConfig()
            {
                ChaveArquivo_avc = value.ChaveArquivo_avc,
                ChavePasta_avc = value.ChavePasta_avc,
                Identificador_avc = value.Identificador_avc,
                NumAcg_avc = value.NumAcg_avc,
                Num_avc = value.Num_avc,
                OpcaoPasta_avc = value.OpcaoPasta_avc,
                OpcaoArquivo_avc = value.OpcaoArquivo_avc
            };

        public int Num_avc { get; set; }
        public string ChavePasta_avc { get; set; }
        public string ChaveArquivo_avc { get; set; }
        public int NumAcg_avc { get; set; }
        public string Identificador_avc { get; set; }
        public bool OpcaoPasta_avc { get; set; }
        public bool OpcaoArquivo_avc { get; set; }
    }

    /// <summary>
    /// Carries every field of a linked file on both sides. The conversion helpers copy property by
    /// property, so a property added to the interfaces must also be added to both private Get
    /// methods, or it is silently dropped.
    /// </summary>
    internal class ArquivoVinculado : IArquivoVinculado, IDTOArquivoVinculado, IArquivoBase
    {
        /// <summary>
        /// The non-generic paths always produce ArquivoVinculado; the generic Create methods let
        /// callers supply another implementing type, which must have a public parameterless
        /// constructor.
        /// </summary>
        public static IDTOArquivoVinculado ConvertToIDTOArquivoVinculado(Interfaces.IArquivoVinculado value) =>
            GetIDTOArquivoVinculado(value, new ArquivoVinculado());

        public static Interfaces.IArquivoVinculado ConvertToIArquivoVinculado(IDTOArquivoVinculado value) => 
            GetIArquivoVinculado(value, new ArquivoVinculado());

        public static T CreateToIArquivoVinculado<T>(IDTOArquivoVinculado value) where T : class, Interfaces.IArquivoVinculado
        {
            T T_Novo = Activator.CreateInstance<T>();
            // The cast cannot fail, because GetIArquivoVinculado returns the same instance it was
            // given, and that instance is already a T.
            return (T)GetIArquivoVinculado(value, T_Novo);
        }

        public static T CreateToIDTOArquivoVinculado<T>(Interfaces.IArquivoVinculado value) where T : class, IDTOArquivoVinculado
        {
            T T_Novo = Activator.CreateInstance<T>();
            return (T)GetIDTOArquivoVinculado(value, T_Novo);
        }

        public ArquivoVinculado() { }

        /// <summary>
        /// Copies onto the supplied instance and returns it. Arrays and the dictionary are
        /// reference types, so the new object shares ConteudoArquivo, MensagensPendencias,
        /// Chave_acv and DadosChave_acv with the source, and a change made through one is seen
        /// through the other.
        /// </summary>
        private static Interfaces.IArquivoVinculado GetIArquivoVinculado<T>(IDTOArquivoVinculado value, T novo) where T : class, Interfaces.IArquivoVinculado
        {
            novo.ArquivoFazerDownload = value.ArquivoFazerDownload;
            novo.CaminhoCompleto = value.CaminhoCompleto;
            novo.Caminho_arq = value.Caminho_arq;
            novo.Chave_acv = value.Chave_acv;
            novo.DadosChave_acv = value.DadosChave_acv;
            novo.ExisteConsulta = value.ExisteConsulta;
            novo.LimparEspacosNome = value.LimparEspacosNome;
            novo.LimparEspacosPasta = value.LimparEspacosPasta;
            novo.SeparadorNomes = value.SeparadorNomes;

            novo.ConteudoArquivo = value.ConteudoArquivo;
            novo.DataCad_arq = value.DataCad_arq;
            novo.Empresa_arq = value.Empresa_arq;
            novo.Existe = value.Existe;
            novo.Extensao = value.Extensao;
            novo.Identificador_arq = value.Identificador_arq;
            novo.MensagensPendencias = value.MensagensPendencias;
            // MimeType is not taken from the DTO: the result always starts with an empty MIME
            // type, whatever the source held.
            novo.MimeType = String.Empty;
            novo.Nome = value.Nome;
            novo.NumArc_arq = value.NumArc_arq;
            novo.Nome_arc = value.Nome_arc;
            novo.Num_arq = value.Num_arq;
            novo.Origem_arq = value.Origem_arq;
            novo.PastaRede = value.PastaRede;
            novo.RenomearArquivo = value.RenomearArquivo;
            novo.Tamanho = value.Tamanho;
            novo.UsrCad_arq = value.UsrCad_arq;
            novo.UsuarioPermissaoAcesso = value.UsuarioPermissaoAcesso;
            novo.Compactado_arq = value.Compactado_arq;

            return novo;
        }

        /// <summary>
        /// Mirror of GetIArquivoVinculado toward the DTO side, with the same shared arrays and
        /// dictionary. MimeType is not assigned here, so the target keeps whatever its construction
        /// left, which for ArquivoVinculado is null.
        /// </summary>
        private static IDTOArquivoVinculado GetIDTOArquivoVinculado<T>(Interfaces.IArquivoVinculado value, T novo) where T : class, IDTOArquivoVinculado
        {
            novo.ArquivoFazerDownload = value.ArquivoFazerDownload;
            novo.CaminhoCompleto = value.CaminhoCompleto;
            novo.Caminho_arq = value.Caminho_arq;
            novo.Chave_acv = value.Chave_acv;
            novo.DadosChave_acv = value.DadosChave_acv;
            novo.ExisteConsulta = value.ExisteConsulta;
            novo.LimparEspacosNome = value.LimparEspacosNome;
            novo.LimparEspacosPasta = value.LimparEspacosPasta;
            novo.SeparadorNomes = value.SeparadorNomes;

            novo.ConteudoArquivo = value.ConteudoArquivo;
            novo.DataCad_arq = value.DataCad_arq;
            novo.Empresa_arq = value.Empresa_arq;
            novo.Existe = value.Existe;
            novo.Extensao = value.Extensao;
            novo.Identificador_arq = value.Identificador_arq;
            novo.MensagensPendencias = value.MensagensPendencias;
            novo.Nome = value.Nome;
            novo.NumArc_arq = value.NumArc_arq;
            novo.Nome_arc = value.Nome_arc;
            novo.Num_arq = value.Num_arq;
            novo.Origem_arq = value.Origem_arq;
            novo.PastaRede = value.PastaRede;
            novo.Tamanho = value.Tamanho;
            novo.UsrCad_arq = value.UsrCad_arq;
            novo.UsuarioPermissaoAcesso = value.UsuarioPermissaoAcesso;
            novo.Compactado_arq = value.Compactado_arq;
            novo.RenomearArquivo = value.RenomearArquivo;

            return novo;
        }

        public int Num_arq { get; set; }
        public string Identificador_arq { get; set; }
        public int? Empresa_arq { get; set; }
        public string Caminho_arq { get; set; }
        public string UsrCad_arq { get; set; }
        public DateTime DataCad_arq { get; set; }
        public byte Origem_arq { get; set; }
        public int? NumArc_arq { get; set; }
        public string Nome_arc { get; set; }

        public string CaminhoCompleto { get; set; }
        public string Nome { get; set; }
        public string Extensao { get; set; }
        public bool Existe { get; set; }
        public long Tamanho { get; set; }
        public bool UsuarioPermissaoAcesso { get; set; }
        public bool ArquivoFazerDownload { get; set; }
        public string PastaRede { get; set; }
        public string[] MensagensPendencias { get; set; }
        /// <summary>
        /// The whole file content is held in memory as one array and is carried along by every
        /// conversion.
        /// </summary>
        public byte[] ConteudoArquivo { get; set; }
        public string MimeType { get; set; }
        public bool RenomearArquivo { get; set; }

        public string[] Chave_acv { get; set; }
        public Dictionary<string, string> DadosChave_acv { get; set; }
        public bool ExisteConsulta { get; set; }
        public bool LimparEspacosNome { get; set; }
        public bool LimparEspacosPasta { get; set; }
        public char SeparadorNomes { get; set; }
        public bool Compactado_arq { get; set; }
    }

    /// <summary>
    /// Serves both the application and the DTO selection interfaces. DadosChave and DadosChave_acv
    /// read and write the same field, so setting either one replaces the dictionary seen through
    /// both.
    /// </summary>
    internal class ConfiguracaoSelecionarArquivos : IConfiguracaoSelecionarArquivos, IDTOConfiguracaoSelecionarArquivos
    {
        /// <summary>
        /// Single backing store for the two dictionary properties; it stays null until one of them
        /// is set.
        /// </summary>
        private Dictionary<string, string> valueDadosChave;

        public string[] ChaveNomePasta { get; set; }
        public string[] ChaveNomeArquivo { get; set; }
        public Dictionary<string, string> DadosChave { 
            get => valueDadosChave; 
            set => valueDadosChave = value; 
        }
        public bool ArquivoNomeUsoVazio { get; set; }
        public bool ArquivoPastaUsoVazio { get; set; }
        public bool ExisteConsulta { get; set; }
        public bool LimparEspacosNome { get; set; }
        public bool LimparEspacosPasta { get; set; }
        public char SeparadorNomes { get; set; }
        public Dictionary<string, string> DadosChave_acv { 
            get => valueDadosChave; 
            set => valueDadosChave = value; 
        }
    }

    /// <summary>
    /// Its two copy constructors accept either interface side, so one class converts in both
    /// directions. DicionarioDados is assigned by reference, so the copy and its source share one
    /// dictionary.
    /// </summary>
    internal class DTOAnexo : IAnexo, IDTOAnexo
    {
        public DTOAnexo() { }

        /// <summary>
        /// Every property is read from value, so a null argument throws.
        /// </summary>
        public DTOAnexo(Interfaces.IAnexo value)
        {
            ChArquivo = value.ChArquivo;
            ChGeral = value.ChGeral;
            ChOcorrencia = value.ChOcorrencia;
            ConstArquivo = value.ConstArquivo;
            ConstGeral = value.ConstGeral;
            ConstOcorrencia = value.ConstOcorrencia;
            EmpresaAnexo = value.EmpresaAnexo;
            ObraAnexo = value.ObraAnexo;
            DicionarioDados = value.DicionarioDados;
        }

        public DTOAnexo(IDTOAnexo value)
        {
            ChArquivo = value.ChArquivo;
            ChGeral = value.ChGeral;
            ChOcorrencia = value.ChOcorrencia;
            ConstArquivo = value.ConstArquivo;
            ConstGeral = value.ConstGeral;
            ConstOcorrencia = value.ConstOcorrencia;
            EmpresaAnexo = value.EmpresaAnexo;
            ObraAnexo = value.ObraAnexo;
            DicionarioDados = value.DicionarioDados;
        }

        public string ChArquivo { get; set; }
        public string ChGeral { get; set; }
        public string ChOcorrencia { get; set; }
        public string ConstArquivo { get; set; }
        public string ConstGeral { get; set; }
        public string ConstOcorrencia { get; set; }
        public int? EmpresaAnexo { get; set; }
        public string ObraAnexo { get; set; }
        public Dictionary<string, object> DicionarioDados { get; set; }
    }

    internal class DTOGridAnexoArquivoOuPasta : IDTOGridAnexoArquivoOuPasta
    {
        public int Index { get; set; }
        public string TabelaColuna { get; set; }
        public string ColunaTabela { get; set; }
        public string ColunaDescricao { get; set; }
        public string ValorPre { get; set; }
        public string Valor { get; set; }
        public string ValorPos { get; set; }
        public bool Utilizado { get; set; }
        public string ColunaBD { get; set; }
    }

    /// <summary>
    /// Folder-or-file item built from a storage listing entry through GetNew.
    /// </summary>
    internal class IOPastaArquivo : Interfaces.IIOPastaArquivo
    {
        public IOPastaArquivo() { }

        /// <summary>
        /// Only entries of type Arquivo become files; every other TipoArquivoIO value is treated as
        /// a folder.
        /// </summary>
        public static Interfaces.IIOPastaArquivo GetNew(IArquivoIO value) =>
            new IOPastaArquivo()
            {
                CaminhoCompleto = value.CaminhoCompleto,
                IsArquivo = value.Tipo == TipoArquivoIO.Arquivo,
                Nome = value.Nome,
                Parente = value.Parente,
                UsuarioPermissaoAcesso = value.UsuarioPermissaoAcesso,
                ItemVisivel = value.ItemVisivel
            };

        public string CaminhoCompleto { get; set; }
        public string Nome { get; set; }
        public string Parente { get; set; }
        public bool IsArquivo { get; set; }
        public bool UsuarioPermissaoAcesso { get; set; }
        public bool ItemVisivel { get; set; }
        /// <summary>
        /// Sort key that puts folders before files. A folder named Zeta gives 1Zeta and a file
        /// named Alpha gives 2Alpha, so in ordinal order the folder comes first even though its
        /// name sorts later. Within each group, items follow Nome.
        /// </summary>
        public string OrderByIo => $"{(IsArquivo ? "2" : "1")}{Nome}";
    }

    /// <summary>
    /// Immutable pair of strings, set only through the constructor.
    /// </summary>
    internal class TagsExibicaoAnexos : ITagsExibicaoAnexos
    {
        public TagsExibicaoAnexos(string pValorExibicao, string pValorGravacao)
        {
            ValorExibicao = pValorExibicao;
            ValorGravacao = pValorGravacao;
        }

        public string ValorExibicao { get; }
        public string ValorGravacao { get; }
    }

    /// <summary>
    /// Values are implicit: Adicionado is 0 and Removido is 1, so an unset TipoAcao reads as
    /// Adicionado.
    /// </summary>
    enum TipoAcao
    {
        Adicionado,
        Removido
    }

    /// <summary>
    /// Numbering starts at 1, so default(TipoOrigem), which is 0, matches no named member.
    /// </summary>
    enum TipoOrigem
    {
        Local = 1,
        AWS = 2
    }
}
