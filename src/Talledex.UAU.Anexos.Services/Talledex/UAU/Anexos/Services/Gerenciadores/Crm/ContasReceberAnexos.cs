/*
 * Builds a five-part key from a row's _Prc columns and uses it, with the constant PARCVENDA, as
 * both the general key and the file key, while the occurrence values and the company value are
 * empty.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Crm
{
    public class ContasReceberAnexos : BaseAnexos
    {
        public override string GeralConstante
        {
            get { return "PARCVENDA"; }
        }
        public override string GeralChave
        {
            // For example, NumVend_prc 10, NumParc_Prc 1, Obra_Prc "A1", Tipo_Prc "P" and
            // NumParcGer_Prc 3 give "10-1-A1-P-3".
            get { return GetValorColuna("NumVend_prc") + "-" + GetValorColuna("NumParc_Prc") + "-" + GetValorColuna("Obra_Prc") + "-" + GetValorColuna("Tipo_Prc") + "-" + GetValorColuna("NumParcGer_Prc"); }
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
            // Empty, so ContruirValorChave leaves Empresa at 0 and reads no company column.
            get { return string.Empty; }
        }

        public override string[] NomesColunasDados
        {
            // Lists the five columns in the order they are joined, and NumVend_prc keeps its
            // lower-case suffix.
            get { return new[] { "NumVend_prc", "NumParc_Prc", "Obra_Prc", "Tipo_Prc", "NumParcGer_Prc" }; }
        }
    }
}
