/*
 * Keys paid-bill attachments under the "PROCESSO" constant. The process number and obra, joined by
 * a hyphen, serve as the general, file and occurrence keys, and Empresa_pag is the company key.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Financ
{
    public class ContasPagasAnexos : BaseAnexos
    {
        public override string GeralConstante => "PROCESSO";

        /// <summary>
        /// The column names mix case (NumProc_Pag, obraProc_pag) and are passed exactly as written
        /// in NomesColunasDados.
        /// </summary>
        public override string GeralChave => GetValorColuna("NumProc_Pag") + "-" + GetValorColuna("obraProc_pag");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => this.GeralConstante;

        public override string OcorreciaChave => this.GeralChave;

        public override string OcorreciaObra => string.Empty;
        public override string ChaveEmpresa => GetValorColuna("Empresa_pag");

        public override string[] NomesColunasDados => new string[] {
			"NumProc_Pag",
			"obraProc_pag",
            "Empresa_pag",
        };
    }
}
