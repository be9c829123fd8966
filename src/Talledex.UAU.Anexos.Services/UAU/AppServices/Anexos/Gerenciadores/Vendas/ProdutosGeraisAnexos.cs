/*
 * Keys product and service attachments under "ProdServ", with the NumProd_psc value as the
 * general, file and occurrence key, and an empty obra and company.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace UAU.AppServices.Anexos.Gerenciadores.Vendas
{
    public class ProdutosGeraisAnexos : BaseAnexos
    {
        public override string GeralConstante => "ProdServ";

        public override string GeralChave => GetValorColuna("NumProd_psc");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => this.GeralConstante;

        public override string OcorreciaChave => this.GeralChave;

        public override string OcorreciaObra => string.Empty;
        public override string ChaveEmpresa => string.Empty;

        /// <summary>
        /// The list holds 21 columns, but the keys read only NumProd_psc, which comes first.
        /// </summary>
        public override string[] NomesColunasDados => new string[] {
			"NumProd_psc",
			"Descricao_psc",
			"Unidade_psc",
			"Status_psc",
			"UsrCad_psc",
			"TemComent_psc",
			"Anexos_psc",
			"NCM_psc",
			"Descr_ncm",
			"Obs_psc",
			"AtInat_psc",
			"TipoUnidade_psc",
            "NumApi_psc",
            "Descr_api",
            "Atividade_psc",
            "CEST_psc",
            "CodigoCsrf_csf",
            "Descr_csf",
            "Num_toinf",
            "Descr_toinf",
            "ContratoFinanciamento_psc"
        };
    }
}
