/*
 * Keys service-record attachments under "ATENDIMENTO", with the Num_atd value as the general, file
 * and occurrence key, and an empty obra and company.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace UAU.AppServices.Anexos.Gerenciadores.Crm
{
    public class AtendimentosAnexos : BaseAnexos
    {
        public override string GeralConstante => "ATENDIMENTO";
        public override string GeralChave => GetValorColuna("Num_atd");
        public override string ArquivoConstante => this.GeralConstante;
        public override string ArquivoChave => this.GeralChave;
        public override string OcorreciaConstante => this.GeralConstante;
        public override string OcorreciaChave => this.GeralChave;
        public override string OcorreciaObra => string.Empty;
        /// <summary>
        /// The company key is always empty, so Num_atd is the only column listed.
        /// </summary>
        public override string ChaveEmpresa => string.Empty;
        public override string[] NomesColunasDados => new string[] { "Num_atd"
        };
    }
}
