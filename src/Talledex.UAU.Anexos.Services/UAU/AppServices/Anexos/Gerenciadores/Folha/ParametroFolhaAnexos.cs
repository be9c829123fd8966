/*
 * Keys payroll-parameter attachments under "PARAMETROFOLHA", with the NumeroParamFolha value as
 * the general, file and occurrence key, and an empty obra and company.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace UAU.AppServices.Anexos.Gerenciadores.Folha
{
    public class ParametroFolhaAnexos : BaseAnexos
    {
        public override string GeralConstante => "PARAMETROFOLHA";

        public override string GeralChave => GetValorColuna("NumeroParamFolha");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => this.GeralConstante;

        public override string OcorreciaChave => this.GeralChave;

        public override string OcorreciaObra => string.Empty;
        /// <summary>
        /// The company key is always empty, so NumeroParamFolha is the only column listed.
        /// </summary>
        public override string ChaveEmpresa => string.Empty;

        public override string[] NomesColunasDados => new string[] { "NumeroParamFolha"
        };
    }
}
