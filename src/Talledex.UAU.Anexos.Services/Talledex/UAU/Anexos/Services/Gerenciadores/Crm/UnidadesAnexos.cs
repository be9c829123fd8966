/*
 * Builds keys from a row's NumPer_unid and Prod_unid columns and uses them, with the constant
 * PersonProduto, as both the general key and the file key, while the occurrence values and the
 * company value are empty.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Crm
{
    public class UnidadesAnexos : BaseAnexos
    {
        public override string GeralConstante
        {
            get { return "PersonProduto"; }
        }
        public override string GeralChave
        {
            // For example, NumPer_unid 4 and Prod_unid 12 give "4-12".
            get { return GetValorColuna("NumPer_unid") + "-" + GetValorColuna("Prod_unid"); }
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
            // Empty, so Empresa stays 0 and the row needs no company column.
            get { return string.Empty; }
        }
        public override string[] NomesColunasDados
        {
            // The only two columns read, in the order they are joined.
            get { return new[] { "NumPer_unid", "Prod_unid" }; }
        }
    }
}
