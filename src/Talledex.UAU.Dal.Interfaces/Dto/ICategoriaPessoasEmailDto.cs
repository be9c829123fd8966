namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// Pacote: sistema
    /// </summary>
    public interface ICategoriaPessoasEmailDto : IDataBase
    {
        /// <summary>
        /// Campos: Chave primária (PK);Código;Tamanho: 6 << ChavePrimaria
        /// </summary>
        string codigo_cger { get; set; }

        /// <summary>
        /// Campos: Descrição;Tamanho: 40
        /// </summary>
        string Desc_cger { get; set; }
    }
}
