using System;

namespace Talledex.UAU.Reports.Core.Contracts
{
    /// <summary>A named, typed parameter of a report query.</summary>
    public interface IUAUReportsParameter
    {
        string Name { get; }
        Type Type { get; }
        object Value { get; }
    }
}
