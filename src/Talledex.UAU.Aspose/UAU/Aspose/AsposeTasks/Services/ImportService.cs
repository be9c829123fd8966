/*
 * Opens an MS Project file by path through the Aspose.Tasks Project constructor and returns it.
 * Any error while opening is rethrown unchanged, so the method never returns null.
 */
using System;

namespace UAU.Aspose.AsposeTasks.Services
{
    public class ImportService : AsposeTask
    {
        internal global::Aspose.Tasks.Project ImportarArquivoMSProject(string caminhoArquivo)
        {
            global::Aspose.Tasks.Project projeto = new global::Aspose.Tasks.Project();
            try
            {
                projeto = new global::Aspose.Tasks.Project(caminhoArquivo);
                return projeto;
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
