/*
 * Keys process attachments under "PROCESSO". Num_proc and Obra_proc, joined by a hyphen, make the
 * general, file and occurrence keys, and Empresa_proc supplies the company key.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Financ
{
    public class ProcessosAnexos : BaseAnexos
    {
        public override string GeralConstante => "PROCESSO";

        /// <summary>
        /// Example: process 12 in obra OB1 gives "12-OB1". The company is not part of this key.
        /// </summary>
        public override string GeralChave => GetValorColuna("Num_proc") + "-" + GetValorColuna("Obra_proc");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => this.GeralConstante;

        public override string OcorreciaChave => this.GeralChave;

        public override string OcorreciaObra => string.Empty;

        public override string ChaveEmpresa => GetValorColuna("Empresa_proc");
        public override string[] NomesColunasDados => new string[] {
            "Empresa_proc",
			"Num_proc",
            "Obra_proc",
        };
    }
}
