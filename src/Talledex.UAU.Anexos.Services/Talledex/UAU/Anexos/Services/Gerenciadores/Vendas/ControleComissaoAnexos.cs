/*
 * Keys commission-control attachments under "CTRLCOMISSAO". Obra, sale, commission and person
 * values joined by hyphens form the general, file and occurrence keys, and Empresa_ctrc is the
 * company key.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Vendas
{
    public class ControleComissaoAnexos : BaseAnexos
    {
        public override string GeralConstante => "CTRLCOMISSAO";

        /// <summary>
        /// Example: obra OB1, sale 10, commission 3 and person 55 give "OB1-10-3-55". The company
        /// is read only for ChaveEmpresa.
        /// </summary>
        public override string GeralChave => GetValorColuna("Obra_ctrc") + "-" + GetValorColuna("NumVend_ctrc") + "-" + GetValorColuna("NumComissao_ctrc") + "-" + GetValorColuna("CodPes_ctrc");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => this.GeralConstante;

        public override string OcorreciaChave => this.GeralChave;

        public override string OcorreciaObra => string.Empty;
        public override string ChaveEmpresa => GetValorColuna("Empresa_ctrc");

        public override string[] NomesColunasDados => new string[] {
            "Obra_ctrc",
            "NumVend_ctrc",
            "NumComissao_ctrc",
            "CodPes_ctrc",
            "Empresa_ctrc"
        };
    }
}
