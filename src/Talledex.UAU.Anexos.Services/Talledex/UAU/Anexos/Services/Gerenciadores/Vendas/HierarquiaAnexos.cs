/*
 * Keys hierarchy attachments under the constant "ESTRUTURACOMISS", with the Cod_hrq value as the
 * general, file and occurrence key, and an empty obra and company.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Vendas
{
    public class HierarquiaAnexos : BaseAnexos
    {
        public override string GeralConstante => "ESTRUTURACOMISS";

        public override string GeralChave => GetValorColuna("Cod_hrq");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => this.GeralConstante;

        public override string OcorreciaChave => this.GeralChave;

        public override string OcorreciaObra => string.Empty;
        /// <summary>
        /// The company key is always empty, so Cod_hrq is the only column these keys read.
        /// </summary>
        public override string ChaveEmpresa => string.Empty;

        public override string[] NomesColunasDados => new string[] {
            "Cod_hrq"
        };
    }
}
