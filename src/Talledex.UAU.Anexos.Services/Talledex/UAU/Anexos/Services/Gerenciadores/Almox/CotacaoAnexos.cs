/*
 * Builds attachment keys from a row with Cotação and Empresa columns, where the file key reuses
 * the general key and the occurrence values are empty.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Almox
{
    public class CotacaoAnexos : BaseAnexos
    {
        public override string GeralConstante
        {
            get { return "COTACAO-" + GetValorColuna("Cotação"); }
        }
        public override string GeralChave
        {
            // For example, Empresa 2 and Cotação 40 give "2-40" for both GeralChave and
            // ArquivoChave, GeralConstante "COTACAO-40" and Empresa 2.
            get { return GetValorColuna("Empresa") + "-" + GetValorColuna("Cotação"); }
        }
        public override string ArquivoConstante
        {
            get { return "COTACAO"; }
        }
        public override string ArquivoChave
        {
            get { return GeralChave; }
        }
        public override string OcorreciaConstante
        {
            get { return string.Empty; }
        }
        public override string OcorreciaChave
        {
            get { return string.Empty; }
        }
        public override string OcorreciaObra
        {
            get { return string.Empty; }
        }
        public override string ChaveEmpresa
        {
            get { return GetValorColuna("Empresa"); }
        }

        public override string[] NomesColunasDados
        {
            // The getters read only these two columns, and the key Cotação keeps its accented
            // spelling, which the row must match.
            get { return new[] { "Cotação", "Empresa" }; }
        }
    }
}
