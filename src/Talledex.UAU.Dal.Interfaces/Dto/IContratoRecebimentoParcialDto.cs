namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// Identifies a contract for partial receipt by external reference and by sale key.
    /// </summary>
    public interface IContratoRecebimentoParcialDto : IDataBase
    {
        /// <summary>
        /// Campos:;Tamanho: 20
        /// </summary>
        string ReferenciaExternaProjeto { get; set; }

        /// <summary>
        /// Campos:;Tamanho: 20
        /// </summary>
        string ReferenciaExternaContrato { get; set; }

        /// <summary>
        /// Campos: Chave Estrangeira (FK);;FK - REFERENTE A "Vendas" :
        /// </summary>
        int Empresa { get; set; }

        /// <summary>
        /// Campos: Chave Estrangeira (FK);;FK - REFERENTE A "Vendas" :
        /// </summary>
        string Obra { get; set; }

        /// <summary>
        /// Campos: Chave Estrangeira (FK);;FK - REFERENTE A "Vendas" :
        /// </summary>
        int Venda { get; set; }

        /// <summary>
        /// Campos: Chave Estrangeira (FK);;FK - REFERENTE A "RegistroRecebiveisMapa" :
        /// </summary>
        int Mapa { get; set; }
    }
}
