/*
 * Builds keys from a row with _Sml columns in the same way as ConfirmacaoAnexos, but it also fills
 * the occurrence slot with the constant SIMULACOES and the general key.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Almox
{
    public class SimulacaoAnexos : BaseAnexos
    {
        public override string GeralConstante
        {
            get { return "COTACAO-" + GetValorColuna("NumCot_Sml"); }
        }
        public override string GeralChave
        {
            // For example, Numero_Sml 5, NumCot_Sml 12 and Empresa_Sml 1 give GeralChave and
            // OcorreciaChave "5-12", ArquivoChave "1-12", GeralConstante "COTACAO-12" and Empresa
            // 1.
            get { return GetValorColuna("Numero_Sml") + "-" + GetValorColuna("NumCot_Sml"); }
        }
        public override string ArquivoConstante
        {
            get { return "COTACAO"; }
        }
        public override string ArquivoChave
        {
            get { return GetValorColuna("Empresa_Sml") + "-" + GetValorColuna("NumCot_Sml"); }
        }
        public override string OcorreciaConstante
        {
            get { return "SIMULACOES"; }
        }
        public override string OcorreciaChave
        {
            get { return GeralChave; }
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
            // Names exactly the three columns the getters read, so a row without Numero_Sml fails
            // in GeralChave.
            get { return new[] { "Numero_Sml", "NumCot_Sml", "Empresa_Sml" }; }
        }
    }
}
