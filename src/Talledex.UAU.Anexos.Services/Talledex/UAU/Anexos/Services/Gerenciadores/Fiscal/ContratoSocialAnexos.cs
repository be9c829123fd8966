/*
 * Keys a company's social-contract attachments under "CONTRATOSOCIAL", using the Empresa_cs value
 * as both the general and the file key, with empty occurrence values.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Fiscal
{
    public class ContratoSocialAnexos : BaseAnexos
    {
        public override string GeralConstante => "CONTRATOSOCIAL";

        public override string GeralChave => GetValorColuna("Empresa_cs");

        public override string ArquivoConstante => GeralConstante;

        public override string ArquivoChave => GeralChave;

        public override string OcorreciaConstante => string.Empty;

        public override string OcorreciaChave => string.Empty;

        public override string OcorreciaObra => string.Empty;

        /// <summary>
        /// Fixed at "0" for every record. The record's own company code is carried in GeralChave
        /// instead.
        /// </summary>
        public override string ChaveEmpresa => "0";

        public override string[] NomesColunasDados => new string[] { "Empresa_cs"
        };
    }
}
