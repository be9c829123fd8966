/*
 * Keys measurement attachments under "MEDICAO:". The general and file key joins company, processed
 * contract and measurement code with hyphens, the occurrence values are empty, and Empresa_med is
 * the company key.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Obras
{
    public class MedicaoAnexos : BaseAnexos
    {
        /// <summary>
        /// The trailing colon is part of the constant and is returned for both the general and file
        /// constants.
        /// </summary>
        public override string GeralConstante => "MEDICAO:";

        public override string GeralChave
        {
            get
            {
                // The contract value passes through SeparaCodigo with an empty second argument
                // before joining. Company and code are used as read, so the key looks like
                // "company-contract-code".
                return GetValorColuna("Empresa_med") + "-" + UAU.Comp.MetodosGerais.SeparaCodigo(GetValorColuna("Contrato_med"), "") + "-" + GetValorColuna("Cod_med");
            }
        }
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => string.Empty;

        public override string OcorreciaChave => string.Empty;

        public override string OcorreciaObra => string.Empty;

        public override string ChaveEmpresa => GetValorColuna("Empresa_med");
        public override string[] NomesColunasDados => new string[] {
            "Empresa_med",
			"Contrato_med",
            "Cod_med"
        };
    }
}
