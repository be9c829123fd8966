/*
 * Declares a property-only contract for one calculated installment: flags, double amounts and
 * rates, dates, integer identifiers and text fields. It has no behaviour, so any rule on these
 * values lives in its implementers.
 */
using System;
using System.Runtime.CompilerServices;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace UAU.CalculoParcelas.Services.Interfaces
{
    /// <summary>
    /// Shares its simple name with the IParcelaCalculada in the Dto namespace imported above.
    /// Inside this namespace the simple name binds to this interface, so code that wants the other
    /// one must qualify it.
    /// </summary>
    public interface IParcelaCalculada
    {
        /// <summary>
        /// The prefixes bln, dbl, dtm, lng and str follow the declared types bool, double,
        /// DateTime, int and string, and the lng members are int, not long.
        /// </summary>
        bool blnIndiceData { get; set; }
        bool blnPeriodoAniversContr { get; set; }
        double dblDistDescAntecipAVP { get; set; }
        double dblValCorrecao { get; set; }
        double dblValCorrecaoAtr { get; set; }
        double dblValCorrecaoEmb { get; set; }
        double dblValCorrecaoNObrig { get; set; }
        double dblValDescAdiantamento { get; set; }
        double dblValDescImposto { get; set; }
        double dblValDescontoCusta { get; set; }
        double dblValIndice { get; set; }
        double dblValJuroAtraso { get; set; }
        double dblValJurosAtrResiduo { get; set; }
        double dblValJurosParcela { get; set; }
        double dblValJurosReal { get; set; }
        double dblValMulta { get; set; }
        double dblValMultaResiduo { get; set; }
        double dblValorParcela { get; set; }
        double dblValPrincParcela { get; set; }
        double dblValPrincReal { get; set; }
        double dblValResiduo { get; set; }
        double dblValTaxaBoleto { get; set; }
        double dblValTxCorrecao { get; set; }
        double dblValTxCorrecaoAtr { get; set; }
        double dblValTxCorrecaoEmb { get; set; }
        double dblValTxCorrecaoNObrig { get; set; }
        double dblValTxJuroAtra { get; set; }
        double dblValTxJuros { get; set; }
        double dblValTxMulta { get; set; }
        DateTime dtmDataCalculo { get; set; }
        DateTime dtmDataVisao { get; set; }
        int lngEmpresa { get; set; }
        int lngNumParcela { get; set; }
        int lngNumParcelaGeral { get; set; }
        int lngNumVenda { get; set; }
        string strObra { get; set; }
        string strTipo { get; set; }
        string CapCorrecao_Prc { get; set; }
        string CapJuros_Prc { get; set; }
        string Cap_prc { get; set; }
    }
}
