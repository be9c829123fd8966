/*
 * Supplies attachment keys for a CaixaObra record: the constant "CAIXAOBRA" with the Num_cx value
 * as key, reused as the file and occurrence keys, with Empresa_cx as company key and an empty obra
 * value.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Financ
{
    public class CaixaObraAnexos : BaseAnexos
    {
        public override string GeralConstante => "CAIXAOBRA";

        public override string GeralChave => GetValorColuna("CaixaObra.Num_cx");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => this.GeralConstante;

        public override string OcorreciaChave => this.GeralChave;

        public override string OcorreciaObra => string.Empty;
        public override string ChaveEmpresa => GetValorColuna("CaixaObra.Empresa_cx");

        /// <summary>
        /// Both columns read above are listed here, with the CaixaObra table prefix used in the
        /// GetValorColuna calls.
        /// </summary>
        public override string[] NomesColunasDados => new string[] {
			"CaixaObra.Num_cx",
            "CaixaObra.Empresa_cx",
        };
    }
}
