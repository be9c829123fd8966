/*
 * Builds keys from a row's Num_Ven and Obra_Ven columns and uses them, with the constant VENDAS,
 * as both the general key and the file key, while the occurrence values and the company value are
 * empty.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Crm
{
    public class VendasAnexos : BaseAnexos
    {
        public override string GeralConstante
        {
            get { return "VENDAS"; }
        }
        public override string GeralChave
        {
            // For example, Num_Ven 100 and Obra_Ven "A1" give "100-A1".
            get { return GetValorColuna("Num_Ven") + "-" + GetValorColuna("Obra_Ven"); }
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
            get { return new[] { "Num_Ven", "Obra_Ven" }; }
        }
    }
}
