/*
 * Each of the 29 members returns a string for a named total of received installments and takes an
 * optional alias. Because every member shares the same string-to-string signature, swapping one
 * name for another still compiles.
 */
namespace Talledex.UAU.ContratosVendas.Totalizadores.Interfaces
{
    public interface ITotalizadores
    {
        /// <summary>
        /// Confirmado and NaoConfirmado variants exist for the overall total, while TotalRecebidas
        /// carries neither qualifier.
        /// </summary>
        string TotalConfirmadoRecebidas(string alias = "");

        string TotalNaoConfirmadoRecebidas(string alias = "");

        string TotalRecebidas(string alias = "");

        string TotalPrincipalRecebidas(string alias = "");

        /// <summary>
        /// These three TestaVirada totals cover Juros, Principal and Correcao, and each is split
        /// further at the end of the interface.
        /// </summary>
        string TotalJurosParcelaTestaViradaRecebidas(string alias = "");

        string TotalPrincipalTestaViradaRecebidas(string alias = "");

        string TotalCorrecaoTestaViradaRecebidas(string alias = "");

        string TotalMultaRecebidas(string alias = "");

        string TotalJurosRecebidas(string alias = "");

        string TotalDescontosRecebidas(string alias = "");

        string TotalAcrescimoRecebidas(string alias = "");

        string TotalCorrecaoAtrasoRecebidas(string alias = "");

        string TotalTaxaBoletoRecebidas(string alias = "");

        string TotalDescontoCustasRecebidas(string alias = "");

        string TotalDescontoImpostoRecebidas(string alias = "");

        string TotalJurosParcelaEmbutidoRecebidas(string alias = "");

        /// <summary>
        /// TotalDescontoCondicional and TotalPrincipalComAniversario lack the Recebidas suffix that
        /// their neighbours carry.
        /// </summary>
        string TotalDescontoCondicional(string alias = "");

        string TotalJurosParcRecebidas(string alias = "");

        string TotalCorrecaoEmbutidoRecebidas(string alias = "");

        string TotalPrincipalComAniversario(string alias = "");

        string TotalCorrecaoRecebidas(string alias = "");

        string TotalDescontoNormalRecebidas(string alias = "");

        /// <summary>
        /// These seven split the three TestaVirada totals into NaoConfirmado and Confirmado
        /// variants, and add a RecebePgtoDiv variant for Principal only.
        /// </summary>
        string PrincipalNaoConfirmadoTestaViradaRecebidas(string alias = "");

        string PrincipalConfirmadoTestaViradaRecebidas(string alias = "");

        string PrincipalTestaViradaRecebePgtoDiv(string alias = "");

        string CorrecaoNaoConfirmadoTestaViradaRecebidas(string alias = "");

        string CorrecaoConfirmadoTestaViradaRecebidas(string alias = "");

        string JurosParcelaNaoConfirmadoTestaViradaRecebidas(string alias = "");

        string JurosParcelaConfirmadoTestaViradaRecebidas(string alias = "");
    }
}
