' Request model combining an EnumOpcaoConsProsp option, a string prospect code, an EnumVisaoProsp
' value and a Boolean permissao flag.
Namespace UAUApi.Models.Prospect
Public Class ConsultarProspectRequest
    Public Property enum_opcao As EnumOpcaoConsProsp
    Public Property codigo_prospect As String
    Public Property enum_visao As EnumVisaoProsp
    Public Property permissao As Boolean
End Class
End Namespace
