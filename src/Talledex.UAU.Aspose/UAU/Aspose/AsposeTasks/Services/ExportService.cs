/*
 * Saves a project to disk in MPP format with view data included, creating the target folder when
 * it is missing. A null project or a blank path returns without writing anything. Inheriting
 * AsposeTask makes the license load when an instance is created.
 */
using Aspose.Tasks.Saving;
using System.IO;

namespace UAU.Aspose.AsposeTasks.Services
{
    public class ExportService : AsposeTask
    {
        internal void CriarArquivoMSProject(string caminhoArquivo, global::Aspose.Tasks.Project projeto)
        {
            if (projeto == null)
                return;
            if (string.IsNullOrWhiteSpace(caminhoArquivo))
                return;

            var diretorio = Path.GetDirectoryName(caminhoArquivo);

            // A bare file name has an empty directory part, so no folder is created and the path
            // is used as given.
            if (!string.IsNullOrEmpty(diretorio) && !Directory.Exists(diretorio))
            {
                Directory.CreateDirectory(diretorio);
            }

            MPPSaveOptions opt = new MPPSaveOptions(); 
            opt.WriteViewData = true;
            projeto.Save(caminhoArquivo,opt);
        }
    }
}
