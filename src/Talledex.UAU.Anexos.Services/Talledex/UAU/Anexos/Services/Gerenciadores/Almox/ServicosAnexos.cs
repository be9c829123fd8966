/*
 * Builds one three-part key from a row's _ServTemp columns and uses it, with the fixed constant
 * ITEMPEDIDOSERV, for the general, file and occurrence slots, while the work value stays empty.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Almox
{
    public class ServicosAnexos : BaseAnexos
    {
        public override string GeralConstante
        {
            get { return "ITEMPEDIDOSERV"; }
        }
        public override string GeralChave
        {
            // For example, Obra_ServTemp "A1", NumPedido_ServTemp 15 and Serv_ServTemp "S3" give
            // "A1-15-S3" for GeralChave, ArquivoChave and OcorreciaChave.
            get { return GetValorColuna("Obra_ServTemp") + "-" + GetValorColuna("NumPedido_ServTemp") + "-" + GetValorColuna("Serv_ServTemp"); }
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
            get { return GeralConstante; }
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
            get { return GetValorColuna("Empresa_ServTemp"); }
        }

        public override string[] NomesColunasDados
        {
            // Empresa_ServTemp is listed because ChaveEmpresa reads it for the company number, but
            // it goes into no key string.
            get { return new[] { "Obra_ServTemp", "NumPedido_ServTemp", "Serv_ServTemp", "Empresa_ServTemp" }; }
        }
    }
}
