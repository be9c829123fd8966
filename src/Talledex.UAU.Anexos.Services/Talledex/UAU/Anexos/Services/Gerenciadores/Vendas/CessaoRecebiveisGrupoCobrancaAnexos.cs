/*
 * Supplies attachment keys under "CESSAORECEBIVEISGRUPOCOBRANCA", with the Id_crgc value as the
 * general, file and occurrence key, and an empty obra and company.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Vendas
{
    public class CessaoRecebiveisGrupoCobrancaAnexos : BaseAnexos
    {
        public override string GeralConstante => "CESSAORECEBIVEISGRUPOCOBRANCA";
        public override string GeralChave => GetValorColuna("Id_crgc");
        public override string ArquivoConstante => this.GeralConstante;
        public override string ArquivoChave => this.GeralChave;
        public override string OcorreciaConstante => this.GeralConstante;
        public override string OcorreciaChave => this.GeralChave;
        public override string OcorreciaObra => string.Empty;
        /// <summary>
        /// The company key is always empty, so Id_crgc is the only column listed.
        /// </summary>
        public override string ChaveEmpresa => string.Empty;
        public override string[] NomesColunasDados => new string[] { "Id_crgc"
        };
    }
}
