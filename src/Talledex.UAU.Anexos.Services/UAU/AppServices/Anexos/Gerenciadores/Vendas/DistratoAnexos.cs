/*
 * Keys sale-cancellation attachments under "VENDADISTRATO2". Obra, sale, history and cancellation
 * numbers joined by hyphens serve as the general, file and occurrence keys, and Empresa_vdd is the
 * company key.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace UAU.AppServices.Anexos.Gerenciadores.Vendas
{
    public class DistratoAnexos : BaseAnexos
    {
        public override string GeralConstante => "VENDADISTRATO2";

        /// <summary>
        /// Example: obra OB1, sale 10, history 2 and cancellation 1 give "OB1-10-2-1". The company
        /// is not part of this key.
        /// </summary>
        public override string GeralChave => GetValorColuna("Obra_vdd") + "-" + GetValorColuna("NumVend_vdd") + "-" + GetValorColuna("NumVhist_vdd") + "-" + GetValorColuna("Num_vdd");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => this.GeralConstante;

        public override string OcorreciaChave => this.GeralChave;

        public override string OcorreciaObra => string.Empty;

        public override string ChaveEmpresa => GetValorColuna("Empresa_vdd");

        /// <summary>
        /// The list holds 22 columns, many more than the five the keys read. All five of those
        /// appear here, with Empresa_vdd first.
        /// </summary>
        public override string[] NomesColunasDados => new string[] {
            "Empresa_vdd",
            "Obra_vdd",
            "NumVend_vdd",
            "NumVhist_vdd",
            "Num_vdd",
            "TipoAditivo_vdd",
            "StatusAprov_vdd",
            "DataAprov_vdd",
            "UsrAprov_vdd",
            "PorcMinRec_vdd",
            "NumParcDev_vdd",
            "ValTotDistrato_vdd",
            "EmpresaProc_vdd",
            "ObraProc_vdd",
            "NumProc_vdd",
            "DataCad_vdd",
            "UsrCad_vdd",
            "Anexos_vdd",
            "CategDistrato_vdd",
            "TipoDistrato_vdd",
            "FrequenciaDia_vdd",
            "DataVenc_vdd"
        };
    }
}
