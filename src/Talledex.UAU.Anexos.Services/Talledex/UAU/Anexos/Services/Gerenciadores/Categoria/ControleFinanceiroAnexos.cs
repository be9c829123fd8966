/*
 * Builds keys for a row identified by Codigo: the constant CodGer and the key "7-" plus the code
 * fill the general, file and occurrence slots, and EmpresaChave supplies the company number.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Categoria
{
    public class ControleFinanceiroAnexos : BaseAnexos
    {
        public override string GeralConstante
        {
            get { return "CodGer"; }
        }
        public override string GeralChave
        {
            // The int 7 is joined as text, so Codigo 3 gives "7-3".
            get { return 7 + "-" + GetValorColuna("Codigo"); }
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
            get { return GetValorColuna("EmpresaChave"); }
        }

        public override string[] NomesColunasDados
        {
            // Both listed columns are read, and an EmpresaChave value that is not an integer
            // leaves Empresa at 0.
            get { return new[] { "Codigo", "EmpresaChave" }; }
        }
    }
}
