/*
 * Builds attachment keys from a row with NumCot_Sml and Empresa_Sml columns, where both the
 * general key and the file key are company-quotation and the occurrence values are empty.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Almox
{
    public class CotacaoPainelAprovacaoAnexos : BaseAnexos
    {
        public override string GeralConstante
        {
            get { return "COTACAO-" + GetValorColuna("NumCot_Sml"); }
        }
        public override string GeralChave
        {
            // For example, Empresa_Sml 3 and NumCot_Sml 9 give "3-9" for GeralChave and
            // ArquivoChave, GeralConstante "COTACAO-9" and Empresa 3.
            get { return GetValorColuna("Empresa_Sml") + "-" + GetValorColuna("NumCot_Sml"); }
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
            get { return GetValorColuna("Empresa_Sml"); }
        }

        public override string[] NomesColunasDados
        {
            // Only these two columns are read; unlike SimulacaoAnexos, this class needs no
            // Numero_Sml column.
            get { return new[] { "NumCot_Sml", "Empresa_Sml" }; }
        }
    }
}
