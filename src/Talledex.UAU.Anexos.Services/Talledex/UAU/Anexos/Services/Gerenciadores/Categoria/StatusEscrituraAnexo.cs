/*
 * Builds keys for a row identified by Codigo: the constant CodGer and the key "43-" plus the code
 * fill the general, file and occurrence slots, and EmpresaChave supplies the company number.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Categoria
{
    public class StatusEscrituraAnexo : BaseAnexos
    {
        public override string GeralConstante
        {
            get { return "CodGer"; }
        }
        public override string GeralChave
        {
            // For example, Codigo 5 gives "43-5", the same string that DistratoAnexo builds for
            // that code.
            get { return 43 + "-" + GetValorColuna("Codigo"); }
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
            // Both listed columns are read.
            get { return new[] { "Codigo", "EmpresaChave" }; }
        }
    }
}
