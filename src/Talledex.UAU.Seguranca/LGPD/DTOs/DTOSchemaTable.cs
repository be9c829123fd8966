/*
 * Describes one column: its table, its column name, and its nullability given as text.
 */
namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTOSchemaTable
    {
        #region Propriedades
        public string Tabela { get; set; }
        public string Campo { get; set; }
        public string PermiteNulo { get; set; }
        #endregion
    }
}
