/*
 * Keys tax-account attachments under "CONTATRIBUTO" with a hyphenated Tipo_ct and Num_ct key for
 * the general and file keys. The occurrence, obra and company values are empty.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Obras
{
    public class ContaTributoAnexos : BaseAnexos
    {
        public override string GeralConstante => "CONTATRIBUTO";

        /// <summary>
        /// Example: type 2 and number 15 give "2-15".
        /// </summary>
        public override string GeralChave => GetValorColuna("Tipo_ct") + "-" + GetValorColuna("Num_ct");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => string.Empty;

        public override string OcorreciaChave => string.Empty;

        public override string OcorreciaObra => string.Empty;
        public override string ChaveEmpresa => string.Empty;

        public override string[] NomesColunasDados => new string[] {
			"Tipo_ct",
			"Num_ct"
        };
    }
}
