using Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes;
using Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Interfaces;

namespace Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Entidade
{
    /// <summary>
    /// Integration row that has both the short names (Codigo, Nome, Status, Padrao, Pasta) and the
    /// column names, backed by the same values.
    /// </summary>
    internal class TipoArmazenamento : ITipoArmazenamento, IDTOIntegracaoArmazenamento
    {
        /// <summary>
        /// Needed by Activator.CreateInstance in CarregarDadosIntegracao.
        /// </summary>
        public TipoArmazenamento()
        { }

        public TipoArmazenamento(IConfiguracoesBase config)
        {
            Num_int = config.IntegracaoId;
            Nome_int = config.IntegracaoNome;
            Descr_int = config.IntegracaoDescricao;
            IsPadrao = config.ArmazenamentoPadrao;
            Ativo_int = config.IsAtivo;
            LocalRedeSalvarAnexos = config.LocalRedeSalvarAnexos;
            Origem_arq = config.OrigemIntegracao;
        }

        public TipoArmazenamento(ITipoArmazenamento value)
        {
            Num_int = value.Codigo;
            Nome_int = value.Nome;
            // The description and origin given are not copied: the description is empty and the
            // origin is set to the fixed value 99.
            Descr_int = string.Empty;
            IsPadrao = value.Padrao;
            Ativo_int = value.Status;
            LocalRedeSalvarAnexos = value.Pasta;
            Origem_arq = 99;
        }

        public TipoArmazenamento(IDTOIntegracaoArmazenamento value)
        {
            LocalRedeSalvarAnexos = value.LocalRedeSalvarAnexos;
            Origem_arq = value.Origem_arq;
            Nome_int = value.Nome_int;
            Descr_int = value.Descr_int;
            Num_int = value.Num_int;
            IsPadrao = value.IsPadrao;
            Ativo_int = value.Ativo_int;
        }

        /// <summary>
        /// Setter writes Num_int, so this is the only public way to set the id apart from the
        /// constructors.
        /// </summary>
        public int Codigo
        {
            get => Num_int;
            set => Num_int = value;
        }

        public string Nome
        {
            get => Nome_int;
            set => Nome_int = value;
        }

        public bool Status
        {
            get => Ativo_int;
            set => Ativo_int = value;
        }

        public bool Padrao
        {
            get => IsPadrao;
            set => IsPadrao = value;
        }
        public string Pasta
        {
            get => LocalRedeSalvarAnexos;
            set => LocalRedeSalvarAnexos = value;
        }
        /// <summary>
        /// Local na rede onde os anexos serão salvos.
        /// </summary>
        public string LocalRedeSalvarAnexos { get; private set; }

        /// <summary>
        /// Tratamento de acordo com a tag de origem dos arquivos anexos.
        /// </summary>
        public byte Origem_arq { get; set; }

        /// <summary>
        /// O nome da integração, usado para facilitar automações. É obrigatório e será salvo em maiusculo
        /// e sem espaco.
        /// </summary>
        public string Nome_int { get; set; }

        /// <summary>
        /// A descrição da integração é informada pelo usuário e pode ser qualquer coisa para facilitar o
        /// operador a saber de que se trata a integração cadastrada.
        /// </summary>
        public string Descr_int { get; set; }

        /// <summary>
        /// Campo identificador único e obrigatório da integração.
        /// </summary>
        public int Num_int { get; private set; }

        /// <summary>
        /// Indica se a integração é a padrão no sistema.
        /// </summary>
        public bool IsPadrao { get; private set; }

        /// <summary>
        /// Indica se a integração está ativa no sistema.
        /// </summary>
        public bool Ativo_int { get; private set; }
    }
}
