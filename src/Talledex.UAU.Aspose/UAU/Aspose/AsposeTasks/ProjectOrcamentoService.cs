/*
 * Turns a list of budget items into an MS Project file and reads such a file back into
 * dictionaries. Export builds an in-memory project with a title, currency, a rebuilt Standard
 * calendar, three task text fields named Item, Serviço and Sequência, a column table and a default
 * Gantt view. It then adds one task per item under the root task and hands the project to
 * ExportService. Import opens a file through ImportService and reads the same Text1 to Text3
 * fields back, so the field mapping on both sides must stay in step. Constructing this class
 * constructs both services, which triggers the license load.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Dal.Interfaces.Dto;
using Aspose.Tasks;
using UAU.Aspose.AsposeTasks.Services;
using Table = Aspose.Tasks.Table;

namespace UAU.Aspose.AsposeTasks
{
    public class ProjectOrcamentoService
    {
        #region [ Atributos ]
        private readonly ProjectBaseService _baseService;
        private readonly ExportService _exportService;
        private readonly ImportService _importService;
        #endregion

        #region [ Construtores ]
        public ProjectOrcamentoService()
        {
            _baseService = new ProjectBaseService();
            _exportService = new ExportService();
            _importService = new ImportService();
        }
        #endregion

        #region [ Landing Methods ]
        
        /// <summary>
        /// A null or empty item list returns at once, so no file is written. Otherwise the project
        /// model is built and saved to the given path.
        /// </summary>
        public void GerarArquivoMSProject(int empresa, string obra, int numOrcamento, List<IOrcamentoProjectDTO> itensDoOrcamento, string caminhoArquivo)
        {
            if (itensDoOrcamento == null || !itensDoOrcamento.Any())
                return;
            Project projetoMsProject = GerarModeloDeExportacaoProject(empresa, obra, numOrcamento, itensDoOrcamento);
            _exportService.CriarArquivoMSProject(caminhoArquivo, projetoMsProject);
        }

        #endregion

        #region [ Lógicas internas ]

        /// <summary>
        /// The steps must run in order: the attribute definitions created in step 3 are the ones
        /// each task's values are made from in step 5, and the table from step 4 is the one the
        /// Gantt view shows.
        /// </summary>
        private Project GerarModeloDeExportacaoProject(int empresa, string obra, int numOrcamento, List<IOrcamentoProjectDTO> itensDoOrcamento)
        {
            Project projeto = new Project();
            Table tblProjectOrcamento;
            GanttChartView gContView = new GanttChartView();
            Calendar calendario;
            var contItem = 0;

            try
            {
                // Clears the table list so that after step 4 it holds only the budget table. The
                // title then reads like "UAU-1-A01-7" for company 1, obra "A01" and budget 7.
                projeto.Tables.Clear();

                // ===== 1. CONFIGURAÇÕES DO PROJETO =====
                projeto.Set(Prj.Title, $"UAU-{empresa}-{obra}-{numOrcamento}");
                projeto.Set(Prj.Author, "UAU");
                projeto.Set(Prj.Company, "");
                projeto.Set(Prj.CurrencyCode, "BRL");
                projeto.Set(Prj.CurrencySymbol, "R$");
                projeto.Set(Prj.AutoAddNewResourcesAndTasks, (NullableBool)true);
                projeto.Set(Prj.AutoCalculateAssignmentCosts, true);
                projeto.Set(Prj.DateFormat, DateFormat.dd_mm_yy);
                projeto.Set(Prj.DurationFormat, TimeUnitType.Day);
                projeto.Set(Prj.WorkFormat, TimeUnitType.Day);

                // ===== 2. CONFIGURAÇÃO DO CALENDÁRIO =====
                calendario = projeto.Calendars.GetByName("Standard");
                // Existing exceptions and week days are dropped so the loop below fully redefines
                // the working week.
                calendario.Exceptions.Clear();
                calendario.WeekDays.Clear();

                var diasDaSemana = new[] {
                    DayType.Sunday, DayType.Monday, DayType.Tuesday,
                    DayType.Wednesday, DayType.Thursday, DayType.Friday, DayType.Saturday
                };

                foreach (var diaSemana in diasDaSemana)
                {
                    WeekDay diaUtil = new WeekDay(diaSemana);
                    switch (diaSemana)
                    {
                        case DayType.Monday:
                        case DayType.Tuesday:
                        case DayType.Wednesday:
                        case DayType.Thursday:
                        case DayType.Friday:
                            diaUtil.DayWorking = true;
                            // Weekdays get two blocks, 08:00-12:00 and 13:00-17:00, which makes
                            // eight working hours with an hour off at noon.
                            diaUtil.WorkingTimes.Add(new WorkingTime(new DateTime(1, 1, 1, 8, 0, 0), new DateTime(1, 1, 1, 12, 0, 0)));
                            diaUtil.WorkingTimes.Add(new WorkingTime(new DateTime(1, 1, 1, 13, 0, 0), new DateTime(1, 1, 1, 17, 0, 0)));
                            break;
                        case DayType.Sunday:
                        case DayType.Saturday:
                            diaUtil.DayWorking = false;
                            break;
                    }
                    calendario.WeekDays.Add(diaUtil);
                }
                projeto.Set(Prj.Calendar, calendario);

                // ===== 3. CAMPOS PERSONALIZADOS (Item/Serviço/Sequência) =====
                var atribName = _baseService.CriarExtendedAttributeDefinition(CustomFieldType.Text, ExtendedAttributeTask.Text1, "Item");
                var atribTypeWorkSchedule = _baseService.CriarExtendedAttributeDefinition(CustomFieldType.Text, ExtendedAttributeTask.Text2, "Serviço");
                var atribTipo = _baseService.CriarExtendedAttributeDefinition(CustomFieldType.Text, ExtendedAttributeTask.Text3, "Sequência");

                // These definitions are added to the project before any task uses them in step 5.
                projeto.ExtendedAttributes.Add(atribName);
                projeto.ExtendedAttributes.Add(atribTypeWorkSchedule);
                projeto.ExtendedAttributes.Add(atribTipo);

                // ===== 4. TABELA DE COLUNAS VISÍVEIS NO GRID =====
                tblProjectOrcamento = MontarTabelaProjectOrcamento();

                projeto.Tables.Add(tblProjectOrcamento);

                // The view gets the budget table as its column set and becomes the project's
                // default view. ExportService saves with view data enabled.
                gContView.Name = "&Gráfico de Gantt";
                gContView.Table = tblProjectOrcamento;
                gContView.ShowInMenu = true;
                projeto.Views.Add(gContView);
                projeto.DefaultView = gContView;

                // ===== 5. TAREFAS =====
                foreach (var item in itensDoOrcamento)
                {
                    // contItem numbers the tasks 1, 2, 3 in list order. That number is only the
                    // initial name, and Tsk.Name overwrites it with the description below.
                    contItem++;
                    Task taskProject = projeto.RootTask.Children.Add($"{contItem}");

                    var valorItem = atribName.CreateExtendedAttribute();
                    valorItem.TextValue = item.Item;
                    taskProject.ExtendedAttributes.Add(valorItem);

                    var valorTipoAtividade = atribTypeWorkSchedule.CreateExtendedAttribute();
                    // Serviço is written only when Sequencia is null or empty, so an item with a
                    // Sequencia gets an empty Serviço.
                    valorTipoAtividade.TextValue = string.IsNullOrEmpty(item.Sequencia) ? item.Servico : "";
                    taskProject.ExtendedAttributes.Add(valorTipoAtividade);

                    taskProject.Set(Tsk.Name, item.Descricao);

                    var valorTipo = atribTipo.CreateExtendedAttribute();
                    valorTipo.TextValue = item.Sequencia;
                    taskProject.ExtendedAttributes.Add(valorTipo);
                    // Outline level is one more than the number of dots in Item: "1" is level 1,
                    // "1.2.3" is level 3, and a null or empty Item is level 1.
                    taskProject.Set(Tsk.OutlineLevel, ContarCaracter(item.Item, '.'));

                    // Items whose Servico is "-1" keep only their name and text fields, with no
                    // manual mode, dates, duration or progress.
                    if (item.Servico != "-1")
                    {
                        // ===== 5.1. CONFIGURAÇÃO DO TIPO DE TAREFA (Manual) =====

                        // Inicializa modo tarefa manual
                        taskProject.Set(Tsk.IsManual, (NullableBool)true);

                        // ===== 5.2. CONFIGURAÇÃO DE DATAS E RECURSOS =====
                        var dataFim = item.DataFim;
                        var dataInicio = item.DataInicio;

                        // DateTime.MinValue marks a missing date. Only when both dates are present
                        // are midnight times moved: a start at midnight becomes 08:00 the same day
                        // and a finish at midnight becomes 17:00, matching the calendar's working
                        // hours.
                        if (dataInicio != DateTime.MinValue && dataFim != DateTime.MinValue)
                        {
                            // Volta horários para 08:00-17:00
                            if (dataInicio.TimeOfDay == TimeSpan.Zero)
                            {
                                dataInicio = dataInicio.Date.AddHours(8);
                            }
                            if (dataFim.TimeOfDay == TimeSpan.Zero)
                            {
                                dataFim = dataFim.Date.AddHours(17);
                            }
                            // With both dates known, Start, Finish and Duration are set, with
                            // Duration taken from Duracao in days.
                            taskProject.Set(Tsk.Start, dataInicio);
                            taskProject.Set(Tsk.Finish, dataFim);
                            taskProject.Set(Tsk.Duration, projeto.GetDuration(item.Duracao, TimeUnitType.Day));
                        }
                        else
                        {
                            // With either date missing, the dates are set unchanged, Finish before
                            // Start, and the day count goes to ManualDuration instead of Duration.
                            taskProject.Set(Tsk.Finish,dataFim);
                            taskProject.Set(Tsk.Start,dataInicio);
                            taskProject.Set(Tsk.ManualDuration, projeto.GetDuration(item.Duracao, TimeUnitType.Day));
                        }

                        // ===== 5.3. DEFINIR PROGRESSO =====
                        int percentual = (int)Math.Round(item.PercentualAcompanhado);
                        if (percentual < 0) percentual = 0;
                        if (percentual > 100) percentual = 100;
                        taskProject.Set(Tsk.PercentComplete, percentual);
                    }

                }

                return projeto;
            }
            catch (Exception)
            {
                throw;
            }
                
        }

        /// <summary>
        /// Nine columns in order: task ID with no title, Item, Serviço and Sequência from Text1 to
        /// Text3, then description, percent complete, duration, start and finish. Each column has
        /// left-aligned data and a centred title.
        /// </summary>
        private Table MontarTabelaProjectOrcamento()
        {
            var tbl = new Table()
            {
                Name = "&New Table",
                ShowInMenu = true,
                AdjustHeaderRowHeight = true,
                LockFirstColumn = true,
                RowHeight = 1,
                ShowAddNewColumn = true,
                DateFormat = DateFormat.dd_mm
            };
            tbl.TableFields.Add(_baseService.CriarTableField(Field.TaskID, "", 12, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Left, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Center));
            tbl.TableFields.Add(_baseService.CriarTableField(Field.TaskText1, "Item", 12, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Left, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Center));
            tbl.TableFields.Add(_baseService.CriarTableField(Field.TaskText2, "Serviço", 15, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Left, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Center));
            tbl.TableFields.Add(_baseService.CriarTableField(Field.TaskText3, "Sequência", 12, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Left, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Center));
            tbl.TableFields.Add(_baseService.CriarTableField(Field.TaskName, "Descrição", 30, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Left, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Center));
            tbl.TableFields.Add(_baseService.CriarTableField(Field.TaskPercentComplete, "% Completado", 15, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Left, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Center));
            tbl.TableFields.Add(_baseService.CriarTableField(Field.TaskDuration, "Duração", 12, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Left, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Center));
            tbl.TableFields.Add(_baseService.CriarTableField(Field.TaskStart, "Data Início", 15, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Left, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Center));
            tbl.TableFields.Add(_baseService.CriarTableField(Field.TaskFinish, "Data Término", 15, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Left, global::Aspose.Tasks.Visualization.HorizontalStringAlignment.Center));
            return tbl;
        }

        /// <summary>
        /// Counts the occurrences of the character and adds one, so the result is never below 1.
        /// Null or empty text returns 1.
        /// </summary>
        private int ContarCaracter(string texto, Char caracter)
        {
            if (string.IsNullOrEmpty(texto))
                return 1;

            return texto.Count(c => c == caracter) + 1;
        }

        #endregion

        #region [ IMPORTAÇÃO ]
        /// <summary>
        /// Returns either Sucesso=false with a Mensagem, or Sucesso=true with Dados holding one
        /// dictionary per task. The false branch runs only when ImportarArquivoMSProject returns
        /// null; errors while opening the file propagate as exceptions.
        /// </summary>
        public Dictionary<string,object> ExtrairDadosArquivoMsProject(string caminhoArquivo)
        {
            var items = new List<Dictionary<string, object>>();
            Project msProject = _importService.ImportarArquivoMSProject(caminhoArquivo);

            if (msProject == null)
            {
                return new Dictionary<string, object>
                {
                    { "Sucesso", false },
                    { "Mensagem", "Não foi possível abrir o arquivo MS Project." }
                };
            }


            // ToList materialises every task, then Skip(1) leaves out the first task the
            // enumeration yields. If the enumeration has one task or none, Dados is an empty list.
            foreach (var tarefa in msProject.EnumerateAllChildTasks().ToList().Skip(1))
            {
                {
                    // Keys Text1 to Text3 match the fields export writes for Item, Serviço and
                    // Sequência. Duration is always a single space, and Predecessors is computed
                    // only when the task has any. StartText and FinishText use "dd/MM/yyyy", where
                    // '/' becomes the current culture's date separator.
                    var item = new Dictionary<string, object>
                    {
                        { "Text1", _baseService.ObterValorCampoPersonalizadoTask(tarefa, ExtendedAttributeTask.Text1) }, // - Item
                        { "Text2", _baseService.ObterValorCampoPersonalizadoTask(tarefa, ExtendedAttributeTask.Text2) }, // - Serviço
                        { "Text3", _baseService.ObterValorCampoPersonalizadoTask(tarefa, ExtendedAttributeTask.Text3) }, // - Sequencia
                        { "PercentComplete", tarefa.PercentComplete },
                        { "Duration", " " },
                        { "Start", tarefa.Start },
                        { "Finish", tarefa.Finish },
                        { "Name", tarefa.Name },
                        { "Predecessors", tarefa.Predecessors.Count > 0 ? _baseService.ObterPredecessorasDaTask(tarefa, msProject) : "" },
                        { "SplitParts", tarefa.SplitParts },
                        { "StartText", tarefa.Start.ToString("dd/MM/yyyy")},
                        { "FinishText", tarefa.Finish.ToString("dd/MM/yyyy")}
                    };
                    items.Add(item);
                }

            }

            return new Dictionary<string, object>
                {
                    { "Sucesso", true },
                    { "Dados", items }
                };
        }
        #endregion
    }
}
