/*
 * Keys attachments under "VENDACARTEIRA", with the Id_vc value as the general, file and occurrence
 * key, Empresa_vc as the company key and an empty obra.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Vendas
{
    public class VendaCarteiraAnexos : BaseAnexos
    {
        public override string GeralConstante => "VENDACARTEIRA";
        public override string GeralChave => GetValorColuna("Id_vc");
        public override string ArquivoConstante => this.GeralConstante;
        public override string ArquivoChave => this.GeralChave;
        public override string OcorreciaConstante => this.GeralConstante;
        public override string OcorreciaChave => this.GeralChave;
        public override string OcorreciaObra => string.Empty;
        /// <summary>
        /// The company is read only here and is not part of the general key.
        /// </summary>
        public override string ChaveEmpresa => GetValorColuna("Empresa_vc");
        public override string[] NomesColunasDados => new string[] {
			"Id_vc",
            "Empresa_vc"
        };
    }
}
