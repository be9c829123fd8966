/*
 * Builds a five-part key from a row's _Rec columns and uses it, with the constant PARCVENDA, as
 * both the general key and the file key, while the occurrence values and the company value are
 * empty.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Crm
{
    public class ContasRecebidaAnexos : BaseAnexos
    {
        public override string GeralConstante
        {
            get { return "PARCVENDA"; }
        }
        public override string GeralChave
        {
            // For example, NumVend_Rec 10, NumParc_Rec 1, Obra_Rec "A1", Tipo_Rec "P" and
            // NumParcGer_Rec 3 give "10-1-A1-P-3", the same string ContasReceberAnexos builds from
            // equal _Prc values.
            get { return GetValorColuna("NumVend_Rec") + "-" + GetValorColuna("NumParc_Rec") + "-" + GetValorColuna("Obra_Rec") + "-" + GetValorColuna("Tipo_Rec") + "-" + GetValorColuna("NumParcGer_Rec"); }
        }
        public override string ArquivoConstante
        {
            get { return GeralConstante; }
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
            // Empty, so Empresa stays 0.
            get { return string.Empty; }
        }

        public override string[] NomesColunasDados
        {
            // Lists the five columns in the order they are joined into the key.
            get { return new[] { "NumVend_Rec", "NumParc_Rec", "Obra_Rec", "Tipo_Rec", "NumParcGer_Rec" }; }
        }
    }
}
