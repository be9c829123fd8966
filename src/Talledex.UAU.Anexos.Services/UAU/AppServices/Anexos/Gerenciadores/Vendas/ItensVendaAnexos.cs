/*
 * Keys sale-item attachments under "PersonProduto". The general, file and occurrence key joins the
 * personalization code and product with a hyphen, and Empresa_itv is the company key.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace UAU.AppServices.Anexos.Gerenciadores.Vendas
{
    public class ItensVendaAnexos : BaseAnexos
    {
        public override string GeralConstante => "PersonProduto";

        /// <summary>
        /// The personalization code comes first, so person 5 and product 120 give "5-120", the
        /// reverse of the list order.
        /// </summary>
        public override string GeralChave => GetValorColuna("CodPerson_Itv") + "-" + GetValorColuna("Produto_Itv");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => this.GeralConstante;

        public override string OcorreciaChave => this.GeralChave;

        public override string OcorreciaObra => string.Empty;

        /// <summary>
        /// This column ends in lowercase "_itv", unlike the "_Itv" key columns, and is matched as
        /// written.
        /// </summary>
        public override string ChaveEmpresa => GetValorColuna("Empresa_itv");

        /// <summary>
        /// 23 columns, including all three the keys read.
        /// </summary>
        public override string[] NomesColunasDados => new string[] {
			"Produto_Itv",
			"Descricao_psc",
			"CodPerson_Itv",
			"Identificador_unid",
			"PrecoProc_Itv",
			"Qtde_Itv",
			"Vendido_unid",
			"Descr_status",
			"UnidadeVendidaDacao_unid",
			"numcategstatus_unid",
			"Desc_csup",
			"PorcentComissao_itv",
			"Contrato_Itv",
			"Cliente_Ven",
			"Nome_Pes",
			"ValorTot_Ven",
			"Data_Ven",
            "Obra_itv",
            "NumVend_itv",
            "anexos_unid",
            "Empresa_itv",
            "DataEntregaChaves_unid",
            "UnicoItemDimob_itv"
    };
    }
}
