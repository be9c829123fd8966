' Defines a period with two Date values that read 1/1/0001 if never set; nothing here checks that
' PeriodoInicial precedes PeriodoFinal.
Namespace UAUApi.Models.CaixaObra
Public Class ExtratoCaixaObraRequest
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property CodigoPessoa As Integer
    Public Property PeriodoInicial As Date
    Public Property PeriodoFinal As Date
    Public Property EmpresasObras As String
End Class
End Namespace
