/*
 * Builds keys for a holiday row identified by Num_Fer: the constant GEFER and the key "3-" plus
 * that number fill the general, file and occurrence slots.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Categoria
{
    public class FeriadoAnexo : BaseAnexos
    {
        public override string GeralConstante
        {
            get { return "GEFER"; }
        }
        public override string GeralChave
        {
            // For example, Num_Fer 8 gives "3-8"; PessoaAnexos uses the same prefix but pairs it
            // with CodGer.
            get { return 3 + "-" + GetValorColuna("Num_Fer"); }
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
            // Empty, so Empresa always stays 0 and the row needs no company column.
            get { return string.Empty; }
        }

        public override string[] NomesColunasDados
        {
            // The only column read.
            get { return new[] { "Num_Fer" }; }
        }
    }
}
