' A name and value pair; the value replaces "<name>" placeholders.
Namespace Html.Gerador
<Runtime.InteropServices.ComVisible(False)>
Public Class ParametroFuncao

    Public Property NomeParametroFuncao As String
    Public Property ValorParametroFuncao As String

End Class
End Namespace
