/*
 * Keys contract follow-up attachments under the mixed-case constant "Contrato-Acompanhamento".
 * Contract and follow-up code form the general and file key, the occurrence values are empty, and
 * Empresa_aec is the company key.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Obras
{
    public class ContratoAcompanhamentoAnexos : BaseAnexos
    {
        public override string GeralConstante => "Contrato-Acompanhamento";

        /// <summary>
        /// Example: contract 40 and code 3 give "40-3".
        /// </summary>
        public override string GeralChave => GetValorColuna("Contrato_aec") + "-" + GetValorColuna("Cod_aec");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => string.Empty;

        public override string OcorreciaChave => string.Empty;

        public override string OcorreciaObra => string.Empty;
        public override string ChaveEmpresa => GetValorColuna("Empresa_aec");

        public override string[] NomesColunasDados => new string[] { "Contrato_aec", "Cod_aec", "Empresa_aec"
        };
    }
}
