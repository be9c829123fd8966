/*
 * Read-only view of a step's result: content, outcome, pending statuses, errors and messages, and
 * its Order in a chain.
 */
namespace Talledex.UAU.Helpers.Execucao
{
    public interface IResultValue<T>
    {
        int Order { get; }
        T Content { get; }
        StatusReturn Status { get; }
        StatusPendencia StatusAttention { get; }
        StatusPendencia StatusError { get; }
        ResultError[] Errors { get; }
        ResultMessage[] Messages { get; }

        string GetMessages(string separator = "\n");
    }
}
