' Adds a Quotes extension that wraps a string in single quotes, so abc becomes 'abc'.
Imports Talledex.UAU.Repositorio

Friend Module Extensions
    <System.Runtime.CompilerServices.Extension()>
    Public Function Quotes(ByVal value As String) As String
        Return String.Format("'{0}'", value)
    End Function

End Module
