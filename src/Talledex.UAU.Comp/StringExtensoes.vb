Imports System.Globalization
Imports System.Runtime.CompilerServices

''' <summary>
''' Extensões de String usadas na montagem de textos e SQL.
''' </summary>
Public Module StringExtensoes

    ''' <summary>
    ''' String.Format com a cultura corrente.
    ''' </summary>
    <Extension()>
    Public Function FormatCurrentCulture(ByVal formato As String, ByVal ParamArray args() As Object) As String
        Return String.Format(CultureInfo.CurrentCulture, formato, args)
    End Function

End Module
