/*
 * Edits VB6 project files once per run, either removing each component's listed lines (reduced
 * mode) or inserting them after a reference line (full mode), depending on SISTEMA_AbrirVB6Como.
 * ExecutarAjustes selects the components by type and builds one instance per component in ID
 * order. The constructor does the work, reading each file with LerArquivo and rewriting it with
 * GravarArquivo.
 */
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace VelraVio.Controller
{
    public class ProjetosReduzidos
    {
        /// <summary>
        /// This is set only after every component has been processed, so an exception midway leaves
        /// it false and the next call redoes the whole pass.
        /// </summary>
        public static bool JaRealizouAjustes { get; set; }

        public static void ExecutarAjustes(List<ComponenteControl> itens)
        {
            if (JaRealizouAjustes)
                return;

            foreach (ComponenteControl item in itens.Where(x => x.Tipo != TipoComponente.Nenhum && x.Tipo != TipoComponente.Modulo && x.Tipo != TipoComponente.BAT).OrderBy(x => x.ID).ToList())
                new ProjetosReduzidos(item);

            JaRealizouAjustes = true;
        }

        private ProjetosReduzidos(ComponenteControl componente)
        {
            // A component with no origin data, no reference line or an empty list is left
            // untouched.
            if (componente.OrigemJson == null || string.IsNullOrEmpty(componente.OrigemJson.LinhaReferencia) || componente.OrigemJson.Reduzido == null || componente.OrigemJson.Reduzido.Length == 0)
                return;

            if (CompiladorHelpers.SISTEMA_AbrirVB6Como == TipoAberturaVB6.Reduzido)
                AjustarReduzido(componente);
            else
                AjustarCompleto(componente);
        }

        private void AjustarCompleto(ComponenteControl componente)
        {
            List<string> dados = LerArquivo(componente.PathProjeto);

            if (dados.Count == 0)
                return;

            int posRef = CompiladorHelpers.PosicaoLinha(dados, componente.OrigemJson.LinhaReferencia);

            if (posRef == -1)
                return;

            string[] reducoes = componente.OrigemJson.Reduzido;

            // Walks the list backwards and always inserts directly after the reference line, so
            // the lines end up in list order. For [A, B], B goes in first and then A lands above
            // it, giving ref, A, B. Lines already present anywhere in the file are skipped.
            for (int i = reducoes.Length - 1; i >= 0; i--)
            {
                if (CompiladorHelpers.PosicaoLinha(dados, reducoes[i]) == -1)
                    dados.Insert(posRef + 1, reducoes[i]);
            }

            GravarArquivo(dados, componente.PathProjeto);
        }

        private void AjustarReduzido(ComponenteControl componente)
        {
            List<string> dados = LerArquivo(componente.PathProjeto);

            if (dados.Count == 0)
                return;

            string[] reducoes = componente.OrigemJson.Reduzido;

            for (int i = 0; i < reducoes.Length; i++)
            {
                int pos = CompiladorHelpers.PosicaoLinha(dados, reducoes[i]);

                // Removes only the one position PosicaoLinha returns for each list entry.
                if (pos > -1)
                    dados.RemoveAt(pos);
            }

            GravarArquivo(dados, componente.PathProjeto);
        }

        private List<string> LerArquivo(string local)
        {
            FileInfo arq = new FileInfo(local);

            if (!arq.Exists)
                return new List<string>();

            // Clears attributes such as read-only so that GravarArquivo can later delete and
            // rewrite the file.
            arq.Attributes = FileAttributes.Normal;
            arq.Refresh();

            return File.ReadAllLines(arq.FullName, CompiladorHelpers.SISTEMA_EncoderArquivos).ToList();
        }

        private void GravarArquivo(List<string> dados, string local)
        {
            FileInfo arq = new FileInfo(local);

            if (arq.Exists)
                arq.Delete();

            File.WriteAllLines(arq.FullName, dados.ToArray(), CompiladorHelpers.SISTEMA_EncoderArquivos);
        }
    }
}
