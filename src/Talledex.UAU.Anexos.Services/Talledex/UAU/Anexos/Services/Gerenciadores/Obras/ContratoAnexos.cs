/*
 * Keys contract attachments under "CONTRATO" with the Cod_cont value as the general and file key,
 * empty occurrence values, and Empresa_cont as the company key.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Obras
{
    public class ContratoAnexos : BaseAnexos
    {
        public override string GeralConstante => "CONTRATO";

        public override string GeralChave => GetValorColuna("Cod_cont");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        /// <summary>
        /// The occurrence constant and key are both empty, unlike the many keys here that repeat
        /// the general key.
        /// </summary>
        public override string OcorreciaConstante => string.Empty;

        public override string OcorreciaChave => string.Empty;

        public override string OcorreciaObra => string.Empty;
        public override string ChaveEmpresa => GetValorColuna("Empresa_cont");

        public override string[] NomesColunasDados => new string[] { "Cod_cont", "Empresa_cont"
        };
    }
}
