/*
 * Keys person attachments under "PESSOAS", with the cod_pes value as the general, file and
 * occurrence key, and an empty obra and company.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace UAU.AppServices.Anexos.Gerenciadores.Folha
{
    public class PessoasAnexos : BaseAnexos
    {
        public override string GeralConstante => "PESSOAS";

        /// <summary>
        /// The column name is all lowercase, cod_pes, and is written the same way in
        /// NomesColunasDados.
        /// </summary>
        public override string GeralChave => GetValorColuna("cod_pes");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => this.GeralConstante;

        public override string OcorreciaChave => this.GeralChave;

        public override string OcorreciaObra => string.Empty;
        public override string ChaveEmpresa => string.Empty;

        public override string[] NomesColunasDados => new string[] { "cod_pes"
        };
    }
}
