/*
 * Builds attachment keys from a row with _Simc columns, where the general key has three parts, the
 * file key has two and the occurrence values are empty.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Almox
{
    public class FechamentoAnexos : BaseAnexos
    {
        public override string GeralConstante
        {
            get { return "COTACAO-" + GetValorColuna("Cotacao_simc"); }
        }
        public override string GeralChave
        {
            // For example, Obra_Simc "A1", Cotacao_simc 40 and NumSimu_Simc 2 give "A1-40-2", and
            // with Empresa_Simc 1 the file key is "1-40".
            get { return GetValorColuna("Obra_Simc") + "-" + GetValorColuna("Cotacao_simc") + "-" + GetValorColuna("NumSimu_Simc"); }
        }
        public override string ArquivoConstante
        {
            get { return "COTACAO"; }
        }
        public override string ArquivoChave
        {
            get { return GetValorColuna("Empresa_Simc") + "-" + GetValorColuna("Cotacao_simc"); }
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
            get { return GetValorColuna("Empresa_Simc"); }
        }

        public override string[] NomesColunasDados
        {
            // Lists all four columns the getters read, and Cotacao_simc is the only one with a
            // lower-case suffix, which the row key must match.
            get { return new[] { "Obra_Simc", "Cotacao_simc", "Empresa_Simc", "NumSimu_Simc" }; }
        }
    }
}
