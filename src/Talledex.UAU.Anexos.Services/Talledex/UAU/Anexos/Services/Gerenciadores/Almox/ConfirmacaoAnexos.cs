/*
 * Builds attachment keys from a row whose quotation columns end in _Smlc. The general key joins
 * the number and the quotation, the file key joins the company and the quotation, and the three
 * occurrence values are empty.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Almox
{
    public class ConfirmacaoAnexos : BaseAnexos
    {
        public override string GeralConstante
        {
            get { return "COTACAO-" + GetValorColuna("NumCot_Smlc"); }
        }
        public override string GeralChave
        {
            // For example, Numero_Smlc 5, NumCot_Smlc 12 and Empresa_smlc 1 give GeralConstante
            // "COTACAO-12", GeralChave "5-12", ArquivoChave "1-12" and Empresa 1.
            get { return GetValorColuna("Numero_Smlc") + "-" + GetValorColuna("NumCot_Smlc"); }
        }
        public override string ArquivoConstante
        {
            get { return "COTACAO"; }
        }
        public override string ArquivoChave
        {
            get { return GetValorColuna("Empresa_smlc") + "-" + GetValorColuna("NumCot_Smlc"); }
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
            get { return GetValorColuna("Empresa_smlc"); }
        }

        public override string[] NomesColunasDados
        {
            // Names exactly the three columns the getters read, and the company column keeps the
            // spelling Empresa_smlc with a lower-case suffix in both places.
            get { return new[] { "Numero_Smlc", "NumCot_Smlc", "Empresa_smlc" }; }
        }
    }
}
