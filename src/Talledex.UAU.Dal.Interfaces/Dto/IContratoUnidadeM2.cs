namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// Sale price per square metre of a unit.
    /// </summary>
    public interface IContratoUnidadeM2 : IDataBase
    {
        /// <summary>
        /// Campos: Chave Estrangeira (FK).
        /// </summary>
        string referenciaExterna { get; set; }

        /// <summary>
        /// Campos: Chave Estrangeira (FK).
        /// </summary>
        string Produto { get; set; }

        /// <summary>
        /// Campos: Chave Estrangeira (FK).
        /// </summary>
        string Unidade { get; set; }

        /// <summary>
        /// Campos:.
        /// </summary>
        decimal ValorVendaM2 { get; set; }

        /// <summary>
        /// Campos: Chave Estrangeira (FK).
        /// </summary>
        string Empresa { get; set; }
    }
}
