' Plain parameter holder. When unset, r_emp is zero and filtraobr_ger is False.
Namespace UAUApi.Models.AcompContratos
Public Class BuscarDadosEmObrasRequest
    Public Property r_emp As Int16
    Public Property usr As String
    Public Property campos_retorno As String
    Public Property filtraobr_ger As Boolean
End Class
End Namespace
