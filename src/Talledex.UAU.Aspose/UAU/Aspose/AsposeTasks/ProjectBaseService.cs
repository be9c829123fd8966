/*
 * Helpers shared by the budget export and import: building Gantt table columns and task text-field
 * definitions for export, and reading a task's custom text value and predecessor list for import.
 * The class keeps no state, and each method works only on its arguments.
 */
using Aspose.Tasks;
using Aspose.Tasks.Visualization;
using System.Collections.Generic;
using System.Linq;

namespace UAU.Aspose.AsposeTasks
{
    internal class ProjectBaseService
    {
        public TableField CriarTableField(Field fieldProject, string titulo, int width, HorizontalStringAlignment alignData, HorizontalStringAlignment alignTitle)
        {
            return new TableField()
            {
                Field = fieldProject,
                Title = titulo,
                Width = width,
                AlignData = alignData,
                AlignTitle = alignTitle
            };
        }

        public ExtendedAttributeDefinition CriarExtendedAttributeDefinition(CustomFieldType tipo, ExtendedAttributeTask campo, string nome)
        {
            return ExtendedAttributeDefinition.CreateTaskDefinition(tipo, campo, nome);
        }

        /// <summary>
        /// Returns the text of the first extended attribute whose definition's FieldId equals the
        /// enum's numeric value written as a decimal string. A null task, no attributes or no match
        /// all give an empty string.
        /// </summary>
        public string ObterValorCampoPersonalizadoTask(Task tarefa, ExtendedAttributeTask nomeCampo)
        {
            if (tarefa == null)
                return string.Empty;

            string campoTask = ((int)nomeCampo).ToString();

            if (tarefa.ExtendedAttributes != null && tarefa.ExtendedAttributes.Count > 0)
            {
                foreach (ExtendedAttribute attrib in tarefa.ExtendedAttributes)
                {
                    if (attrib.AttributeDefinition != null && attrib.AttributeDefinition.FieldId == campoTask)
                        return attrib.TextValue;
                }
            }

            return string.Empty;
        }

        /// <summary>
        /// Builds an MS Project style predecessor list by scanning every link in the project for
        /// ones whose successor has this task's Id. Each entry is the predecessor Id, then a type
        /// suffix for any type except finish-to-start, then a signed whole-day lag. For example,
        /// predecessor 3 start-to-start with lag 960 gives "3SS+2", and a second plain link to task
        /// 5 makes "3SS+2;5".
        /// </summary>
        public string ObterPredecessorasDaTask(Task tarefa, Project projeto)
        {
            if (tarefa == null || projeto == null)
                return string.Empty;
            List<string> listaPredecessoras = new List<string>();

            int idTarefa = tarefa.Get<int>(Tsk.Id);

            foreach (TaskLink link in projeto.TaskLinks)
            {
                if (link.SuccTask.Get<int>(Tsk.Id) == idTarefa)
                {
                    var predecessorInfo = link.PredTask.Get<int>(Tsk.Id).ToString();

                    if (link.LinkType != TaskLinkType.FinishToStart)
                    {
                        switch (link.LinkType)
                        {
                            case TaskLinkType.StartToStart:
                                predecessorInfo += "SS";
                                break;
                            case TaskLinkType.FinishToFinish:
                                predecessorInfo += "FF";
                                break;
                            case TaskLinkType.StartToFinish:
                                predecessorInfo += "SF";
                                break;
                        }
                    }

                    if (link.LinkLag != 0)
                    {
                        // Integer division truncates toward zero, so a lag of 479 adds nothing and
                        // -960 adds "-2" through its own minus sign.
                        int days = link.LinkLag / 480;
                        if (days != 0)
                        {
                            predecessorInfo += (days > 0 ? "+" : "") + days;
                        }
                    }

                    listaPredecessoras.Add(predecessorInfo);
                }
            }

            return string.Join(";", listaPredecessoras);
        }
    }
}
