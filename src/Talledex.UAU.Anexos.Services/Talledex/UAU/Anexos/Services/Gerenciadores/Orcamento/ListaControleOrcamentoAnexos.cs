/*
 * Supplies attachment keys under "ITENSCONTROLEORCAMENTO", with the Num_icfo value reused as the
 * general, file and occurrence key, and an empty obra and company.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Orcamento
{
    public class ListaControleOrcamentoAnexos : BaseAnexos
    {
        public override string GeralConstante => "ITENSCONTROLEORCAMENTO";

        public override string GeralChave => GetValorColuna("Num_icfo");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => this.GeralConstante;

        public override string OcorreciaChave => this.GeralChave;

        public override string OcorreciaObra => string.Empty;
        /// <summary>
        /// The company key is always empty, so Num_icfo is the only column these keys read.
        /// </summary>
        public override string ChaveEmpresa => string.Empty;

        public override string[] NomesColunasDados => new string[] {
            "Num_icfo"
        };
    }
}
