namespace Talledex.UAU.Helpers
{
    /// <summary>
    /// Holds the enumerations shared by the data layer, imported with "using static". The DTO models
    /// that import it use none of them yet.
    /// </summary>
    public static class Enums
    {
    }
}
