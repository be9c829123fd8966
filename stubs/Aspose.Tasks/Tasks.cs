// Stands in for Aspose.Tasks: the project model (project, tasks, links, calendars, extended attributes,
// tables and views) as the callers build it in memory. A plain stand-in: no project file is read or
// written, and License.SetLicense always refuses, since no licence can be checked here.
using System;
using System.Collections.Generic;
using System.IO;
using Aspose.Tasks.Saving;
using Aspose.Tasks.Visualization;

namespace Aspose.Tasks
{
    public class License
    {
        public void SetLicense(Stream stream) =>
            throw new InvalidOperationException("The Aspose.Tasks licence cannot be verified: this build carries a stand-in of the library.");

        public void SetLicense(string licenseName) => SetLicense((Stream)null);
    }

    public enum TimeUnitType { Minute, Hour, Day, Week, Month, Percent }
    public enum DateFormat { dd_mm_yy, dd_mm, dd_mm_yyyy, mm_dd_yy, mm_dd }
    public enum DayType { Sunday = 1, Monday, Tuesday, Wednesday, Thursday, Friday, Saturday, Exception }
    public enum TaskLinkType { FinishToFinish, FinishToStart, StartToFinish, StartToStart }
    public enum CustomFieldType { Text, Number, Date, Duration, Flag, Cost, Start, Finish }
    public enum ExtendedAttributeTask { Text1 = 188743731, Text2 = 188743734, Text3 = 188743737 }
    public enum Field { TaskID, TaskName, TaskText1, TaskText2, TaskText3, TaskPercentComplete, TaskDuration, TaskStart, TaskFinish }

    public struct NullableBool
    {
        public NullableBool(bool value) { Value = value; }
        public bool Value { get; }
        public static explicit operator NullableBool(bool value) => new NullableBool(value);
        public static implicit operator bool(NullableBool value) => value.Value;
    }

    public struct Duration
    {
        public Duration(double value, TimeUnitType unit) { Value = value; TimeUnit = unit; }
        public double Value { get; }
        public TimeUnitType TimeUnit { get; }
    }

    // A typed property key, as Prj and Tsk hand them out.
    public sealed class Key<T>
    {
        internal Key(string name) { Name = name; }
        public string Name { get; }
    }

    public abstract class PropertyHolder
    {
        private readonly Dictionary<string, object> values = new Dictionary<string, object>();
        public void Set<T>(Key<T> key, T value) => values[key.Name] = value;
        public T Get<T>(Key<T> key) => values.TryGetValue(key.Name, out var v) ? (T)v : default(T);
    }

    public static class Prj
    {
        public static readonly Key<string> Title = new Key<string>("Title");
        public static readonly Key<string> Author = new Key<string>("Author");
        public static readonly Key<string> Company = new Key<string>("Company");
        public static readonly Key<string> CurrencyCode = new Key<string>("CurrencyCode");
        public static readonly Key<string> CurrencySymbol = new Key<string>("CurrencySymbol");
        public static readonly Key<NullableBool> AutoAddNewResourcesAndTasks = new Key<NullableBool>("AutoAddNewResourcesAndTasks");
        public static readonly Key<bool> AutoCalculateAssignmentCosts = new Key<bool>("AutoCalculateAssignmentCosts");
        public static readonly Key<DateFormat> DateFormat = new Key<DateFormat>("DateFormat");
        public static readonly Key<TimeUnitType> DurationFormat = new Key<TimeUnitType>("DurationFormat");
        public static readonly Key<TimeUnitType> WorkFormat = new Key<TimeUnitType>("WorkFormat");
        public static readonly Key<Calendar> Calendar = new Key<Calendar>("Calendar");
    }

    public static class Tsk
    {
        public static readonly Key<int> Id = new Key<int>("Id");
        public static readonly Key<string> Name = new Key<string>("Name");
        public static readonly Key<int> OutlineLevel = new Key<int>("OutlineLevel");
        public static readonly Key<NullableBool> IsManual = new Key<NullableBool>("IsManual");
        public static readonly Key<DateTime> Start = new Key<DateTime>("Start");
        public static readonly Key<DateTime> Finish = new Key<DateTime>("Finish");
        public static readonly Key<Duration> Duration = new Key<Duration>("Duration");
        public static readonly Key<Duration> ManualDuration = new Key<Duration>("ManualDuration");
        public static readonly Key<int> PercentComplete = new Key<int>("PercentComplete");
    }

    public class WorkingTime
    {
        public WorkingTime(DateTime from, DateTime to) { From = from; To = to; }
        public DateTime From { get; }
        public DateTime To { get; }
    }

    public class WeekDay
    {
        public WeekDay(DayType dayType) { DayType = dayType; }
        public DayType DayType { get; }
        public bool DayWorking { get; set; }
        public List<WorkingTime> WorkingTimes { get; } = new List<WorkingTime>();
    }

    public class CalendarException { }

    public class Calendar
    {
        public Calendar(string name) { Name = name; }
        public string Name { get; }
        public List<CalendarException> Exceptions { get; } = new List<CalendarException>();
        public List<WeekDay> WeekDays { get; } = new List<WeekDay>();
    }

    public class CalendarCollection : List<Calendar>
    {
        public Calendar GetByName(string name) => Find(c => c.Name == name);
    }

    public class ExtendedAttribute
    {
        internal ExtendedAttribute(ExtendedAttributeDefinition definition) { AttributeDefinition = definition; }
        public ExtendedAttributeDefinition AttributeDefinition { get; }
        public string TextValue { get; set; }
    }

    public class ExtendedAttributeDefinition
    {
        private ExtendedAttributeDefinition() { }
        public CustomFieldType CfType { get; private set; }
        public string FieldId { get; private set; }
        public string Alias { get; private set; }

        public static ExtendedAttributeDefinition CreateTaskDefinition(CustomFieldType type, ExtendedAttributeTask field, string alias) =>
            new ExtendedAttributeDefinition { CfType = type, FieldId = ((int)field).ToString(), Alias = alias };

        public ExtendedAttribute CreateExtendedAttribute() => new ExtendedAttribute(this);
    }

    public class SplitPart
    {
        public DateTime Start { get; set; }
        public DateTime Finish { get; set; }
    }

    public class TaskLink
    {
        public Task PredTask { get; set; }
        public Task SuccTask { get; set; }
        public TaskLinkType LinkType { get; set; } = TaskLinkType.FinishToStart;
        public int LinkLag { get; set; }
    }

    public class TaskCollection : List<Task>
    {
        private readonly Task parent;
        internal TaskCollection(Task parent) { this.parent = parent; }

        public Task Add(string name)
        {
            var task = new Task(parent.Project);
            task.Set(Tsk.Name, name);
            task.Set(Tsk.Id, parent.Project.NextTaskId());
            Add(task);
            return task;
        }
    }

    public class Task : PropertyHolder
    {
        internal Task(Project project)
        {
            Project = project;
            Children = new TaskCollection(this);
        }

        internal Project Project { get; }
        public TaskCollection Children { get; }
        public List<ExtendedAttribute> ExtendedAttributes { get; } = new List<ExtendedAttribute>();
        public List<TaskLink> Predecessors { get; } = new List<TaskLink>();
        public List<SplitPart> SplitParts { get; } = new List<SplitPart>();
        public string Name => Get(Tsk.Name);
        public DateTime Start => Get(Tsk.Start);
        public DateTime Finish => Get(Tsk.Finish);
        public int PercentComplete => Get(Tsk.PercentComplete);
    }

    public class TableField
    {
        public Field Field { get; set; }
        public string Title { get; set; }
        public int Width { get; set; }
        public HorizontalStringAlignment AlignData { get; set; }
        public HorizontalStringAlignment AlignTitle { get; set; }
    }

    public class Table
    {
        public string Name { get; set; }
        public bool ShowInMenu { get; set; }
        public bool AdjustHeaderRowHeight { get; set; }
        public bool LockFirstColumn { get; set; }
        public int RowHeight { get; set; }
        public bool ShowAddNewColumn { get; set; }
        public DateFormat DateFormat { get; set; }
        public List<TableField> TableFields { get; } = new List<TableField>();
    }

    public abstract class View
    {
        public string Name { get; set; }
        public bool ShowInMenu { get; set; }
    }

    public class GanttChartView : View
    {
        public Table Table { get; set; }
    }

    public class Project : PropertyHolder
    {
        private int lastTaskId;

        public Project()
        {
            RootTask = new Task(this);
            Calendars.Add(new Calendar("Standard"));
        }

        public Project(string fileName) =>
            throw new NotSupportedException("Project files cannot be read: this build carries a stand-in of Aspose.Tasks.");

        internal int NextTaskId() => ++lastTaskId;

        public Task RootTask { get; }
        public List<Table> Tables { get; } = new List<Table>();
        public CalendarCollection Calendars { get; } = new CalendarCollection();
        public List<ExtendedAttributeDefinition> ExtendedAttributes { get; } = new List<ExtendedAttributeDefinition>();
        public List<View> Views { get; } = new List<View>();
        public View DefaultView { get; set; }
        public List<TaskLink> TaskLinks { get; } = new List<TaskLink>();

        public Duration GetDuration(double value, TimeUnitType unit) => new Duration(value, unit);

        public IEnumerable<Task> EnumerateAllChildTasks()
        {
            var stack = new Stack<Task>();
            stack.Push(RootTask);
            while (stack.Count > 0)
            {
                var task = stack.Pop();
                yield return task;
                for (int i = task.Children.Count - 1; i >= 0; i--) stack.Push(task.Children[i]);
            }
        }

        public void Save(string fileName, SaveOptions options) =>
            throw new NotSupportedException("Project files cannot be written: this build carries a stand-in of Aspose.Tasks.");
    }
}

namespace Aspose.Tasks.Saving
{
    public abstract class SaveOptions { }

    public class MPPSaveOptions : SaveOptions
    {
        public bool WriteViewData { get; set; }
    }
}

namespace Aspose.Tasks.Visualization
{
    public enum HorizontalStringAlignment { Left, Center, Right }
}
