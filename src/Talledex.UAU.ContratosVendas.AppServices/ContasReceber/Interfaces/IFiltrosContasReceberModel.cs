/*
 * Filter and discount options for a receivables query: company/work text, calculation and period
 * dates, and status flags. Each discount kind (fine, late interest, free discount) has a chosen
 * flag, an enabled flag, a value and a maximum. Nothing here keeps a value below its maximum or
 * the initial date before the final one.
 */
using System;

namespace Talledex.UAU.ContratosVendas.AppServices.ContasReceber.Interfaces
{
    public interface IFiltrosContasReceberModel
    {
        string EmpresaObra { get; set; }

        DateTime DataCalculo { get; set; }

        DateTime DataInicial { get; set; }

        DateTime DataFinal { get; set; }

        bool IsCorrecao { get; set; }

        bool IsNaoIncluirParcelasComStatusEmBanco { get; set; }

        /// <summary>
        /// A separate bool from IsDescontoLivre; the two are independent properties.
        /// </summary>
        bool TipoDescontoLivre { get; set; }

        double VlrDescontarMulta { get; set; }

        double VlrMaxDescontarMulta { get; set; }

        double VlrDescontarJurosAtr { get; set; }

        double VlrMaxDescontarJurosAtr { get; set; }

        double VlrDescontoLivre { get; set; }

        double VlrMaxDescontoLivre { get; set; }

        bool IsDescontarMulta { get; set; }

        bool IsDescontarJurosAtr { get; set; }

        bool IsDescontoLivre { get; set; }

        bool IsAnteciparParcelas { get; set; }

        bool IsDescontarMultaEnabled { get; set; }

        bool IsDescontarJurosAtrEnabled { get; set; }

        bool IsDescontoLivreEnabled { get; set; }
    }
}
