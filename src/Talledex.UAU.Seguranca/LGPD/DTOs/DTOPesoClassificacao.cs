/*
 * Pairs a weight with a classification. The constructor sets both, and the public setters allow
 * later changes.
 */
namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTOPesoClassificacao
    {
        public DTOPesoClassificacao(int peso, int classificacao)
        {
            Peso = peso;
            Classificacao = classificacao;
        }

        #region Propriedades
        public int Peso { get; set; }
        public int Classificacao { get; set; }
        #endregion
    }
}
