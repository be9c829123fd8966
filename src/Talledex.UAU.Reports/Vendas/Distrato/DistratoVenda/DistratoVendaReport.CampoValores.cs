/*
 * Collapses the value section of the DistratoVendaReport detail band so that only the parcel
 * components whose status is nonzero are printed. PersonalizarCampoValores checks eleven values
 * from a ValoresParcelaDetailModelReport. For each one equal to zero, it hides that row's label
 * and value controls, moves every row beneath it up by 14 units, and trims the Detalhes band by
 * the same amount. The rows are handled in a fixed order ending with the cession row, and every
 * block shifts labelTotalParcelas, xrTotalParcelas, xrLine3 and xrLine4. All changes are made in
 * place on the report's controls, so the resulting layout depends on the positions they had before
 * the call.
 */
using DevExpress.XtraReports.UI;
using Talledex.UAU.Reports.Vendas.Distrato;
using Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda.Modelos;
using UAU.Helpers;
using Talledex.UAU.Reports.Core.BaseReports;

namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda
{
    public partial class DistratoVendaReport : UAUReportsObject
    {
        /// <summary>
        /// Takes the parcel values model and edits the report's controls directly; nothing is
        /// returned. Every move is written as TopF minus 14 rather than as an absolute position, so
        /// a visible row ends up 14 units higher for each hidden row above it, whatever combination
        /// is hidden. Calling the method again on the same report instance subtracts from the
        /// positions left by the first call.
        /// </summary>
        private void PersonalizarCampoValores(ValoresParcelaDetailModelReport valoresParcela)
        {
            // A status of zero drops the Principal row, which is first in the chain: its block
            // shifts every other row. Any other value, including a negative one, leaves it shown.
            if (valoresParcela.PrincipalStatus == 0)
            {
                // A row's label and value control are hidden together, and every later move shifts
                // both by the same amount, so their vertical offset from each other does not
                // change in this method.
                labelPrincipal.Visible = false;
                xrPrincipal.Visible = false;
                // Only rows that come after the hidden one are lifted; rows before it are left
                // alone. A row moved here may still be hidden by a later block, and the move then
                // has no visible effect.
                labelJurosContratual.TopF = labelJurosContratual.TopF - 14;
                xrJurosContratual.TopF = xrJurosContratual.TopF - 14;
                labelCorrecao.TopF = labelCorrecao.TopF - 14;
                xrCorrecao.TopF = xrCorrecao.TopF - 14;
                labelAcrescimo.TopF = labelAcrescimo.TopF - 14;
                xrAcrescimo.TopF = xrAcrescimo.TopF - 14;
                labelDesconto.TopF = labelDesconto.TopF - 14;
                xrDesconto.TopF = xrDesconto.TopF - 14;
                labelMulta.TopF = labelMulta.TopF - 14;
                xrMulta.TopF = xrMulta.TopF - 14;
                labelJurosAtraso.TopF = labelJurosAtraso.TopF - 14;
                xrJurosAtraso.TopF = xrJurosAtraso.TopF - 14;
                labelTaxaBoleto.TopF = labelTaxaBoleto.TopF - 14;
                xrTaxaBoleto.TopF = xrTaxaBoleto.TopF - 14;
                labelDescontoCustas.TopF = labelDescontoCustas.TopF - 14;
                xrDescontoCustas.TopF = xrDescontoCustas.TopF - 14;
                labelDescontoImposto.TopF = labelDescontoImposto.TopF - 14;
                xrDescontoImposto.TopF = xrDescontoImposto.TopF - 14;
                labelCessaoDireito.TopF = labelCessaoDireito.TopF - 14;
                xrCessaoDireito.TopF = xrCessaoDireito.TopF - 14;
                labelTotalParcelas.TopF = labelTotalParcelas.TopF - 14;
                xrTotalParcelas.TopF = xrTotalParcelas.TopF - 14;
                // xrLine3 and xrLine4 get the same shift as the total row in every block, so their
                // distance to it stays what it was before the call.
                xrLine3.TopF = xrLine3.TopF - 14;
                xrLine4.TopF = xrLine4.TopF - 14;
                // Shrinking Detalhes by the vacated slot removes the blank strip the moved rows
                // would leave at the bottom of the band. For example, a 300-unit band with
                // Principal and Multa hidden ends at 300 − 28 = 272.
                Detalhes.HeightF = Detalhes.HeightF - 14;
            }

            // The JurosContratual row follows the same pattern. The Principal block moves it, but
            // its own block does not. If Principal and this row are both hidden, labelCorrecao
            // ends up 28 units higher.
            if (valoresParcela.JurosParcelaStatus == 0)
            {
                labelJurosContratual.Visible = false;
                xrJurosContratual.Visible = false;
                labelCorrecao.TopF = labelCorrecao.TopF - 14;
                xrCorrecao.TopF = xrCorrecao.TopF - 14;
                labelAcrescimo.TopF = labelAcrescimo.TopF - 14;
                xrAcrescimo.TopF = xrAcrescimo.TopF - 14;
                labelDesconto.TopF = labelDesconto.TopF - 14;
                xrDesconto.TopF = xrDesconto.TopF - 14;
                labelMulta.TopF = labelMulta.TopF - 14;
                xrMulta.TopF = xrMulta.TopF - 14;
                labelJurosAtraso.TopF = labelJurosAtraso.TopF - 14;
                xrJurosAtraso.TopF = xrJurosAtraso.TopF - 14;
                labelTaxaBoleto.TopF = labelTaxaBoleto.TopF - 14;
                xrTaxaBoleto.TopF = xrTaxaBoleto.TopF - 14;
                labelDescontoCustas.TopF = labelDescontoCustas.TopF - 14;
                xrDescontoCustas.TopF = xrDescontoCustas.TopF - 14;
                labelDescontoImposto.TopF = labelDescontoImposto.TopF - 14;
                xrDescontoImposto.TopF = xrDescontoImposto.TopF - 14;
                labelCessaoDireito.TopF = labelCessaoDireito.TopF - 14;
                xrCessaoDireito.TopF = xrCessaoDireito.TopF - 14;
                labelTotalParcelas.TopF = labelTotalParcelas.TopF - 14;
                xrTotalParcelas.TopF = xrTotalParcelas.TopF - 14;
                xrLine3.TopF = xrLine3.TopF - 14;
                xrLine4.TopF = xrLine4.TopF - 14;
                // If all eleven blocks that shrink the band apply, Detalhes ends up 11 × 14 = 154
                // units shorter.
                Detalhes.HeightF = Detalhes.HeightF - 14;
            }

            // The Correcao block shifts one pair fewer than the block before it, because each
            // block starts moving at the row after its own.
            if (valoresParcela.CorrecaoStatus == 0)
            {
                labelCorrecao.Visible = false;
                xrCorrecao.Visible = false;
                labelAcrescimo.TopF = labelAcrescimo.TopF - 14;
                xrAcrescimo.TopF = xrAcrescimo.TopF - 14;
                labelDesconto.TopF = labelDesconto.TopF - 14;
                xrDesconto.TopF = xrDesconto.TopF - 14;
                labelMulta.TopF = labelMulta.TopF - 14;
                xrMulta.TopF = xrMulta.TopF - 14;
                labelJurosAtraso.TopF = labelJurosAtraso.TopF - 14;
                xrJurosAtraso.TopF = xrJurosAtraso.TopF - 14;
                labelTaxaBoleto.TopF = labelTaxaBoleto.TopF - 14;
                xrTaxaBoleto.TopF = xrTaxaBoleto.TopF - 14;
                labelDescontoCustas.TopF = labelDescontoCustas.TopF - 14;
                xrDescontoCustas.TopF = xrDescontoCustas.TopF - 14;
                labelDescontoImposto.TopF = labelDescontoImposto.TopF - 14;
                xrDescontoImposto.TopF = xrDescontoImposto.TopF - 14;
                labelCessaoDireito.TopF = labelCessaoDireito.TopF - 14;
                xrCessaoDireito.TopF = xrCessaoDireito.TopF - 14;
                labelTotalParcelas.TopF = labelTotalParcelas.TopF - 14;
                xrTotalParcelas.TopF = xrTotalParcelas.TopF - 14;
                xrLine3.TopF = xrLine3.TopF - 14;
                xrLine4.TopF = xrLine4.TopF - 14;
                Detalhes.HeightF = Detalhes.HeightF - 14;
            }

            // Example: with only Acrescimo and TaxaBoleto hidden, labelDesconto rises 14 units and
            // labelDescontoCustas rises 28. labelTaxaBoleto is moved up 14 here, and its own block
            // then hides it.
            if (valoresParcela.AcrescimoStatus == 0)
            {
                labelAcrescimo.Visible = false;
                xrAcrescimo.Visible = false;
                labelDesconto.TopF = labelDesconto.TopF - 14;
                xrDesconto.TopF = xrDesconto.TopF - 14;
                labelMulta.TopF = labelMulta.TopF - 14;
                xrMulta.TopF = xrMulta.TopF - 14;
                labelJurosAtraso.TopF = labelJurosAtraso.TopF - 14;
                xrJurosAtraso.TopF = xrJurosAtraso.TopF - 14;
                labelTaxaBoleto.TopF = labelTaxaBoleto.TopF - 14;
                xrTaxaBoleto.TopF = xrTaxaBoleto.TopF - 14;
                labelDescontoCustas.TopF = labelDescontoCustas.TopF - 14;
                xrDescontoCustas.TopF = xrDescontoCustas.TopF - 14;
                labelDescontoImposto.TopF = labelDescontoImposto.TopF - 14;
                xrDescontoImposto.TopF = xrDescontoImposto.TopF - 14;
                labelCessaoDireito.TopF = labelCessaoDireito.TopF - 14;
                xrCessaoDireito.TopF = xrCessaoDireito.TopF - 14;
                labelTotalParcelas.TopF = labelTotalParcelas.TopF - 14;
                xrTotalParcelas.TopF = xrTotalParcelas.TopF - 14;
                xrLine3.TopF = xrLine3.TopF - 14;
                xrLine4.TopF = xrLine4.TopF - 14;
                Detalhes.HeightF = Detalhes.HeightF - 14;
            }

            // The statuses are tested as separate if statements rather than an else chain, so any
            // subset of the eleven rows can be hidden in the same call.
            if (valoresParcela.DescontoStatus == 0)
            {
                labelDesconto.Visible = false;
                xrDesconto.Visible = false;
                labelMulta.TopF = labelMulta.TopF - 14;
                xrMulta.TopF = xrMulta.TopF - 14;
                labelJurosAtraso.TopF = labelJurosAtraso.TopF - 14;
                xrJurosAtraso.TopF = xrJurosAtraso.TopF - 14;
                labelTaxaBoleto.TopF = labelTaxaBoleto.TopF - 14;
                xrTaxaBoleto.TopF = xrTaxaBoleto.TopF - 14;
                labelDescontoCustas.TopF = labelDescontoCustas.TopF - 14;
                xrDescontoCustas.TopF = xrDescontoCustas.TopF - 14;
                labelDescontoImposto.TopF = labelDescontoImposto.TopF - 14;
                xrDescontoImposto.TopF = xrDescontoImposto.TopF - 14;
                labelCessaoDireito.TopF = labelCessaoDireito.TopF - 14;
                xrCessaoDireito.TopF = xrCessaoDireito.TopF - 14;
                labelTotalParcelas.TopF = labelTotalParcelas.TopF - 14;
                xrTotalParcelas.TopF = xrTotalParcelas.TopF - 14;
                xrLine3.TopF = xrLine3.TopF - 14;
                xrLine4.TopF = xrLine4.TopF - 14;
                Detalhes.HeightF = Detalhes.HeightF - 14;
            }

            // Hiding Multa leaves Desconto and every row before it where they are; only
            // JurosAtraso and the rows after it rise.
            if (valoresParcela.MultaStatus == 0)
            {
                labelMulta.Visible = false;
                xrMulta.Visible = false;
                labelJurosAtraso.TopF = labelJurosAtraso.TopF - 14;
                xrJurosAtraso.TopF = xrJurosAtraso.TopF - 14;
                labelTaxaBoleto.TopF = labelTaxaBoleto.TopF - 14;
                xrTaxaBoleto.TopF = xrTaxaBoleto.TopF - 14;
                labelDescontoCustas.TopF = labelDescontoCustas.TopF - 14;
                xrDescontoCustas.TopF = xrDescontoCustas.TopF - 14;
                labelDescontoImposto.TopF = labelDescontoImposto.TopF - 14;
                xrDescontoImposto.TopF = xrDescontoImposto.TopF - 14;
                labelCessaoDireito.TopF = labelCessaoDireito.TopF - 14;
                xrCessaoDireito.TopF = xrCessaoDireito.TopF - 14;
                labelTotalParcelas.TopF = labelTotalParcelas.TopF - 14;
                xrTotalParcelas.TopF = xrTotalParcelas.TopF - 14;
                xrLine3.TopF = xrLine3.TopF - 14;
                xrLine4.TopF = xrLine4.TopF - 14;
                Detalhes.HeightF = Detalhes.HeightF - 14;
            }

            if (valoresParcela.JurosAtrasoStatus == 0)
            {
                labelJurosAtraso.Visible = false;
                xrJurosAtraso.Visible = false;
                // With every status from Principal through JurosAtraso at zero, labelTaxaBoleto
                // has risen 7 × 14 = 98 units once this line runs.
                labelTaxaBoleto.TopF = labelTaxaBoleto.TopF - 14;
                xrTaxaBoleto.TopF = xrTaxaBoleto.TopF - 14;
                labelDescontoCustas.TopF = labelDescontoCustas.TopF - 14;
                xrDescontoCustas.TopF = xrDescontoCustas.TopF - 14;
                labelDescontoImposto.TopF = labelDescontoImposto.TopF - 14;
                xrDescontoImposto.TopF = xrDescontoImposto.TopF - 14;
                labelCessaoDireito.TopF = labelCessaoDireito.TopF - 14;
                xrCessaoDireito.TopF = xrCessaoDireito.TopF - 14;
                labelTotalParcelas.TopF = labelTotalParcelas.TopF - 14;
                xrTotalParcelas.TopF = xrTotalParcelas.TopF - 14;
                xrLine3.TopF = xrLine3.TopF - 14;
                xrLine4.TopF = xrLine4.TopF - 14;
                Detalhes.HeightF = Detalhes.HeightF - 14;
            }

            // A zero here hides the TaxaBoleto pair and lifts DescontoCustas, DescontoImposto, the
            // cession row and the totals by one slot.
            if (valoresParcela.TaxaBoletoStatus == 0)
            {
                labelTaxaBoleto.Visible = false;
                xrTaxaBoleto.Visible = false;
                labelDescontoCustas.TopF = labelDescontoCustas.TopF - 14;
                xrDescontoCustas.TopF = xrDescontoCustas.TopF - 14;
                labelDescontoImposto.TopF = labelDescontoImposto.TopF - 14;
                xrDescontoImposto.TopF = xrDescontoImposto.TopF - 14;
                labelCessaoDireito.TopF = labelCessaoDireito.TopF - 14;
                xrCessaoDireito.TopF = xrCessaoDireito.TopF - 14;
                labelTotalParcelas.TopF = labelTotalParcelas.TopF - 14;
                xrTotalParcelas.TopF = xrTotalParcelas.TopF - 14;
                xrLine3.TopF = xrLine3.TopF - 14;
                xrLine4.TopF = xrLine4.TopF - 14;
                Detalhes.HeightF = Detalhes.HeightF - 14;
            }

            // DescontoCustaStatus decides the visibility of the labelDescontoCustas and
            // xrDescontoCustas pair.
            if (valoresParcela.DescontoCustaStatus == 0)
            {
                labelDescontoCustas.Visible = false;
                xrDescontoCustas.Visible = false;
                labelDescontoImposto.TopF = labelDescontoImposto.TopF - 14;
                xrDescontoImposto.TopF = xrDescontoImposto.TopF - 14;
                labelCessaoDireito.TopF = labelCessaoDireito.TopF - 14;
                xrCessaoDireito.TopF = xrCessaoDireito.TopF - 14;
                labelTotalParcelas.TopF = labelTotalParcelas.TopF - 14;
                xrTotalParcelas.TopF = xrTotalParcelas.TopF - 14;
                xrLine3.TopF = xrLine3.TopF - 14;
                xrLine4.TopF = xrLine4.TopF - 14;
                Detalhes.HeightF = Detalhes.HeightF - 14;
            }

            // This block moves the cession row, the total rows, xrLine3 and xrLine4, and shrinks
            // the band.
            if (valoresParcela.DescontoImpostoStatus == 0)
            {
                // Only the DescontoImposto pair is hidden. DescontoCustas, before it, keeps
                // whatever offset the earlier blocks gave it.
                labelDescontoImposto.Visible = false;
                xrDescontoImposto.Visible = false;
                labelCessaoDireito.TopF = labelCessaoDireito.TopF - 14;
                xrCessaoDireito.TopF = xrCessaoDireito.TopF - 14;
                labelTotalParcelas.TopF = labelTotalParcelas.TopF - 14;
                xrTotalParcelas.TopF = xrTotalParcelas.TopF - 14;
                xrLine3.TopF = xrLine3.TopF - 14;
                xrLine4.TopF = xrLine4.TopF - 14;
                Detalhes.HeightF = Detalhes.HeightF - 14;
            }

            // Unlike the other checks, this one reads the _cessaoDireito member of the model
            // rather than a member ending in Status, but the rule is the same: zero hides the row.
            if (valoresParcela._cessaoDireito == 0)
            {
                // No block hides labelTotalParcelas or xrTotalParcelas; they are only moved.
                labelCessaoDireito.Visible = false;
                xrCessaoDireito.Visible = false;
                // Only the total rows and their lines sit below the cession row. If every component is hidden,
                // labelTotalParcelas ends up 11 × 14 = 154 units higher than its designed
                // position.
                labelTotalParcelas.TopF = labelTotalParcelas.TopF - 14;
                xrTotalParcelas.TopF = xrTotalParcelas.TopF - 14;
                // After this final block, xrLine3 and xrLine4 have risen by the same amount as the
                // total pair, 14 units per hidden row.
                xrLine3.TopF = xrLine3.TopF - 14;
                xrLine4.TopF = xrLine4.TopF - 14;
                // When every status is nonzero, none of the blocks runs, and no control position
                // or band height is touched.
                Detalhes.HeightF = Detalhes.HeightF - 14;
            }
        }
    }
}
