/*
 * Supplies attachment keys under "PENDENCIAFINANCEIRAHCMRATEIO", with the Num_pfhr value as the
 * general, file and occurrence key, and an empty obra and company.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Financ
{
    public class PendenciaFinanceiraHcmRateioAnexos : BaseAnexos
    {
        public override string GeralConstante => "PENDENCIAFINANCEIRAHCMRATEIO";

        public override string GeralChave => GetValorColuna("Num_pfhr");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => this.GeralConstante;

        public override string OcorreciaChave => this.GeralChave;

        public override string OcorreciaObra => string.Empty;
        /// <summary>
        /// The company key is always empty, so Num_pfhr is the only column these keys read.
        /// </summary>
        public override string ChaveEmpresa => string.Empty;

        public override string[] NomesColunasDados => new string[] {
            "Num_pfhr"
        };
    }
}
