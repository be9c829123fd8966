' Accounting account row: company, account code, description, fiscal summary, year and
' registration date.
Option Explicit On

Namespace UAUApi.Models.Contabil
Public Class ContasContabeis
    Public Property Empresa As Integer
    Public Property Conta As String
    Public Property DescricaoConta As String
    Public Property ResumoFiscal As String
    Public Property Ano As Integer
    Public Property DataCadastro As DateTime

End Class
End Namespace
