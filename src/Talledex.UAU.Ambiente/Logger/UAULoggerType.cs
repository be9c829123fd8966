/*
 * Seven logger entry kinds in alphabetical order, with implicit values 0 to 6.
 */
namespace Talledex.UAU.Ambiente.Logger
{
    public enum UAULoggerType
    {
        Critical,
        Debug,
        Error,
        Information,
        Sql,
        Trace,
        Warning
    }
}
