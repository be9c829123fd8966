/*
 * Links a person code to a classification code and a type, all as plain integers.
 */
namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTOClassificacaoPessoa
    {
        #region Propriedades
        public int Classificacao { get; set; }
        public int CodigoPessoa { get; set; }
        public int Tipo { get; set; }
        #endregion
    }
}
