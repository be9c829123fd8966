/*
 * Supplies attachment keys under "PENDENCIAFINANCEIRAHCM", with the Num_pfh value as the general,
 * file and occurrence key, and an empty obra and company.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Financ
{
    public class PendenciaFinanceiraHcmAnexos : BaseAnexos
    {
        public override string GeralConstante => "PENDENCIAFINANCEIRAHCM";

        public override string GeralChave => GetValorColuna("Num_pfh");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => this.GeralConstante;

        public override string OcorreciaChave => this.GeralChave;

        public override string OcorreciaObra => string.Empty;
        /// <summary>
        /// The company key is always empty, so Num_pfh is the only column these keys read.
        /// </summary>
        public override string ChaveEmpresa => string.Empty;

        public override string[] NomesColunasDados => new string[] {
            "Num_pfh"
        };
    }
}
