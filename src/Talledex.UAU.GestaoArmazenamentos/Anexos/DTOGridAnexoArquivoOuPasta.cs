using Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos;

namespace Talledex.UAU.GestaoArmazenamentos.Anexos
{
    /// <summary>
    /// One segment of an attachment path. The folder name is ValorPre + Valor + ValorPos, for
    /// example "EMP" + "01" + "_A" gives "EMP01_A".
    /// </summary>
    internal class DTOGridAnexoArquivoOuPasta : IDTOGridAnexoArquivoOuPasta
    {
        public DTOGridAnexoArquivoOuPasta(int pIndex,
                                          string pColunaTabela,
                                          string pValorPre,
                                          string pValor,
                                          string pValorPos,
                                          string pTabelaColuna,
                                          bool pUtilizado,
                                          bool pConsultaPersonalizada)
        {
            // Index has an internal setter, so code in this assembly can reorder segments after
            // construction; the path follows the Index order.
            this.Index = pIndex;
            // TabelaColuna and ColunaTabela are next to each other in the parameter list as
            // strings, but the constructor order is ColunaTabela first. Swapping the arguments
            // still compiles.
            this.TabelaColuna = pTabelaColuna;
            this.ColunaTabela = pColunaTabela;
            // ColunaDescricao and ColunaBD always start as empty strings, never null, and are
            // meant to be set later through their public setters.
            this.ColunaDescricao = string.Empty;
            this.ColunaBD = string.Empty;
            this.ValorPre = pValorPre;
            this.Valor = pValor;
            this.ValorPos = pValorPos;
            // Utilizado is its own flag. A segment with an empty Valor is still marked as used
            // unless the caller sets this flag to false.
            this.Utilizado = pUtilizado;
            this.ConsultaPersonalizada = pConsultaPersonalizada;
        }

        /// <summary>
        /// Representa a ordem em que a chave passa a ser utilizada na formação do caminho dos arquivos no caso da navegação.
        /// </summary>
        public int Index { get; internal set; }

        /// <summary>
        /// Representa o nome da tabela que definem a fonte das informações desta coluna.
        /// </summary>
        public string TabelaColuna { get; }

        /// <summary>
        /// Representa o nome da coluna, junto a tabela pertencente a este indice.
        /// </summary>
        public string ColunaTabela { get; }

        /// <summary>
        /// Representa o nome da coluna que será utilizada para armazenar as informações de descrição do 
        /// caminho no usuário
        /// </summary>
        public string ColunaDescricao { get; set; }

        /// <summary>
        /// Valor que será anteposto ao valor principal ao criar a pasta ou utilizar a pasta.
        /// A formação da pasta será o ValorPre + Valor + ValorPos;
        /// </summary>
        public string ValorPre { get; set; }
        /// <summary>
        /// The main part of the folder name, placed between ValorPre and ValorPos.
        /// </summary>
        public string Valor { get; set; }

        /// <summary>
        /// Valor que será posposto ao valor principal ao criar a pasta ou utilizar a pasta.
        /// A formação da pasta será o ValorPre + Valor + ValorPos;
        /// </summary>
        public string ValorPos { get; set; }

        /// <summary>
        /// Representa o campo que será gravado na tabela, dependendo se é para gerar pasta ou arquivo.
        /// Normalmente será o campo PastaServidor_acg
        /// </summary>
        public string ColunaBD { get; set; }

        /// <summary>
        /// Representa se está sendo utilizada e qual o valor possui para formar o caminho da pasta.
        /// Caso venha em branco / null / vazio não será utilizado na concatenação das pastas quando formar o caminho
        /// </summary>
        public bool Utilizado { get; set; }

        /// <summary>
        /// Representa se a consulta utilizada é personalizada pelo produto ou não.
        /// </summary>
        public bool ConsultaPersonalizada { get; set; }
    }
}
