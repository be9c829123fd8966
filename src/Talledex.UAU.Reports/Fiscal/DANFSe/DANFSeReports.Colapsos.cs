/*
 * Collapses the tomador, destinatário and intermediário blocks of the detail band to a fixed
 * height when the model marks that party as absent, and pulls the controls below them upward.
 * CapturarLayoutOriginal snapshots each control's original Y and height once, and AplicarColapsos
 * always works from that snapshot, so a later run for another model does not add to earlier
 * shifts. The removed height is given back to the complementary-information block and its label,
 * and the band and outer border keep their original heights.
 */
using DevExpress.XtraReports.UI;
using Talledex.UAU.Reports.Core.BaseReports;
using Talledex.UAU.Reports.Fiscal.DANFSe.Models;
using System.Collections.Generic;

namespace Talledex.UAU.Reports.Fiscal.DANFSe
{
    public partial class DANFSeReports : UAUReportsObject
    {
        private void CapturarLayoutOriginal()
        {
            // The snapshot is taken only on the first call, so it must run before any control is
            // moved or resized.
            if (_yOriginal != null) return;
            _yOriginal = new Dictionary<XRControl, float>();
            _hOriginal = new Dictionary<XRControl, float>();
            foreach (XRControl c in Detalhes.Controls)
            {
                _yOriginal[c] = c.LocationFloat.Y;
                _hOriginal[c] = c.HeightF;
            }
            _bandHeightOriginal = Detalhes.HeightF;
            var borda = AcharControle("xrlBordaExterna");
            // Without an outer border, the band height is used as its height.
            _bordaHeightOriginal = (borda != null) ? borda.HeightF : _bandHeightOriginal;
        }

        /// <summary>
        /// Searches only the detail band's direct children by Name and returns null when none
        /// matches.
        /// </summary>
        private XRControl AcharControle(string nome)
        {
            foreach (XRControl c in Detalhes.Controls)
                if (c.Name == nome) return c;
            return null;
        }

        private void AplicarColapsos(DANFSeModelReport m)
        {
            CapturarLayoutOriginal();

            float alturaColapsada = 25.590551f;

            string[] nomesCaixas = { "xrlBlocoTomador", "xrlBlocoDestinatario", "xrlBlocoIntermediario" };
            // The destinatário block also collapses when it is the same as the tomador.
            var colapsar = new Dictionary<string, bool>
            {
                ["xrlBlocoTomador"] = !m.TomadorIdentificado,
                ["xrlBlocoDestinatario"] = !m.DestinatarioIdentificado || m.DestinatarioIgualTomador,
                ["xrlBlocoIntermediario"] = !m.IntermediarioIdentificado
            };

            var caixas = new List<float[]>();
            float totalDelta = 0f;
            foreach (string nome in nomesCaixas)
            {
                if (!colapsar[nome]) continue;
                var c = AcharControle(nome);
                if (c == null || !_yOriginal.ContainsKey(c)) continue;
                float yFim = _yOriginal[c] + _hOriginal[c];
                // Clamped at zero so that a block already shorter than the collapsed height pushes
                // nothing downward.
                float delta = _hOriginal[c] - alturaColapsada;
                if (delta < 0) delta = 0;
                caixas.Add(new float[] { yFim, delta });
                totalDelta += delta;
            }

            // Controls at or below the canhoto stay in place; without a canhoto, float.MaxValue
            // lets every control move.
            float y0Canhoto = AcharControle("xrlBlocoCanhoto") is XRControl cc && _yOriginal.ContainsKey(cc)
                ? _yOriginal[cc] : float.MaxValue;

            foreach (XRControl c in Detalhes.Controls)
            {
                if (c.Name == "xrlBordaExterna" || !_yOriginal.ContainsKey(c)) continue;
                float y = _yOriginal[c];
                if (y >= y0Canhoto - 1f) continue;
                float shift = 0;
                foreach (var box in caixas)
                    if (box[0] <= y + 0.5f) shift += box[1];
                var p = c.LocationFloat;
                c.LocationFloat = new DevExpress.Utils.PointFloat(p.X, y - shift);
            }

            foreach (string nome in nomesCaixas)
            {
                var c = AcharControle(nome);
                if (c == null) continue;
                if (colapsar[nome]) c.HeightF = alturaColapsada;
                else if (_hOriginal.ContainsKey(c)) c.HeightF = _hOriginal[c];
            }
            if (colapsar["xrlBlocoTomador"] && lblTomadorMsg != null)
                lblTomadorMsg.HeightF = alturaColapsada;
            if (colapsar["xrlBlocoDestinatario"] && lblDestinatarioMsg != null)
                lblDestinatarioMsg.HeightF = alturaColapsada;
            if (colapsar["xrlBlocoIntermediario"] && lblIntermediarioMsg != null)
                lblIntermediarioMsg.HeightF = alturaColapsada;

            var infoComp = AcharControle("xrlBlocoInfoComp");
            if (infoComp != null && _hOriginal.ContainsKey(infoComp))
                infoComp.HeightF = _hOriginal[infoComp] + totalDelta;

            var txtInfo = AcharControle("lblInformacoesComplementares");
            if (txtInfo != null && _hOriginal.ContainsKey(txtInfo))
                txtInfo.HeightF = _hOriginal[txtInfo] + totalDelta;

            var borda = AcharControle("xrlBordaExterna");
            if (borda != null) borda.HeightF = _bordaHeightOriginal;

            // The band is reset to its snapshot height and never shrunk.
            Detalhes.HeightF = _bandHeightOriginal;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
